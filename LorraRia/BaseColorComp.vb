' Derives a four-step palette from a background color, or a fixed gray palette when the stored
' DarkMode setting is true, and can install it as the application-wide tool strip renderer. The
' constructor always computes the palette first and only then, when asked, pushes it into
' ToolStripManager, so the renderer reads filled fields. The read-only properties expose the same
' four colors to callers.
Imports System.Drawing
Imports System.Windows.Forms
Namespace LorraRia
Public Class BaseColorComp
    Private MainBgColor As Color
    Private BaseColor As Color
    Private BaseMiddleColor As Color
    Private BaseMiddleColor2 As Color
    Private BaseLightColor As Color

    ''' <summary>
    ''' Render is compared case-sensitively with "render"; any other value computes the palette
    ''' without touching the renderer.
    ''' </summary>
    Public Sub New(ByRef MainBgColor As Color, ByRef Render As String)

        BaseColorCompSub(MainBgColor)

        If Render = "render" Then RendererSetSub()

    End Sub

    Public ReadOnly Property BaseColorPro As Color
        Get
            Return BaseColor
        End Get
    End Property
    Public ReadOnly Property BaseMiddleColorPro As Color
        Get
            Return BaseMiddleColor
        End Get
    End Property
    Public ReadOnly Property BaseMiddleColor2Pro As Color
        Get
            Return BaseMiddleColor2
        End Get
    End Property
    Public ReadOnly Property BaseLightColorPro As Color
        Get
            Return BaseLightColor
        End Get
    End Property


    ''' <summary>
    ''' Each channel of the three lighter colors moves a fixed share of the way from the source
    ''' toward 255. With a channel of 55 the gap is 200, giving 55+60=115, 55+120=175 and
    ''' 55+170=225. The source alpha is dropped and every result is opaque.
    ''' </summary>
    Public Sub BaseColorCompSub(ByRef grColor As Color)
        '現在の背景色グレースケール変換
        Dim UserDesign As Boolean = True
        Dim DarkMode As Boolean = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        If DarkMode = False Then
            Dim sB As Integer = grColor.B
            Dim sG As Integer = grColor.G
            Dim sR As Integer = grColor.R

            BaseColor = Color.FromArgb(255, sR, sG, sB)
            Dim dR As Integer = sR + (255 - sR) * 0.3
            Dim dG As Integer = sG + (255 - sG) * 0.3
            Dim dB As Integer = sB + (255 - sB) * 0.3
            BaseMiddleColor = Color.FromArgb(255, dR, dG, dB)
            Dim eR As Integer = sR + (255 - sR) * 0.6
            Dim eG As Integer = sG + (255 - sG) * 0.6
            Dim eB As Integer = sB + (255 - sB) * 0.6
            BaseMiddleColor2 = Color.FromArgb(255, eR, eG, eB)
            Dim fR As Integer = sR + (255 - sR) * 0.85
            Dim fG As Integer = sG + (255 - sG) * 0.85
            Dim fB As Integer = sB + (255 - sB) * 0.85
            BaseLightColor = Color.FromArgb(255, fR, fG, fB)
        ElseIf DarkMode = UserDesign Then
            ' UserDesign is always True, so this branch covers every case where DarkMode is true
            ' and ignores the given color.
            BaseColor = Color.FromArgb(255, 0, 0, 0)
            BaseMiddleColor = Color.FromArgb(255, 30, 30, 30)
            BaseMiddleColor2 = Color.FromArgb(255, 90, 90, 90)
            BaseLightColor = Color.FromArgb(255, 150, 150, 150)
        End If

    End Sub

    Public Sub RendererSetSub()

        '背景色のグラデーション
        Dim Prof = New CustomProfessionalRenderer
        'messsegeStrip
        Prof.MenuStripGradientBeginColor = BaseMiddleColor
        Prof.MenuStripGradientEndColor = BaseMiddleColor
        'tool
        Prof.tsGradientBeginColor = BaseMiddleColor
        Prof.tsGradientMiddleColor = BaseLightColor
        Prof.tsGradientEndColor = BaseMiddleColor

        Prof.ImagemarginGradientBeginColor = BaseMiddleColor
        Prof.ImagemarginGradientMiddleColor = BaseLightColor
        Prof.ImageMarginGradientEndColor = BaseMiddleColor

        ' Assigning ToolStripManager.Renderer recolors every tool strip and menu left on the
        ' manager render mode across the application, not one form; Prof serves as its color
        ' table.
        ToolStripManager.Renderer = New ToolStripProfessionalRenderer(Prof) With {.RoundedEdges = False}

    End Sub

End Class
End Namespace
