Imports System.Windows.Forms

''' <summary>
''' Every painting routine comes from ToolStripProfessionalRenderer; only the colour table differs.
''' Any strip type the base renderer draws takes on the scheme when an instance is assigned to its
''' Renderer property. This class keeps no state, so switching back means assigning a different
''' renderer.
''' </summary>
Public Class Render
    Inherits ToolStripProfessionalRenderer

    ''' <summary>
    ''' Constructor for Render.
    ''' </summary>
    ''' <remarks>Needs no parameters; uses a set color table within the renderer.</remarks>
    ''' <example>
    ''' Below is a simple form used in another project.
    ''' <code>
    ''' Imports System.Windows.Forms
    ''' Imports minifly.Render
    ''' Imports minifly.Class1
    ''' 
    ''' Namespace minifly
    ''' Public Class Window
    ''' 
    '''     Private Sub Window_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ''' 
    '''     End Sub
    ''' 
    '''     Private Sub ControlsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlsToolStripMenuItem.Click, ControlsToolStripMenuItem1.Click, ControlsToolStripMenuItem2.Click
    '''         Dim frm As New cont
    '''         frm.MdiParent = Me
    '''         frm.Show()
    '''         frm.Activate()
    '''     End Sub
    ''' End Class
    '''
    ''' Public Class Window2
    '''
    ''' Dim b As Boolean = False
    ''' Dim toolstripcolortable As New Class1()
    '''
    ''' Private Sub ColorChangeToolbarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ColorChangeToolbarToolStripMenuItem.Click
    '''     If b = False Then
    '''         MenuStrip1.Renderer = New Render()
    '''         ContextMenuStrip1.Renderer = New Render()
    '''         ToolStrip1.Renderer = New Render()
    '''         StatusStrip1.Renderer = New Render()
    '''         ts1.Renderer = New Render()
    '''         ts2.Renderer = New Render()
    '''         ts3.Renderer = New Render()
    '''         ts4.Renderer = New Render()
    '''         ts5.Renderer = New Render()
    '''         b = True
    '''     ElseIf b = True Then
    '''         MenuStrip1.Renderer = New ToolStripProfessionalRenderer(toolstripcolortable)
    '''         ContextMenuStrip1.Renderer = New ToolStripProfessionalRenderer(toolstripcolortable)
    '''         ToolStrip1.Renderer = New ToolStripProfessionalRenderer(toolstripcolortable)
    '''         StatusStrip1.Renderer = New ToolStripProfessionalRenderer(toolstripcolortable)
    '''         ts1.Renderer = New ToolStripProfessionalRenderer(toolstripcolortable)
    '''         ts2.Renderer = New ToolStripProfessionalRenderer(toolstripcolortable)
    '''         ts3.Renderer = New ToolStripProfessionalRenderer(toolstripcolortable)
    '''         ts4.Renderer = New ToolStripProfessionalRenderer(toolstripcolortable)
    '''         ts5.Renderer = New ToolStripProfessionalRenderer(toolstripcolortable)
    '''         b = False
    '''     End if
    '''  End Sub
    ''' End Class
    ''' End Namespace
    ''' </code>
    '''  </example>
    Public Sub New()
        ' Each instance builds its own Class1 and passes it to the base constructor as the colour
        ' table. The base renderer reads its colours from that table, so the scheme is changed in
        ' Class1, not here.
        MyBase.New(New Class1())
    End Sub
End Class
