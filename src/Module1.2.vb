Module Module1
    ''' <summary>
    ''' Used together to start dragging the borderless form on a mouse press.
    ''' </summary>
    Declare Function ReleaseCapture Lib "user32.dll" Alias "ReleaseCapture" () As Integer
    Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

End Module
