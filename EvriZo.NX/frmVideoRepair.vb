' Finds diary video entries whose linked video file no longer exists and lets the user relink or
' drop them. SearchSub scans every XML file under the video info folder and lists each missing
' path in the grid. Choosing one of three radio modes and then clicking a row records that row's
' date, XML path, name and old path in form fields. Bulk mode rewrites a shared folder prefix
' across all marked rows (RepairSub1), single mode points one entry at a chosen file (Repairsub2),
' and delete mode removes the entry at once (RemoveSub). Each change reloads the date's XML, saves
' it and reruns SearchSub, so the grid only shows what is still broken.
Option Explicit On

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Text
Imports System.IO
Imports System.Windows.Forms
Imports System.Environment
Imports System.Xml
Imports LorraRia
Imports TRZR_Help.NX
Imports TRZR_LinkFile.NX
Namespace EvriZo.NX

Public Class frmVideoRepair
    ''' <summary>
    ''' False until the Shown handler finishes, so row hover highlighting and the Resize handler's
    ''' ClearSelection stay off during the first layout.
    ''' </summary>
    Private LoadSw As Boolean
    ''' <summary>
    ''' Date key of the clicked row in yyyyMMdd form, used to build the date folder path in
    ''' RemoveSub.
    ''' </summary>
    Private yymmddSave As String
    ''' <summary>
    ''' XML file of the clicked row's date; RemoveSub and Repairsub2 read and write it, and
    ''' RepairSub1 overwrites it for each marked row.
    ''' </summary>
    Private xmlFilePath As String
    ''' <summary>
    ''' Name attribute of the clicked entry; it is the match key for RemoveSub and Repairsub2, and
    ''' lookBtn_Click checks the new file name against it.
    ''' </summary>
    Private videoNameSave As String
    Private videoPathSave As String
    Private DefaultRows As Integer
    ''' <summary>
    ''' Design-time sizes captured in Load; a zero width tells the Resize handler that Load has not
    ''' yet run.
    ''' </summary>
    Private OrgGBox3Width As Integer = 0
    Private OrgLbl1Width As Integer = 0
    Private OrgLbl2Width As Integer = 0

    ''' <summary>
    ''' Constructing the form also shows it modally, so the caller's New returns only after the
    ''' dialog closes.
    ''' </summary>
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '画面の初期設定すと初期値の設定
        CommonRegistryGetSub()
        Call CommonInitializeSub(Me)

        VideoInfoFolderPath = TRZR_Path & "VideoInfoFolder\"

        ' ShowDialog comes last so everything set above is ready before Load and Shown run.
        ShowDialog()


    End Sub

    Private Sub frmLinkRepair_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", False)
        Dim dkm As New LorraRia.DarkMode

        dkm.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        dkm.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        ' Stored before the saved window size is restored below, so Resize can grow the labels by
        ' the difference from these widths.
        OrgGBox3Width = GroupBox3.Width
        OrgLbl1Width = Label1.Width
        OrgLbl2Width = Label2.Width

        LoadSw = False '最初の表示時のFrmResizeイベントを無視

        'ウインドウのサイズと位置を復元する。
        Me.Width = GetSetting("TALNOREL_Diary.NP", "VideoRepair", "meWidth", Me.Width)
        Me.Height = GetSetting("TALNOREL_Diary.NP", "VideoRepair", "meHeight", Me.Height)
        Me.Top = GetSetting("TALNOREL_Diary.NP", "VideoRepair", "meTop", Me.Top)
        Me.Left = GetSetting("TALNOREL_Diary.NP", "VideoRepair", "meLeft", Me.Left)

        DataGridViewInitSub()

        ' Only Exit works until a mode and a row are chosen; the mode group stays hidden until the
        ' search in Shown has run.
        tsExit.Enabled = True
        tsReset.Enabled = False
        tsRepair.Enabled = False
        GroupBox1.Visible = False
        lookBtn.Enabled = False

        Call ToolTipTextSub()

        GuideLabel.Text = ""
        Label1.Text = ""
        Label2.Text = ""
        Label5.Text = ""

        GuideLabel.BackColor = BaseLightColor
        Me.BackColor = BaseMiddleColor2
        DataGridView1.BackgroundColor = BaseMiddleColor2
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        Dim gd As New Gradation

        gd.ControlGradation(Panel1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    Private Sub frmLinkRepair_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resize can fire before Load has captured the original widths; the zero check skips that
        ' layout.
        If OrgGBox3Width = 0 Then Exit Sub

        Dim Margin As Integer

        'GBox1のコントロールの位置を再設定する。
        Margin = (GroupBox1.Width - RadioButton1.Width - RadioButton2.Width - RadioButton3.Width) \ 4
        RadioButton1.Left = Margin
        RadioButton2.Left = RadioButton1.Right + Margin
        RadioButton3.Left = RadioButton2.Right + Margin

        '***** GBox3のコントロールの位置を再設定する。
        Margin = (GroupBox3.Width - OrgGBox3Width) \ 2
        Label1.Width = OrgLbl1Width + Margin
        PictureBox3.Left = Label1.Right + 12
        Label8.Left = PictureBox3.Right + 12
        Label2.Left = Label8.Right + 6
        Label2.Width = OrgLbl2Width + Margin
        lookBtn.Left = Label2.Right + 5

        If LoadSw = True Then DataGridView1.ClearSelection()

    End Sub

    Private Sub frmLinkRepair_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The search only runs after the user agrees; declining closes the form before any mode
        ' can be chosen.
        If MsgBox("修復が必要な動画を検索します。いいですか？", MsgBoxStyle.Question Or
                  MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.Yes Then
            GuideLabel.Text = "検索中です"
            SearchSub()
            GuideLabel.Text = "３種類の修復方法のうちの一つを選択して下さい"
            GroupBox1.Visible = True
            tsReset.Enabled = False
            tsRepair.Enabled = False
            ' The grid stays disabled until a mode is checked, so a row click always has a mode to
            ' act on.
            DataGridView1.Enabled = False
            Label6.Select()   '初期のフォーカスを外す
        Else
            Me.Close()
        End If
        LoadSw = True '前の行で画面クリアした時のFrmResizeイベントを通す
    End Sub

    Private Sub frmLinkRepair_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Either button being enabled means a row was chosen but not yet repaired or reset, so
        ' closing would drop that pending selection.
        If tsReset.Enabled = True Or tsRepair.Enabled = True Then
            If MsgBox("処理の途中ですが、修復処理を終了してもいいですか？", MsgBoxStyle.Question Or
                      MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        'ウインドウのサイズと位置を保存する。
        SaveSetting("TALNOREL_Diary.NP", "VideoRepair", "meWidth", Me.Width)
        SaveSetting("TALNOREL_Diary.NP", "VideoRepair", "meHeight", Me.Height)
        SaveSetting("TALNOREL_Diary.NP", "VideoRepair", "meTop", Me.Top)
        SaveSetting("TALNOREL_Diary.NP", "VideoRepair", "meLeft", Me.Left)

        ' Closes the first open help window found, if any.
        For Each f As Form In System.Windows.Forms.Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit For
            End If
        Next
    End Sub

    Private Sub frmLinkRepair_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Two handlers share CellMouseEnter: this one paints the hovered row's five columns, the other
    ''' sets the hand cursor.
    ''' </summary>
    Private Sub DataGridView1_CellMouseEnter_2(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter

        If LoadSw = True Then
            If e.RowIndex <> -1 Then
                Dim selColor As Color = If(DarkMode, Color.Gray, Color.LightGray)

                DataGridView1(0, e.RowIndex).Style.BackColor = selColor
                DataGridView1(1, e.RowIndex).Style.BackColor = selColor
                DataGridView1(2, e.RowIndex).Style.BackColor = selColor
                DataGridView1(3, e.RowIndex).Style.BackColor = selColor
                DataGridView1(4, e.RowIndex).Style.BackColor = selColor
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets all five cells of the row being left to the default color, so any custom color on
    ''' that row is lost as well.
    ''' </summary>
    Private Sub DataGridView1_CellMouseLeave_2(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        DataGridView1(0, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
        DataGridView1(1, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
        DataGridView1(2, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
        DataGridView1(3, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
        DataGridView1(4, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from disk. Each XML is loaded as Shift_JIS into the shared xmlVideoDoc,
    ''' VideoXmlReadFunction returns the entry count for the arrays read below, and one row is added
    ''' per entry whose video path is missing. A file that fails to load or parse is reported and
    ''' skipped while the scan goes on.
    ''' </summary>
    Private Sub SearchSub()
        Dim dCtr As Integer

        Cursor.Current = Cursors.WaitCursor

        ' Clears old rows and fills the visible area with blank rows; the first missing video
        ' shrinks RowCount to one, dropping those fillers.
        DataGridViewInitSub()

        xmlVideoDoc = New XmlDocument()

        dCtr = 0

        For Each foundFile As String In Directory.GetFiles(VideoInfoFolderPath, "*", SearchOption.AllDirectories)
            If Path.GetExtension(foundFile).ToLower = ".xml" Then
                Try
                    Using sr As StreamReader = New StreamReader(foundFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                        xmlVideoDoc.Load(sr)
                    End Using
                    xmlVideoRoot = xmlVideoDoc.DocumentElement
                    VideoKensu = VideoXmlReadFunction()
                    For ctr As Integer = 0 To VideoKensu - 1
                        If File.Exists(videoPathArray(ctr)) = False Then
                            ' Rows grow one at a time, so dCtr is both the row index and the
                            ' running count.
                            DataGridView1.RowCount = dCtr + 1
                            DataGridView1.Item(0, dCtr).Value = dCtr + 1

                            ' The file name must start with an eight-digit yyyyMMdd key; it is
                            ' rebuilt with slashes for CDate, and a name that doesn't parse ends
                            ' up in the Catch below like a broken file.
                            Dim ymdStr As String = Path.GetFileNameWithoutExtension(foundFile)

                            DataGridView1.Item(1, dCtr).Value = CDate(ymdStr.Substring(0, 4) & "/" & ymdStr.Substring(4, 2) & "/" & ymdStr.Substring(6, 2)).ToString("yyyy/MM/dd")
                            DataGridView1.Item(2, dCtr).Value = videoNameArray(ctr)
                            DataGridView1.Item(3, dCtr).Value = videoTitleArray(ctr)
                            DataGridView1.Item(4, dCtr).Value = videoPathArray(ctr)
                            ' 動画ファイルのパスの文字を赤にする
                            DataGridView1.Item(4, dCtr).Style.ForeColor = Color.Red

                            dCtr += 1
                        End If
                    Next ctr
                Catch ex As Exception
                    MsgBox("動画用XMLファイル（" & foundFile & "）が壊れています" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.MsgBoxSetForeground Or
                            MsgBoxStyle.Critical, "徒然Diary.NX")
                End Try
            End If
        Next

        Cursor.Current = Cursors.Default

        ' With no missing videos, the blank filler rows are restored, the user is told, and the
        ' form closes.
        If dCtr = 0 Then
            GuideLabel.Text = ""
            DataGridView1.RowCount = CInt(DataGridView1.Height / DataGridView1.RowTemplate.Height)

            ' 該当データがないメッセージを表示
            MsgBox("修復が必要な動画ファイルは存在しません", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "徒然Diary.NX")

            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Shared by all three radios; CheckedChanged also fires for the one being unchecked, so only
    ''' the newly checked button acts. The browse button is off in delete mode because that mode
    ''' needs no new path.
    ''' </summary>
    Private Sub RadioButton1_2_3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        If sender.Checked Then
            DataGridView1.Enabled = True
            lookBtn.Enabled = IIf(RadioButton3.Checked, False, True)
            GuideLabel.Text = "行をクリックして修復対象の動画ファイルを選択して下さい"
        End If
    End Sub

    Private Sub DataGridView1_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Records the clicked row in the form fields, then acts by mode: bulk mode marks rows, single
    ''' mode waits for a new path from lookBtn, and delete mode removes the entry at once.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        If e.RowIndex = -1 Then Exit Sub

        ' e.g. a date cell in yyyy/MM/dd form becomes yyyyMMdd and the XML path becomes
        ' VideoInfoFolderPath\yyyyMMdd\yyyyMMdd.xml, so each date's XML is expected inside its own
        ' date folder.
        yymmddSave = CDate(DataGridView1(1, e.RowIndex).Value).ToString("yyyyMMdd")
        xmlFilePath = VideoInfoFolderPath & yymmddSave & "\" & yymmddSave & ".xml"
        videoNameSave = DataGridView1(2, e.RowIndex).Value
        videoPathSave = DataGridView1(4, e.RowIndex).Value

        If RadioButton1.Checked = True Then
            ' SelectedPath presets frmDirectory with the old path; after it closes, TargetPath
            ' holds the chosen parent folder, and an empty value means it was cancelled.
            SelectedPath = videoPathSave
            GuideLabel.Text = ""

            Dim fbd As frmDirectory = New frmDirectory
            fbd.ShowDialog()
            fbd.Dispose()

            If TargetPath <> "" Then
                ' Marks every row under TargetPath, not just the clicked one. The character after
                ' the prefix must be a separator, so D:\Old matches D:\Old\a.mp4 but not
                ' D:\Older\a.mp4.
                For rCtr As Integer = 0 To DataGridView1.RowCount - 1
                    If DataGridView1(4, rCtr).Value.Length >= TargetPath.Length Then
                        If DataGridView1(4, rCtr).Value.Substring(0, TargetPath.Length) = TargetPath Then
                            If DataGridView1(4, rCtr).Value.Substring(TargetPath.Length, 1) = IO.Path.DirectorySeparatorChar Then
                                DataGridView1(0, rCtr).Style.BackColor = Color.DodgerBlue
                                DataGridView1(1, rCtr).Style.BackColor = Color.DodgerBlue
                                DataGridView1(2, rCtr).Style.BackColor = Color.DodgerBlue
                                DataGridView1(3, rCtr).Style.BackColor = Color.DodgerBlue
                                DataGridView1(4, rCtr).Style.BackColor = Color.DodgerBlue
                            End If
                        End If
                    End If
                Next
                ' The grid is disabled after marking, so no mouse events reach the hover handlers
                ' and they cannot wipe the DodgerBlue marks before RepairSub1 reads them.
                DataGridView1.Enabled = False
                DataGridView1.ClearSelection()
                tsReset.Enabled = True
                tsRepair.Enabled = True
                GroupBox1.Enabled = False
                RadioBackColorSetSub(Color.Gray)
                Label1.Text = TargetPath
                Label2.Text = ""
                Label5.Text = "（一括修復）"
                GuideLabel.Text = "修復後のフォルダを指定して「修復」ボタンを押して下さい"
            Else
                DataGridView1.ClearSelection()
                GuideLabel.Text = ""
            End If
        ElseIf RadioButton2.Checked = True Then
            Label1.Text = videoPathSave
            Label2.Text = ""
            tsReset.Enabled = True
            tsRepair.Enabled = True
            GroupBox1.Enabled = False
            RadioBackColorSetSub(Color.Gray)
            Label5.Text = "（個別修復）"
            GuideLabel.Text = "修復後のバスを指定して「修復」ボタンを押して下さい"
        ElseIf RadioButton3.Checked = True Then
            GuideLabel.Text = ""
            ' Declining leaves the data untouched; accepting deletes the entry and rescans, and
            ' the grid is re-enabled because SearchSub disables it.
            If MsgBox("この動画のリンク情報を削除してもいいですか？", MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.Yes Then
                RemoveSub()
                SearchSub()
                DataGridView1.Enabled = True
            End If

            DataGridView1.ClearSelection()
            GuideLabel.Text = "動画ファイルのリンク情報の削除を継続できます。修復方法を選択し直すこともできます"
        End If
    End Sub

    ''' <summary>
    ''' Recolors the radios only in dark mode: gray while a repair is pending, transparent once
    ''' reset.
    ''' </summary>
    Private Sub RadioBackColorSetSub(bColor As Color)
        If DarkMode Then
            RadioButton1.BackColor = bColor
            RadioButton2.BackColor = bColor
            RadioButton3.BackColor = bColor
        End If
    End Sub

    ''' <summary>
    ''' Reloads the selected date's XML and removes each VideoData whose name equals videoNameSave,
    ''' also deleting its image file in the date folder. If nothing is left under the root, the
    ''' whole date folder is deleted; otherwise the document is saved back.
    ''' </summary>
    Private Sub RemoveSub()
        Dim sr As StreamReader = New StreamReader(xmlFilePath, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
        xmlVideoDoc.Load(sr)
        sr.Close()
        xmlVideoRoot = xmlVideoDoc.DocumentElement

        Dim imageFileName As String = ""

        ' 年月日ファイルのもつVIDEODATAタグの子ノードをすべて処理する
        For Each ElemVideoData As XmlElement In xmlVideoRoot.SelectNodes("VideoData")
            If ElemVideoData IsNot Nothing Then
                Dim videoName As String = ElemVideoData.GetAttribute("name").ToString
                imageFileName = ""
                Dim ImageFileNameNode As XmlNode = ElemVideoData.SelectSingleNode("ImageFileName")     ' M.O.Pの画像ファイル
                If ImageFileNameNode IsNot Nothing Then
                    imageFileName = ImageFileNameNode.InnerText
                End If
                ' There is no Exit For here, so every entry with that name is removed, not only
                ' the first.
                If videoName = videoNameSave Then
                    xmlVideoRoot.RemoveChild(ElemVideoData)
                    Try
                        ' The empty Catch lets the entry's removal go on when the image file
                        ' cannot be deleted.
                        File.Delete(VideoInfoFolderPath & yymmddSave & "\" & imageFileName)
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next

        ' ChildNodes counts any node under the root, so the folder is only deleted when the root
        ' is fully empty.
        If xmlVideoRoot.ChildNodes.Count = 0 Then
            Try
                Dim targetDir As String = VideoInfoFolderPath & yymmddSave
                ' Read-only attributes are cleared first so the recursive delete below is not
                ' refused for them.
                DirectoryAttributeResetSub(targetDir)
                System.IO.Directory.Delete(targetDir, True)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            ' データが残っている場合

            'XmlDocumentのSaveメソッドでXML宣言は出力される
            xmlVideoDoc.Save(xmlFilePath)
        End If
    End Sub

    Private Sub DirectoryAttributeResetSub(dir As String)
        Dim dirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(dir)

        RemoveReadonlyAttributeSub(dirInfo)
    End Sub

    ''' <summary>
    ''' Clears read-only on the folder itself and on its direct files only, leaving files in
    ''' subfolders as they are. Setting Normal drops any other attributes on those items too.
    ''' </summary>
    Private Sub RemoveReadonlyAttributeSub(dirInfo As DirectoryInfo)

        '指定ディレクトリの属性解除
        If (dirInfo.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
            dirInfo.Attributes = FileAttributes.Normal
        End If

        '指定ディレクトリ内の各ファイルの属性を解除する
        For Each fi As System.IO.FileInfo In dirInfo.GetFiles()
            If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                fi.Attributes = FileAttributes.Normal
            End If
        Next
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsRepair.MouseEnter, tsReset.MouseEnter, tsHelp.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsRepair.MouseLeave, tsReset.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsRepair"
                ' Label2 is filled only by lookBtn_Click, so a repair needs a chosen folder or
                ' file first.
                If Label2.Text = "" Then
                    MsgBox("修復後のリンク情報が入力されていません", MsgBoxStyle.Critical Or
                        MsgBoxStyle.OkOnly, "徒然Diary.NX")
                    Exit Sub
                End If

                ' Trailing backslashes are trimmed so D:\Old\ and D:\Old compare equal and the
                ' prefix join in RepairSub1 does not double the separator.
                Label1.Text = Label1.Text.TrimEnd("\")
                Label2.Text = Label2.Text.TrimEnd("\")

                If Label1.Text = Label2.Text Then
                    MsgBox("修復前と後のリンク情報が同じです", MsgBoxStyle.Critical Or
                        MsgBoxStyle.OkOnly, "徒然Diary.NX")
                    Exit Sub
                End If

                ' Delete mode never enables tsRepair, so any mode that is not bulk is single.
                If RadioButton1.Checked = True Then
                    RepairSub1()
                Else
                    Repairsub2()
                End If
            Case "tsReset"
                ' Rescans and returns to mode choice, dropping the marks and paths without writing
                ' anything.
                SearchSub()
                DataGridView1.Enabled = True
                DataGridView1.ClearSelection()       'データグリッドビューの選択を解除する
                GroupBox1.Enabled = True
                RadioBackColorSetSub(Color.Transparent)
                tsReset.Enabled = False
                tsRepair.Enabled = False
                Label1.Text = ""
                Label2.Text = ""
                Label5.Text = ""
                GuideLabel.Text = "動画のリンク情報の選択を継続できます。修復方法を選択し直すこともできます"
            Case "tsHelp"
                Dim frm As New frmHelp()

                frm.cmdLinkAddress = "Hojo.htm#0045"
                frm.Show(Me)
        End Select
    End Sub

    ''' <summary>
    ''' For each row marked DodgerBlue, reloads that row's date XML, finds the VideoData by name,
    ''' swaps the old prefix for the new folder and saves. Files are reloaded per row, so when two
    ''' marked rows share a date, each sees the other's saved change. repCtr counts saved rows.
    ''' </summary>
    Private Sub RepairSub1()
        Dim repCtr As Integer = 0

        For dCtr As Integer = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1(0, dCtr).Style.BackColor = Color.DodgerBlue Then
                Dim repflag As Boolean = False
                Dim yymmdd As String = CDate(DataGridView1(1, dCtr).Value).ToString("yyyyMMdd")
                xmlFilePath = VideoInfoFolderPath & yymmdd & "\" & yymmdd & ".xml"
                Dim sr As StreamReader = New StreamReader(xmlFilePath, System.Text.Encoding.GetEncoding("SHIFT_JIS"))

                xmlVideoDoc.Load(sr)
                sr.Close()
                xmlVideoRoot = xmlVideoDoc.DocumentElement

                ' 年月日ファイルのもつVIDEODATAタグの子ノードをすべて処理する
                For Each ElemVideoData As XmlElement In xmlVideoRoot.SelectNodes("VideoData")
                    If ElemVideoData IsNot Nothing Then
                        Dim videoName As String = ElemVideoData.GetAttribute("name").ToString
                        If videoName = DataGridView1(2, dCtr).Value Then   '取得した動画を対象
                            Dim VideoPathNode As XmlNode = ElemVideoData.SelectSingleNode("VideoPath")    'XmlNode型のノード（VideoPath）を取得しておく
                            If VideoPathNode Is Nothing Then Exit For     'Nothingはインスタンスがアサインされていない状態
                            ' e.g. TargetPath D:\Old, Label2 E:\New and path D:\Old\sub\a.mp4 give
                            ' E:\New\sub\a.mp4; the kept tail starts at the separator, which is
                            ' why Label2 has its trailing backslash trimmed.
                            VideoPathNode.InnerText = Label2.Text & VideoPathNode.InnerText.Substring(TargetPath.Length)    '新リンク情報 + (元リンク情報の一括修復後文字数位置以降)
                            repflag = True         'フラグを立てる
                            Exit For
                        End If
                    End If
                Next

                ' A row whose entry or VideoPath node is not found leaves its file unsaved and
                ' uncounted.
                If repflag = True Then     '値の入力があったものについて、XMLファイルを書き込む
                    'XmlDocumentのSaveメソッドでXML宣言は出力される
                    xmlVideoDoc.Save(xmlFilePath)
                    repCtr += 1
                End If
            End If
        Next

        GuideLabel.Text = ""
        tsReset.Enabled = False
        tsRepair.Enabled = False
        ' The rescan drops repaired rows, leaving only the paths that are still missing.
        SearchSub()
        GuideLabel.Text = repCtr & "件のリンク情報を修復しました。一括修復を継続できます。修復方法を選択し直すこともできます"
        GroupBox1.Enabled = True
        RadioBackColorSetSub(Color.Transparent)
        DataGridView1.Enabled = True
        DataGridView1.ClearSelection()       'データグリッドビューの選択を解除する
        Label1.Text = ""
        Label2.Text = ""
        Label5.Text = ""
    End Sub

    ''' <summary>
    ''' Uses xmlFilePath and videoNameSave from the last row click. Sets the first matching entry's
    ''' name attribute to the new file name and its VideoPath to the full new path, then saves and
    ''' rescans. The file is saved even when no entry matched.
    ''' </summary>
    Private Sub Repairsub2()
        Dim sr As StreamReader = New StreamReader(xmlFilePath, System.Text.Encoding.GetEncoding("SHIFT_JIS"))

        xmlVideoDoc.Load(sr)
        sr.Close()
        xmlVideoRoot = xmlVideoDoc.DocumentElement

        ' 年月日ファイルのもつVIDEODATAタグの子ノードをすべて処理する
        For Each ElemVideoData As XmlElement In xmlVideoRoot.SelectNodes("VideoData")
            If ElemVideoData IsNot Nothing Then
                Dim videoName As String = ElemVideoData.GetAttribute("name").ToString
                If videoName = videoNameSave Then   '取得した動画を対象
                    ' The name can change form here: with videoNameSave clip and new path
                    ' E:\x\clip.mp4, lookBtn_Click accepts it and the name becomes clip.mp4.
                    ElemVideoData.SetAttribute("name", Path.GetFileName(Label2.Text))
                    Dim VideoPathNode As XmlNode = ElemVideoData.SelectSingleNode("VideoPath")    'XmlNode型のノード（VideoPath）を取得しておく
                    If VideoPathNode Is Nothing Then Exit For     'Nothingはインスタンスがアサインされていない状態
                    VideoPathNode.InnerText = Label2.Text         '新リンク情報
                    Exit For
                End If
            End If
        Next

        'XmlDocumentのSaveメソッドでXML宣言は出力される
        xmlVideoDoc.Save(xmlFilePath)

        GuideLabel.Text = ""
        tsReset.Enabled = False
        tsRepair.Enabled = False
        SearchSub()
        GuideLabel.Text = "動画情報を修復しました。ファイルパスの修復を継続できます。修復方法を選択し直すこともできます"
        GroupBox1.Enabled = True
        RadioBackColorSetSub(Color.Transparent)
        DataGridView1.Enabled = True
        DataGridView1.ClearSelection()       'データグリッドビューの選択を解除する
        Label1.Text = ""
        Label2.Text = ""
        Label5.Text = ""
    End Sub

    ''' <summary>
    ''' Fills Label2 with the repaired location: a folder in bulk mode, a file in single mode.
    ''' </summary>
    Private Sub lookBtn_Click(sender As Object, e As EventArgs) Handles lookBtn.Click
        ' Start folder saved by the last bulk-mode browse.
        Dim iniFolderPath As Object = GetSetting("TALNOREL_Diary.NP", "VideoRepair", "fileLinkIniFolderPath", 17)

        If RadioButton1.Checked = True Then
            Using fld As FolderBrowserDialog = New FolderBrowserDialog
                fld.RootFolder = Environment.SpecialFolder.MyComputer  'スタートフォルダ
                fld.SelectedPath = iniFolderPath
                fld.ShowNewFolderButton = False  '「新しいフォルダーを作成する」ボタンは表示しない
                fld.Description = "リンク情報が入っているフォルダを指定して下さい"  '説明
                If fld.ShowDialog() = DialogResult.OK Then
                    Label2.Text = fld.SelectedPath  '選択されたフォルダ
                    ' e.g. a drive root D:\ becomes D:, keeping the prefix join in RepairSub1 to a
                    ' single separator.
                    If Label2.Text.EndsWith("\") Then
                        Label2.Text = Label2.Text.Substring(0, Label2.Text.Length - 1)
                    End If
                    ToolTip1.SetToolTip(Label2, Label2.Text)
                    SaveSetting("TALNOREL_Diary.NP", "VideoRepair", "fileLinkIniFolderPath", fld.SelectedPath)
                End If
            End Using
        ElseIf RadioButton2.Checked = True Then
            Using fld As OpenFileDialog = New OpenFileDialog
                fld.AddExtension = True    '拡張子を自動的に補完するか、表示される
                fld.CheckFileExists = True       'ファイルが見つからない場合に警告メッセージを表示するか
                fld.CheckPathExists = True    'パスがない場合に警告メッセージを表示するか
                fld.Filter = "すべてのファイル (*.*)|*.*"     'ファイルの種類
                fld.FilterIndex = 2    '初期表示の'ファイルの種類の番号
                fld.InitialDirectory = "" '初期表示の現在のフォルダ
                fld.Multiselect = False '複数のファイル指定を可能にするか
                fld.ReadOnlyChecked = False   '読み取り専用ファイルを開けるようにするか
                If fld.ShowDialog() = DialogResult.OK Then
                    Label2.Text = fld.FileName
                    ToolTip1.SetToolTip(Label2, Label2.Text)

                    ' The chosen file must keep the old name, either with its extension or, as a
                    ' second try, without it; e.g. old name clip.mp4 accepts only ...\clip.mp4,
                    ' and old name clip accepts ...\clip.mp4 too. On a mismatch Label2 is cleared,
                    ' so tsRepair refuses to run.
                    If videoNameSave <> Path.GetFileName(fld.FileName) Then
                        If videoNameSave <> Path.GetFileNameWithoutExtension(fld.FileName) Then
                            MsgBox("動画ファイル名は修復前と同じでなければなりません", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "徒然Diary.NX")
                            Label2.Text = ""
                        End If
                    End If
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Resets the grid to an empty, disabled state filled with blank rows; e.g. a grid 480 high
    ''' with 24-pixel rows gets 20 rows. SearchSub calls it before every scan.
    ''' </summary>
    Private Sub DataGridViewInitSub()
        DataGridView1.Enabled = False
        DataGridView1.Rows.Clear()
        DataGridView1.EnableHeadersVisualStyles = False

        DataGridView1.RowTemplate.Height = 24
        DataGridView1.RowCount = CInt(DataGridView1.Height / DataGridView1.RowTemplate.Height)

        DataGridView1.RowHeadersVisible = False
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = BaseMiddleColor2
        DataGridView1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("メイリオ", 9.0!)

        ' ツールチップを表示可能に（この行がないとＤＧＶにツールチップは表示されません）
        DataGridView1.ShowCellToolTips = True
        DataGridView1.ClearSelection()       'データグリッドビューの選択を解除する
    End Sub

    Private Sub ToolTipTextSub()
        ToolTip1.SetToolTip(RadioButton1, "修復が必要な全ての動画ファイルを対象として､親のパス（ドライブとフォルダ）を正しいパスに変更する")
        ToolTip1.SetToolTip(RadioButton2, "指定した動画ファイルを正しいパスに変更する")
        ToolTip1.SetToolTip(RadioButton3, "指定した動画ファイルへのリンク情報を削除する")
        ToolTip1.SetToolTip(Label1, "修復前の動画ファイルのパスを示す")
        ToolTip1.SetToolTip(Label2, "修復後のパス（新しいパス）を示す")
    End Sub

    ''' <summary>
    ''' Runs alongside ToolStrip1_MouseEnter for the same buttons: the strip's own item tips are
    ''' switched off and the button's text is shown as a balloon on the strip instead.
    ''' </summary>
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsRepair.MouseEnter, tsReset.MouseEnter, tsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.IsBalloon = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    ''' <summary>
    ''' When the pointer is off any button, the balloon text is cleared and item tips are turned
    ''' back on.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    ''' <summary>
    ''' Every tip from ToolTip1 is drawn at this fixed size, whatever the length of its text.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        '幅500 高さ 50に設定
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
