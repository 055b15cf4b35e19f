' Keeps the application's settings and colours in shared public fields and uses them to style the
' main form's rich text editor. registrySub fills the fields from the VB settings store under
' "TALNOREL_Diary.NP", and designSetSub reads those fields, so it relies on registrySub having run
' first. The RichTextBox helpers send PARAFORMAT messages through LorraRia.SendMessageAPI to set
' line spacing and bullet or numbering formats. GridDrawEngineSub draws ruled lines over the
' editor at each text line's top, and past the text it steps by a height from
' GetLineHeightFunction. That height depends on the shared lineSpacing value.
Option Strict Off
Option Explicit On
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports LorraRia
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Namespace SyviLia.NX


Module Module1
    ''' <summary>
    ''' Read from the StartUp/PATH setting; it is empty when nothing is stored.
    ''' </summary>
    Public TALNOREL_Path As String
    Public memoFolderPath As String

    Public cryptWorkfile As String
    Public updateMemoSw As Boolean
    Public currentMemoPath As String
    'オプション設定項目
    Public memoColor As Integer
    Public memoFontSize1 As Short
    Public memoFontName1 As String
    Public memoFontSize2 As Short
    Public memoFontName2 As String
    Public memoStartUp As Short
    Public memoExpand As Short

    ''' <summary>
    ''' Ten slots, indices 0 to 9, each loaded from the settings "shortCut0" to "shortCut9".
    ''' </summary>
    Public shortCut(9) As String
    Public memoPosition As Short
    Public memoEditor As Short
    Public memoSort As Integer
    Public TabStopFlag As Boolean
    Public memoCtrlChar As Boolean
    Public memoTab As Short
    Public autoSaveInterval As Integer
    Public autoSaveTimer As Integer
    Public lineSpacing As Integer
    Public lineSpaceAutoSet As Integer
    Public GridFlag As Integer
    ''' <summary>
    ''' Pen colour for the ruled lines in GridDrawEngineSub.
    ''' </summary>
    Private GridColor As Color = Color.Silver

    ''' <summary>
    ''' The declared size is replaced by registrySub, which assigns a Split result, so the length
    ''' follows the stored string.
    ''' </summary>
    Public oneFontName(2) As String
    Public oneFontColor(2) As String

    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color
    Public DarkMode As Boolean

    Public Const CRT_DEFAULT_SIZE_WIDTH As Integer = 600
    Public Const CRT_DEFAULT_SIZE_HEIGHT As Integer = 560

    Public defaultLineHeight As Integer

    Public wordXmlFile As String
    Public xmlWordDoc As XmlDocument
    Public xmlWordRoot As XmlElement
    Public csWordDropDown As System.Windows.Forms.ToolStripDropDown

    Public Sub registrySub()
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
        shortCut(0) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut0", "")
        shortCut(1) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut1", "")
        shortCut(2) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut2", "")
        shortCut(3) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut3", "")
        shortCut(4) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut4", "")
        shortCut(5) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut5", "")
        shortCut(6) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut6", "")
        shortCut(7) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut7", "")
        shortCut(8) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut8", "")
        shortCut(9) = GetSetting("TALNOREL_Diary.NP", "Memo", "shortCut9", "")
        ' With the default "////", Split gives five empty strings; the colour default "0/0/0/0/0"
        ' gives five "0" entries.
        oneFontName = Split(GetSetting("TALNOREL_Diary.NP", "oneEnv", "oneFontName", "////"), "/")
        oneFontColor = Split(GetSetting("TALNOREL_Diary.NP", "oneEnv", "oneFontColor", "0/0/0/0/0"), "/")
        ' memoColor is only read when DarkMode is False, so DarkMode must be set before this call.
        ' In dark mode memoColor keeps its previous value. The default is white (16777215) written
        ' as a decimal string.
        If Not DarkMode Then memoColor = GetSetting("TALNOREL_Diary.NP", "Memo", "memoColor", CStr(&HFFFFFF))

        ' Option Strict Off lets the stored string convert to Short implicitly; a non-numeric
        ' stored value throws InvalidCastException here.
        memoFontSize1 = GetSetting("TALNOREL_Diary.NP", "Memo", "memoFontSize1", "10")
        memoFontName1 = GetSetting("TALNOREL_Diary.NP", "Memo", "memoFontName1", "MS UI Gothic")
        memoFontSize2 = GetSetting("TALNOREL_Diary.NP", "Memo", "memoFontSize2", "10")
        memoFontName2 = GetSetting("TALNOREL_Diary.NP", "Memo", "memoFontName2", "MS UI Gothic")
        memoStartUp = GetSetting("TALNOREL_Diary.NP", "Memo", "memoStartUp", CStr(0))
        memoExpand = GetSetting("TALNOREL_Diary.NP", "Memo", "memoExpand", CStr(1))
        memoPosition = GetSetting("TALNOREL_Diary.NP", "Memo", "memoPosition", CStr(0))
        memoEditor = GetSetting("TALNOREL_Diary.NP", "Memo", "memoEditor", "0")
        ' The value goes through CShort before widening to Integer, so a stored number outside the
        ' Short range fails even though the field is Integer.
        memoSort = CShort(GetSetting("TALNOREL_Diary.NP", "Memo", "memoSort", "0"))
        ' Booleans are stored as "True"/"False" text, which the implicit conversion parses back.
        TabStopFlag = GetSetting("TALNOREL_Diary.NP", "Memo", "TabStopFlag", CStr(False))
        memoCtrlChar = GetSetting("TALNOREL_Diary.NP", "Memo", "memoCtrlChar", CStr(False))
        memoTab = GetSetting("TALNOREL_Diary.NP", "Memo", "memoTab", "0")
        lineSpacing = GetSetting("TALNOREL_Diary.NP", "Memo", "lineSpace", "0")
        lineSpaceAutoSet = GetSetting("TALNOREL_Diary.NP", "Memo", "lineSpaceAutoSet", "0")
        GridFlag = GetSetting("TALNOREL_Diary.NP", "Memo", "GridFlag", CStr(1))
        autoSaveInterval = GetSetting("TALNOREL_Diary.NP", "Memo", "autoSaveInterval", "0")

        ' The VB string conversion reads the "&H" hex form, so the default becomes 8947848.
        ' FromWin32 reads that as 0x00BBGGRR, and equal channels give a mid gray.
        MainBgColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888"))

    End Sub

    Public Sub designSetSub()
        Form1.TreeView1.BorderStyle = BorderStyle.None
        Form1.TreeView1.Font = New System.Drawing.Font(memoFontName1, memoFontSize1)

        ' The editor's colour is chosen first, and Panel2, Picture6 and Picture7 copy it
        ' afterwards, so they always match the editor.
        Form1.RichTextBox1.BackColor = IIf(DarkMode, BaseMiddleColor, ColorTranslator.FromWin32(memoColor))
        Form1.Panel2.BackColor = Form1.RichTextBox1.BackColor
        Form1.StatusStrip1.BackColor = BaseMiddleColor2

        Form1.Picture6.BackColor = Form1.RichTextBox1.BackColor
        Form1.Picture7.BackColor = Form1.RichTextBox1.BackColor

        Form1.Splitter1.BackColor = BaseMiddleColor2

    End Sub

    'TALNOREL_CALENDAR他参考************************************************************************
    Public Sub RTBLineSpaceSetSub(RTB As RichTextBox, para1 As Integer)

        ' Selecting all text makes the paragraph format apply to every paragraph. The selection is
        ' cleared again at the end, leaving the caret at the start.
        RTB.SelectionStart = 0
        RTB.SelectAll()
        Dim sendmsg As LorraRia.SendMessageAPI
        sendmsg = New LorraRia.SendMessageAPI

        ' The control needs the structure size in cbSize to accept the message; Len on a structure
        ' returns its size.
        sendmsg.ParaFormat.cbSize = Len(sendmsg.ParaFormat)
        'PFM_SPACEBEFORE Or PFM_SPACEAFTER Or PFM_LINESPACING
        sendmsg.ParaFormat.dwMask = &H1C0
        ' With rule 5, dyLineSpacing / 20 is the spacing in lines, so 25 gives 1.25 lines.
        sendmsg.ParaFormat.bLineSpacingRule = 5
        sendmsg.ParaFormat.dyLineSpacing = 25
        ' Space before each paragraph, in twips: para1 = 0 gives 20, para1 = 5 gives 30.
        sendmsg.ParaFormat.dySpaceBefore = para1 * 2 + 20
        sendmsg.ParaFormat.dySpaceAfter = 0
        sendmsg.SendMessageAPI(RTB.Handle.ToInt32, LorraRia.SendMessageAPI.RichTextBoxConst.EM_SETPARAFORMAT, 0)
        sendmsg = Nothing

        RTB.SelectionStart = 0
        RTB.SelectionLength = 0

    End Sub

    ''' <summary>
    ''' Returns RichTextBox1 only while it is the form's active control, otherwise Nothing. With no
    ''' return type, the result is typed Object.
    ''' </summary>
    Public Function getRtbActiveCtl()
        Dim rtx = Form1.ActiveControl
        If rtx Is Form1.RichTextBox1 Then
            Return rtx
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' EM_GETPARAFORMAT fills the structure for the current selection. Only wNumbering is returned;
    ''' 0 means no numbering, matching the Case Else of setBulletNumberingSub.
    ''' </summary>
    Public Function getBulletNumbering(ByRef RTB As RichTextBox) As Integer

        Dim sendmsg As LorraRia.SendMessageAPI
        sendmsg = New LorraRia.SendMessageAPI
        sendmsg.ParaFormat.cbSize = Len(sendmsg.ParaFormat)
        sendmsg.ParaFormat.dwMask = LorraRia.SendMessageAPI.RichTextBoxConst.PFM_NUMBERING Or LorraRia.SendMessageAPI.RichTextBoxConst.PFM_NUMBERINGSTART Or LorraRia.SendMessageAPI.RichTextBoxConst.PFM_NUMBERINGSTYLE
        sendmsg.SendMessageAPI(RTB.Handle.ToInt32, LorraRia.SendMessageAPI.RichTextBoxConst.EM_GETPARAFORMAT, 0)
        getBulletNumbering = sendmsg.ParaFormat.wNumbering
        sendmsg = Nothing

    End Function


    ''' <summary>
    ''' Maps bType 1 to 7 onto a wNumbering and wNumberingStyle pair; for example, bType 4 gives 2
    ''' and 512. Any other value writes 0 and 0, which removes numbering from the selected
    ''' paragraphs.
    ''' </summary>
    Public Sub setBulletNumberingSub(ByRef RTB As RichTextBox, ByVal bType As Integer, start As Integer)

        Dim wNumbering As Integer = 0
        Dim wNumberingStyle As Integer = 0

        Select Case bType
            Case 1 '●
                wNumbering = 1
                wNumberingStyle = 0
            Case 2 '1.
                wNumbering = 2
                wNumberingStyle = 0
            Case 3 'A.
                wNumbering = 2
                wNumberingStyle = 256
            Case 4 '1)
                wNumbering = 2
                wNumberingStyle = 512
            Case 5 'Ⅰ.
                wNumbering = 3
                wNumberingStyle = 0
            Case 6 'Ⅰ)
                wNumbering = 3
                wNumberingStyle = 256
            Case 7 'i)
                wNumbering = 3
                wNumberingStyle = 512
            Case Else
                wNumbering = 0
                wNumberingStyle = 0
        End Select

        Dim sendmsg As LorraRia.SendMessageAPI
        sendmsg = New LorraRia.SendMessageAPI
        sendmsg.ParaFormat.cbSize = Len(sendmsg.ParaFormat)
        'PFM_OFFSET (&H4) を含む
        sendmsg.ParaFormat.dwMask = LorraRia.SendMessageAPI.RichTextBoxConst.PFM_NUMBERING Or LorraRia.SendMessageAPI.RichTextBoxConst.PFM_NUMBERINGSTART Or LorraRia.SendMessageAPI.RichTextBoxConst.PFM_NUMBERINGSTYLE Or &H4
        sendmsg.ParaFormat.wNumbering = wNumbering
        sendmsg.ParaFormat.wNumberingStart = start
        sendmsg.ParaFormat.wNumberingStyle = wNumberingStyle
        ' When numbering is on, the text is indented 380 twips past the marker; when it is
        ' removed, the indent is reset to 0.
        sendmsg.ParaFormat.dxOffset = IIf(wNumbering = 0, 0, 380)
        sendmsg.SendMessageAPI(RTB.Handle.ToInt32, LorraRia.SendMessageAPI.RichTextBoxConst.EM_SETPARAFORMAT, 0)
        sendmsg = Nothing

    End Sub

    ''' <summary>
    ''' pnl is late-bound, so any object with ClientSize works. The Color parameters shadow the
    ''' module fields of the same names. A zero-sized client area makes the LinearGradientBrush
    ''' constructor throw.
    ''' </summary>
    Public Sub DrawGradationSub(ByRef pnl As Object, ByVal gr As Graphics, ByVal BaseColor As Color, ByVal BaseLightColor As Color)

        Dim crRect_width As Integer = pnl.ClientSize.Width
        Dim crRect_height As Integer = pnl.ClientSize.Height

        'ブラシを作成する
        Dim gb As New System.Drawing.Drawing2D.LinearGradientBrush( _
        New Rectangle(0, 0, crRect_width, crRect_height), _
        BaseColor, BaseLightColor, _
        System.Drawing.Drawing2D.LinearGradientMode.Vertical)

        gr.FillRectangle(gb, New Rectangle(0, 0, crRect_width, crRect_height))

        gb.Dispose()

    End Sub

    'DiaryFormのRTBによる方眼描画ルーチン
    Public Sub GridDrawEngineSub(ByRef RTBox As RichTextBox, ByVal fontName As String, fontSize As Single, dashStyle As Integer, margin As Integer)
        ' Measured once per call from the given font and the current lineSpacing. It is used only
        ' for rows past the end of the text.
        Dim lineHeight As Integer = GetLineHeightFunction(fontName, fontSize)

        'Graphicsオブジェクトを描画先のコントロールから作成する
        Dim g As Graphics = RTBox.CreateGraphics()

        '描画するペンを作成する
        Dim p As New Pen(GridColor, 1)
        ' The Integer converts implicitly to the DashStyle enum because Option Strict is Off.
        p.DashStyle = dashStyle '横線描画モード

        '横線の描画
        Dim num As Integer = 0
        Dim yPos As Integer = 0
        Dim lineCount As Integer = -1
        Dim idx, i, j As Integer
        '文字を表示できる範囲を超えるまで
        Do While yPos < RTBox.ClientSize.Height
            '行数を数える
            lineCount = lineCount + 1
            '文字数を数える
            idx = RTBox.GetFirstCharIndexFromLine(lineCount)
            ' GetFirstCharIndexFromLine returns -1 once lineCount passes the last line.
            If idx >= 0 Then
                '行の上端のY座標を得る
                yPos = RTBox.GetPositionFromCharIndex(idx).Y - 2
            Else

                ' num is 0 until the first missing line and 1 afterwards. The last real line's
                ' height is therefore measured exactly once, and each later row adds lineHeight.
                Select Case num
                    Case 0 '行の上端のY座標が得られなくなったよう
                        'つまり、表示可能な高さを超えてしまった
                        num = 1
                        If RTBox.TextLength > 0 Then ' Mono's Lines can fail on text built from pieces; no text means no lines
                            Using rtb2 As New RichTextBox()
                                rtb2.Size = RTBox.Size
                                rtb2.Rtf = RTBox.Rtf
                                '最後の行の先頭のインデックスを取得する
                                i = rtb2.GetFirstCharIndexFromLine(rtb2.GetLineFromCharIndex(rtb2.TextLength))
                                ' If i equals TextLength, the text ends with a line break and the
                                ' last line is empty, so lineHeight stands in for its height.
                                If i < rtb2.TextLength Then
                                    rtb2.Select(i, rtb2.TextLength - i)
                                    Using rtb3 As New RichTextBox()
                                        rtb3.Size = rtb2.Size
                                        rtb3.Rtf = rtb2.SelectedRtf
                                        '最後の行の後ろに改行を付ける
                                        rtb3.AppendText(vbCrLf)
                                        '欠損行頭インデックスを取得する
                                        j = rtb3.GetFirstCharIndexFromLine(1)
                                        '高さの補正
                                        yPos = yPos + rtb3.GetPositionFromCharIndex(j).Y - 2
                                    End Using
                                Else
                                    yPos = yPos + lineHeight
                                End If
                            End Using
                        End If
                    Case 1
                        yPos = yPos + lineHeight
                End Select
            End If

            '描画座標が0より大きいとき：新しい行の描画
            If yPos > 0 Then
                ' Rules run from margin to margin pixels short of the right edge. Rows whose top
                ' is at or above 0, such as the first line at -2, are skipped.
                g.DrawLine(p, margin, yPos, RTBox.ClientSize.Width - margin, yPos)
            End If
        Loop

        '後始末
        g.Dispose()
        ' The drawing comes from CreateGraphics and is not kept, so a repaint of the box erases
        ' it.
        p.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a hidden box of three one-character lines in the given font with the shared
    ''' lineSpacing applied. The second line's Y minus 2 is then the height of one formatted line.
    ''' The offset of 2 matches the one in GridDrawEngineSub, so measured and stepped rows line up.
    ''' </summary>
    Public Function GetLineHeightFunction(ByVal fontName As String, fontSize As Single) As Integer

        Using rtb4Font As New System.Drawing.Font(fontName, fontSize), rtb4 As New RichTextBox()
            rtb4.BorderStyle = BorderStyle.None
            rtb4.Font = rtb4Font
            rtb4.Text = "あ" & vbLf & "い" & vbLf & "う"
            rtb4.SelectAll()
            RTBLineSpaceSetSub(rtb4, lineSpacing)

            Dim k = rtb4.GetFirstCharIndexFromLine(1)

            '２行目のインデックス座標から２行目のy座標を得る
            Return rtb4.GetPositionFromCharIndex(k).Y - 2
        End Using

    End Function
End Module
End Namespace
