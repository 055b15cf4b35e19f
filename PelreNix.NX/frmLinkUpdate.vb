' Edits up to three link slots, each holding a file, a folder or a diary date together with a
' heading. The slots start from LinkLabel and PictureBox arrays that the caller supplies. On Load
' each slot is copied into its row of controls: the label's Text is the heading, its Tag is the
' path, and the icon's Tag is the kind. The browse buttons and the date picker then refill a row,
' and save writes every row back into the same arrays before closing. The caller must set
' cmdLinkLabel1 and cmdLinkIcon1 before the form loads, and can read cmdBoolLink and the updated
' arrays afterwards. The form is clipped to a rounded outline with a pointer on its left and
' slides in when it opens.
Option Explicit On

Imports System.IO
Imports LorraRia
Imports TRZR_LinkFile.NX
Imports TRZR_Help.NX
Namespace PelreNix.NX

Public Class frmLinkUpdate
    ''' <summary>
    ''' Stays False until Shown, so DateTimePicker ValueChanged events raised while Load fills the
    ''' form are not taken as user edits.
    ''' </summary>
    Private Loadsw As Boolean = False
    ''' <summary>
    ''' Each array has indexes 0 to 2, one per slot. strPath holds the path or the date text, and
    ''' DataType holds "file", "folder", "diary", or "" for a cleared slot.
    ''' </summary>
    Private strPath(2) As String
    Private DataType(2) As String
    ''' <summary>
    ''' controlArrayDefineSub fills these from the designer controls named _0 to _2, so an index
    ''' here matches the digit at the end of a control's name.
    ''' </summary>
    Private TextBox1(2) As TextBox
    Private Label1(2) As Label
    Private DateTimePicker2(2) As DateTimePicker
    Private LookBtn1(2) As Button
    Private LookBtn2(2) As Button
    Private ClearBtn(2) As Button
    ''' <summary>
    ''' These arrays are not created here: the caller's arrays are stored as they are, so goSaveSub
    ''' writes straight into the caller's controls.
    ''' </summary>
    Private LinkLabel1(2) As LinkLabel
    Private LinkIcon1(2) As PictureBox
    ''' <summary>
    ''' Becomes True only after goSaveSub has written the slots back.
    ''' </summary>
    Private boolLink As Boolean = False
    ''' <summary>
    ''' sizes for the outline: sizex is the width of the pointer strip at the left, sizez is the
    ''' height of the pointer tip, and sizey is the height of the pointer's base.
    ''' </summary>
    Private sizez As Integer
    Private sizex As Integer
    Private sizey As Integer
    Private pTStrip3Loc As Point
    Private pHeight As Integer

    ''' <summary>
    ''' The anchor point and height are only stored here; Load uses them to place the form.
    ''' </summary>
    Public Sub New(TStrip3Loc As Point, height As Integer)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        CommonInitializeSub(Me)
        ' Load uses these values for placement, and RegionCreateSub uses them for the outline, so
        ' changing one moves the pointer.
        sizex = 32
        sizey = 28
        sizez = 60
        pTStrip3Loc = TStrip3Loc
        pHeight = height

    End Sub

    ''' <summary>
    ''' Load reads these labels, so the property must be set before the form is shown.
    ''' </summary>
    Public WriteOnly Property cmdLinkLabel1 As LinkLabel()
        Set(value As LinkLabel())
            LinkLabel1 = value
        End Set
    End Property

    Public WriteOnly Property cmdLinkIcon1 As PictureBox()
        Set(value As PictureBox())
            LinkIcon1 = value
        End Set
    End Property

    Public ReadOnly Property cmdBoolLink As Boolean
        Get
            Return boolLink
        End Get
    End Property

    ''' <summary>
    ''' Returns the same array that was passed in, holding the saved headings and Tags.
    ''' </summary>
    Public ReadOnly Property cmdLinkLabel2 As LinkLabel()
        Get
            Return LinkLabel1
        End Get
    End Property

    Public ReadOnly Property cmdLinkIcon2 As PictureBox()
        Get
            Return LinkIcon1
        End Get
    End Property

    Private Sub frmLinkUpdate_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Reads the saved dark-mode flag, falling back to "False" when no value is stored, and
        ' applies it to the form's controls.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim darkMode1 As New LorraRia.DarkMode
        darkMode1.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseMiddleColor2)

        Dim i As Integer

        '自己定義のコントロールアレイ
        Call controlArrayDefineSub()

        ' Puts the pointer tip, at y = sizez, level with the bottom of the anchor area. For
        ' example, an anchor at (100, 200) with height 40 places the form at (130, 180), so the
        ' tip lands at screen y 240 = 200 + 40.
        Me.Location = New Point(pTStrip3Loc.X + 30, pTStrip3Loc.Y + pHeight - sizez)
        Me.BackColor = BaseLightColor

        '対象箇所のデータを表示する
        For i = 0 To 2
            '項目クリア
            Call doClearSub(i)

            ' A slot counts as used only when its label text is non-empty; otherwise it stays as
            ' doClearSub left it. A diary slot shows its date text and gets no tooltip.
            If LinkLabel1(i).Text <> "" Then
                strPath(i) = CType(LinkLabel1(i).Tag, String)
                DataType(i) = CType(LinkIcon1(i).Tag, String)
                ClearBtn(i).Enabled = True
                TextBox1(i).Text = LinkLabel1(i).Text
                Select Case DataType(i)
                    Case "file"
                        Label1(i).Text = strPath(i)
                        ToolTip1.SetToolTip(Label1(i), strPath(i))

                    Case "folder"
                        Label1(i).Text = strPath(i)
                        ToolTip1.SetToolTip(Label1(i), strPath(i))

                    Case "diary"
                        Label1(i).Text = CType(LinkLabel1(i).Tag, String)

                End Select
            End If

        Next

        ' Filling TextBox1 above raises TextChanged, which enables TsSave; the status text and
        ' TsSave are reset here so the form opens with no pending change.
        TsLabel1.Text = ""

        '変更がなければ無効
        TsSave.Enabled = False

        '画面領域作成
        Call RegionCreateSub()
        ' Slides the window in from left to right over 700 ms and activates it.
        AnimateWindow(Me.Handle, 700, AW_ACTIVATE Or AW_HOR_POSITIVE)

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        Dim gc As New Gradation

        gc.ControlGradation(Panel1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    ''' <summary>
    ''' Shown fires after Load has populated every row, so from here on a picker change is treated
    ''' as a user choice.
    ''' </summary>
    Private Sub frmLinkUpdate_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '起動中フラグ
        Loadsw = True

    End Sub

    ''' <summary>
    ''' Traces a rectangle with corners of radius 20 running from x = sizex to the right edge, plus
    ''' a pointer from (sizex, sizez + sizey \ 2) to (0, sizez) to (sizex, sizez - sizey \ 2). With
    ''' the defaults that is (32,74), (0,60), (32,46). The outline is built once from the size at
    ''' Load time.
    ''' </summary>
    Private Sub RegionCreateSub()
        Dim R As Integer = 20

        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        gp.StartFigure()
        gp.AddArc(New Rectangle(sizex, 0, R, R), 180, 90)               '左上
        gp.AddLine(Me.Width - R, 0, sizex + R, 0)
        gp.AddArc(New Rectangle(Me.Width - R, 0, R, R), 270, 90)        '右上
        gp.AddLine(Me.Width, Me.Height - R, Me.Width, R)
        gp.AddArc(New Rectangle(Me.Width - R, Me.Height - R, R, R), 0, 90)   '右下
        gp.AddLine(sizex + R, Me.Height, Me.Width, Me.Height)
        gp.AddArc(New Rectangle(sizex, Me.Height - R, R, R), 90, 90) '左下

        gp.AddLine(sizex, Me.Height - R, sizex, sizez + sizey \ 2)

        gp.AddLine(sizex, sizez + sizey \ 2, 0, sizez)
        gp.AddLine(0, sizez, sizex, sizez - sizey \ 2)

        gp.AddLine(sizex, sizez - sizey \ 2, sizex, R)
        gp.CloseFigure()

        Me.Region = New Region(gp)
        gp.Dispose()

    End Sub

    ''' <summary>
    ''' TsSave still being enabled means there are unsaved edits, and answering No cancels the
    ''' close. goSaveSub disables TsSave before it closes, so a save closes without asking.
    ''' </summary>
    Private Sub Form18_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles Me.Closing
        Dim Frm As Form

        If TsSave.Enabled = True Then
            If MsgBox("入力したデータがあります。終了してもいいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "徒然Diary.NX") = MsgBoxResult.No Then e.Cancel = True
        End If

        ' The help window is closed even when the close is cancelled; leaving the loop right after
        ' Close stops the enumeration of a collection that has just changed.
        For Each Frm In Application.OpenForms

            If Frm.Name = "frmHelp" Then
                Frm.Close()
                Exit For
            End If

        Next

    End Sub

    Private Sub LookBtn1_Click(sender As Object, e As EventArgs) Handles LookBtn1_0.Click, LookBtn1_2.Click, LookBtn1_1.Click
        ' Starts in the folder of the last file picked, or else at the root of the drive the
        ' program runs from.
        Dim strIniFilePath = GetSetting("TALNOREL_Diary.NP", "fileLink", "fileLinkIniFilePath", Path.GetPathRoot(Application.StartupPath))
        ' The slot comes from the last character of the button name, e.g. "LookBtn1_2" gives 2, so
        ' only single-digit suffixes work.
        Dim Idx As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, Button).Name, 1))

        Using ofd As OpenFileDialog = New OpenFileDialog
            With ofd
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .Filter = "すべてのファイル (*.*)|*.*"
                .FilterIndex = 2
                .InitialDirectory = CType(strIniFilePath, String)
                .Multiselect = False
                .ReadOnlyChecked = False

                'ダイアログを表示する
                If .ShowDialog() = DialogResult.OK Then
                    strPath(Idx) = ofd.FileName
                    DataType(Idx) = "file"
                    Label1(Idx).Text = strPath(Idx)
                    ToolTip1.SetToolTip(Label1(Idx), strPath(Idx))
                    ' The heading defaults to the file name without its extension, e.g.
                    ' "C:\a\memo.txt" gives "memo".
                    TextBox1(Idx).Text = System.IO.Path.GetFileNameWithoutExtension(ofd.FileName)
                    ClearBtn(Idx).Enabled = True
                    TsSave.Enabled = True
                    ' Set after TextBox1, because the TextChanged raised above clears this label;
                    ' in the other order the prompt would be wiped at once.
                    TsLabel1.Text = "見出しを入力して下さい"
                    ' Stores the file's folder so the next dialog opens there.
                    SaveSetting("TALNOREL_Diary.NP", "fileLink", "fileLinkIniFilePath", Directory.GetParent(ofd.FileName).ToString)
                End If
                TextBox1(Idx).Select()
            End With
        End Using

    End Sub

    Private Sub LookBtn2_Click(sender As Object, e As EventArgs) Handles LookBtn2_0.Click, LookBtn2_2.Click, LookBtn2_1.Click
        Dim strIniFilePath = GetSetting("TALNOREL_Diary.NP", "fileLink", "fileLinkIniFolderPath", CType(Environment.SpecialFolder.MyComputer, String))
        Dim Idx As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, Button).Name, 1))

        Using ofd As FolderBrowserDialog = New FolderBrowserDialog
            With ofd
                .RootFolder = Environment.SpecialFolder.MyComputer
                '上の階層に移動できないように、ルートフォルダを指定する
                .SelectedPath = CType(strIniFilePath, String)
                '初期表示するフォルダパスを指定する
                .ShowNewFolderButton = False
                '[新しいフォルダ]ボタンが表示されないようにする
                .Description = "リンクするフォルダを選択して下さい"

                'ダイアログを表示する
                If .ShowDialog() = DialogResult.OK Then
                    strPath(Idx) = ofd.SelectedPath
                    DataType(Idx) = "folder"
                    Label1(Idx).Text = strPath(Idx)
                    ToolTip1.SetToolTip(Label1(Idx), strPath(Idx))
                    ' For a drive root such as "D:\", GetFileName returns "", so the heading
                    ' starts empty and goSaveSub will ask for one.
                    TextBox1(Idx).Text = System.IO.Path.GetFileName(ofd.SelectedPath)
                    ClearBtn(Idx).Enabled = True
                    TsSave.Enabled = True
                    TsLabel1.Text = "見出しを入力して下さい"
                    Dim strPathFile As String = ""
                    Try
                        ' GetParent returns Nothing for a drive root, so FullName throws; the
                        ' catch then stores the selected path itself.
                        strPathFile = Directory.GetParent(ofd.SelectedPath).FullName
                    Catch ex As Exception
                        strPathFile = ofd.SelectedPath
                    End Try
                    SaveSetting("TALNOREL_Diary.NP", "fileLink", "fileLinkIniFolderPath", strPathFile)
                End If
                TextBox1(Idx).Select()
            End With
        End Using


    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2_0.ValueChanged, DateTimePicker2_2.ValueChanged, DateTimePicker2_1.ValueChanged
        If Loadsw = True Then
            Dim Idx As Integer = CInt(Microsoft.VisualBasic.Right(sender.Name, 1))

            ' A diary link stores the picker's displayed date text as its path, its label and its
            ' default heading.
            strPath(Idx) = DateTimePicker2(Idx).Text
            DataType(Idx) = "diary"
            Label1(Idx).Text = DateTimePicker2(Idx).Text
            TextBox1(Idx).Text = DateTimePicker2(Idx).Text
            ClearBtn(Idx).Enabled = True
            TsSave.Enabled = True
            TsLabel1.Text = "見出しを入力して下さい"
        End If
    End Sub

    ''' <summary>
    ''' This also runs for headings set in code by Load, the browse buttons and doClearSub, so each
    ''' of those marks the form as changed.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1_0.TextChanged, TextBox1_2.TextChanged, TextBox1_1.TextChanged
        '変更あれば有効
        TsSave.Enabled = True

        TsLabel1.Text = ""

    End Sub

    ''' <summary>
    ''' Clearing counts as a change, so on save the emptied slot is blanked in the caller's arrays.
    ''' </summary>
    Private Sub ClearBtn_Click(sender As Object, e As EventArgs) Handles ClearButton0.Click, ClearButton2.Click, ClearButton1.Click
        Dim Idx As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, Button).Name, 1))

        Call doClearSub(Idx)

        TsLabel1.Text = ""
        TsSave.Enabled = True
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) _
Handles TsClose.MouseEnter,
        TsSave.MouseEnter,
        TsHelp.MouseEnter

        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) _
