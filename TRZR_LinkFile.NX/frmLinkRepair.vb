' Finds diary link entries whose folder or file target no longer exists and lets the user repair
' them in one of three ways: rewrite a shared parent path across all link files, replace one
' entry's path, or delete one entry. Link entries are stored in tab-separated Shift_JIS .txt files
' in linkFolder, with names beginning yyyyMMdd and each line holding a type, a heading and a path.
' SearchSub scans those files into DataGridView1. A row click stores that row in the *Save fields
' and unlocks GroupBox2, and the toolbar's repair button then runs RepairSub, while the delete
' choice runs RemoveSub straight from the click. Each of these paths ends with SearchSub
' rebuilding the grid, and the form shows itself modally from its constructor, searching only
' after the user confirms in the Shown handler.
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports LorraRia
Namespace TRZR_LinkFile.NX
Public Class frmLinkRepair
    ''' <summary>
    ''' False until the first search finishes in the Shown handler; Resize clears the grid selection
    ''' only once it is True.
    ''' </summary>
    Dim loadSw As Boolean
    ''' <summary>
    ''' YymmddSave, TypeSave, MidashiSave and PathSave hold the columns of the last clicked row;
    ''' RepairSub and RemoveSub match file lines against the last three, so an entry is changed only
    ''' when type, heading and path are all equal.
    ''' </summary>
    Dim YymmddSave As String
    ''' <summary>
    ''' Path of the day file for the clicked row (date with / and - removed, plus .txt); RemoveSub
    ''' rewrites it, and the bulk repair loop reuses it for each file it visits.
    ''' </summary>
    Dim FileStr As String
    Dim TypeSave As String
    Dim MidashiSave As String
    Dim PathSave As String
    Dim DefaultRows As Integer
    ''' <summary>
    ''' Designer widths captured in Load; zero means Load has not run yet, and Resize skips its
    ''' layout until then.
    ''' </summary>
    Dim OrgGBox2Width As Integer = 0
    Dim OrgLbl1Width As Integer = 0
    Dim OrgLbl2Width As Integer = 0

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        registrySub()

        ' The colours set here are used by Load, both paint handlers and DataGridViewInitSub, so
        ' they must exist before ShowDialog below.
        Dim c As New BaseColorComp(MainBgColor, "render")
        BaseColor = c.BaseColorPro
        BaseMiddleColor = c.BaseMiddleColorPro
        BaseMiddleColor2 = c.BaseMiddleColor2Pro
        BaseLightColor = c.BaseLightColorPro

        ' SearchSub, RepairSub and the row-click handler build every file path from linkFolder, so
        ' it is set before the form is shown.
        linkFolder = TRZR_Path & "FileLinkFolder\"

        ' Showing the form modally from the constructor means New returns only after the form
        ' closes; Load, Shown and every later handler run inside this call.
        ShowDialog()


    End Sub
    Private Sub frmLinkRepair_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ダークモードのチェック
        DarkMode = GetSetting(appName:="TALNOREL_Diary.NP", Section:="StartUp", Key:="DarkMode", Default:="False")

        ' コントロールの初期設定のカラー変更
        Dim d As New DarkMode
        d.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        d.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        '処理区分毎の初期設定のテキストボックスの幅を控えておく
        '（画面の大きさによってサイズを変えるため、リサイズ処理で左側位置を与える）
        OrgGBox2Width = GroupBox2.Width
        OrgLbl1Width = Label1.Width
        OrgLbl2Width = Label2.Width

        ' Kept False while the saved size is restored below, so the resizes this causes do not
        ' touch the grid selection.
        loadSw = False
        ' 初期表示でウィンドウの大きさを元に戻す
        Me.Width = GetSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair", Key:="meWidth", Default:=Me.Width)
        Me.Height = GetSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair", Key:="meHeight", Default:=Me.Height)
        Me.Top = GetSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair", Key:="meTop", Default:=Me.Top)
        Me.Left = GetSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair", Key:="meLeft", Default:=Me.Left)

        DataGridViewInitSub()

        tsExit.Enabled = True
        ' Reset and repair stay disabled until a row is picked; the Closing handler uses their
        ' enabled state to decide whether to ask before closing.
        tsReset.Enabled = False
        tsRepair.Enabled = False

        GroupBox1.Visible = False
        GroupBox2.Visible = False

        Label1.Text = ""
        Label2.Text = ""

        tsLabel1.Text = ""

        GuideLabel.BackColor = Color.LightGray
        GuideLabel.ForeColor = Color.Red
        GuideLabel.Text = ""

        ToolTipTextSub()

        ' Reparenting Label6 and PictureBox2 onto PictureBox1 lets a transparent background show
        ' the picture box's gradient instead of the form behind it.
        Label6.Parent = PictureBox1
        PictureBox2.Parent = PictureBox1

    End Sub

    Public Sub frmLinkRepair_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim g1 As New Gradation
        g1.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)

    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint

        DrawGradationSub(PictureBox1, e.Graphics, BaseMiddleColor2, BaseLightColor)

    End Sub
    Private Sub frmLinkRepair_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        ' Resize can fire before Load has stored the original widths, for instance when Load
        ' restores the saved size, so the layout waits for a non-zero width.
        If OrgGBox2Width <> 0 Then
            ' 幅の決定
            Dim w As Integer
            ' Spreads the three radio buttons with four equal gaps (left edge, two between, right
            ' side). Example: GroupBox1 400 wide with buttons 80 each gives (400-240)\4 = 40, so
            ' lefts at 40, 160 and 280.
            w = (GroupBox1.Width - RadioButton1.Width - RadioButton2.Width - RadioButton3.Width) \ 4
            RadioButton1.Left = w
            RadioButton2.Left = RadioButton1.Right + w
            RadioButton3.Left = RadioButton2.Right + w

            ' Half of GroupBox2's growth goes to each path label, and the icon and label between
            ' them are chained after Label1. Example: the box grows from 600 to 700, so v = 50 and
            ' each label widens by 50.
            Dim v As Integer = (GroupBox2.Width - OrgGBox2Width) \ 2
            Label1.Width = OrgLbl1Width + v
            Image3.Left = Label1.Right + 12
            Label4.Left = Image3.Right + 20
            Label2.Left = Label4.Right + 6
            Label2.Width = OrgLbl2Width + v

            ' Only after the first search, so resizes during startup do not touch the grid before
            ' it is filled.
            If loadSw Then
                DataGridView1.ClearSelection()
            End If
        End If
    End Sub
    '+++++++++++++++++++++++++++++++++++++++++++++++
    '
    '　フォームの表示
    '
    '+++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub frmLinkRepair_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        If MsgBox("修復が必要なリンク情報を検索します。いいですか？" _
             , MsgBoxStyle.YesNo + MsgBoxStyle.Question, "徒然Diary.NX") = MsgBoxResult.Yes Then

            '**************************************
            '   修復が必要なリンクを検索してそれらをデータグリッドに登録する
            ' Source       : 
            ' Destination  : 
            ' Modify Date  ： 2020/10/13
            '**************************************
            GuideLabel.Text = "検索中です"
            ' SearchSub closes the form itself, after its own message, when nothing needs repair.
            SearchSub()

            GuideLabel.Text = "３種類の修復方法のうちの一つを選択して下さい"
            GroupBox1.Visible = True
            GroupBox2.Visible = False
            tsReset.Enabled = False
            tsRepair.Enabled = False

            '1件だけデータビュー内の一行をフォーカスせず、最初のデータビューを選択　（点線枠は非表示）
            DataGridView1.Enabled = False
            Label6.Select()

            loadSw = True
        Else

            ' Declining the search closes the form with nothing changed.
            Me.Close()

        End If

    End Sub
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '  データ更新を伴なう画面を閉じるときの処理
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub frmLinkRepair_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        '****************************************
        '  [x]でフォームを終了する場合は確認する
        ' Source       : 
        ' Destination  : 
        ' Modify Date  ： 2020/10/04 
        '**************************************** 
        If tsReset.Enabled = True Or tsRepair.Enabled = True Then


            ' Reset and repair are enabled only between picking a row and finishing or resetting,
            ' so this asks only when a repair is half set up; answering No cancels the close and
            ' skips saving the window position.
            Dim result As DialogResult = MsgBox("処理の途中ですが、修復処理を終了してもいいですか？",
                    MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然Diary.NX")

            If result = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If

        End If
        ' ウィンドウ位置の記憶
        SaveSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair", Key:="meWidth", Setting:=Me.Width)
        ' Geometry saved here is restored by Load on the next opening.
        SaveSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair", Key:="meHeight", Setting:=Me.Height)
        SaveSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair", Key:="meTop", Setting:=Me.Top)
        SaveSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair", Key:="meLeft", Setting:=Me.Left)
        ' Any stored window-state value for this form is removed; DeleteValue with False does not
        ' throw when the value is absent, and the key itself may be missing, hence the Nothing
        ' check.
        Dim RegKey As RegistryKey = Registry.CurrentUser.OpenSubKey(
             "Software\VB and VBA Program Settings\TALNOREL_Diary.NP\FileLinkRepair", True)
        '引数のTrueは書き込み権限でレジストリキーを開く
        If Not RegKey Is Nothing Then
            '次の行でレジストリ項目を削除する
            RegKey.DeleteValue("meWindowState", False)
            '削除し忘れを防ぐため必ず閉じること
            RegKey.Close()
        End If

        ' A help window opened from the toolbar is closed along with this form; the loop stops at
        ' the first match, because closing a form changes Application.OpenForms while it is being
        ' enumerated.
        For Each fm As Form In Application.OpenForms
            If fm.Name = "frmHelp" Then
                fm.Close()
                Exit Sub
            End If
        Next

    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++
    '
    '　[Esc]キーでボタンの処理を起動
    '
    '+++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub frmLinkRepair_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Closing by Escape passes through the Closing handler, so the same confirmation and
        ' position saving apply.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    '**************************************
    '   修復が必要なリンクを検索してそれらをデータグリッドに登録する
    ' Source       : 
    ' Destination  : 
    ' Modify Date  ： 2020/10/03
    '**************************************
    Private Sub SearchSub()
        ' A wait cursor set through Cursor.Current lasts only while this method keeps the UI
        ' thread busy; it is reset after the scan.
        Cursor.Current = Cursors.WaitCursor
        ' Starting from a cleared grid means repeated searches never keep rows from an earlier
        ' pass.
        DataGridViewInitSub()

        Dim n As Integer = 0

        ' Every .txt file in linkFolder is read; LCase makes the extension test case-insensitive.
        For Each fFull As String In IO.Directory.GetFiles(linkFolder)
            ' ピックアップするのは拡張子が.txtのもののみ
            If LCase(IO.Path.GetExtension(fFull)) = ".txt" Then

                Dim fileReader As New IO.StreamReader(fFull, Encoding.GetEncoding("Shift_JIS"))

                While (fileReader.Peek() <> -1)
                    ' Each line is split on tabs into type, heading and path; diary lines are not
                    ' checked, and only folder and file entries whose target is missing are
                    ' listed.
                    Dim comStr() = Split(fileReader.ReadLine, Chr(9))

                    If comStr(0) <> "diary" Then
                        ' パスが存在しない場合はデータグリッドに表示する
                        If (comStr(0) = "folder" AndAlso Not IO.Directory.Exists(comStr(2))) _
                            OrElse (comStr(0) = "file" AndAlso Not IO.File.Exists(comStr(2))) Then

                            ' Growing RowCount one row at a time replaces the blank filler rows
                            ' from DataGridViewInitSub on the first hit, so when anything is found
                            ' the grid holds exactly n rows.
                            DataGridView1.RowCount = n + 1

                            Dim fileNameOnly As String = IO.Path.GetFileNameWithoutExtension(fFull)
                            ' The file name's first eight characters are read as year, month and
                            ' day: 20201013 becomes 2020/10/13. A name that does not parse makes
                            ' CDate throw.
                            DataGridView1.Item(0, n).Value = CDate(fileNameOnly.Substring(0, 4) & "/" _
                                                                   & fileNameOnly.Substring(4, 2) & "/" _
                                                                   & fileNameOnly.Substring(6, 2)).ToString("yyyy/MM/dd")

                            DataGridView1.Item(1, n).Value = comStr(0)
                            DataGridView1.Item(2, n).Value = comStr(1)
                            DataGridView1.Item(3, n).Value = comStr(2)
                            ' The missing path is shown in red; the row-click handler later reads
                            ' these four columns back.
                            DataGridView1.Item(3, n).Style.ForeColor = Color.Red

                            n += 1
                        End If
                    End If
                End While
                fileReader.Close()
            End If
        Next

        Cursor.Current = Cursors.Default

        If n > 0 Then
            tsLabel1.Text = "修復が必要なリンク情報は、" & n & "件です"
        Else
            tsLabel1.Text = ""
            GuideLabel.Text = ""
            ' With no hits the grid is refilled with blank rows before the form closes.
            DataGridView1.RowCount = CInt(DataGridView1.Height / DataGridView1.RowTemplate.Height)
            MsgBox("修復が必要なリンク情報は存在しません", MsgBoxStyle.Information, "徒然Diary.NX")
            ' This Close also runs when a repair or delete has just fixed the last entry, since
            ' those paths end with SearchSub.
            Me.Close()
        End If


    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '  ボタンマウスカーソル処理
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsReset.MouseEnter,
        tsRepair.MouseEnter, tsHelp.MouseEnter

        ' Hand cursor over toolbar buttons; MouseLeave restores the default.
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsReset.MouseLeave,
        tsRepair.MouseLeave, tsHelp.MouseLeave

        Me.Cursor = Cursors.Default

    End Sub
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '  ボタン制御プログラム
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' Items are told apart by name, so renaming a toolbar item in the designer stops its case
        ' from matching.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsRepair"
                ' Label2 is filled only by the browse dialogs in lookBtn_Click, so empty means no
                ' new path was chosen.
                If Label2.Text = "" Then
                    MsgBox("修復後のリンク情報が入力されていません",
                        MsgBoxStyle.Critical, "徒然Diary.NX")
                    Exit Sub
                End If

                ' Trailing backslashes are removed from both paths, so C:\Data\ and C:\Data
                ' compare equal and RepairSub's prefix join yields exactly one separator.
                Label1.Text = Label1.Text.TrimEnd("\"c)

                Label2.Text = Label2.Text.TrimEnd("\"c)

                If Label1.Text = Label2.Text Then
                    MsgBox("修復前と後のリンク情報が同じです",
                        MsgBoxStyle.Critical, "徒然Diary.NX")
                    Exit Sub
                End If

                RepairSub()

            Case "tsReset"

                ' The search runs before the buttons are disabled below; if it finds nothing and
                ' closes the form, the Closing handler still sees them enabled and asks for
                ' confirmation.
                SearchSub()
                DataGridView1.Enabled = True
                DataGridView1.ClearSelection()

                ' Unlocking GroupBox1 and hiding GroupBox2 returns the form to method choice while
                ' keeping the current radio selection.
                GroupBox1.Enabled = True
                RadioBackColorSetSub(Color.Transparent)
                GroupBox2.Visible = False

                tsReset.Enabled = False
                tsRepair.Enabled = False

                GuideLabel.Text = "修復対象のリンク情報の選択を継続できます。修復方法を選択し直すこともできます"
            Case "tsHelp"
                ' Help opens modeless with this form as owner at the link-repair anchor; the
                ' Closing handler closes it with this form.
                Dim Help As New TRZR_Help.NX.frmHelp
                Help.cmdLinkAddress = "Hojo.htm#0040"
                Help.Show(Me)
        End Select


    End Sub

    ''' <summary>
    ''' Applies the pending repair chosen by the checked radio button; RadioButton3 deletes directly
    ''' from the row click, so it has no case here.
    ''' </summary>
    Private Sub RepairSub()
        ' リンク情報を修復する
        If RadioButton1.Checked = True Then

            ' j counts rewritten entries across all files for the final message.
            Dim j As Integer = 0

            For Each fFull As String In IO.Directory.GetFiles(linkFolder)
                ' ピックアップするのは拡張子が.txtのもののみ
                If LCase(IO.Path.GetExtension(fFull)) = ".txt" Then
                    ' ファイル名

                    FileStr = fFull
                    ' PathSw True means the current line is written back unchanged.
                    Dim PathSw As Boolean = False
                    Dim TxtStr As String = ""
                    Dim fileReader As New IO.StreamReader(FileStr, Encoding.GetEncoding("Shift_JIS"))

                    While (fileReader.Peek() <> -1)
                        Dim comStr() = Split(fileReader.ReadLine, Chr(9))
                        Dim n As Integer

                        PathSw = False

                        ' Entries whose path field parses as a date or starts with http are never
                        ' rewritten.
                        If IsDate(comStr(2)) Then
                            PathSw = True
                        End If

                        If LCase(Microsoft.VisualBasic.Left(comStr(2), 4)) = "http" Then
                            PathSw = True
                        End If

                        If PathSw = False Then

                            ' A path is rewritten only when its directory starts with Label1 at a
                            ' folder boundary: either the directory equals Label1, or the next
                            ' character is a separator.
                            n = Len(Label1.Text)
                            Dim s As String = IO.Path.GetDirectoryName(comStr(2))

                            If Microsoft.VisualBasic.Left(s, n) <> Label1.Text Then
                                PathSw = True
                            End If

                            ' Example: with Label1 C:\Data, the directory C:\Data2 is skipped
                            ' because the character after the prefix is 2, while C:\Data\Sub
                            ' passes.
                            If (Len(s) = Len(Label1.Text)) = False And Mid(s, n + 1, 1) <> IO.Path.DirectorySeparatorChar Then
                                PathSw = True
                            End If

                        End If

                        If TxtStr <> "" Then
                            TxtStr = TxtStr & vbCrLf
                        End If

                        If PathSw = True Then ' 書き込み（修復でのパスの書き換えは無い）
                            TxtStr = TxtStr & comStr(0) & vbTab & comStr(1) & vbTab & comStr(2)
                        Else ' 書き込み（修復でのパスの書き換えを行う）

                            ' The old prefix is swapped for Label2 and the rest is kept from
                            ' position n+1. Example: C:\Data\Sub\a.txt with Label1 C:\Data and
                            ' Label2 D:\New becomes D:\New\Sub\a.txt.
                            TxtStr = TxtStr & comStr(0) & vbTab & comStr(1) & vbTab & Label2.Text _
                     & Microsoft.VisualBasic.Mid(comStr(2), n + 1)
                            j += 1
                            ' PathSw is True after every line, so after the loop it is False only
                            ' for an empty file; any file with lines is deleted and rewritten
                            ' whether or not it changed.
                            PathSw = True
                        End If

                    End While

                    fileReader.Close()

                    If PathSw = True Then

                        '一旦、元のtxtファイルを読み取り専用属性を解除して削除する
                        File.SetAttributes(FileStr, FileAttributes.Normal)
                        ' File.Delete fails on a read-only file, hence clearing attributes first;
                        ' the file is written back with Write, so no trailing line break is added.
                        File.Delete(FileStr)

                        If TxtStr <> "" Then

                            '現在の月の全てのリンク情報を書き込む
                            Dim dataWriterF As New StreamWriter(FileStr, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                            dataWriterF.Write(TxtStr)
                            dataWriterF.Close()

                        End If

                    End If
                End If
            Next

            GuideLabel.Text = ""
            tsReset.Enabled = False
            tsRepair.Enabled = False
            ' The buttons are disabled before the re-search, so a search that finds nothing closes
            ' the form without the confirmation prompt.
            SearchSub()

            GuideLabel.Text = j & "件のリンク情報を修復しました。一括修復を継続できます。修復方法を選択し直すこともできます"

            GroupBox1.Enabled = True
            RadioBackColorSetSub(Color.Transparent)
            GroupBox2.Visible = False

            DataGridView1.Enabled = True

        ElseIf RadioButton2.Checked = True Then

            ' The day file comes from the saved date with / and - removed, the same rule the row
            ' click uses for FileStr; if that file no longer exists nothing is changed and the
            ' form is left as it is.
            Dim targetFile As String = linkFolder & YymmddSave.Replace("/", "").Replace("-", "") & ".txt"

            If File.Exists(targetFile) Then
                Dim TxtStr As String = ""

                ' 個別修復
                Dim fileReader2 As New IO.StreamReader(targetFile, Encoding.GetEncoding("Shift_JIS"))

                While (fileReader2.Peek() <> -1)
                    Dim comStr() = Split(fileReader2.ReadLine, Chr(9))
                    If TxtStr <> "" Then
                        TxtStr = TxtStr & vbCrLf
                    End If
                    ' Only lines whose three fields all equal the clicked row get Label2 as their
                    ' path; identical duplicate lines are all replaced.
                    If comStr(0) = TypeSave AndAlso comStr(1) = MidashiSave AndAlso comStr(2) = PathSave Then
                        TxtStr = TxtStr & comStr(0) & vbTab & comStr(1) & vbTab & Label2.Text
                    Else
                        TxtStr = TxtStr & comStr(0) & vbTab & comStr(1) & vbTab & comStr(2)
                    End If
                End While

                fileReader2.Close()

                '一旦、元のtxtファイルを読み取り専用属性を解除して削除する
                File.SetAttributes(targetFile, FileAttributes.Normal)
                File.Delete(targetFile)

                If TxtStr <> "" Then
                    ' 書き込み（修復でのパスの書き換えを行う）

                    Dim dataWriterZenF As New StreamWriter(targetFile, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    dataWriterZenF.Write(TxtStr)
                    dataWriterZenF.Close()

                End If

                GuideLabel.Text = ""
                tsReset.Enabled = False
                tsRepair.Enabled = False
                SearchSub()

                GuideLabel.Text = "リンク情報を修復しました。ファイルパスの修復を継続できます。修復方法を選択し直すこともできます"

                GroupBox1.Enabled = True
                RadioBackColorSetSub(Color.Transparent)
                GroupBox2.Visible = False

                DataGridView1.Enabled = True
                DataGridView1.ClearSelection()

            End If
        End If

    End Sub
    '****************************************
    '  ラジオボタン処理
    ' Source       : 
    ' Destination  : 
    ' Modify Date  ： 
    '**************************************** 
    Private Sub RadioButton1_2_3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged,
        RadioButton2.CheckedChanged, RadioButton3.CheckedChanged

        ' Each handler also fires for the button being unchecked, which this test ignores;
        ' choosing any method enables row selection.
        If sender.Checked Then
            DataGridView1.Enabled = True
            GuideLabel.Text = "行をクリックして修復対象のリンク情報を選択して下さい"
        End If

    End Sub
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '  データグリッドビュー０（日付）上にマウスが来たときの処理
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub DataGridView1_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter

        Me.Cursor = Cursors.Hand

    End Sub
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '  データグリッドビュー０（日付）上にマウスが出たときの処理
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Wired to CellMouseUp despite its name. Header clicks (row index -1) are ignored.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp

        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' The clicked row is copied into the *Save fields and FileStr, which RepairSub, RemoveSub
        ' and lookBtn_Click read later.
        YymmddSave = DataGridView1.Item(0, e.RowIndex).Value
        FileStr = linkFolder & YymmddSave.Replace("/", "").Replace("-", "") & ".txt"
        TypeSave = DataGridView1.Item(1, e.RowIndex).Value
        MidashiSave = DataGridView1.Item(2, e.RowIndex).Value
        PathSave = DataGridView1.Item(3, e.RowIndex).Value

        If RadioButton1.Checked = True Then
            ' 一括修復
            SelectedPath = PathSave
            GuideLabel.Text = ""
            Dim f As New frmDirectory
            f.ShowDialog()
            f.Dispose()

            If TargetPath <> "" Then

                ' 筆頭がTargetPathの場合
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    ' Rows whose path starts with TargetPath are highlighted, matching the entries
                    ' the bulk repair is aimed at; the length test keeps Substring from throwing
                    ' on shorter paths.
                    If DataGridView1.Item(3, i).Value.Length >= TargetPath.Length _
                            AndAlso DataGridView1.Item(3, i).Value.Substring(0, TargetPath.Length) = TargetPath Then
                        DataGridView1.Item(0, i).Style.BackColor = Color.DodgerBlue
                        DataGridView1.Item(1, i).Style.BackColor = Color.DodgerBlue
                        DataGridView1.Item(2, i).Style.BackColor = Color.DodgerBlue
                        DataGridView1.Item(3, i).Style.BackColor = Color.DodgerBlue
                    End If
                Next
                ' Grid and method choice stay locked until repair or reset, and Label1 shows the
                ' prefix to be replaced.
                DataGridView1.Enabled = False
                DataGridView1.ClearSelection()

                tsReset.Enabled = True
                tsRepair.Enabled = True

                GroupBox1.Enabled = False
                RadioBackColorSetSub(Color.Gray)
                GroupBox2.Visible = True
                Label1.Text = TargetPath
                Label2.Text = ""

                GuideLabel.Text = "修復後のフォルダを指定して「修復」ボタンを押して下さい"

            Else

                DataGridView1.ClearSelection()
                GuideLabel.Text = ""

            End If

        ElseIf RadioButton2.Checked = True Then
            ' 個別修復
            Label1.Text = PathSave

            ' In individual mode Label1 holds the whole broken path; Label2 stays empty until
            ' lookBtn_Click fills it.
            Label2.Text = ""
            tsReset.Enabled = True
            tsRepair.Enabled = True

            GroupBox1.Enabled = False
            RadioBackColorSetSub(Color.Gray)
            GroupBox2.Visible = True

            GuideLabel.Text = "修復後のバスを指定して「修復」ボタンを押して下さい"

        ElseIf RadioButton3.Checked = True Then
            ' 削除
            GuideLabel.Text = ""

            ' Deletion happens at once after confirmation, with no repair-button step; SearchSub
            ' then rebuilds the grid and closes the form if nothing remains.
            If MsgBox("このリンク情報を削除してもいいですか？", MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.Yes Then
                RemoveSub()
                SearchSub()
                DataGridView1.Enabled = True

            End If
            DataGridView1.ClearSelection()
            GuideLabel.Text = "リンク情報の削除を継続できます。修復方法を選択し直すこともできます"
        End If

    End Sub
    Private Sub RadioBackColorSetSub(bColor As Color)
        ' Radio back colours change only in dark mode: gray while the choice is locked,
        ' transparent when unlocked.
        If DarkMode = True Then
            RadioButton1.BackColor = bColor
            RadioButton2.BackColor = bColor
            RadioButton3.BackColor = bColor

        End If

    End Sub
    ''' <summary>
    ''' Removes every line of FileStr equal to the clicked row in all three fields.
    ''' </summary>
    Private Sub RemoveSub()

        Dim TxtStr As String = ""
        Dim fileReader2 As New IO.StreamReader(FileStr, Encoding.GetEncoding("Shift_JIS"))

        While (fileReader2.Peek() <> -1)
            Dim comStr() = Split(fileReader2.ReadLine, Chr(9))

            If comStr(0) <> TypeSave OrElse comStr(1) <> MidashiSave OrElse comStr(2) <> PathSave Then
                If TxtStr <> "" Then
                    TxtStr = TxtStr & vbCrLf
                End If

                TxtStr = TxtStr & comStr(0) & vbTab & comStr(1) & vbTab & comStr(2)
            End If
        End While

        fileReader2.Close()

        '一旦、元のtxtファイルを読み取り専用属性を解除して削除する
        File.SetAttributes(FileStr, FileAttributes.Normal)
        File.Delete(FileStr)

        ' If nothing is left the day file stays deleted; otherwise it is rewritten with WriteLine,
        ' which ends the file with a line break, unlike RepairSub's writes.
        If TxtStr <> "" Then
            ' 書き込み

            Dim dataWriterF As New StreamWriter(FileStr, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            dataWriterF.WriteLine(TxtStr)
            dataWriterF.Close()

        End If

    End Sub
    '****************************************
    '  開くボタンの処理（フォルダ選択画面またはファイル選択画面を開く）
    ' Source       : 
    ' Destination  : 
    ' Modify Date  ： 2020/09/22
    '**************************************** 
    Private Sub lookBtn_Click(sender As Object, e As EventArgs) Handles lookBtn.Click

        ' The folder last chosen in the folder dialog becomes the start folder next time.
        Dim iniFolderPath As Object = GetSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair", Key:="fileLinkIniFolderPath", Default:=System.Environment.SpecialFolder.MyComputer)

        ' A folder dialog serves bulk repair or a folder entry and a file dialog serves a file
        ' entry, with TypeSave taken from the clicked row; with RadioButton3 checked nothing
        ' opens.
        If RadioButton1.Checked = True OrElse (RadioButton2.Checked = True AndAlso TypeSave = "folder") Then
            Using fbd1 As New FolderBrowserDialog
                '[参照]ダイヤログ表示の際にジャンプするフォルダ位置設定
                fbd1.RootFolder = System.Environment.SpecialFolder.MyComputer
                '[参照]ダイヤログの初期ディレクトリ設定
                fbd1.SelectedPath = iniFolderPath
                '「新しいフォルダ」ボタンを非表示
                fbd1.ShowNewFolderButton = False
                'ダイアログに表示するメッセージを指定
                fbd1.Description = "リンク情報が入っているフォルダを指定して下さい"

                If fbd1.ShowDialog() = DialogResult.OK Then
                    Label2.Text = fbd1.SelectedPath

                    ' The tooltip shows the full chosen path, which may not fit in the label.
                    ToolTip1.SetToolTip(Label2, Label2.Text)

                    ' フォルダ名をサンドボックスに退避する　（次回処理に反映する）
                    SaveSetting(appName:="TALNOREL_Diary.NP", Section:="FileLinkRepair",
                                    Key:="fileLinkIniFolderPath", Setting:=fbd1.SelectedPath)

                End If

            End Using
        ElseIf RadioButton2.Checked = True AndAlso TypeSave = "file" Then
            Using fbd As New OpenFileDialog()

                fbd.AddExtension = True
                fbd.CheckFileExists = True
                fbd.CheckPathExists = True
                fbd.Filter = "すべてのファイル (*.*)|*.*"
                fbd.FilterIndex = 2
                fbd.InitialDirectory = ""
                fbd.Multiselect = False
                fbd.ReadOnlyChecked = False

                If fbd.ShowDialog() = DialogResult.OK Then

                    Label2.Text = fbd.FileName

                    ToolTip1.SetToolTip(Label2, Label2.Text)

                End If

            End Using
        End If

    End Sub
    '****************************************
    '  データグリッドビューの初期設定
    ' Source       : 
    ' Destination  : 
    ' Modify Date  ： 2020/11/11
    '**************************************** 
    Private Sub DataGridViewInitSub()

        ' Disables the grid, clears it and refills it with blank 24-pixel rows filling its height;
        ' CInt rounds the ratio, so 300 / 24 = 12.5 gives 12 rows. SearchSub replaces these with
        ' real rows on its first hit.
        DataGridView1.Enabled = False

        '　行の削除
        DataGridView1.Rows.Clear()
        ' 行のテキスト中央寄せの解除 
        DataGridView1.EnableHeadersVisualStyles = False
        '行の高さ
        DataGridView1.RowTemplate.Height = 24
        ' 行データ数の設定
        DataGridView1.RowCount = CInt(DataGridView1.Height / DataGridView1.RowTemplate.Height)
        ' 行ヘッダの非表示
        DataGridView1.RowHeadersVisible = False
        ' ヘッダ文字列表示 
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = BaseMiddleColor2
        'データグリッドビューの新ききさのフォント設定　９ポイント
        DataGridView1.RowTemplate.DefaultCellStyle.Font = New Font("メイリオ", 9)
        '（リンク発生時のトラップを解除）
        DataGridView1.ClearSelection()

    End Sub
    Private Sub ToolTipTextSub()

        ' Each repair method and both path labels get an explanation; lookBtn_Click later replaces
        ' Label2's tooltip with the chosen path.
        ToolTip1.SetToolTip(RadioButton1, "該当する全てのリンク先を対象として､親のパス（ドライブとフォルダ）を正しいパスに変更する")
        ToolTip1.SetToolTip(RadioButton2, "指定したリンク情報を正しいパスに変更する")
        ToolTip1.SetToolTip(RadioButton3, "指定したリンク情報を削除する")
        ToolTip1.SetToolTip(Label1, "修復前のリンク情報のパスを示す")
        ToolTip1.SetToolTip(Label2, "修復後のパス（新しいパス）を示す")

    End Sub
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As System.EventArgs) Handles tsExit.MouseEnter, tsRepair.MouseEnter,
        tsHelp.MouseEnter, tsReset.MouseEnter

        ' The strip's own tooltips are switched off while ToolTip1 shows the hovered button's text
        ' as a balloon; MouseMove on the strip off the buttons switches them back on.
        ToolStrip1.ShowItemToolTips = False
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove

        ' GetItemAt returns Nothing over empty strip space, which is not a ToolStripButton, so the
        ' strip's own tooltips come back there.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ' ToolTipの表示を消す
            Me.ToolTip1.SetToolTip(ToolStrip1, "")
        End If

    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every ToolTip1 popup gets this fixed size, including the radio and label tooltips as
        ' well as the toolbar balloon.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
