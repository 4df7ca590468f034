''' <summary>
''' Converts between twips and screen pixels using the screen's logical pixels per inch, read fresh
''' on every call. Each shared method borrows the whole-screen device context, reads the horizontal
''' or vertical DPI, and releases it before calculating, so no state is kept between calls.
''' </summary>
Public Class twips

    Private Const WU_LOGPIXELSX As Integer = 88
    Private Const WU_LOGPIXELSY As Integer = 90

    Private Declare Function GetDC Lib "user32" _
            (ByVal hwnd As Integer) As Integer

    Private Declare Function ReleaseDC Lib "user32" _
            (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer

    Private Declare Function GetDeviceCaps Lib "gdi32" _
            (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer

    Public Shared Function ConvertTwipsToPixels(ByVal lngTwips As Long, _
            ByVal dirHorizontal As Boolean) As Long
        Dim hdcScreen As Integer
        Dim iPixelsPerInch As Integer

        ' Handle 0 gives the screen device context, which must be released once the DPI is read.
        hdcScreen = GetDC(0)

        If dirHorizontal Then
            iPixelsPerInch = GetDeviceCaps(hdcScreen, WU_LOGPIXELSX)
        Else
            iPixelsPerInch = GetDeviceCaps(hdcScreen, WU_LOGPIXELSY)
        End If

        ReleaseDC(0, hdcScreen)
        ' With 1440 twips per logical inch, 720 twips at 96 DPI gives 48 pixels; the Double result
        ' is rounded into Long.
        ConvertTwipsToPixels = lngTwips / 1440 * iPixelsPerInch
    End Function

    Public Shared Function ConvertPixelsToTwips(ByVal lngPixels As Long, _
            ByVal dirHorizontal As Boolean) As Long
        Dim hdcScreen, iPixelsPerInch As Integer
        '/* 1440 is the number of Twips per Logical Inch */
        Dim TWIPS_PER_INCH As Integer = 1440
        hdcScreen = GetDC(0)
        If dirHorizontal Then
            iPixelsPerInch = GetDeviceCaps(hdcScreen, WU_LOGPIXELSX)
        Else
            iPixelsPerInch = GetDeviceCaps(hdcScreen, WU_LOGPIXELSY)
        End If
        ReleaseDC(0, hdcScreen)
        ' Inverse of the twips conversion: 48 pixels at 96 DPI gives 48 * 1440 / 96 = 720 twips.
        ConvertPixelsToTwips = (lngPixels * TWIPS_PER_INCH) / iPixelsPerInch

    End Function

End Class
