' Shows a modal, arrow-shaped panel that imports diary entries exported by the Pocket program from
' a chosen folder. The constructor stores an anchor point and height and then opens the dialog
' itself, so Load can position, colour, shape and animate the window from those fields. The chosen
' folder is remembered in the registry under Pocket/inFile. goInputSub validates it and calls
' dataMergeSub, which splices each .rtf file into the matching diary entry and saves it. The
' toolbar handlers switch between the strip's own tooltips and a balloon tooltip.
Option Explicit On

Imports LorraRia
Namespace ZenmeVan.NX

Public Class frmPocket

    Private pocketFolderName As String
    ''' <summary>
    ''' These set the window outline in pixels: sizex is the width of the left strip holding the
    ''' pointer, sizez is the y of the pointer's tip and sizey is half the pointer's height. Load
    ''' sets them before RegionCreateSub reads them.
    ''' </summary>
    Private sizez, sizex, sizey As Integer
    ''' <summary>
    ''' Load places the form so that the pointer tip lands at this anchor's Y plus pHeight.
    ''' </summary>
    Private pTStrip3Loc As Point
    Private pHeight As Integer

    ' AnimateWindowのフラグ
    Const AW_HOR_POSITIVE As Int32 = &H1
    Const AW_HOR_NEGATIVE As Int32 = &H2
    Const AW_VER_POSITIVE As Int32 = &H4
    Const AW_VER_NEGATIVE As Int32 = &H8
    Const AW_CENTER As Int32 = &H10
    Const AW_HIDE As Int32 = &H10000
    Const AW_ACTIVATE As Int32 = &H20000
    Const AW_SLIDE As Int32 = &H40000
    Const AW_BLEND As Int32 = &H80000


    ''' <summary>
    ''' Constructing the form shows it, because ShowDialog blocks here until the form closes. The
    ''' fields must be assigned before that call, since Load reads them.
    ''' </summary>
    Public Sub New(ByVal TStrip3Loc As Point, height As Integer)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        pTStrip3Loc = TStrip3Loc
        pHeight = height
        Me.ShowDialog()

    End Sub

    Private Sub frmPocket_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        sizex = 32
        sizey = 14
        sizez = 94

        ' With sizez = 94, the top edge sits 94 px above pTStrip3Loc.Y + pHeight, so the pointer
        ' tip at form y 94 meets that point.
        Me.Location = New Point(pTStrip3Loc.X + 30, pTStrip3Loc.Y + pHeight - sizez)

        Call registrySub()

        ' The Panel Paint handlers and DarkMode read these colours, so they must be set before the
        ' panels paint.
        Dim B As New BaseColorComp(MainBgColor, "render")
        BaseColor = B.BaseColorPro
        BaseMiddleColor = B.BaseMiddleColorPro
        BaseMiddleColor2 = B.BaseMiddleColor2Pro
        BaseLightColor = B.BaseLightColorPro
        B = Nothing

        ' CBool parses the stored text; when nothing is saved, the default "False" leaves dark
        ' mode off.
        Dim DarkSw As Boolean = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim D As New DarkMode()
        D.ControlDarkMode(DarkSw, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        Me.BackColor = BaseLightColor

        pocketFolderName = GetSetting("TALNOREL_Diary.NP", "Pocket", "inFile", "")

        ' The text box shows CompactPath's result, while the tooltip keeps the full folder path.
        Dim CP As New CompactPath(pocketFolderName, TextBox1, Me)
        TextBox1.Text = CP.CompactPathStringPro

        ToolTip1.SetToolTip(TextBox1, pocketFolderName)

        RegionCreateSub()

        ' Activates the window and rolls it in from left to right over 700 ms.
        Call AnimateWindow(Me.Handle, 700, AW_ACTIVATE Or AW_HOR_POSITIVE)

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        DrawGradationSub(Panel1, e.Graphics, BaseMiddleColor, BaseLightColor)
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
        DrawGradationSub(Panel2, e.Graphics, BaseLightColor, BaseMiddleColor)
    End Sub

    Private Sub frmPocket_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub frmPocket_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closes the first open form named frmHelp, such as one opened by tsHelp, so the help
        ' window does not outlive this dialog.
        For Each Fo As Form In Application.OpenForms
            If Fo.Name = "frmHelp" Then
                Fo.Close()
                Exit For
            End If
        Next
    End Sub

    Private Sub frmPocket_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Traces the outline from (32, 0) down to y 80, out to the tip (0, 94), back to (32, 108),
    ''' down to the bottom and then along the bottom, right and top edges. Everything left of x 32
    ''' outside the triangle is cut away. Me.Width and Me.Height are read at call time, so a later
    ''' resize keeps the old shape.
    ''' </summary>
    Private Sub RegionCreateSub()
        Dim Gp As New System.Drawing.Drawing2D.GraphicsPath
        Gp.StartFigure()
        Gp.AddLine(sizex, 0, sizex, sizez - sizey)
        Gp.AddLine(sizex, sizez - sizey, 0, sizez)
        Gp.AddLine(0, sizez, sizex, sizez + sizey)
        Gp.AddLine(sizex, sizez + sizey, sizex, Me.Height)
        Gp.AddLine(sizex, Me.Height, Me.Width, Me.Height)
        Gp.AddLine(Me.Width, Me.Height, Me.Width, 0)
        Gp.AddLine(Me.Width, 0, 0, 0)

        Gp.CloseFigure()
        Me.Region = New Region(Gp)
        Gp.Dispose()
    End Sub

    Private Sub selBtn_Click(sender As Object, e As EventArgs) Handles selBtn.Click

        ' The field, text box and tooltip change only on OK, so cancelling keeps the previous
        ' folder.
        Using FolderBrowserDialog1 As New FolderBrowserDialog

            FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
            FolderBrowserDialog1.ShowNewFolderButton = False

            FolderBrowserDialog1.Description = "徒然DiaryPocket.NXのデータが入っているフォルダを指定して下さい"

            '↓ダイアログを表示する
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                '選択されたフォルダは、FolderBrowserDialog1.SelectedPathに入っている
                pocketFolderName = FolderBrowserDialog1.SelectedPath
                Dim CP As New CompactPath(pocketFolderName, TextBox1, Me)
                TextBox1.Text = CP.CompactPathStringPro
                CP = Nothing
                ToolTip1.SetToolTip(TextBox1, pocketFolderName)
            End If

        End Using

    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsInput.MouseEnter, tsHelp.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsInput.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Dispatches on the item's Name, so renaming a button in the designer leaves it without an
        ' action.
        Dim key As String = e.ClickedItem.Name

        Select Case key
            Case "tsExit"
                Call Me.Close()
            Case "tsInput"
                Call goInputSub()
            Case "tsHelp"
                ' The help form is modeless and owned by this dialog; FormClosing closes it.
                Dim Hlp As New TRZR_Help.NX.frmHelp With {
                    .cmdLinkAddress = "Input.htm#0200"
                }
                Hlp.Show(Me)
        End Select

    End Sub

    Private Sub goInputSub()
        ' Emptiness is judged from the displayed text, not from pocketFolderName.
        If TextBox1.Text = "" Then
            MsgBox("取り込み元フォルダを指定して下さい", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            Exit Sub
        End If

        If Not System.IO.Directory.Exists(pocketFolderName) Then
            MsgBox("指定したフォルダは存在しません", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            Exit Sub
        End If

        Dim pocketFlg As Boolean = False
        ' The folder counts as a Pocket export only if it holds a file named pocket.txt, matched
        ' case-insensitively.
        Dim FilesInDir = System.IO.Directory.GetFiles(pocketFolderName)
        For Each fn In FilesInDir
            Select Case System.IO.Path.GetFileName(fn).ToLower
                Case "pocket.txt"
                    pocketFlg = True
            End Select
        Next

        If Not pocketFlg Then
            MsgBox("徒然DiaryPocketで出力したフォルダではありません", MsgBoxStyle.Critical, "徒然Diary.NX")
            Exit Sub
        End If

        ' Both buttons stay disabled through the merge and its message boxes. The form closes
        ' afterwards, so they are not re-enabled.
        tsExit.Enabled = False
        tsInput.Enabled = False

        Call dataMergeSub()

        ' The folder is remembered even if some files failed to import.
        SaveSetting("TALNOREL_Diary.NP", "Pocket", "inFile", pocketFolderName)

        Call Me.Close()

    End Sub

    ''' <summary>
    ''' Every .rtf file in the folder is merged into the diary entry named by its file name. A
    ''' failure on one file is reported and that file is skipped, so the others are still processed.
    ''' The final message gives the saved count and the range of names seen.
    ''' </summary>
    Private Sub dataMergeSub()

        Dim RichtextPocket As New System.Windows.Forms.RichTextBox
        Dim RichTextOne As New System.Windows.Forms.RichTextBox
        Dim Msgtxt As String
        Dim Datacnt As Integer = 0
        ' XD starts above any eight-digit name and GD below any name, so the first file sets both.
        ' Text comparison orders equal-length digit names numerically.
        Dim XD As String = "99999999"
        Dim GD As String = ""

        Dim FilesInDir = System.IO.Directory.GetFiles(pocketFolderName)
        For Each fn In FilesInDir
            If System.IO.Path.GetExtension(fn).ToLower = ".rtf" Then
                Try
                    ' The first six characters of the name pick the subfolder under TALNOREL_Path,
                    ' which is created if missing. A name shorter than six characters throws here
                    ' and is reported by the outer Catch.
                    Dim yearp As String = TALNOREL_Path & System.IO.Path.GetFileName(fn).Substring(0, 6)
                    If Not System.IO.Directory.Exists(yearp) Then
                        System.IO.Directory.CreateDirectory(yearp)
                    End If

                    Dim readDayString As String = System.IO.Path.GetFileNameWithoutExtension(fn)

                    ' The range is updated before the load and save, so a file that fails later
                    ' still widens it.
                    If XD > readDayString Then
                        XD = readDayString
                    End If
                    If GD < readDayString Then
                        GD = readDayString
                    End If

                    ' Cleared for each file so the previous day's text never carries over. When no
                    ' entry exists, the imported text becomes the whole entry.
                    RichtextPocket.Clear()
                    If DiaryDataCheck(readDayString) Then
                        '存在したら呼び出し
                        Try
                            Dim Drw As New LorraRia.DiaryReadWrite
                            Drw.diaryLoad(RichtextPocket, rtfFile, datFile)
                            Drw = Nothing
                        Catch
                            ' The existing entry is left untouched; the outer Catch reports and
                            ' skips this file.
                            RichtextPocket.Text = ".....読み込みできませんでした"
                            Throw
                        End Try
                    End If

                    RichTextOne.LoadFile(fn)

                    ' InStr is 1-based. For text "abc=====###%%%" Q is 4, so SelectionStart 3
                    ' inserts the imported RTF just before the marker; with no marker (Q = 0) it
                    ' goes at the end.
                    Dim Q As Integer = InStr(1, RichtextPocket.Text, "=====###%%%")

                    RichtextPocket.SelectionStart = CInt(IIf(Q = 0, Len(RichtextPocket.Text), Q - 1))
                    RichtextPocket.SelectionLength = 0
                    ' Setting SelectedRtf on an empty selection inserts the text, keeping the
                    ' existing entry around it.
                    RichtextPocket.SelectedRtf = RichTextOne.Rtf

                    Dim DW As New LorraRia.DiaryReadWrite
                    DW.diarySave(RichtextPocket, cryptSw, rtfFile, datFile)
                    DW = Nothing
                    ' Only files that got through diarySave without throwing are counted.
                    Datacnt = Datacnt + 1
                Catch ex As Exception
                    Msgtxt = "取り込むことができませんでした" & vbCrLf & vbCrLf
                    Msgtxt = Msgtxt & fn & vbCrLf & vbCrLf
                    Msgtxt = Msgtxt & ex.ToString
                    MsgBox(Msgtxt, MsgBoxStyle.Critical, "徒然Diary.NX")
                    Continue For
                End Try
            End If
        Next
        Msgtxt = CStr(Datacnt) & " 日分のデータを取り込みました。" & vbCrLf & vbCrLf
        If GD <> "" Then
            ' Each eight-character name is split 4/2/2 and joined with "/", so ABCDEFGH becomes
            ' ABCD/EF/GH.
            Dim X As String = XD.Substring(0, 4) & "/" & XD.Substring(4, 2) & "/" & XD.Substring(6, 2)
            Dim G As String = GD.Substring(0, 4) & "/" & GD.Substring(4, 2) & "/" & GD.Substring(6, 2)

            Msgtxt = Msgtxt & "取り込んだデータは" & X & "～" & G & "の範囲内でした。"
        End If
        MsgBox(Msgtxt, MsgBoxStyle.Information, "徒然Diary.NX")
        RichtextPocket.Dispose()
        RichTextOne.Dispose()

    End Sub

    ''' <summary>
    ''' Runs alongside the cursor handler for the same events. Item tooltips are switched off so
    ''' only the balloon shows, with the hovered button's ToolTipText read late-bound from sender.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsInput.MouseEnter, tsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    ''' <summary>
    ''' Hands tooltips back to the strip once the pointer moves on it, off its buttons.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(sender, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Each popup is forced to 500 by 50 pixels, whatever its text length.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
