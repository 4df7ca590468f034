/*
 * Stand-in for the Win32 DLLs that App declares (User32, user32, kernel32.dll, gdi32,
 * winmm.dll). Mono maps those names to this library through the <dllmap> entries in the
 * program's App.config. Each function answers as a Windows desktop at rest would: a Windows
 * folder that holds no licence file, 96 dots per inch, success for the window calls, no sound.
 */
#include <string.h>

/* kernel32: copies the Windows folder into the caller's buffer and returns its length. */
int GetWindowsDirectoryA(char *buffer, int size)
{
    static const char folder[] = "C:\\WINDOWS";
    int length = (int)strlen(folder);
    if (buffer == NULL || size <= length)
        return length + 1;
    memcpy(buffer, folder, length + 1);
    return length;
}

/* user32: window messages reach no other window here; the call succeeds and returns 0. */
long long SendMessageA(int hwnd, int msg, int wparam, int lparam) { return 0; }
void ReleaseCapture(void) { }
long long IsIconic(long long hwnd) { return 0; }
long long SetForegroundWindow(long long hwnd) { return 1; }
long long ShowWindow(long long hwnd, long long cmdShow) { return 1; }
int GetDC(int hwnd) { return 1; }
int ReleaseDC(int hwnd, int hdc) { return 1; }

/* gdi32: 96 dots per inch for LOGPIXELSX (88) and LOGPIXELSY (90). */
int GetDeviceCaps(int hdc, int index) { return (index == 88 || index == 90) ? 96 : 0; }

/* winmm: there is no sound device, so nothing is played. */
int sndPlaySoundA(const char *sound, unsigned int flags) { return 0; }
