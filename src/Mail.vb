''' <summary>
''' 问题反馈 window, shown by Form1's 问题反馈ToolStripMenuItem_Click; no menu item calls that handler in
''' this version.
''' </summary>
Public Class Mail
    Inherits Form
End Class
