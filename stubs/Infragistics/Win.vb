' Stand-in for the Infragistics WinForms controls (Infragistics.Win), written for this project
' (Valtatia.VeltaRio.DownloadUtility) from what its forms call; not Infragistics code. The real
' controls are not served by any package registry. Look settings are kept, not drawn.
Imports System.Drawing

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum UIElementBorderStyle
        Solid
        Dotted
    End Enum

    Public Enum GradientStyle
        Vertical
        Horizontal
    End Enum

    Public Enum GradientAlignment
        Element
    End Enum

    Public Enum HeaderStyle
        WindowsXPCommand
    End Enum

    Public Enum TextTrimming
        EllipsisCharacter
    End Enum

    ''' <summary>Colours, gradient, image and text settings: stored only.</summary>
    Public Class Appearance
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BorderColor As Color
        Public Property ForeColor As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property Image As Object
        Public Property TextHAlignAsString As String
        Public Property TextTrimming As TextTrimming
    End Class

End Namespace

Namespace Infragistics.Win.Misc

    ''' <summary>A plain WinForms button (Click, Text).</summary>
    Public Class UltraButton
        Inherits System.Windows.Forms.Button
    End Class

End Namespace