Handles TsClose.MouseLeave,
        TsSave.MouseLeave,
        TsHelp.MouseLeave

        Cursor = Cursors.Default

    End Sub

    Private Sub TsClose_Click(sender As Object, e As EventArgs) Handles TsClose.Click
        Me.Close()
    End Sub

    Private Sub TsSave_Click(sender As Object, e As EventArgs) Handles TsSave.Click
        Call goSaveSub()
    End Sub

    Private Sub TsHelp_Click(sender As Object, e As EventArgs) Handles TsHelp.Click
        Dim frmHelp As New frmHelp With {
            .cmdLinkAddress = "Input.htm#0040"
            }

        CType(frmHelp, Form).Show(Me)
    End Sub

    Private Sub frmLinkUpdate_KeyDown(sender As Object, e As KeyEventArgs) _
    Handles Me.KeyDown

        ' Shift+Enter saves and closes only when there are changes; SuppressKeyPress stops the
        ' focused control from taking the key. Escape closes through the Closing prompt.
        Select Case e.KeyCode
            Case Keys.Enter
                'Shift+Enter
                If (e.Modifiers And Keys.Shift) = Keys.Shift Then
                    If TsSave.Enabled = True Then
                        Call goSaveSub()
                        ' When goSaveSub stops on a missing heading, this still runs, and because
                        ' TsSave is still enabled the Closing prompt appears.
                        Me.Close()
                    End If
                    e.SuppressKeyPress = True
                End If

            Case Keys.Escape
                Me.Close()

        End Select

    End Sub

    ''' <summary>
    ''' Runs three passes: it checks every heading first, then normalises the text, then writes
    ''' back. A failed check returns before anything is changed.
    ''' </summary>
    Private Sub goSaveSub()
        '-------------------------------------
        'データの保存
        '-------------------------------------
        Dim i As Integer

        For i = 0 To 2
            ' The message counts from 1, so a missing heading in slot index 1 reports "2件目".
            If Trim(Label1(i).Text) <> "" AndAlso Trim(TextBox1(i).Text) = "" Then
                MsgBox(CType((i + 1), String) & "件目の見出しが未入力です", MsgBoxStyle.Critical, "徒然Diary.NX")
                Exit Sub
            End If
        Next

        For i = 0 To 2
            ' Removes line breaks and tabs so headings and paths stay single-line. strPath never
            ' holds Nothing here, because Load cleared every slot.
            TextBox1(i).Text = TextBox1(i).Text.Replace(ControlChars.CrLf, "").Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "").
                Replace(ControlChars.Tab, "").Trim()
            strPath(i) = strPath(i).Replace(ControlChars.CrLf, "").Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "").
                Replace(ControlChars.Tab, "").Trim()
        Next

        For i = 0 To 2
            ' Whether a slot is written back depends on its label, not its heading. An empty label
            ' blanks the caller's text, Tags and tooltip.
            If Label1(i).Text <> "" Then
                LinkLabel1(i).Text = TextBox1(i).Text
                LinkLabel1(i).Tag = strPath(i)
                LinkIcon1(i).Tag = DataType(i)
                ToolTip1.SetToolTip(LinkLabel1(i), strPath(i))
            Else
                LinkLabel1(i).Text = ""
                LinkLabel1(i).Tag = ""
                LinkIcon1(i).Tag = ""
                ToolTip1.SetToolTip(LinkLabel1(i), "")
            End If
        Next

        Dim clsFileLinkIconSet1 As New clsFileLinkIconSet
        ' Hands the updated arrays to FileLinkIconSetSub only after every slot has been written.
        Call clsFileLinkIconSet1.FileLinkIconSetSub(LinkLabel1, LinkIcon1)

        boolLink = True

        '実行したので役目終了
        TsSave.Enabled = False

        Me.Close()

    End Sub

    ''' <summary>
    ''' Empties one slot and re-enables its inputs; an empty Label1 is what later marks the slot as
    ''' unused. The picker keeps its date.
    ''' </summary>
    Private Sub doClearSub(Idx As Integer)
        '項目クリア
        strPath(Idx) = ""
        DataType(Idx) = ""
        ClearBtn(Idx).Enabled = False
        Label1(Idx).Text = ""
        ToolTip1.SetToolTip(Label1(Idx), "")
        LookBtn1(Idx).Enabled = True
        LookBtn2(Idx).Enabled = True
        DateTimePicker2(Idx).Enabled = True
        TextBox1(Idx).Text = ""

    End Sub

    ''' <summary>
    ''' Must run before any code indexes the control arrays; Load calls it first.
    ''' </summary>
    Private Sub controlArrayDefineSub()
        TextBox1(0) = TextBox1_0
        TextBox1(1) = TextBox1_1
        TextBox1(2) = TextBox1_2

        Label1(0) = Label1_0
        Label1(1) = Label1_1
        Label1(2) = Label1_2

        DateTimePicker2(0) = DateTimePicker2_0
        DateTimePicker2(1) = DateTimePicker2_1
        DateTimePicker2(2) = DateTimePicker2_2

        LookBtn1(0) = LookBtn1_0
        LookBtn1(1) = LookBtn1_1
        LookBtn1(2) = LookBtn1_2

        LookBtn2(0) = LookBtn2_0
        LookBtn2(1) = LookBtn2_1
        LookBtn2(2) = LookBtn2_2

        ClearBtn(0) = ClearButton0
        ClearBtn(1) = ClearButton1
        ClearBtn(2) = ClearButton2

    End Sub

    ''' <summary>
    ''' Along with ToolStrip1_MouseEnter, this handles the same events. It replaces the strip's own
    ''' item tooltips with a balloon that shows the hovered button's ToolTipText.
    ''' </summary>
    Private Sub ToolStrip8Button_MouseEnter(sender As Object, e As EventArgs) _
Handles TsClose.MouseEnter,
        TsSave.MouseEnter,
        TsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) _
Handles ToolStrip1.MouseMove

        ' Away from any button, the built-in item tooltips come back and the balloon text is
        ' cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) _
Handles ToolTip1.Popup
        ' Every ToolTip1 popup, including the path tooltips on the labels, is given this fixed
        ' size.
        e.ToolTipSize = New Size(500, 50)
    End Sub

    ' AnimateWindowを使う

    Private Const AW_HOR_POSITIVE As Integer = &H1
    ''' <summary>
    ''' Win32 AnimateWindow flags; Load combines AW_ACTIVATE with AW_HOR_POSITIVE.
    ''' </summary>
    Private Const AW_HOR_NEGATIVE As Integer = &H2
    Private Const AW_VER_POSITIVE As Integer = &H4
    Private Const AW_VER_NEGATIVE As Integer = &H8
    Private Const AW_CENTER As Integer = &H10
    Private Const AW_HIDE As Integer = &H10000
    Private Const AW_ACTIVATE As Integer = &H20000
    Private Const AW_SLIDE As Integer = &H40000
    Private Const AW_BLEND As Integer = &H80000
End Class
End Namespace
