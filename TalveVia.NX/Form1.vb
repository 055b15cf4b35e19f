' Runs a daily income-and-expense ledger window with one tab per wallet. The current day's entries
' are edited in DataGridView2, entries of the days before and after it within a configured span
' are listed read-only in DataGridView1 and DataGridView3, and DataGridView4 is a month calendar
' whose cells carry their dates in Tag. Each wallet and day has one encrypted file under
' MoneyFolder: DataReadEngineSub reads a span of these files into shared arrays, the display subs
' fill the grids from those arrays, and DataSaveSub writes DataGridView2 back. Tojitsu (the
' current day) and CurTabIndex (the current wallet) decide which file a save goes to, so every
' change of day or wallet saves first and reloads after; updateFlag marks unsaved edits, ErrFlag
' blocks leaving the day while InputDataCheckSub finds a bad row, and LoadSw keeps the picker and
' tab handlers inactive until Form1_Shown has loaded the first day.
Imports System.Drawing.Printing
Imports System.IO
Imports Microsoft.Win32
Imports System.Text
Namespace TalveVia.NX

''' <summary>
''' Several handlers share Tojitsu, CurTabIndex, updateFlag and ErrFlag, along with the wallet count
''' and names, the day-data arrays and xmlDoc2/xmlRoot2. The order in which they are updated
''' matters, because the save code reads Tojitsu and CurTabIndex at the moment it runs.
''' </summary>
Public Class Form1
    Private LoadSw As Boolean = False       'フォームオープン時Falseからオープン完了後Trueにする処理スイッチ
    ''' <summary>
    ''' Passed to cryptSub for each day file in DataReadEngineSub, then split there into lines and
    ''' tab-separated fields.
    ''' </summary>
    Private DataString As String            '暗号化された入出金データ
    ''' <summary>
    ''' Set in DataGridView2_EditingControlShowing and set back to Nothing in
    ''' DataGridView2_CellEndEdit, which also detaches the KeyPress handler from it.
    ''' </summary>
    Private DGVTextBox As DataGridViewTextBoxEditingControl = Nothing   'イベントハンドラ追加用
    ''' <summary>
    ''' Both values are recorded when an edit starts, so DGVTextBox_KeyPress and CellEndEdit work on
    ''' the cell that was being edited even after the current cell has moved on.
    ''' </summary>
    Private EditingColumn As Integer = 0    ’編集中(と直前に編集した)のコラム番号
    Private EditingRow As Integer = 0       ’編集中(と直前に編集した)のロウ番号

    '増分検索用
    Dim AutoCompList As New AutoCompleteStringCollection
    Private autoCompleteSourceList As New AutoCompleteStringCollection
    Private SelRowIndex As Integer = 0      '検索用
    ''' <summary>
    ''' Set to -1 when a right-click hits no tab header, and in that case no menu is shown.
    ''' csNameHenko_Click uses it as the index into both the tab pages and WalletNameTbl.
    ''' </summary>
    Private SelTabIndex As Integer          '右クリックされたタブのインデックス

    'Drag&Drop用
    Dim dragBox As Rectangle
    ''' <summary>
    ''' Set on MouseDown in DataGridView1 or DataGridView3 and read again in DataGridView2_DragDrop.
    ''' The drop takes the source row from these fields, not from the dragged data.
    ''' </summary>
    Dim dragRowIndex As Integer
    Dim dragColIndex As Integer
    Dim dragDataGridView As DataGridView

    'DargGridView3の'背景色'
    Private BackgroundColorSave As Color

    ''' <summary>
    ''' Builds the whole window and then shows it modally, so a New Form1(...) call returns only
    ''' after the window has been closed. RegistryGetSub runs first, ahead of the colour computation
    ''' from MainBgColor. The four derived colours must be set before CustomRendererSetSub and
    ''' before Form1_Load paints the controls with them.
    ''' </summary>
    Public Sub New(ByVal argToday As Date)
        InitializeComponent()           'Boilerplate
        ' cmdToday holds the requested start day until Form1_Load turns it into Tojitsu.
        cmdToday = argToday
        RegistryGetSub()                '前回保存しておいた項目を取得
        Dim cBaseColorComp As New LorraRia.BaseColorComp(MainBgColor, "render")  'フォームのベース色を決定
        BaseColor = cBaseColorComp.BaseColorPro
        BaseMiddleColor = cBaseColorComp.BaseMiddleColorPro
        BaseMiddleColor2 = cBaseColorComp.BaseMiddleColor2Pro
        BaseLightColor = cBaseColorComp.BaseLightColorPro
        CustomRendererSetSub()              '新しいカラーテーブルをセットする

        ' The folder name is appended directly to TALNOREL_Path, with no separator added here.
        MoneyFolderPath = TALNOREL_Path & "MoneyFolder"
        ' Created when absent, so the two XML files below and the walletN day folders that
        ' DataSaveSub creates have a parent folder.
        If Not Directory.Exists(MoneyFolderPath) Then IO.Directory.CreateDirectory(MoneyFolderPath)  '念のためデータフォルダーを設定
        ' Both XML paths are built from MoneyFolderPath, so the folder must exist before the
        ' initialise calls. WalletXmlFile is written back from xmlDoc2 in Form1_FormClosing.
        WalletXmlFile = MoneyFolderPath & "\WalletXmlFile.xml"
        WalletXmlInitializeSub()            '財布関連のxmlファイルの初期設定     

        MoneyCatXmlFile = MoneyFolderPath & "\MoneyCatXmlFile.xml"
        MoneyCatXmlInitializeSub()          '入出金関連分類のxmlファイルの初期設定

        Me.ShowDialog()                    'ShowDialogの前に全ての初期設定を終える
    End Sub
    ''' <summary>
    ''' Applies dark mode and the base colours, restores the saved window and splitter geometry,
    ''' fixes the current day, reads the wallet count and names, prepares the three grids and builds
    ''' one tab per wallet. No day data is read here; that waits for Form1_Shown.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Dark mode is read from the "TALNOREL_Diary.NP" settings section, not from this program's own
        ' section.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))       'ダークモードかどうか
        Dim cDarkMode As New LorraRia.DarkMode    'DarkModeクラス
        cDarkMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        cDarkMode.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)
        cDarkMode.DarkMode_DataGridView_Sub(DarkMode, DataGridView2, BaseMiddleColor, BaseMiddleColor2)
        cDarkMode.DarkMode_DataGridView_Sub(DarkMode, DataGridView3, BaseMiddleColor, BaseMiddleColor2)
        cDarkMode.DarkMode_DataGridView_Sub(DarkMode, DataGridView4, BaseMiddleColor, BaseMiddleColor2)

        cDarkMode.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip2, BaseMiddleColor2)
        If DarkMode Then        'DarkModeなら境界線は表示しない
            BackBtn.FlatAppearance.BorderSize = 0       'カレンダーの前月へ戻るボタン
            NextBtn.FlatAppearance.BorderSize = 0       'カレンダーの翌月へ進むボタン
        End If

        frm1 = Me
        ' Each GetSetting falls back to the current designer value, so the first run keeps the
        ' designed size and position. The stored values are written by Form1_FormClosing, and only
        ' when the window was in Normal state.
        Me.Width = CType(GetSetting("TalveVia.NX", "Form1", "meWidth", Me.Size.Width), Integer)
        Me.Height = GetSetting("TalveVia.NX", "Form1", "meHeight", Me.Size.Height)
        Me.Top = GetSetting("TalveVia.NX", "Form1", "meTop", Me.Top)
        Me.Left = GetSetting("TalveVia.NX", "Form1", "meLeft", Me.Left)
        SplitContainer2.SplitterDistance = CType(GetSetting("TalveVia.NX", "Form1", "Splitter2", SplitContainer2.SplitterDistance), Integer)
        SplitContainer1.SplitterDistance = CType(GetSetting("TalveVia.NX", "Form1", "Splitter1", SplitContainer1.SplitterDistance), Integer)

        ' Comparing a Date with Nothing tests for the default Date value, so a caller that passes
        ' an unset date starts on today; otherwise the passed day is used. Setting the picker here
        ' reloads nothing, because LoadSw is still False.
        Tojitsu = IIf(cmdToday = Nothing, Today, cmdToday)
        DateTimePicker1.Value = Tojitsu
        ssLabel1.Text = ""          ’ステータスバー
        BackgroundColorSave = Nothing

        ' Must come before the tab loop below, which reads WalletSu and WalletNameTbl.
        WalletInfoGetSub()   'グローバル変数の設定（財布数、財布名)
        DataGridViewInitSub1(DataGridView1) 'DataGridViewの初期設定-DataGridView1,3
        DataGridViewInitSub1(DataGridView3)
        DataGridViewInitSub2()  'DataGridViewの初期設定-DataGridView2(入力域)
       
        Me.BackColor = BaseLightColor                       'ウィンドウ背景色
        StatusStrip1.BackColor = BaseLightColor             'ステータスバーの背景色を変更
        TabControl1.TabPages(0).BackColor = BaseLightColor  'タブページ1の背景色を変更
        SplitContainer1.SplitterWidth = 2                   'SplitContainer1のスプリッターの幅
        SplitContainer1.BackColor = BaseMiddleColor         'SplitContainer1の背景色
        SplitContainer1.Panel1.BackColor = BaseLightColor   'SplitContainer1のパネル1の背景色
        SplitContainer1.Panel2.BackColor = BaseLightColor   'SplitContainer1のパネル2の背景色
        ToolStrip2.BackColor = BaseLightColor               'ToolStrip2の背景色
        SplitContainer2.BackColor = BaseMiddleColor         'SplitContainer2の背景色
        SplitContainer2.Panel1.BackColor = BaseLightColor   'SplitContainer2のパネル1の背景色
        SplitContainer2.Panel2.BackColor = BaseLightColor   'SplitContainer2のパネル2の背景色
        DataGridView2.BackgroundColor = BaseMiddleColor2    '入力域の背景色
        BackBtn.BackColor = BaseLightColor                  '月変更ボタンの背景色
        NextBtn.BackColor = BaseLightColor                  '月変更ボタンの背景色

        SplitContainer1.SplitterWidth = 1                  'SplitContainer1のスプリッターの幅
        SplitContainer2.SplitterWidth = 1                  'SplitContainer2のスプリッターの幅

        ' Pads WalletNameTbl when the XML holds fewer names than wallets. For example, WalletSu =
        ' 3 with the names "A,B" gives an upper bound of 1, which is less than 2, so the array
        ' grows to three entries and the third stays Nothing.
        If WalletNameTbl.GetUpperBound(0) < WalletSu - 1 Then ReDim Preserve WalletNameTbl(WalletSu - 1)  '配列の要素数が足りない場合に対応するため
        TabControl1.TabPages(0).Text = WalletNameTbl(0)              'タブのタイトルを変更
        ' Tab page 0 already exists on the form, so only pages 2 to WalletSu are added. For
        ' WalletSu = 3 the loop adds pages titled WalletNameTbl(1) and WalletNameTbl(2).
        If WalletSu > 1 Then                        'タブが複数のときは
            For i As Integer = 2 To WalletSu        '以下同じページをコピーして
                TabControl1.TabPages.Add(WalletNameTbl(i - 1))   '名称をWalletNameTblで設定
                TabControl1.TabPages(i - 1).BackColor = BaseLightColor                  'タブページの背景色を変更
            Next
        End If

        ' The index comes from FirstWallet. Because LoadSw is still False, any
        ' SelectedIndexChanged raised by this assignment returns without saving or reading.
        CurTabIndex = FirstWallet       '開くページは初期値"1"
        TabControl1.SelectedIndex = FirstWallet
        ' SplitContainer2 and GroupBox1 (the box CalendarInitSub receives with DataGridView4)
        ' exist only once and are moved onto whichever tab page is selected.
        ' TabControl1_SelectedIndexChanged repeats this move on every wallet change.
        SplitContainer2.Parent = TabControl1.TabPages(TabControl1.SelectedIndex)
        GroupBox1.Parent = TabControl1.TabPages(TabControl1.SelectedIndex)

    End Sub
    ''' <summary>
    ''' Loads the current day only after the window is on screen, then sets LoadSw so that later
    ''' picker and tab changes, and new descriptions, are acted on. The shortcut guide opens modally
    ''' on the first start only, because the registry flag written after it closes makes the check
    ''' fail on later starts.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        DataReadAndDisplaySub()             '当日以外の入力データ読み込みとDataGridView1、3に表示
        CalendarInitSub(GroupBox1, DataGridView4)    'カレンダーの設定
        CalendarDispSub(GroupBox1, DataGridView4)    'カレンダーの表示
        LoadSw = True                       '初期処理を終わったのでスイッチをオンにする

        'ショートカットキーの操作説明書を開く
        If GetSetting("TalveVia.NX", "frmShortCutGuide", "Open", "False") = False Then
            Dim f1 = New LorraRia.frmShortCutGuide
            f1.ShowDialog()     'DialogBoxでオープン
            SaveSetting("TalveVia.NX", "frmShortCutGuide", "Open", "True")
        End If

    End Sub

    '終了処理
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is refused while the entry grid holds an error, so DataSaveSub below never
        ' writes a day that fails InputDataCheckSub from this path.
        If ErrFlag Then                                 '入力域にエラーがある時は
            e.Cancel = True                             '終了させず
            ShowWarningToolTipSub("入力域にエラーがあるためウィンドウを閉じることはできません")      'エラーメッセージを表示して
            Exit Sub                                    '処理を終える
        End If

        ' EndEdit commits a cell that is still being typed in, which raises CellEndEdit with its
        ' formatting and check, before DataSaveSub reads the grid.
        DataGridView2.EndEdit()
        DataSaveSub()           'DataGridView2の今のデータを保存
        RegistrySaveSub()       'レジストリーへの保存

        Try
            ' SetAttributes replaces the whole attribute set, so these two calls leave only
            ' Archive, clearing flags such as ReadOnly before Save overwrites the file. Wallet
            ' count and name changes made through the tab menu reach disk only at this point.
            IO.File.SetAttributes(WalletXmlFile, IO.FileAttributes.Normal)
            IO.File.SetAttributes(WalletXmlFile, IO.FileAttributes.Archive)
            xmlDoc2.Save(WalletXmlFile)
        Catch ex As Xml.XmlException
            MsgBox("財布Xmlファイルの更新の際エラーが発生しました。" & ControlChars.CrLf &
                   ex.ToString, vbCritical, "徒然マネー")
        End Try

        ' Geometry is stored only in Normal state, so a maximized or minimized window does not
        ' overwrite the last normal size and position that Form1_Load reads back.
        If WindowState = FormWindowState.Normal Then    '最大化されていないときは
            SaveSetting("TalveVia.NX", "Form1", "meWidth", Me.Size.Width.ToString)
            SaveSetting("TalveVia.NX", "Form1", "meHeight", Me.Size.Height.ToString)
            SaveSetting("TalveVia.NX", "Form1", "meTop", Me.Top.ToString)
            SaveSetting("TalveVia.NX", "Form1", "meLeft", Me.Left.ToString)
            SaveSetting("TalveVia.NX", "Form1", "Splitter1", SplitContainer1.SplitterDistance)
            SaveSetting("TalveVia.NX", "Form1", "Splitter2", SplitContainer2.SplitterDistance)
        End If

        'レジストリーの”Software\VB and VBA Program Settings\TalveVia.NX\StartUp”キーの決定
        Dim StartUpKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TalveVia.NX\StartUp", True)
        ' OpenSubKey returns Nothing when the key does not exist. DeleteValue with False does not
        ' throw for a missing value, so absent values are passed over.
        If StartUpKey IsNot Nothing Then
            StartUpKey.DeleteValue("App_Path", False)
            StartUpKey.DeleteValue("BalloonFlag", False)
            StartUpKey.Close()
        End If

        'フォームを閉じる関連処理
        For Each f As Form In Application.OpenForms()       'オープンしているフォームを閉じる
            ' Only a window whose Name is frmHelp is closed, such as the help opened without a
            ' modal loop from tsHelp. The loop exits right after Close, before OpenForms is
            ' enumerated any further.
            If f.Name = "frmHelp" Then
                f.Close()
                Exit For
            End If
        Next

    End Sub

    '以下のToolStrip関連（ToolStripmenu、ToolStripMenuItem.）はマウスのカーソルを「手」の形に変えるための物

    Private Sub TabControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles TabControl1.KeyDown
        ' Escape closes through Me.Close, so the error check and the save in Form1_FormClosing
        ' still apply.
        If e.KeyCode = Keys.Escape Then Me.Close()  'Escapeボタンでフォームを閉じる
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsTool.MouseEnter, tsHelp.MouseEnter, tsList1.MouseEnter, tsGraph1.MouseEnter, tsHtml.MouseEnter, tsExport.MouseEnter, tsPrint.MouseEnter, tsCatMainte.MouseEnter, tsBunruiConv.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsTool.MouseLeave, tsHelp.MouseLeave, tsList1.MouseLeave, tsGraph1.MouseLeave, tsHtml.MouseLeave, tsExport.MouseLeave, tsPrint.MouseLeave, tsCatMainte.MouseLeave, tsBunruiConv.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ToolStrip2_MouseEnter(sender As Object, e As EventArgs) Handles tsBack.MouseEnter, tsToday.MouseEnter, tsNext.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip2_MouseLeave(sender As Object, e As EventArgs) Handles tsBack.MouseLeave, tsToday.MouseLeave, tsNext.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    'ToolStripメニュー
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' Every branch except help first ends any edit in DataGridView2 so the typed value is
        ' committed. The branches that open the list, graph, print and export windows also save
        ' the day, so its file is current before those windows open.
        Select Case e.ClickedItem.Name
            Case "tsExit"                           '終了
                DataGridView2.EndEdit()
                Me.Close()
            Case "tsSave"                           '保存
                DataGridView2.EndEdit()
                DataSaveSub()
            Case "tsList1"                          '一覧表示ウィンドウ
                DataGridView2.EndEdit()
                DataSaveSub()
                Dim fromList1 As New frmList1
                fromList1.ShowDialog()
                fromList1.Dispose()
                Tojitsu = DateTimePicker1.Value : CurTabIndex = TabControl1.SelectedIndex   ' the dialog moved them
            Case "tsGraph1"                         'グラフ
                DataGridView2.EndEdit()
                DataSaveSub()
                Dim fromGraph1 As New frmGraph1
                fromGraph1.ShowDialog()             'DialogBoxでオープン
                fromGraph1.Dispose()
                Tojitsu = DateTimePicker1.Value : CurTabIndex = TabControl1.SelectedIndex   ' the dialog moved them
            Case "tsPrint"                          '印刷
                DataGridView2.EndEdit()
                DataSaveSub()                   '入出金データをファイルに保存
                ' tsPrint stays checked while the screen is captured and the print dialog is open.
                ' The image handed over is HardCopyImage, read right after CaptureScreen(Me).
                tsPrint.Checked = True
                CaptureScreen(Me)                   'スクリーンショットを取得
                Dim fromPrint As New TALNOREL_PhotoPrint.NX.frmSinglePrint With {     'frmSinglePrintインスタンス生成
                    .cmdImgTypePro = 1,
                    .cmdImageDataPro = HardCopyImage,
                    .cmdDatePro = Today.ToString("yyyy/MM/dd"),
                    .cmdCommentDataPro = ""
                }
                fromPrint.ShowDialog()              'Dialogboxでオープン
                fromPrint.Dispose()
                tsPrint.Checked = False
            Case "tsHtml"                           'Html表示
                DataGridView2.EndEdit()
                ' HtmlCreateSub builds its output from the grid contents, and no save is done in
                ' this branch.
                HtmlCreateSub()
            Case "tsExport"
                DataGridView2.EndEdit()
                DataSaveSub()                   '入出金データをファイルに保存
                Dim fExport = New frmExport()
                fExport.ShowDialog()
            Case "tsCatMainte"
                DataGridView2.EndEdit()
                Dim fCatMainte As New frmCatMainte
                fCatMainte.ShowDialog()
                fCatMainte.Dispose()
            Case "tsTool"                           '環境設定
                DataGridView2.EndEdit()
                Dim fConfiguration As New frmConfiguration
                fConfiguration.ShowDialog()
                fConfiguration.Dispose()
            Case "tsBunruiConv"
                DataGridView2.EndEdit()
                Dim fBC As New frmBunruiConversion
                fBC.ShowDialog()
                fBC.Dispose()
            Case "tsHelp"                           '操作説明書を開く
                ' Help opens without a modal loop, with this form as its owner. Form1_FormClosing
                ' closes any window named frmHelp.
                Dim fHelp As New TRZR_Help.NX.frmHelp With {
                    .cmdLinkAddress = "Futai.htm#3015"
                }
                fHelp.Show(Me)
        End Select

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The index test turns the reset back to CurTabIndex below into a no-op when that reset
        ' raises this event again. DataSaveSub must run before CurTabIndex changes, because it
        ' picks the wallet folder from CurTabIndex. DataReadAndDisplaySub then reads the new
        ' wallet through TabControl1.SelectedIndex.
        If LoadSw = True AndAlso TabControl1.SelectedIndex <> CurTabIndex Then
            If ErrFlag Then                     '入力域にエラーがある時は
                TabControl1.SelectedIndex = CurTabIndex    '前のタブページに留まる
                ShowWarningToolTipSub("入力域にエラーがあるため他の財布に変更することはできません")
                Exit Sub
            End If

            DataSaveSub()                           'DataGridView2の今のデータを保存
            CurTabIndex = TabControl1.SelectedIndex  '選択されたタブページをグローバル変数にセット
            ' Moves the shared grids and calendar onto the newly selected page before the reload.
            SplitContainer2.Parent = TabControl1.TabPages(TabControl1.SelectedIndex)
            GroupBox1.Parent = TabControl1.TabPages(TabControl1.SelectedIndex)
            DataReadAndDisplaySub()                 'データの読込みと表示
            CalendarDispSub(GroupBox1, DataGridView4)    ' bold days of the wallet now shown
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' DataSaveSub runs while Tojitsu still holds the previous day, so edits are written to the
        ' day being left. For example, moving from the 10th to the 11th saves the 10th's file and
        ' then reads the 11th.
        If LoadSw = True Then           ’フォームオープン処理が終わるまでは何もしない
            If ErrFlag Then                     '入力域にエラーがある時は
                ShowWarningToolTipSub("入力域にエラーがあるため他の日付に変更することはできません")
                Exit Sub
            End If

            DataSaveSub()                   'DataGridView2の今のデータを保存
            Tojitsu = DateTimePicker1.Value
            DataReadAndDisplaySub()
            CalendarDispSub(GroupBox1, DataGridView4)    'カレンダーの表示
        End If
    End Sub

    Private Sub BackBtn_Click(sender As Object, e As EventArgs) Handles BackBtn.Click
        DataGridView2.EndEdit()         '入力域でクリックしたときのための処理

        ' Assigning the picker is the whole action, because its ValueChanged handler does the save
        ' and reload. AddMonths keeps the day number but clamps it, so the 31st moves to the last
        ' day of a 30-day month.
        DateTimePicker1.Value = Tojitsu.AddMonths(-1)
    End Sub

    Private Sub NextBtn_Click(sender As Object, e As EventArgs) Handles NextBtn.Click
        DataGridView2.EndEdit()         '入力域でクリックしたときのための処理

        DateTimePicker1.Value = Tojitsu.AddMonths(1)
    End Sub

    Private Sub tsBack_Click(sender As Object, e As EventArgs) Handles tsBack.Click
        DataGridView2.EndEdit()         '入力域でクリックしたときのための処理
        ' Moves one day back, and tsNext one day forward, through the picker, whose ValueChanged
        ' saves the current day and loads the new one.
        DateTimePicker1.Value = Tojitsu.AddDays(-1)
    End Sub

    Private Sub tsNext_Click(sender As Object, e As EventArgs) Handles tsNext.Click
        DataGridView2.EndEdit()         '入力域でクリックしたときのための処理
        DateTimePicker1.Value = Tojitsu.AddDays(+1)
    End Sub

    Private Sub tsToday_Click(sender As Object, e As EventArgs) Handles tsToday.Click
        ' A value is assigned only when it differs, so pressing the button while already on today
        ' neither ends the edit nor reloads.
        If DateTimePicker1.Value <> Today Then
            DataGridView2.EndEdit()         '入力域でクリックしたときのための処理
            DateTimePicker1.Value = Today
        End If
    End Sub

    'WarningのToolTipを最前面で(SystemTrayの下に)表示
    Private Sub ShowWarningToolTipSub(ToolTipString As String)
        ' Shows a warning balloon for 5000 ms, 40 pixels below the mouse, converted from screen to
        ' form coordinates. The icon and title are cleared again after Show, so toolbar tooltips
        ' shown later through ToolTip1 carry no warning header. ClearSelection removes the
        ' highlighted cell in the entry grid.
        ToolTip1.ToolTipIcon = ToolTipIcon.Warning
        ToolTip1.ToolTipTitle = "警告"
        ToolTip1.Show(ControlChars.CrLf & ToolTipString & ControlChars.CrLf, Me, Me.PointToClient(New Point(Cursor.Position.X, Cursor.Position.Y + 40)), 5000)
        DataGridView2.ClearSelection()
        ToolTip1.ToolTipIcon = ToolTipIcon.None
        ToolTip1.ToolTipTitle = ""
    End Sub

    'DataGridView2のクリックイベントの処理-クリックされたセルが科目-入出金理由のセルならフォームfrmBunruiSelを開く
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        ' Clicks on the header row (index -1) are ignored.
        If e.RowIndex >= 0 Then
            Dim f As frmBunruiSel
            Select Case e.ColumnIndex
                Case 0  '科目-入出金理由
                    ' Only the constructor of frmBunruiSel runs here, given the mouse position,
                    ' and the instance is disposed as soon as the constructor returns. The Mono
                    ' handler below treats a Tag set on the clicked cell as a completed pick.
                    f = New frmBunruiSel(Cursor.Position)     '科目-入出金理由選択の子画面を開く
                    f.Dispose()
                Case 4  ’[削除]ボタン
                    ' In these late-bound comparisons a cell holding Nothing compares equal to "",
                    ' so blank rows and the new-row line take the Else branch.
                    If DataGridView2.Item(0, e.RowIndex).Value <> "" OrElse DataGridView2.Item(1, e.RowIndex).Value <> "" _
                            OrElse DataGridView2.Item(2, e.RowIndex).Value <> "" OrElse DataGridView2.Item(3, e.RowIndex).Value <> "" Then   '科目-入出金理由、収入、支出、摘要のいずれかが入力されていれば
                        If MsgBox("この行をクリアしてもいいですか？", vbQuestion + vbYesNo, "徒然マネー") = MsgBoxResult.Yes Then
                            ColumnClearSub(e.RowIndex)      'この行をクリアする
                        End If
                    Else    '科目-入出金理由、収入、支出、摘要のいずれもが入力されていなければ
                        MsgBox("未入力の行のため、このボタンは無効です", vbInformation, "徒然マネー")
                    End If
            End Select
        End If
    End Sub

    'DataGridView2.RowIndex行のクリア
    Private Sub ColumnClearSub(RowIdx As Integer)

        ' A red row is the error mark that InputDataCheckSub sets. The date controls are
        ' re-enabled and ErrFlag cleared at once, and InputDataCheckSub below then re-evaluates
        ' every remaining row, setting the error state again if another row is still invalid.
        If DataGridView2.Rows(RowIdx).DefaultCellStyle.BackColor = Color.Red Then
            DateTimePicker1.Enabled = True      '日付-月変更ボタン
            tsBack.Enabled = True
            tsNext.Enabled = True
            tsToday.Enabled = True
            ssLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
            ssLabel1.Text = ""
            ErrFlag = False
        End If

        DataGridView2.Item(0, RowIdx).Value = ""                             '科目-入出金理由欄
        DataGridView2.Item(1, RowIdx).Value = ""                             '収入欄
        DataGridView2.Item(2, RowIdx).Value = ""                             '支出欄
        DataGridView2.Item(3, RowIdx).Value = ""                             '摘要
        DataGridView2.Item(4, RowIdx).Value = ""                             '[クリア]ボタン
        DataGridView2.Item(4, RowIdx).ToolTipText = ""                       'この行をクリアします
        DataGridView2.Rows(RowIdx).DefaultCellStyle.BackColor = IIf(DarkMode, BaseMiddleColor, Color.White)    '背景色
        InputDataCheckSub()                                                 '他の行のエラーを再判定
        TojitsuSummarySub()                                                 '当日データのサマリー処理
        ' The cleared row stays in the grid, and DataSaveSub skips it because its reason cell is
        ' empty. updateFlag makes the next save rewrite the day file without it.
        updateFlag = True                                                   '書き換えフラグ
        tsSave.Enabled = True
    End Sub

    'DataGridView1のセルをクリックしたときの処理
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick, DataGridView3.CellClick
        ' Handles both list grids. While the entry grid holds an error the current day cannot
        ' change, so a click only shows a warning.
        If ErrFlag Then                     '入力域にエラーがある時は
            ShowWarningToolTipSub("入力域にエラーがあるため当日の変更はできません")
            CType(sender, DataGridView).ClearSelection()
            Exit Sub
        End If

        If e.RowIndex >= 0 Then
            ' Rows after the first entry of a day show 〃 in column 0, so the search walks up from
            ' the current row to the nearest row whose column 0 is a date. For example, clicking
            ' row 5 when rows 4 and 5 show 〃 and row 3 shows the date uses row 3. Answering Yes
            ' sets the picker, which starts its save and reload; answering No clears the selection
            ' and keeps the day.
            For i As Integer = CType(sender, DataGridView).CurrentCell.RowIndex To 0 Step -1
                If IsDate(CType(sender, DataGridView).Item(0, i).Value) Then
                    Dim ret = MsgBox(CType(sender, DataGridView).Item(0, i).Value & "を当日とします。よろしいですか？", vbQuestion + vbYesNo, "徒然マネー")
                    If ret = vbYes Then
                        DataGridView2.EndEdit()
                        DateTimePicker1.Value = CType(sender, DataGridView).Item(0, i).Value
                    Else
                        CType(sender, DataGridView).ClearSelection()
                        Exit Sub
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub

    'DataGridView4のセルをクリックしたときの処理
    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        ' Calendar cells carry their date in Tag. The confirmation shows that date, and the picker
        ' is set from it, which starts the usual save and reload.
        If ErrFlag Then                     '入力域にエラーがある時は
            ShowWarningToolTipSub("入力域にエラーがあるため当日の変更はできません")
            DataGridView1.ClearSelection()
            Exit Sub
        End If

        If e.RowIndex >= 0 Then
            Dim ret = MsgBox(DataGridView4.CurrentCell.Tag & "を当日とします。よろしいですか？", vbQuestion + vbYesNo, "徒然マネー")
            If ret = vbYes Then
                DataGridView2.EndEdit()
                DateTimePicker1.Value = DataGridView4.CurrentCell.Tag
            End If
            DataGridView4.ClearSelection()
        End If
    End Sub
    'DataGridView4のマウスがセルから出たときの処理
    Private Sub DataGridView4_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellMouseLeave
        ' Restores the colour saved on CellMouseEnter. A header position gives index -1, so Item
        ' throws and the empty Catch swallows it, which means header cells are not repainted here.
        Try
            DataGridView4.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = BackgroundColorSave
        Catch ex As Exception
        End Try

    End Sub

    'DataGridView4のマウスがセルに入ったときの処理-そのセルを薄い水色で塗る
    Private Sub DataGridView4_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellMouseEnter
        ' The cell's own colour is saved before painting, so that CellMouseLeave can put it back.
        ' Only one cell is tracked at a time.
        Try
            BackgroundColorSave = DataGridView4.Item(e.ColumnIndex, e.RowIndex).Style.BackColor
            DataGridView4.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.LightBlue
        Catch ex As Exception
        End Try
    End Sub

    '入力域セルのテキストボックス入力に指定しないキーの入力を受け取らない
    Private Sub DataGridView2_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        ' Runs at every edit start. Column 0 is read-only and the type test excludes other kinds
        ' of editing controls, so only text cells from column 1 onward get the KeyPress filter.
        ' The handler is added on each edit and removed in CellEndEdit, so it is attached once per
        ' edit.
        EditingColumn = DataGridView2.CurrentCell.OwningColumn.Index      '編集中のコラム番号
        EditingRow = DataGridView2.CurrentCell.OwningRow.Index            '編集中のロウ番号
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl AndAlso DataGridView2.CurrentCell.OwningColumn.Index > 0 Then     '0番目のコラムは編集出来ないので
            DGVTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)   'イベントハンドラーを追加するためテキストボックスコントロールを取得
            AddHandler DGVTextBox.KeyPress, AddressOf DGVTextBox_KeyPress      'キー入力のイベントハンドラーを追加
            ' The amount columns accept ASCII digits only (see DGVTextBox_KeyPress), so the IME is
            ' switched off there. The description column gets suggestions from AutoCompList, which
            ' holds the descriptions from the loaded days and those typed in this session.
            If DataGridView2.CurrentCell.OwningColumn.Index = 1 Then '収入欄
                DGVTextBox.ImeMode = ImeMode.Off        '半角数字部分のみ受付
            ElseIf DataGridView2.CurrentCell.OwningColumn.Index = 2 Then '支出欄
                DGVTextBox.ImeMode = ImeMode.Off        '半角数字部分のみ受付
            ElseIf DataGridView2.CurrentCell.OwningColumn.Index = 3 Then '摘要欄
                DGVTextBox.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                DGVTextBox.AutoCompleteSource = AutoCompleteSource.CustomSource
                DGVTextBox.AutoCompleteCustomSource = AutoCompList
                DGVTextBox.ImeMode = ImeMode.On         '日本語字部分も
            Else
                DGVTextBox.AutoCompleteMode = AutoCompleteMode.None
            End If
        End If
    End Sub

    ' Mono reads the cells of the new row as empty and makes it a row only as its edit ends, after
    ' CellEndEdit has formatted the amount just typed from that empty value (Windows makes the row
    ' as the typing starts). So an edit of the new row is ended as it begins, and begun again. It is
    ' declared after the handler above so that it runs after it: CellEndEdit needs its DGVTextBox.
    Private Sub DataGridView2_EditingControlShowing_NewRow(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        If Type.GetType("Mono.Runtime") Is Nothing OrElse Not DataGridView2.CurrentRow.IsNewRow Then Exit Sub
        Dim cell As DataGridViewCell = DataGridView2.CurrentCell
        DataGridView2.EndEdit()
        DataGridView2.CurrentCell = cell
    End Sub

    ' Mono sends frmBunruiSel's {RIGHT} at once to the picker itself (Windows queues it for this grid,
    ' active again once the picker has closed), so the amount typed next went to the reason cell. So a
    ' pick (it sets the Tag) moves on and edits here, as EditOnEnter would; Mono begins no edit on
    ' entering the new row. SplitContainer1_GotFocus gives this grid the keys.
    Private Sub DataGridView2_CellClick_Picked(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If Type.GetType("Mono.Runtime") Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex <> 0 OrElse DataGridView2.CurrentCell.Tag Is Nothing Then Exit Sub
        DataGridView2.CurrentCell = DataGridView2(1, e.RowIndex)
        DataGridView2.BeginEdit(True)
    End Sub

    ' When the window is active again (after the picker or a message box), Mono gives the focus to
    ' SplitContainer1 itself, having ended the edit of the grid in it; Windows gives it back to the grid.
    Private Sub SplitContainer1_GotFocus(sender As Object, e As EventArgs) Handles SplitContainer1.GotFocus
        If Type.GetType("Mono.Runtime") IsNot Nothing Then DataGridView2.Focus()
    End Sub

    '入力域で半角数字のみ入力可能に
    Private Sub DGVTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Any key in an edited cell marks the day as changed and enables Save, even when that key
        ' is then rejected below.
        updateFlag = True                       '書き換えフラグ
        tsSave.Enabled = True
        ' Backspace always passes. In the amount columns every other character outside '0' to '9'
        ' is dropped, including minus signs, decimal points and control characters, so amounts are
        ' whole non-negative numbers.
        If CStr(e.KeyChar) <> Constants.vbBack Then       'BSキーは許可
            If EditingColumn = 1 OrElse EditingColumn = 2 Then '収入、支出欄
                If e.KeyChar < "0"c Or "9"c < e.KeyChar Then    '半角数字以外はカット
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    '入力域（DataGridView2） - 表示データ調整
    Private Sub DataGridView2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit
        RemoveHandler DGVTextBox.KeyPress, AddressOf DGVTextBox_KeyPress      '編集の終わり
        ' The formatting and the check run only for edits that set DGVTextBox in
        ' EditingControlShowing.
        If DGVTextBox IsNot Nothing Then
            DGVTextBox = Nothing
            If EditingColumn = 1 OrElse EditingColumn = 2 Then '収入欄、支出欄
                ' Amounts are reformatted with thousands separators: "1234567" becomes "1,234,567"
                ' and "0012" becomes "12". The # pattern prints nothing for zero, so an entered 0
                ' ends up as an empty cell, the same as non-numeric text.
                If DataGridView2.Item(EditingColumn, EditingRow).Value <> "" AndAlso IsNumeric(DataGridView2.Item(EditingColumn, EditingRow).Value) Then    '空でなく数値の時は
                    DataGridView2.Item(EditingColumn, EditingRow).Value = CDbl(DataGridView2.Item(EditingColumn, EditingRow).Value).ToString("###,###,###")   '3桁カンマ表示
                Else
                    DataGridView2.Item(EditingColumn, EditingRow).Value = ""
                End If
            End If
            ' Rechecks every row after each committed edit, so the red marks and ErrFlag always
            ' match the current grid.
            InputDataCheckSub()                 '入力チェック関数
        End If
    End Sub

    Private Sub DataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        ' A newly typed description joins the suggestions at once. Before LoadSw is set, the
        ' loaders add their descriptions themselves through AutoCompListAddSub.
        If LoadSw = True AndAlso e.ColumnIndex = 3 Then     '摘要の場合
            AutoCompListAddSub(DataGridView2.Item(e.ColumnIndex, e.RowIndex).Value)
        End If
    End Sub

    ''' <summary>
    ''' A right-click hit-tests each tab header to find SelTabIndex. The menu opens only over a tab,
    ''' with the item for the current WalletSu checked; for example, WalletSu = 3 checks csTabPage3.
    ''' </summary>
    Private Sub TabControl1_MouseUp(sender As Object, e As MouseEventArgs) Handles TabControl1.MouseUp
        '右クリックメニュー
        If e.Button = MouseButtons.Right Then
            SelTabIndex = -1
            For i As Integer = 0 To TabControl1.TabCount - 1
                If TabControl1.GetTabRect(i).Contains(e.X, e.Y) Then
                    SelTabIndex = i
                    Exit For
                End If
            Next

            If SelTabIndex <> -1 Then
                csNameHenko.Visible = True      'クリックした財布の名前を変更
                csWalletSu.Visible = True       '財布の数を指定する場合
                csTabpage1.Checked = False      '１個の時Checkedに
                csTabPage2.Checked = False      '２個の時Checkedに
                csTabPage3.Checked = False      '３個の時Checkedに
                csTabPage4.Checked = False      '４個の時Checkedに
                csTabPage5.Checked = False      '５個の時Checkedに
                Select Case WalletSu
                    Case 1
                        csTabpage1.Checked = True
                    Case 2
                        csTabPage2.Checked = True
                    Case 3
                        csTabPage3.Checked = True
                    Case 4
                        csTabPage4.Checked = True
                    Case 5
                        csTabPage5.Checked = True
                End Select

                ContextMenuStrip2.Show(TabControl1, New Point(e.X, e.Y))
            End If
        End If

    End Sub
    'コンテキストメニューのクリックイベント-クリックした財布の名前を変更
    Private Sub csNameHenko_Click(sender As Object, e As EventArgs) Handles csNameHenko.Click
        Dim e1 = CType(If(ContextMenuStrip2.SourceControl, TabControl1), TabControl)   ' Mono leaves SourceControl empty after Show(control, point)
        Dim WalletName1 As String = e1.TabPages(SelTabIndex).Text   '財布名を取出し
        Dim WalletName2 As String  'カンマ,をピリオド.に置き換え
        WalletName2 = InputBox("財布の名前を変更することができます。（,(ｺﾝﾏ) は利用できません）", "財布名の変更", WalletName1, -1, -1)
        ' InputBox returns "" both on Cancel and when the text is emptied, so either case leaves
        ' the name unchanged. Commas become periods because the names are stored in the XML as one
        ' comma-joined string, where "A,B" would read back as two wallets. The change reaches disk
        ' when Form1_FormClosing saves xmlDoc2.
        If WalletName2 <> "" Then       'キャンセルした時は処理をスキップ
            WalletName2 = WalletName2.Replace(",", ".")
            TabControl1.TabPages(SelTabIndex).Text = WalletName2
            WalletNameTbl(SelTabIndex) = WalletName2
            WalletNameUpdateSub()       'xmlファイルに新しい財布名を反映させる
        End If
    End Sub
    'コンテキストメニューのクリックイベント-財布の数を指定する
    Private Sub csTabPage1_Click(sender As Object, e As EventArgs) Handles csTabpage1.Click, csTabPage2.Click, csTabPage3.Click, csTabPage4.Click, csTabPage5.Click
        ' walletSuu is the highest wallet index, one less than the chosen count; for example,
        ' csTabPage4 gives 3 for four wallets.
        Dim walletSuu As Integer = 0     '財布の数
        Select Case CType(sender, ToolStripMenuItem).Name
            Case "csTabPage1" : walletSuu = 0
            Case "csTabPage2" : walletSuu = 1
            Case "csTabPage3" : walletSuu = 2
            Case "csTabPage4" : walletSuu = 3
            Case "csTabPage5" : walletSuu = 4
        End Select

        ' The name list is padded to the new count, and empty names become their 1-based number,
        ' so the two names "Home,Card" with four wallets give "Home,Card,3,4". Lowering the count
        ' keeps the extra names in the list.
        If WalletNameTbl.GetUpperBound(0) < walletSuu Then ReDim Preserve WalletNameTbl(walletSuu)     '配列の要素数が足りない場合に対応するため
        For i As Integer = 0 To WalletNameTbl.GetUpperBound(0)
            If WalletNameTbl(i) = "" Then WalletNameTbl(i) = CStr(i + 1)
        Next
        WalletNameUpdateSub()       'ウォーレット関連Xmlファイルの財布名フィールドの更新
        ' WalletSu is set after the names are written and before WalletSuUpdateSub stores it. Only
        ' xmlDoc2 changes here; the form then closes so that FormClosing writes the file, and the
        ' tabs change on the next start.
        WalletSu = walletSuu + 1
        WalletSuUpdateSub()         'ウォーレット関連Xmlファイルの財布名数フィールドの更新
        MsgBox("設定した財布数は徒然Money.NXを再起動すると有効になります。", vbInformation, "徒然マネー")
        Me.Close()
    End Sub
    'コンテキストメニューのクリックイベント-キャンセル-なにもしない
    Private Sub csCancel9_Click(sender As Object, e As EventArgs) Handles csCancel9.Click
    End Sub

    '×××××××××××××××××××××\Drag&drop/ダブルクリック_DataGridView１、DataGridView３　から　入力域有DataGridView2×××××××××
    Private Sub DataGridView1_3_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown, DataGridView3.MouseDown
        ' Records which grid, cell and row were pressed. A drag is armed only on a data row whose
        ' first cell is not empty, using a DragSize rectangle centred on the press point; for
        ' example, a 4 × 4 drag size at (100, 50) gives a box starting at (98, 48).
        dragDataGridView = CType(sender, DataGridView)      'Dropするためのデータグリッドビュー
        dragColIndex = dragDataGridView.HitTest(e.X, e.Y).ColumnIndex       'クリックされたコラム
        dragRowIndex = dragDataGridView.HitTest(e.X, e.Y).RowIndex          'クリックされたロウ
        'ドラッグの最小のサイズヲ取得する
        If (dragRowIndex >= 0) AndAlso (dragDataGridView.Item(0, dragRowIndex).Value <> "") Then
            Dim dragSize As Size = SystemInformation.DragSize
            'ドラッグサイズを決定する(クリックされた場所が中心となる)
            dragBox = New Rectangle(New Point(CInt(e.X - (dragSize.Width / 2)), CInt(e.Y - (dragSize.Height / 2))), dragSize)
        Else     'クリックされたデータが有効でない時はドラッグとドロップイベントを読み込まない
            ' An empty box fails the test in MouseMove, so a press on the header (row -1) or on
            ' empty grid space never starts a drag.
            dragBox = Rectangle.Empty
        End If
    End Sub

    ''' <summary>
    ''' A drag starts only while the left button is held and the pointer has left the armed box. The
    ''' row index is passed as the drag data, but the drop handler reads the stored fields instead.
    ''' </summary>
    Private Sub DataGridView1_3_MouseMove(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseMove, DataGridView3.MouseMove
        'マウスの左ボタンが押されているかを調べる
        If ((e.Button And MouseButtons.Left) = MouseButtons.Left) AndAlso ((dragBox <> Rectangle.Empty) And (Not dragBox.Contains(e.X, e.Y))) Then
            'ドラッグを開始する
            dragDataGridView.DoDragDrop(dragRowIndex, DragDropEffects.Copy)        'ドラッグされたデータとインデックス
        End If
    End Sub

    Private Sub DataGridView1_3_DragOver(sender As Object, e As DragEventArgs) Handles DataGridView1.DragOver, DataGridView3.DragOver
        e.Effect = DragDropEffects.Copy                '入力域へはコピー'
    End Sub

    Private Sub DataGridView2_DragOver(sender As Object, e As DragEventArgs) Handles DataGridView2.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub DataGridView2_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView2.DragDrop
        ' Rows.Add inserts before the trailing new-row line, so the added row is at Count - 2.
        ' With three entries plus the new row, Count becomes 5 and rr = 3. Source columns 1 to 4
        ' (reason, income, expense, description) map to entry columns 0 to 3.
        DataGridView2.Rows.Add()                                            '１行追加
        With DataGridView2
            Dim rr% = .Rows.Count - 2                                       '移動先行=rr
            .Item(0, rr).Value = dragDataGridView.Item(1, dragRowIndex).Value    '科目-入出金理由
            ' DataSaveSub writes this Tag as the entry's category code.
            .Item(0, rr).Tag = dragDataGridView.Item(1, dragRowIndex).Tag        '科目-入出金理由-Tag
            .Item(1, rr).Value = dragDataGridView.Item(2, dragRowIndex).Value    '収入
            .Item(2, rr).Value = dragDataGridView.Item(3, dragRowIndex).Value    '支出
            .Item(3, rr).Value = dragDataGridView.Item(4, dragRowIndex).Value    '摘要
            dragDataGridView.ClearSelection()
        End With
        ' The drop marks the day as changed, enables Save and updates the totals.
        updateFlag = True                       '書き換えフラグ
        tsSave.Enabled = True
        TojitsuSummarySub()                     '当日データのサマリー処理
    End Sub

    'CellBeginEditで編集開始するとき、CellEndEditで終了するときは可能な限り下記のイベント以外の処理はしない-その他の処理が必要な場合は別の手段を考える
    '(編集、表示制御中にイベントを発生させエラーを誘発する)-入力チェック処理関数InputDataCheck()に含まれている代入処理が原因

    ' 入力域のデータが整合性、必須入力項目の未入力チェック
    Public Sub InputDataCheckSub()
        ' Starts from a clean state and rebuilds it from the rows, so the result reflects only the
        ' current grid. Each row is tested against the rules in order and is marked by the first
        ' one it fails; the status bar keeps the message of the last failing row.
        ErrFlag = False
        DateTimePicker1.Enabled = True      '日付-月変更ボタン
        tsBack.Enabled = True
        tsNext.Enabled = True
        tsToday.Enabled = True
        ssLabel1.Text = ""
        ssLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
        Dim TaishoKana As String                                                        '科目-入出金理由
        Dim Gaku1Str As String                                                          '収入-文字列
        Dim Gaku2Str As String                                                          '支出-文字列
        Dim Tekiyo As String                                                            '摘要
        For i As Integer = 0 To DataGridView2.RowCount - 1
            TaishoKana = CStr(DataGridView2.Item(0, i).Value)                           '科目-入出金理由
            Gaku1Str = CStr(DataGridView2.Item(1, i).Value)                             '収入
            Gaku2Str = CStr(DataGridView2.Item(2, i).Value)                             '支出
            Tekiyo = CStr(DataGridView2.Item(3, i).Value)                               '摘要


            ' For example, income 1,000 together with expense 500 fails the first rule, a
            ' description with no reason fails the second, and a reason with both amounts blank
            ' fails the third. CStr of a Nothing cell compares equal to "", so blank rows and the
            ' new-row line pass.
            If (Gaku1Str <> "") And (Gaku2Str <> "") Then      '収入と支出が同時に入力されていたら
                ssLabel1.Text = "収入と支出を同時に入力することはできません"
                ssLabel1.ForeColor = Color.Red
                DataGridView2.Rows(i).DefaultCellStyle.BackColor = Color.Red     '背景をRed
            ElseIf (TaishoKana = "") And (Gaku1Str <> "" Or Gaku2Str <> "" Or Tekiyo <> "") Then   '科目-入出金理由=空で他の項目が入力されていたら
                ssLabel1.Text = "入出金理由を入力して下さい"
                ssLabel1.ForeColor = Color.Red
                DataGridView2.Rows(i).DefaultCellStyle.BackColor = Color.Red     '背景をRed
            ElseIf (TaishoKana <> "") And (Gaku1Str = "" And Gaku2Str = "") Then                     '科目-入出金理由が入力されていて収入、支出が共に未入力ならエラー
                ssLabel1.Text = "収入と支出のいずれかを入力して下さい"
                ssLabel1.ForeColor = Color.Red
                DataGridView2.Rows(i).DefaultCellStyle.BackColor = Color.Red     '背景をRed
            ElseIf (Tekiyo <> "") And (Gaku1Str = "" And Gaku2Str = "") Then                     '摘要が入力されていて収入、支出が共に未入力ならエラー
                ssLabel1.Text = "収入と支出のいずれかを入力して下さい"
                ssLabel1.ForeColor = Color.Red
                DataGridView2.Rows(i).DefaultCellStyle.BackColor = Color.Red     '背景をRed
            Else
                DataGridView2.Rows(i).DefaultCellStyle.BackColor = IIf(DarkMode, BaseMiddleColor, Color.White)    '背景をWhiteか賃色に
            End If
        Next
        ' The red status text is the error signal. ErrFlag and the disabled date controls follow
        ' from it, and the totals are recomputed only when every row passes.
        If ssLabel1.ForeColor = Color.Red Then
            ErrFlag = True
            DateTimePicker1.Enabled = False     '日付関連をDisabled
            tsBack.Enabled = False
            tsNext.Enabled = False
            tsToday.Enabled = False
        Else
            TojitsuSummarySub()                 '当日データのサマリー処理
        End If
    End Sub

    '財布数,財布名i読み込み
    Public Sub WalletInfoGetSub()
        '財布数
        Dim nList As Xml.XmlNodeList = xmlRoot2.GetElementsByTagName("財布数")
        ' The count is CInt of the first 財布数 element's text. When that element is missing, a
        ' message is shown and the form is closed.
        If 0 < nList.Count Then
            WalletSu = CInt(nList.Item(0).InnerText)   '財布の数(Xmlで設定)
        Else
            MsgBox("財布数を入手できませんでした。処理を終了します。", vbExclamation, "徒然マネー")
            Me.Close()
        End If

        '財布別名称
        nList = xmlRoot2.GetElementsByTagName("財布名")
        If 0 < nList.Count Then
            ' Names come from the first 財布名 element split on commas, so a name cannot contain a
            ' comma, which is why csNameHenko_Click replaces them.
            WalletNameTbl = nList.Item(0).InnerText.Split(","c)
        Else
            MsgBox("財布名を入手できませんでした。処理を終了します。", vbExclamation, "徒然マネー")
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Replaces the first 財布数 element with a new one holding WalletSu. ReplaceChild requires that
    ''' element to be a direct child of xmlRoot2. Only the in-memory xmlDoc2 changes, and
    ''' Form1_FormClosing saves it.
    ''' </summary>
    Private Sub WalletSuUpdateSub()
        Dim nList As Xml.XmlNodeList = xmlRoot2.GetElementsByTagName("財布数")
        Dim xElm As Xml.XmlElement = xmlDoc2.CreateElement("財布数")
        xElm.InnerText = CStr(WalletSu)
        xmlRoot2.ReplaceChild(xElm, nList.Item(0))
    End Sub
    ''' <summary>
    ''' Joins WalletNameTbl with commas, so {"A","B","C"} gives "A,B,C", the reverse of the Split in
    ''' WalletInfoGetSub. The result is swapped into the first 財布名 element in the same way as in
    ''' WalletSuUpdateSub.
    ''' </summary>
    Private Sub WalletNameUpdateSub()
        Dim WalletName As String = ""
        For i As Integer = 0 To WalletNameTbl.GetUpperBound(0)
            If WalletName <> "" Then WalletName = WalletName & ","
            WalletName = WalletName & WalletNameTbl(i)
        Next

        Dim nList As Xml.XmlNodeList = xmlRoot2.GetElementsByTagName("財布名")
        Dim xElm As Xml.XmlElement = xmlDoc2.CreateElement("財布名")
        xElm.InnerText = WalletName
        xmlRoot2.ReplaceChild(xElm, nList.Item(0))

    End Sub


    'DataGridViewの初期設定-DataGridView1,3
    Private Sub DataGridViewInitSub1(ByRef DataGridView As DataGridView)

        ' Applies the common styling first, then the list-grid specifics. Columns 0 to 3 must
        ' exist for the widths below.
        DataGridViewCommonSub(DataGridView)       '上段・下段共通項目

        '列幅
        DataGridView.Columns.Item(0).Width = 130
        DataGridView.Columns.Item(1).Width = 180
        DataGridView.Columns.Item(2).Width = 100
        DataGridView.Columns.Item(3).Width = 100

        DataGridView.BorderStyle = BorderStyle.None          ’ボーダースタイル

        ' Whole-row selection, no new-row line and read-only, because these grids only display
        ' days and serve as sources for clicks and drags.
        DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect  '範囲選択
        DataGridView.AllowUserToAddRows = False
        DataGridView.RowCount = 1                'rowを'1'に
        DataGridView.ReadOnly = True                    '追略-必要無し
    End Sub

    ''' <summary>
    ''' The entry grid keeps its new-row line, which other code relies on: HTML output stops before
    ''' it, the drop indexes around it, and the save skips it because its reason is empty. Column 0
    ''' is read-only, so the reason is set only through the picker or a drop, and EditOnEnter starts
    ''' an edit as soon as a cell is entered.
    ''' </summary>
    Private Sub DataGridViewInitSub2()

        DataGridViewCommonSub(DataGridView2)       '上段・下段共通項目

        '列幅
        DataGridView2.Columns.Item(0).Width = 200
        DataGridView2.Columns.Item(1).Width = 100
        DataGridView2.Columns.Item(2).Width = 100
        DataGridView2.Columns.Item(4).Width = 40

        '編集可能
        DataGridView2.BorderStyle = BorderStyle.None
        DataGridView2.Columns(4).DefaultCellStyle.Font = New Font("Meiryo UI", 8)   '[削除]ボタン表示は小さくする
        DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect
        DataGridView2.AllowUserToAddRows = True
        DataGridView2.Rows.Clear()
        DataGridView2.ReadOnly = False                  '入力可のため
        DataGridView2.Columns(0).ReadOnly = True        '科目-入出金理由-入力不可のため
        DataGridView2.EditMode = DataGridViewEditMode.EditOnEnter       '一回クリックされたセルは編集状態にする
        '*****************************************************************************************************************'
        '★入力域（DataGridView2）において入力されたデータの処理★
        '以下のことに注意すると入力データーの扱いが楽になる
        'CellBeginEditで編集開始するとき、CellEndEditで終了するときは可能な限り下記のイベント以外の処理はしない-その他の処理が必要な場合は別の手段を考える
        '(編集、表示制御中にイベントを発生させエラーを誘発する)-入力チェック処理関数InputDataCheck()に含まれている代入処理が原因

        '****************************************************************************************************************'
    End Sub

    ''' <summary>
    ''' Sets the shared look and behaviour of all three grids. It reads BaseLightColor and DarkMode,
    ''' so it must run after Form1_Load has read DarkMode. Sorting is disabled on every column
    ''' because the row order carries meaning: rows are chronological, and each 〃 row depends on the
    ''' row above it.
    ''' </summary>
    Private Sub DataGridViewCommonSub(ByRef DataGridView As DataGridView)       'DataGridViewの初期設定-DataGridView1-3-共通サブ
        DataGridView.EnableHeadersVisualStyles = False                      'コラムヘッダーはビジュアルスタイルよりユーザーの設定を優先
        DataGridView.RowHeadersVisible = False                                  'ロウヘッダーは見せない
        DataGridView.ColumnHeadersVisible = True                                'コラムヘッダーは見せる
        DataGridView.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised    '凸3D
        DataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing  'コラムヘッダーのサイズは変えられない
        DataGridView.ColumnHeadersHeight = 22                                   'ヘッダーの高さ
        DataGridView.ColumnHeadersDefaultCellStyle.Font = New Font("Meiryo UI", 9)   'ヘッダーのフォント
        DataGridView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter                'ヘッダーの内容は中央揃え
        DataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None                   '行の高さは変えられない
        DataGridView.RowTemplate.Height = 22                                    'initrowの高さ
        DataGridView.CellBorderStyle = DataGridViewCellBorderStyle.Single       '単線
        DataGridView.AllowUserToResizeColumns = True                            'コラムの幅は変更可能
        DataGridView.AllowUserToResizeRows = False                               'ロウの高さは変更不可能
        DataGridView.BackgroundColor = BaseLightColor                 '背景色
        DataGridView.Margin = New Padding(0, 0, 0, 0)
        DataGridView.MultiSelect = False
        DataGridView.ScrollBars = ScrollBars.Vertical                  '縦スクロールバーのみ出す
        DataGridView.DefaultCellStyle.Font = New Font("Meiryo UI", 10)      '標準フォント
        DataGridView.DefaultCellStyle.SelectionForeColor = IIf(DarkMode, Color.White, Color.Black)   '選択域の文字の色-選択域はThemeに合わせる
        DataGridView.DefaultCellStyle.SelectionBackColor = IIf(DarkMode, Color.Blue, Color.Azure)   '選択域の背景色-選択域はThemeに合わせる
        DataGridView.ShowCellToolTips = False
        DataGridView.AllowDrop = True
        For i As Integer = 0 To DataGridView.ColumnCount - 1
            DataGridView.Columns.Item(i).SortMode = DataGridViewColumnSortMode.NotSortable  '昇降順設定自体無効
        Next
    End Sub
    ''' <summary>
    ''' Reads every day from MoneyNisu1 days before to MoneyNisu2 days after Tojitsu into the shared
    ''' arrays, then fills the past list, the entry grid and the future list from them. The flags
    ''' are reset last, so the next DataSaveSub does not rewrite the file just read, and no error
    ''' from the previous day remains.
    ''' </summary>
    Private Sub DataReadAndDisplaySub()
        '当日前後のデータを読み込み配列に設定する
        DataReadEngineSub(Tojitsu.AddDays(-MoneyNisu1), Tojitsu.AddDays(MoneyNisu2))

        'DataGridView1にデータを表示
        DataHensyuSub(DataGridView1)
        ' Scrolls to the last past row, which is the day closest to Tojitsu.
        If DataGridView1.RowCount > 0 Then DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.RowCount - 1        '表示は末行を見せる

        DataHensyuSub2()                     'DataGridView2(入力域)に当日データを表示

        TojitsuSummarySub()                 '当日データのサマリー処理

        'DataGridView3にデータを表示
        DataHensyuSub(DataGridView3)

        updateFlag = False                  '書き換えフラグ
        tsSave.Enabled = False              '保存ボタン操作不能
        ErrFlag = False                     '入力域の入力データエラーフラグ
    End Sub

    Private Sub DataReadEngineSub(FromDate As Date, ToDate As Date)
        ' The date array is cleared, so entries past the last one read stay empty and are skipped
        ' by the DateData(i) <> "" tests in the display code.
        Array.Clear(DateData, 0, DateData.Length)               '日付データ
        Array.Clear(WalletName, 0, WalletName.Length)           '財布名
        Array.Clear(CatCode, 0, CatCode.Length)                 'カテゴリーコード
        Array.Clear(InData, 0, InData.Length)                   '収入データ
        Array.Clear(OutData, 0, OutData.Length)                 '支出データ
        Array.Clear(Biko, 0, Biko.Length)                       '備考
        Dim i As Date = FromDate
        Dim Counter3 As Integer = -1                                            '全データのカウンタ
        Do While i <= ToDate
            Dim MoneyFile As String                                             'データファイル名
            Dim YYYYMMDD As String = i.ToString("yyyyMMdd")                          'ファイル名用の日付文字列
            ' There is one file per wallet and day; for tab index 1 the path is
            ' MoneyFolder\wallet2\<yyyyMM>\<yyyyMMdd>.dat. The wallet comes from the selected tab
            ' here, while DataSaveSub uses CurTabIndex, and the tab handler sets both to the same
            ' value before reading.
            MoneyFile = MoneyFolderPath & "\wallet" & (TabControl1.SelectedIndex + 1).ToString & "\" & YYYYMMDD.Substring(0, 6) & "\" & YYYYMMDD & ".dat"
            If IO.File.Exists(MoneyFile) Then                                   'データファイルがあるとき
                cryptSub(MoneyFile, DataString)                                 '暗号化されたデータファイルをDataStringに入れる

                If DataString <> "" Then
                    ' The text holds one entry per LF-ended line with five tab-separated fields.
                    ' Any piece without exactly five fields is skipped, including the empty piece
                    ' after the final LF that DataSaveSub writes. The entries of all days go into
                    ' one sequence in date order, indexed by Counter3.
                    Dim TmpData As String() = DataString.Split(New Char() {ControlChars.Lf})    'データを改行で配列に
                    For ii As Integer = 0 To TmpData.GetUpperBound(0)             'データー項目の数だけループ
                        Dim DataStr() As String = TmpData(ii).Split(New Char() {ControlChars.Tab})  'データをタブで項目に分解
                        If DataStr.GetUpperBound(0) = 4 Then                    '項目が5コの時
                            Counter3 = Counter3 + 1
                            DateData(Counter3) = i                              '日付
                            CatCode(Counter3) = DataStr(0)                      'カテゴリーコード
                            CatName(Counter3) = DataStr(1)                      'カテゴリー-入出金理由
                            ' A non-numeric amount field makes CInt throw, and the exception
                            ' leaves this method with the arrays only partly filled.
                            InData(Counter3) = CInt(DataStr(2))                 '収入データ
                            OutData(Counter3) = CInt(DataStr(3))                '支出データ
                            Biko(Counter3) = DataStr(4)                         '備考
                        End If
                    Next
                End If
            End If
            i = i.AddDays(1)
        Loop
    End Sub

    Private Sub DataHensyuSub(ByRef DataGridView As DataGridView)
        Dim DateStr As String = ""          '前の行の日付と比較のための変数(前の行と同じ時は”〃" と表示）
        ' Entries strictly before Tojitsu go to DataGridView1 and strictly after it to
        ' DataGridView3, so the day itself appears only in the entry grid. Because the arrays are
        ' in date order, rows come out chronological, and LineEditSub compares each date with the
        ' previous one through DateStr.
        DataGridView.Rows.Clear()           '表示をクリア
        Dim Counter1 As Integer = 0         ’行のカウンター
        For i As Integer = 0 To DateData.GetUpperBound(0)   '全データ数分のデータから
            If DataGridView Is DataGridView1 Then
                If DateData(i) <> "" AndAlso CDate(DateData(i)) < Tojitsu Then
                    LineEditSub(DataGridView1, DateStr, i, Counter1)
                End If
            Else
                If DateData(i) <> "" AndAlso CDate(DateData(i)) > Tojitsu Then
                    LineEditSub(DataGridView3, DateStr, i, Counter1)
                End If
            End If
        Next
        DataGridView.ClearSelection()

        autoCompleteSourceList.Clear()      'テキストボックスオートコンプリート用のソース
        '摘要列からオートコンプリートに必要なデータを抽出
        For Each r As DataGridViewRow In DataGridView.Rows
            ' Descriptions in column 4 of the list feed the entry grid's suggestions.
            AutoCompListAddSub(r.Cells(4).Value)
        Next
    End Sub

    '当日データの入力域への表示
    Private Sub DataHensyuSub2()
        ' Rows.Add(1) inserts before the new-row line, so Counter1 always addresses the row just
        ' added. Amounts are formatted as in CellEndEdit, so a stored 0 shows as an empty cell,
        ' which leaves only the non-zero side filled as InputDataCheckSub requires.
        DataGridView2.Rows.Clear()
        Dim Counter1 As Integer = 0                       ’行のカウンター

        For i As Integer = 0 To DateData.GetUpperBound(0)   '全データ数分のデータから
            If DateData(i) <> "" Then       '日付データのあるデータについて
                If CDate(DateData(i)) = Tojitsu Then
                    DataGridView2.Rows.Add(1)
                    DataGridView2.Item(0, Counter1).Value = CatName(i)      '入出金理由
                    DataGridView2.Item(0, Counter1).Tag = CatCode(i)        '入出金理由-Tag
                    DataGridView2.Item(1, Counter1).Value = InData(i).ToString("###,###,###")
                    DataGridView2.Item(2, Counter1).Value = OutData(i).ToString("###,###,###")
                    DataGridView2.Item(3, Counter1).Value = Biko(i)
                    DataGridView2.Item(4, Counter1).ToolTipText = "クリックするとこの行の内容をクリアします"
                    Counter1 = Counter1 + 1         'データのある行を増やす
                End If
            End If
        Next
        DataGridView2.ClearSelection()

        'テキストボックスオートコンプリート用のソース
        'DataGridView2の摘要列からオートコンプリートに必要なデータを抽出
        For Each r As DataGridViewRow In DataGridView2.Rows
            AutoCompListAddSub(r.Cells(3).Value)
        Next

    End Sub

    ''' <summary>
    ''' kk is the next row to write and DateStr holds the date of the previous row. Both are ByRef
    ''' and carried across calls by DataHensyuSub, and the grid grows one row at a time as kk passes
    ''' its end.
    ''' </summary>
    Private Sub LineEditSub(ByRef DataGridView As DataGridView, ByRef DateStr As String, ByRef ii As Integer, ByRef kk As Integer)

        If kk > DataGridView.RowCount - 1 Then DataGridView.RowCount = kk + 1
        ' The first entry of a date shows the date and the abbreviated weekday, and later entries
        ' of the same date show 〃, so three entries on one day give date, 〃, 〃. The red and blue
        ' weekday colours apply only when the culture's abbreviated day names are 日 and 土.
        If DateData(ii) <> DateStr Then                                         '前日と違うデータの時は
            Dim DayOfWeek As String = CDate(DateData(ii)).ToString("ddd")     'DayOfWeek= 月、火、水、木、金、土、日
            DataGridView.Item(0, kk).Value = CDate(DateData(ii)).ToString("yyyy/MM/dd") & " (" & DayOfWeek & ")"   '日付（曜日)
            If DayOfWeek = "日" Then DataGridView.Item(0, kk).Style.ForeColor = Color.Red   '日曜は色を赤に 
            If DayOfWeek = "土" Then DataGridView.Item(0, kk).Style.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)    '土曜は色を青に
            DateStr = DateData(ii)
        Else                                                                    '前日と同じ時は
            DataGridView.Item(0, kk).Value = "〃"                                '〃
        End If

        DataGridView.Item(1, kk).Value = CatName(ii)        '科目-入出金理由
        DataGridView.Item(1, kk).Tag = CatCode(ii)          '科目-入出金理由-Tag
        DataGridView.Item(2, kk).Value = InData(ii).ToString("###,###,###")     '収入
        DataGridView.Item(3, kk).Value = OutData(ii).ToString("###,###,###")    '支出
        DataGridView.Item(4, kk).Value = Biko(ii)                               '摘要

        kk = kk + 1
    End Sub

    'テキストボックスオートコンプリート用のソースにデータを追加
    Private Sub AutoCompListAddSub(val As String)
        ' Skips Nothing, empty and already present values, so each description is offered once.
        If Not String.IsNullOrEmpty(val) AndAlso Not AutoCompList.Contains(val) Then
            AutoCompList.Add(val)
        End If
    End Sub

    ''' <summary>
    ''' Totals the entry grid after removing the thousands separators, skipping blank cells. In the
    ''' format, the doubled backslash is an escaped literal backslash, and the final 0 makes an
    ''' empty day show 0; for example, 1500 + 250 gives \1,750.
    ''' </summary>
    Private Sub TojitsuSummarySub()
        Dim GakuTaiyou1 As Long = 0                         '当日データの収入
        Dim GakuTaiyou2 As Long = 0                         '支出の合計

        For i As Integer = 0 To DataGridView2.RowCount - 1
            If DataGridView2.Item(1, i).Value <> "" Then                       '収入額の合計を計算
                GakuTaiyou1 = GakuTaiyou1 + CLng(Replace(CStr(DataGridView2.Item(1, i).Value), ",", ""))
            End If
            If DataGridView2.Item(2, i).Value <> "" Then                       '支出額の合計を計算
                GakuTaiyou2 = GakuTaiyou2 + CLng(Replace(CStr(DataGridView2.Item(2, i).Value), ",", ""))
            End If
        Next
        Label1.Text = "収入　" & GakuTaiyou1.ToString("\\###,###,##0") & "　　支出　" & GakuTaiyou2.ToString("\\###,###,##0")
    End Sub

    'データの保存
    Private Sub DataSaveSub()

        'データの更新がある時はファイルを保存
        If updateFlag = True Then           '更新があった時
            ' Writes to the day in Tojitsu and the wallet in CurTabIndex, so callers must save
            ' before changing either one. Nothing is written unless updateFlag is set, and the
            ' month folder is created by the first save in that month.
            Dim YYYYMMDD2 As String = Tojitsu.ToString("yyyyMMdd")      '日付
            Dim FilePath As String = MoneyFolderPath & "\wallet" & (CurTabIndex + 1).ToString & "\" & YYYYMMDD2.Substring(0, 6)    'FilePathを設定
            If Not Directory.Exists(FilePath) Then Directory.CreateDirectory(FilePath)          'ファイルフォルダーの有無をチェックし無かったら作る
            Dim DataBody As String = ""                                 '暗号化する前のデーター
            ' Each row with a reason becomes code, reason, income, expense and description joined
            ' by tabs and ended by LF. Separators are stripped and a blank amount is written as 0,
            ' so an expense of "1,500" gives <code>\t<reason>\t0\t1500\t<description>. Rows
            ' without a reason are not written, and if no row qualifies, an empty body is still
            ' passed to encryptSub.
            For i As Integer = 0 To DataGridView2.RowCount - 1
                If DataGridView2.Item(0, i).Value <> "" Then        '科目-入出金理由が入力されていた時
                    DataBody = DataBody & DataGridView2.Item(0, i).Tag & ControlChars.Tab   'データとしてカテゴリーコード
                    DataBody = DataBody & DataGridView2.Item(0, i).Value & ControlChars.Tab         'データとして科目-入出金理由
                    If DataGridView2.Item(1, i).Value <> "" Then        '収入が入力されている時
                        DataBody = DataBody & CStr(DataGridView2.Item(1, i).Value).Replace(CStr(","), "") & ControlChars.Tab        'データとして収入
                    Else
                        DataBody = DataBody & "0" & ControlChars.Tab        'データとして収入
                    End If
                    If DataGridView2.Item(2, i).Value <> "" Then        '支出が入力されている時
                        DataBody = DataBody & CStr(DataGridView2.Item(2, i).Value).Replace(CStr(","), "") & ControlChars.Tab         'データとして支出
                    Else
                        DataBody = DataBody & "0" & ControlChars.Tab        'データとして支出
                    End If
                    DataBody = DataBody & DataGridView2.Item(3, i).Value & ControlChars.Lf            'データとして備考
                End If
            Next

            Dim sFileName As String = FilePath & "\" & YYYYMMDD2 & ".dat"         'FileNameを設定
            ' updateFlag is cleared only after encryptSub returns, so an exception there leaves
            ' the day marked as changed.
            encryptSub(DataBody, sFileName)                                 'dataBodyをfilePathに暗号化しセーブ
            updateFlag = False
            tsSave.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Writes the three grids as HTML tables to a temporary file and opens it with the system's
    ''' handler for .html files. The entry table is added only when the grid has a row besides its
    ''' new-row line, and it gets an extra date column showing Tojitsu on the first row and 〃 below.
    ''' Column alignment follows the on-screen layout: dates centred, amounts right-aligned.
    ''' </summary>
    Private Sub HtmlCreateSub()
        Dim TableHead1 As String = System.Drawing.ColorTranslator.ToHtml(BaseColor)         'Htmlでの色表現に変換
        Dim TableHead2 As String = System.Drawing.ColorTranslator.ToHtml(BaseMiddleColor2)  'Htmlでの色表現に変換

        '**************各部のHTML********************************************************************************************************************
        Dim HtmlText As String = ""
        'ヘッダー
        HtmlText = "<html><head><title>徒然Money.NX入力画面</title></head>"
        HtmlText = HtmlText & "<body>"

        '見出し
        HtmlText = HtmlText & "<div style='color:" & TableHead1 & "'><b>徒然Money.NX入力画面</b></div>"

        'DataGridView1
        HtmlText = HtmlText & "<table border=1 cellspacing=0 cellpadding=3>"        'テーブル開始
        HtmlText = HtmlText & "<tr>"                                                'コラムヘッダー開始
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            HtmlText = HtmlText & "<td align=center bgcolor=#CCCCCC>"
            HtmlText = HtmlText & DataGridView1.Columns(i).HeaderText & "&nbsp;"
            HtmlText = HtmlText & "</td>"
        Next
        HtmlText = HtmlText & "</tr>"

        For i As Integer = 0 To DataGridView1.RowCount - 1
            HtmlText = HtmlText & "<tr>"
            For j As Integer = 0 To DataGridView1.ColumnCount - 1
                Select Case j
                    Case 0
                        HtmlText = HtmlText & "<td align=center>"
                    Case 2, 3
                        HtmlText = HtmlText & "<td align=right>"
                    Case Else
                        HtmlText = HtmlText & "<td align=left>"
                End Select
                HtmlText = HtmlText & DataGridView1.Item(j, i).Value & "&nbsp;"
                HtmlText = HtmlText & "</td>"
            Next
            HtmlText = HtmlText & "</tr>"
        Next
        HtmlText = HtmlText & "</table>"       'テーブル終了
        HtmlText = HtmlText & "<br>"

        'DataGridView2
        If DataGridView2.RowCount > 1 Then
            HtmlText = HtmlText & "<table border=1 cellspacing=0 cellpadding=3>"        'テーブル開始
            HtmlText = HtmlText & "<tr>"                                                'コラムヘッダー開始
            HtmlText = HtmlText & "<td align=center bgcolor=" & TableHead2 & ">日付（当日）</td>"       '日付コラム挿入
            For i As Integer = 0 To DataGridView2.ColumnCount - 1
                HtmlText = HtmlText & "<td align=center bgcolor=" & TableHead2 & ">"
                HtmlText = HtmlText & DataGridView2.Columns(i).HeaderText & "&nbsp;"
                HtmlText = HtmlText & "</td>"
            Next
            HtmlText = HtmlText & "</tr>"

            ' RowCount - 2 leaves out the new-row line.
            For i As Integer = 0 To DataGridView2.RowCount - 2
                HtmlText = HtmlText & "<tr>"
                If i = 0 Then
                    HtmlText = HtmlText & "<td align=center>" & Tojitsu & "</td>"
                Else
                    HtmlText = HtmlText & "<td align=center>" & "〃" & "</td>"
                End If
                For j As Integer = 0 To DataGridView2.ColumnCount - 1
                    Select Case j
                        Case 1, 2
                            HtmlText = HtmlText & "<td align=right>"
                        Case Else
                            HtmlText = HtmlText & "<td align=left>"
                    End Select
                    HtmlText = HtmlText & DataGridView2.Item(j, i).Value & "&nbsp;"
                    HtmlText = HtmlText & "</td>"
                Next
                HtmlText = HtmlText & "</tr>"
            Next
            HtmlText = HtmlText & "</table>"       'テーブル終了
            HtmlText = HtmlText & "<br>"
        End If

        'DataGridView3
        If DataGridView3.RowCount > 0 Then
            HtmlText = HtmlText & "<table border=1 cellspacing=0 cellpadding=3>"        'テーブル開始
            HtmlText = HtmlText & "<tr>"                                                'コラムヘッダー開始
            For i As Integer = 0 To DataGridView3.ColumnCount - 1
                HtmlText = HtmlText & "<td align=center bgcolor=#CCCCCC>"
                HtmlText = HtmlText & DataGridView3.Columns(i).HeaderText & "&nbsp;"
                HtmlText = HtmlText & "</td>"
            Next
            HtmlText = HtmlText & "</tr>"

            For i As Integer = 0 To DataGridView3.RowCount - 1
                HtmlText = HtmlText & "<tr>"
                For j As Integer = 0 To DataGridView3.ColumnCount - 1
                    Select Case j
                        Case 0
                            HtmlText = HtmlText & "<td align=center>"
                        Case 2, 3
                            HtmlText = HtmlText & "<td align=right>"
                        Case Else
                            HtmlText = HtmlText & "<td align=left>"
                    End Select
                    HtmlText = HtmlText & DataGridView3.Item(j, i).Value & "&nbsp;"
                    HtmlText = HtmlText & "</td>"
                Next
                HtmlText = HtmlText & "</tr>"
            Next
            HtmlText = HtmlText & "</table>"       'テーブル終了
        End If

        'フッダー
        HtmlText = HtmlText & "</body></html>"

        '**************HTMLファイルの書き込みと読み込み*********************************************************************************************
        Dim Tmpfile As String = Path.GetTempFileName()              'テンポラリーディレクトリからTmpファイル名を取得
        ' GetTempFileName creates an empty .tmp file, so that file and the .html file named after
        ' it are both deleted at the end. The HTML is written in Shift_JIS.
        Dim HtmlFile As String = Path.ChangeExtension(Tmpfile, ".html")     '拡張子を.htmlにしたもの

        Dim sw As New StreamWriter(HtmlFile, False, Encoding.GetEncoding("Shift_Jis"))
        sw.Write(HtmlText)
        sw.Close()

        Try
            ' Process.Start hands the file to its default handler; if that fails, the message
            ' shows the file path.
            Process.Start(HtmlFile)
        Catch ex As Exception
            MsgBox("何らかの理由によりファイルを開くことができませんでした" & ControlChars.CrLf & HtmlFile, vbExclamation, "徒然マネー")
        End Try

        ' The two-second wait gives the opened program time to read the file before it is deleted,
        ' and the window does not respond during that time.
        Threading.Thread.Sleep(2000)            '一応２秒間待ってからファイルを削除
        IO.File.Delete(Tmpfile)
        IO.File.Delete(HtmlFile)

    End Sub

    ''' <summary>
    ''' Replaces the toolbar's own tooltip with a balloon on the whole of ToolStrip1, showing the
    ''' entered item's ToolTipText, which is read late-bound from sender. ToolStrip1_MouseMove
    ''' switches back when the pointer is not over a button.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter, tsTool.MouseEnter, tsHelp.MouseEnter, tsList1.MouseEnter, tsGraph1.MouseEnter, tsHtml.MouseEnter, tsExport.MouseEnter, tsPrint.MouseEnter, tsCatMainte.MouseEnter, tsBunruiConv.MouseEnter
        ToolStrip1.ShowItemToolTips = False         '通常のツールチップ表示を禁止して
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True                   'ToolTipが吹き出しタイプ
        ToolTip1.SetToolTip(ToolStrip1, CStr(sender.tooltiptext))    '目的のツールチップを再表示
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' GetItemAt returns Nothing between items, which also fails the TypeOf test, so the
        ' balloon is cleared there too.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")          'ToolTipを消去
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Applies to every ToolTip1 popup, including the warnings from ShowWarningToolTipSub.
        e.ToolTipSize = New Size(500, 50)           'サイズを指定
    End Sub

    ''' <summary>
    ''' Uses the same balloon scheme for the day buttons on ToolStrip2.
    ''' </summary>
    Private Sub ToolStrip2_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsBack.MouseEnter, tsNext.MouseEnter, tsToday.MouseEnter
        ToolStrip2.ShowItemToolTips = False         '通常のツールチップ表示を禁止して
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True                   'ToolTipが吹き出しタイプ
        ToolTip1.SetToolTip(ToolStrip2, CStr(sender.tooltiptext))    '目的のツールチップを再表示
    End Sub

    Private Sub ToolStrip2_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip2.MouseMove
        If Not TypeOf ToolStrip2.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip2.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip2, "")          'ToolTipを消去
        End If
    End Sub

End Class
End Namespace
