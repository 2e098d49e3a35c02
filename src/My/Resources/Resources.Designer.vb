Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  Strongly typed resources of the project (Resources.resx): the images of aboutFrm's close button.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("minifly.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property mouseEnter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mouseEnter"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mouseLeave() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mouseLeave"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mouseDown() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mouseDown"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
