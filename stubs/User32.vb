''' <summary>
''' Stand-in for the user32 functions that Module1 declares, compiled only off Windows, where user32
''' is not there. Each window's extended style is kept by handle, and WM_SYSCOMMAND with
''' SC_MOVE + HTCAPTION drags the form with the pointer until the left button is released, as the
''' system's caption drag does. Other messages change nothing.
''' </summary>
Module User32

    Private ReadOnly WindowLongs As New Dictionary(Of String, Integer)

    Public Function GetWindowLong(ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
        Dim value As Integer
        WindowLongs.TryGetValue(hwnd & ":" & nIndex, value)
        Return value
    End Function

    ''' <summary>
    ''' Stores the new value and returns the previous one.
    ''' </summary>
    Public Function SetWindowLong(ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
        Dim previous As Integer = GetWindowLong(hwnd, nIndex)
        WindowLongs(hwnd & ":" & nIndex) = dwNewLong
        Return previous
    End Function

    ''' <summary>
    ''' No capture is held here: the drag below follows the pointer itself.
    ''' </summary>
    Public Function ReleaseCapture() As Boolean
        Return True
    End Function

    Public Function SendMessage(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean
        Dim frm As Form = TryCast(Control.FromHandle(hwnd), Form)
        If wMsg <> WM_SYSCOMMAND OrElse wParam <> SC_MOVE + HTCAPTION OrElse frm Is Nothing Then Return False
        Dim grab As New Size(Cursor.Position.X - frm.Left, Cursor.Position.Y - frm.Top)
        Do While (Control.MouseButtons And MouseButtons.Left) = MouseButtons.Left
            frm.Location = Cursor.Position - grab
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function
End Module
