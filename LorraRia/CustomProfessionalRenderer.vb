Namespace LorraRia
''' <summary>
''' The colour table handed to ToolStripProfessionalRenderer: menu, tool strip and image margin
''' gradients take the colours set here.
''' </summary>
Public Class CustomProfessionalRenderer
    Inherits ProfessionalColorTable

    ''' <summary>
    ''' Callers fill these before handing the table to the renderer. Any left unset keeps the Color
    ''' default, Color.Empty. VB names are case-insensitive, so the "Imagemargin" spellings used by
    ''' callers reach these same properties.
    ''' </summary>
    Public Property MenuStripGradientBeginColor As Color
    Public Property MenuStripGradientEndColor As Color
    Public Property tsGradientBeginColor As Color
    Public Property tsGradientMiddleColor As Color
    Public Property tsGradientEndColor As Color
    Public Property ImageMarginGradientBeginColor As Color
    Public Property ImageMarginGradientMiddleColor As Color
    Public Property ImageMarginGradientEndColor As Color

    ''' <summary>
    ''' Each override just returns its matching settable property, so the renderer paints with
    ''' whatever was last assigned there.
    ''' </summary>
    Public Overrides ReadOnly Property MenuStripGradientBegin As Color
        Get
            Return MenuStripGradientBeginColor
        End Get
    End Property
    Public Overrides ReadOnly Property MenuStripGradientEnd As Color
        Get
            Return MenuStripGradientEndColor
        End Get
    End Property
    Public Overrides ReadOnly Property ToolStripGradientBegin As Color
        Get
            Return tsGradientBeginColor
        End Get
    End Property
    ''' <summary>
    ''' BaseColorComp sets begin and end to the middle shade and this middle stop to the light
    ''' shade, so tool strips are lighter toward their centre.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripGradientMiddle As Color
        Get
            Return tsGradientMiddleColor
        End Get
    End Property
    Public Overrides ReadOnly Property ToolStripGradientEnd As Color
        Get
            Return tsGradientEndColor
        End Get
    End Property
    Public Overrides ReadOnly Property ImageMarginGradientBegin As Color
        Get
            Return ImageMarginGradientBeginColor
        End Get
    End Property
    ''' <summary>
    ''' The image margin follows the same pattern, with the light shade in the middle.
    ''' </summary>
    Public Overrides ReadOnly Property ImageMarginGradientMiddle As Color
        Get
            Return ImageMarginGradientMiddleColor
        End Get
    End Property
    Public Overrides ReadOnly Property ImageMarginGradientEnd As Color
        Get
            Return ImageMarginGradientEndColor
        End Get
    End Property

End Class
End Namespace
