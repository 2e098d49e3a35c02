Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' Starts the program: Form1, the hidden host form of the tray icon, is the main form.
    ''' </summary>
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.minifly.Form1
        End Sub
    End Class
End Namespace
