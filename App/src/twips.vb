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
        Dim hWndActive As Integer
        Dim lngPixels As Long
        Dim iPixelsPerInch As Integer

        ' Zero asks for the whole screen's device context, which must be released after reading.
        hWndActive = GetDC(0)

        If dirHorizontal Then
            iPixelsPerInch = GetDeviceCaps(hWndActive, WU_LOGPIXELSX)
        Else
            iPixelsPerInch = GetDeviceCaps(hWndActive, WU_LOGPIXELSY)
        End If

        hWndActive = ReleaseDC(0, hWndActive)
        ' The / operator divides as Double, so the result is rounded when stored as Long; at 96
        ' pixels per inch, 1440 twips gives 96 pixels and 20 twips gives 1.33, stored as 1.
        lngPixels = lngTwips / 1440 * iPixelsPerInch
        ConvertTwipsToPixels = lngPixels
    End Function

    Public Shared Function ConvertPixelsToTwips(ByVal lngPixels As Long, _
            ByVal dirHorizontal As Boolean) As Long
        Dim hWndActive, iPixelsPerInch As Integer
        Dim lngTwips As Long
        '/* 1440 is the number of Twips per Logical Inch */
        Dim TWIPS_PER_INCH As Integer = 1440
        hWndActive = GetDC(0)
        If dirHorizontal Then
            iPixelsPerInch = GetDeviceCaps(hWndActive, WU_LOGPIXELSX)
        Else
            iPixelsPerInch = GetDeviceCaps(hWndActive, WU_LOGPIXELSY)
        End If
        hWndActive = ReleaseDC(0, hWndActive)
        ' At 96 pixels per inch, 3 pixels gives 45 twips.
        lngTwips = (lngPixels * TWIPS_PER_INCH) / iPixelsPerInch

        ConvertPixelsToTwips = lngTwips

    End Function

End Class
