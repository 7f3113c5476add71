Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The images of My/Resources.resx. The art is a blank placeholder.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Valtatia.VeltaRio.DownloadUtility.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ActiveButton() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ActiveButton"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DefaultButton() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DefaultButton"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Connected64() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Connected64"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
