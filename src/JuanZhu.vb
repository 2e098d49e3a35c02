''' <summary>
''' 捐赠 window, shown by Form1's 捐赠ToolStripMenuItem1_Click; no menu item calls that handler in this
''' version.
''' </summary>
Public Class JuanZhu
    Inherits Form
End Class
