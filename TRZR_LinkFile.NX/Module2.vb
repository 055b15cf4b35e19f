' Holds shared state used across the program: paths and design colors, some of them loaded from
' the per-user Visual Basic registry settings. It also provides two drawing helpers, one that
' fills a control's client area with a gradient and one that rounds a form's corners by clipping
' its region. registrySub must run before any code reads TRZR_Path or MainBgColor. The other color
' fields, DarkMode and the transfer paths are only declared here.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Namespace TRZR_LinkFile.NX

Module Module2

    Public TRZR_Path As String '徒然のパス
    Public linkFolder As String 'リンク登録ファイルの参照先
    Public MainBgColor As Color '背景色

    Public BaseColor As Color 'デザインのベースカラー
    Public BaseMiddleColor As Color 'デザインのミドルカラー
    Public BaseMiddleColor2 As Color 'デザインのミドルカラー
    Public BaseLightColor As Color 'デザインのライトカラー

    '会議室転送用
    Public SelectedPath As String '選択パス
    Public TargetPath As String '転送先パス


    Public DarkMode As Boolean

    Public Sub registrySub()

        TRZR_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "") '徒然のパス
        ' CInt accepts the stored &H hex form, and the result is read as a Win32 color value; a
        ' non-numeric setting makes CInt throw.
        MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888"))) '背景色

    End Sub


    ''' <summary>
    ''' pnl is late-bound, so it must expose ClientSize at run time. The gradient runs top to bottom
    ''' from BaseColor to BaseLightColor, and these parameters hide the module fields of the same
    ''' names.
    ''' </summary>
    Public Sub DrawGradationSub(ByRef pnl As Object, ByVal gr As Graphics, ByVal BaseColor As Color, ByVal BaseLightColor As Color)

        Dim intArgWidth As Integer
        Dim intArgHeight As Integer

        intArgWidth = pnl.ClientSize.Width
        intArgHeight = pnl.ClientSize.Height

        Dim lgBrush As New Drawing2D.LinearGradientBrush( _
            New Rectangle(0, 0, intArgWidth, intArgHeight), _
            BaseColor, BaseLightColor, _
            Drawing2D.LinearGradientMode.Vertical)

        gr.FillRectangle(lgBrush, New Rectangle(0, 0, intArgWidth, intArgHeight))

        lgBrush.Dispose()
    End Sub

    ''' <summary>
    ''' R is the diameter of each corner arc, so the corners have a radius of 10. For a 300x200
    ''' form, the arcs sit at (0,0), (280,0), (280,180) and (0,180). The region is built from the
    ''' current Width and Height, so it must be applied again after a resize.
    ''' </summary>
    Public Sub CornerRoundSub(ByRef Frm As Form)

        Dim R As Integer = 20
        '楕円弧と四角形の辺の描画オブジェクト (系列) を作成します。
        Dim gp As New Drawing2D.GraphicsPath
        gp.StartFigure()
        '左上角の楕円弧
        gp.AddArc(New Rectangle(0, 0, R, R), 180, 90)
        '上辺
        gp.AddLine(Frm.Width - R, 0, R, 0)
        '右上角の楕円弧
        gp.AddArc(New Rectangle(Frm.Width - R, 0, R, R), 270, 90)
        '右辺
        gp.AddLine(Frm.Width, Frm.Height - R, Frm.Width, R)
        '右下角の楕円弧
        gp.AddArc(New Rectangle(Frm.Width - R, Frm.Height - R, R, R), 0, 90)
        '下辺
        gp.AddLine(R, Frm.Height, Frm.Width - R, Frm.Height)
        '左下角の楕円弧
        gp.AddArc(New Rectangle(0, Frm.Height - R, R, R), 90, 90)
        '左辺
        gp.AddLine(0, Frm.Height - R, 0, R)

        ' and close it.
        gp.CloseFigure()

        ' Set the form's region using
        ' the path.
        Frm.Region = New Region(gp)

        gp.Dispose()

    End Sub
End Module
End Namespace
