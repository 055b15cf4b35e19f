' Holds the application-wide appearance settings: colors, grid color, font, spacing and path.
' CommonInitializeSub fills most of them from stored settings, and MdRichTextBox reads GridColor,
' spaceAfterPx and lineSpacing. The same module provides helpers that fade a picture over a
' background, read and set paragraph numbering through EM_GETPARAFORMAT/EM_SETPARAFORMAT, and clip
' a form to rounded corners. CommonInitializeSub should run before grid lines are drawn, or
' GridColor stays at its default.
Imports LorraRia
Imports LorraRia.SendMessageAPI
Imports TALNOREL_PhotoPrnt.NX
Imports System.IO
Namespace PelreNix.NX

Module Module1

    Public TALNOREL_Path As String

    Public MainBgColor, BaseColor, BaseMiddleColor, BaseMiddleColor2, BaseLightColor As Color
    Public fontName1 As String, fontSize1 As Integer 'Font, Size
    Public GridColor As Color '罫線の色

    ''' <summary>
    ''' Read by the MdRichTextBox spacing routines; lineSpacing is sent with 20 added.
    ''' </summary>
    Public spaceAfterPx As Short, lineSpacing As Short '行間(px)

    Public fmWeather As frmWeather

    Public DarkMode As Boolean

    ''' <summary>
    ''' GetSetting returns the given default when a key is absent. Colors are stored as Win32 color
    ''' numbers in hex-string form and converted on read.
    ''' </summary>
    Public Sub CommonInitializeSub(ByRef mme As Form)

        MainBgColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888"))
        ' BaseColorComp derives the four related shades from MainBgColor.
        Dim bh As New BaseColorComp(MainBgColor, "render")
        BaseColor = bh.BaseColorPro : BaseMiddleColor = bh.BaseMiddleColorPro : BaseMiddleColor2 = bh.BaseMiddleColor2Pro : BaseLightColor = bh.BaseLightColorPro

        GridColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "GridColor", "&HCCCCCC"))
        fontName1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontName1", "ＭＳ Ｐゴシック")
        ' CInt throws if the stored font size is not numeric.
        fontSize1 = CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "fontSize1", "10"))
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")


    End Sub

    ''' <summary>
    ''' Paints PicBox.Image at opacity Alpha over BgColor, straight onto the control surface,
    ''' leaving PicBox.Image itself unchanged. Any failure, such as a missing image, is caught and
    ''' the method returns without drawing.
    ''' </summary>
    Public Sub PicAlphaDispSub(ByRef PicBox As PictureBox, Alpha As Single, BgColor As Color) 'Alpha:不透明度 0.0～1.0
        Try
            Dim bmp1 As Image = New Bitmap(PicBox.Image)
            Using g As Graphics = PicBox.CreateGraphics()

                '仮のimage生成
                Dim b As Bitmap = New Bitmap(bmp1.Width + 2, bmp1.Height + 2)
                Using gr = Graphics.FromImage(b)
                    gr.Clear(BgColor)

                    'ColorMatrixオブジェクトの作成
                    Dim cm2 As New System.Drawing.Imaging.ColorMatrix()
                    ' The matrix is the identity except Matrix33, which scales alpha. With Alpha
                    ' 0.5, an opaque pixel comes out half blended with BgColor.
                    cm2.Matrix00 = 1
                    cm2.Matrix11 = 1
                    cm2.Matrix22 = 1
                    cm2.Matrix33 = Alpha 'アルファチャンネルの値
                    cm2.Matrix44 = 1

                    'ImageAttributesオブジェクトの作成
                    Dim ia2 As New System.Drawing.Imaging.ImageAttributes()
                    'ColorMatrixを設定する
                    ia2.SetColorMatrix(cm2)

                    'ImageAttributesを使用して描画
                    gr.DrawImage(bmp1, New Rectangle(0, 0, bmp1.Width + 2, bmp1.Height + 2), 0, 0, bmp1.Width + 2, bmp1.Height + 2, GraphicsUnit.Pixel, ia2)

                    ' Drawn at the top-left, regardless of the box's SizeMode.
                    g.DrawImage(b, 0, 0)

                    cm2 = Nothing
                    ia2.Dispose()

                End Using
                b.Dispose()

            End Using
            bmp1.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the paragraph format of the current selection and returns only wNumbering: 0 none, 1
    ''' bullet, 2 number, 3 letter or roman (per the table below). The style value is not returned.
    ''' </summary>
    Public Function getBulletNumbering(ByRef RTB As RichTextBox) As Integer
        Dim SA As New SendMessageAPI

        SA.ParaFormat.cbSize = Len(SA.ParaFormat)
        SA.ParaFormat.dwMask = &HA020
        Call SA.SendMessageAPI(RTB.Handle.ToInt32, EM_GETPARAFORMAT, 0) '選択範囲の書式取得

        Return SA.ParaFormat.wNumbering

    End Function

    ''' <summary>
    ''' Maps bType 1–7 to the wNumbering/wNumberingStyle pairs in the table; for example, bType 3
    ''' gives 2,256, which is (１). Any other bType clears numbering, and start sets the first
    ''' number.
    ''' </summary>
    Public Sub setBulletNumberingSub(ByRef RTB As RichTextBox, bType As Integer, start As Integer)
        Dim bn As Integer = 0
        Dim item As Integer = 0
        'wNumbering,wNumberStyle
        '0,0:なし  1,0:●  2,0:１． 2,256:(１) 2,512:i)　3,0:A. 3,256:(A) 3,512:a)
        Select Case bType
            Case 1
                bn = 1 : item = 0
            Case 2
                bn = 2 : item = 0
            Case 3
                bn = 2 : item = 256
            Case 4
                bn = 2 : item = 512
            Case 5
                bn = 3 : item = 0
            Case 6
                bn = 3 : item = 256
            Case 7
                bn = 3 : item = 512
            Case Else
                bn = 0 : item = 0
        End Select

        Dim SA As New SendMessageAPI '✕SendMessageAPI = New SendMessageAPI
        '↑Dim A As New ClassA,  ここではSendMessageAPIクラスの事!

        SA.ParaFormat.cbSize = Len(SA.ParaFormat)
        SA.ParaFormat.dwMask = &HA024
        SA.ParaFormat.wNumbering = bn
        SA.ParaFormat.wNumberingStart = start
        SA.ParaFormat.wNumberingStyle = item
        ' The offset is 0 without numbering, 305 for bullets and 380 for numbered styles.
        SA.ParaFormat.dxOffset = IIf(bn = 0, 0, IIf(bn = 1, 305, 380))
        Call SA.SendMessageAPI(RTB.Handle.ToInt32, EM_SETPARAFORMAT, 0)
    End Sub

    ''' <summary>
    ''' Builds a closed outline of four corner arcs joined by straight edges and assigns it as the
    ''' form's Region. r is the arc's bounding square, so each corner radius is 10. The shape uses
    ''' the current Width and Height, so a resized form needs another call.
    ''' </summary>
    Public Sub CornerRoundSub(ByRef Frm As Form)

        Dim r As Integer = 20
        'r は 角の円弧の大きさ 20 px
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath()
        gp.StartFigure()
        '左上
        gp.AddArc( _
            New Rectangle(0, 0, r, r), 180, 90)
        '上
        gp.AddLine(Frm.Width - r, 0, r, 0)
        '右上
        gp.AddArc( _
            New Rectangle(Frm.Width - r, 0, _
                    r, r), 270, 90)
        '右
        gp.AddLine(Frm.Width, Frm.Height - r, Frm.Width, r)
        '右下
        gp.AddArc( _
            New Rectangle(Frm.Width - r, Frm.Height - r, _
                    r, r), 0, 90)
        '下
        gp.AddLine(r, Frm.Height, Frm.Width - r, Frm.Height)
        '左下
        gp.AddArc( _
            New Rectangle(0, Frm.Height - r, _
                    r, r), 90, 90)
        '左
        gp.AddLine(0, Frm.Height - r, 0, r)

        gp.CloseFigure()

        ' The Region keeps its own shape, so the path can be disposed afterwards.
        Frm.Region = New Region(gp)

        gp.Dispose()

    End Sub

End Module
End Namespace
