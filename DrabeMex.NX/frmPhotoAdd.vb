' Modal dialog for picking pictures. The user browses a folder tree, views one folder's pictures
' as thumbnails, and picks up to MaxCtr of them, each with a size code and a comment; the results
' go back to the caller. The constructor stores its two arguments and shows itself with
' ShowDialog, so the caller reads updateLink and the three ...Link arrays only after the form has
' closed. Clicking a tree node loads that folder into the per-folder dt arrays and builds one
' panel of controls per picture, while selections from every folder live in SList and SelImage. On
' closing, SizeChangeAndLinkDataSub resizes each selected image into the output arrays in SList
' key order, then ControlDisposeSub releases the per-folder controls and images.
Imports System.ComponentModel
Imports System.IO
Imports LorraRia
Imports TRZR_Help.NX
Imports Microsoft.Win32
Namespace DrabeMex.NX

Public Class frmPhotoAdd
    ''' <summary>
    ''' Set at the end of the Shown handler. The resize, splitter, track bar and tree-expand
    ''' handlers do nothing while it is False, because the tree and thumbnail panels do not exist
    ''' yet.
    ''' </summary>
    Private LoadSw As Boolean = False
    ''' <summary>
    ''' Upper bound on selections, copied from the constructor. Selecting is refused once
    ''' SList.Count equals it, and the output arrays are sized to it.
    ''' </summary>
    Private MaxCtr As Integer
    ''' <summary>
    ''' Passed to frmSizeChange as CommentTypeLink; when False, each new thumbnail's edit button
    ''' starts hidden.
    ''' </summary>
    Private CommentType As Boolean
    ''' <summary>
    ''' Every selection across all visited folders, keyed by full path and kept sorted by that key.
    ''' Each value is "size|comment|index", split on the bar when read back. Key order decides the
    ''' order of the output arrays.
    ''' </summary>
    Private SList As New SortedList
    ' The source image of each selection, by full path: a folder visited later replaces dtImageArray.
    Private SelImage As New Dictionary(Of String, Image)
    ''' <summary>
    ''' Root node for picFolder; LastNodeGetSub starts its walk from it.
    ''' </summary>
    Private rn As TreeNode
    ''' <summary>
    ''' Result slot written by LastNodeGetSub.
    ''' </summary>
    Private LastNode As TreeNode
    ''' <summary>
    ''' Folder whose pictures are shown now; with ParentNode it locates the tree node whose
    ''' selection count must be redrawn.
    ''' </summary>
    Private CurFolder As String
    Private ParentNode As TreeNode
    ''' <summary>
    ''' Number of pictures in the current folder. Every per-picture loop runs from 0 to imgCtr - 1,
    ''' so array entries beyond it are ignored.
    ''' </summary>
    Private imgCtr As Integer
    ''' <summary>
    ''' Per-folder arrays sharing the picture index of the control arrays: source image, thumbnail,
    ''' size code and comment.
    ''' </summary>
    Private dtImageArray() As Image
    Private dtThumbsArray() As Image
    ''' <summary>
    ''' Full paths of the listed files; grown one slot at a time while scanning and not cleared
    ''' between folders.
    ''' </summary>
    Private dtFullpathArray() As String
    Private dtSizeArray() As Integer
    Private dtCommentArray() As String
    ''' <summary>
    ''' Per-picture controls, created by ThumbsAreaCreateSub and released by ControlDisposeSub.
    ''' </summary>
    Private Lbl1() As Label
    Private Lbl2() As Label
    Private PicBox() As PictureBox
    Private PicSelBtn() As Button
    Private PicHenBtn() As Button
    Private Pnl() As Panel
    ''' <summary>
    ''' Output arrays filled on every close and exposed through the read-only Link properties.
    ''' </summary>
    Private picImageArray() As Image
    Private picFullPathArray() As String
    Private picCommentArray() As String
    ''' <summary>
    ''' True only when the form is closed through the save button; when it is set, the closing
    ''' handler skips the discard prompt.
    ''' </summary>
    Private updateFlag As Boolean
    ''' <summary>
    ''' Lowest bottom edge of the current row of panels, carried from one PanelPosSetSub call to the
    ''' next.
    ''' </summary>
    Private MaxBottom As Integer = 0
    Private tempImage As Image
    ''' <summary>
    ''' Base thumbnail height in pixels; three times it, 240, is the height above which a reduced
    ''' thumbnail is made.
    ''' </summary>
    Private PnlIniHeight As Integer
    ''' <summary>
    ''' Thumbnail scale from the track bar, Value / 5 + 1: a value of 0 gives 1 and a value of 5
    ''' gives 2.
    ''' </summary>
    Private Ritu As Single
    Private ToolTipText1 As String = "保存してこのウィンドウを閉じる"

    ''' <summary>
    ''' ShowDialog runs inside the constructor, so New returns only after the form has closed. Both
    ''' arguments are copied into fields before the form is shown.
    ''' </summary>
    Public Sub New(ByRef CommentTypeLink As Boolean, ByRef MaxCtrLink As Integer)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        CommentType = CommentTypeLink
        MaxCtr = MaxCtrLink
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Lets the caller tell a save from a cancel, since the output arrays are built on every close.
    ''' </summary>
    Public ReadOnly Property updateLink As Boolean
        Get
            Return updateFlag
        End Get
    End Property
    Public ReadOnly Property picImageArrayLink As Image()
        Get
            Return picImageArray
        End Get
    End Property
    Public ReadOnly Property picFullPathArrayLink As String()
        Get
            Return picFullPathArray
        End Get
    End Property
    Public ReadOnly Property picCommentArrayLink As String()
        Get
            Return picCommentArray
        End Get
    End Property
    Private Sub frmPhotoAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DoubleBuffered = True

        'GUI
        Dim opHW As Integer

        ' Restores colour, folder, window bounds, track bar position and count limit before
        ' anything below uses them.
        RegistrySub("Get")

        'サインイン時色指定
        Dim B1 As New BaseColorComp(MainBgColor, "render")
        BaseColor = B1.BaseColorPro
        BaseMiddleColor = B1.BaseMiddleColorPro
        BaseMiddleColor2 = B1.BaseMiddleColor2Pro
        BaseLightColor = B1.BaseLightColorPro


        ' Dark mode is read from the StartUp section into the shared DarkMode setting, which later
        ' handlers use to pick colours.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim dark As New DarkMode()
        dark.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        If DarkMode Then
            Me.BackColor = BaseMiddleColor
            SplitContainer1.BackColor = BaseMiddleColor
            TextBox1.BackColor = BaseMiddleColor2

            TrackBar1.BackColor = BaseMiddleColor
        End If

        ' Starts with no selections and no save; the save button stays disabled until something is
        ' selected.
        SList.Clear()
        updateFlag = False
        TrackBar1.Visible = False
        Me.BackColor = Color.Gray
        StatusStrip1.BackColor = BaseMiddleColor2

        ssLabel1.Text = ""
        ssLabel2.Text = ""

        ' Shows the selection limit in the status strip.
        ssLabel4.Text = "最大" & CStr(MaxCtr) & "枚選択できます"
        tsSave.Enabled = False

        'フォルダ選択画面の初期化
        Label1.Text = ""

        Label2.Visible = False

        ' Panel2 is the progress box centred on the form while a folder loads.
        Panel2.Parent = Me
        Panel2.Visible = False
        PnlIniHeight = 80
        ' picSize codes 0 to 3 resize without asking and codes 4 to 7 open the size dialog for
        ' each picture; the matching menu item is checked, and a missing setting counts as 0.
        opHW = CInt(GetSetting("TALNOREL_Diary.NP", "Photo", "picSize", "0"))
        Select Case opHW
            Case 0
                tsSizeOrg.Checked = True

            Case 1
                tsSize1024.Checked = True
            Case 2
                tsSize1536.Checked = True
            Case 3
                tsSize2048.Checked = True

            Case 4
                tsSizeDialog.Checked = True
            Case 5
                tsSizeDialog1024.Checked = True
            Case 6
                tsSizeDialog1536.Checked = True
            Case 7
                tsSizeDialog2048.Checked = True
        End Select
        ' The drop-down has one extra item at position 4, so codes 4 to 7 map to items 5 to 8; for
        ' example, code 6 shows the text of item 7.
        ssLabel3.Text = tsInputSize.DropDownItems.Item(IIf(opHW >= 4, opHW + 1, opHW)).Text
        toolTipTextSub()

    End Sub
    ''' <summary>
    ''' Paints the status strip with a gradient built from the shared base colours.
    ''' </summary>
    Public Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim G1 As New Gradation
        G1.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub

    ''' <summary>
    ''' Keeps the two sort buttons side by side under the tree and lays out the thumbnail panels
    ''' again.
    ''' </summary>
    Private Sub frmPhotoAdd_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If LoadSw Then
            SortBtn1.Width = CInt(TreeView1.Width / 2 - 2)
            SortBtn2.Width = SortBtn1.Width
            SortBtn2.Left = SortBtn1.Right + 1
            SortBtn1.Top = TreeView1.Bottom + 2
            SortBtn2.Top = SortBtn1.Top
            AllPanelPosSetSub()
        End If
    End Sub

    ''' <summary>
    ''' Lays out the sort buttons, sets the scale from the restored track bar value, and builds the
    ''' tree for the saved folder. An exception from the tree build shows a warning, but the form
    ''' still opens.
    ''' </summary>
    Private Sub frmPhotoAdd_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        SortBtn1.Width = CInt(TreeView1.Width / 2 - 2)
        SortBtn2.Width = SortBtn1.Width
        SortBtn2.Left = SortBtn1.Right + 1
        SortBtn1.Top = TreeView1.Bottom + 2
        SortBtn2.Top = SortBtn1.Top

        Ritu = (TrackBar1.Value / 5) + 1

        TextBox1.Text = ""

        Try
            TextBox1.Text = (New CompactPath(picFolder, TextBox1, Me)).CompactPathStringPro
            TreeViewInitSub()

        Catch ex As Exception
            MsgBox("取り込み元のフォルダが不正である可能性があります。" & vbCrLf & vbCrLf _
                       & "前回の取り込み元フォルダを再利用しようとしていますが、" _
                       & "そのフォルダが存在しないためにこの警告メッセージが表示されました。" & vbCrLf _
                       & "フォルダが存在するか否か確認して下さい。", MsgBoxStyle.Critical, "徒然Diary.NX")
        End Try
        ' Set last so that events raised during the setup above are ignored.
        LoadSw = True
    End Sub

    Private Sub TreeView1_Resize(sender As Object, e As EventArgs) Handles TreeView1.Resize
        If LoadSw Then
            SortBtn1.Width = CInt(TreeView1.Width / 2)
            SortBtn2.Width = SortBtn1.Width
            SortBtn2.Left = SortBtn1.Right + 1
        End If
    End Sub

    ''' <summary>
    ''' The handler detaches itself while the panels are laid out again, so a splitter move caused
    ''' by that layout cannot re-enter it.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If LoadSw Then
            RemoveHandler SplitContainer1.SplitterMoved, AddressOf SplitContainer1_SplitterMoved
            AllPanelPosSetSub()
            AddHandler SplitContainer1.SplitterMoved, AddressOf SplitContainer1_SplitterMoved
        End If
    End Sub

    ''' <summary>
    ''' Asks before discarding unsaved selections, and No cancels the close. Otherwise it saves the
    ''' settings, removes three Photo values, builds the output arrays, releases the thumbnail
    ''' controls and closes an open help window.
    ''' </summary>
    Private Sub frmPhotoAdd_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If updateFlag = False AndAlso SList.Count > 0 Then
            If MsgBox("取り込んだ写真があります。掲載せずに終了しても良いですか？", _
                      CType(vbInformation + vbYesNo, MsgBoxStyle), "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        Dim rkey As RegistryKey
        RegistrySub("Save")
        ' SaveSetting keeps its values under this HKCU path per application and section, so this
        ' is the same Photo section that GetSetting reads. DeleteValue with False ignores values
        ' that are missing.
        rkey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\Photo", True)
        If Not rkey Is Nothing Then
            rkey.DeleteValue("picSizeChange", False)
            rkey.DeleteValue("SmoothScroll", False)
            rkey.DeleteValue("AddThumbsSize", False)
            rkey.Close()
        End If
        ' Runs on every close; updateLink tells the caller whether the save button was used.
        SizeChangeAndLinkDataSub()
        ControlDisposeSub()

        For Each frm As Form In Application.OpenForms
            If frm.Name = "frmHelp" Then
                frm.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the three output arrays from SList in key order. Each entry's size code gives the
    ''' target size through doSizeComp, the source image from SelImage is redrawn at that size, and
    ''' both images go to ExifInfo.SetAllExifInfo. ctr advances only on success, so the filled slots
    ''' stay contiguous and the unused slots at the end stay Nothing. Example: with MaxCtr 5 and
    ''' three selections, slots 0 to 2 are filled and slots 3 and 4 are empty.
    ''' </summary>
    Private Sub SizeChangeAndLinkDataSub()
        ReDim picImageArray(MaxCtr - 1)
        ReDim picFullPathArray(MaxCtr - 1)
        ReDim picCommentArray(MaxCtr - 1)

        Array.Clear(picImageArray, 0, picImageArray.Length)
        Array.Clear(picFullPathArray, 0, picFullPathArray.Length)
        Array.Clear(picCommentArray, 0, picCommentArray.Length)

        Dim ctr As Integer = 0
        Dim dt1 As DictionaryEntry
        For Each dt1 In SList
            ' Path and comment are written before the Try, so if an entry fails, the next entry
            ' overwrites them at the same slot.
            picFullPathArray(ctr) = dt1.Key
            Dim strarr As String() = dt1.Value.ToString.Split("|"c)
            Dim ShoriSwitch As Integer = Int(strarr(0))
            picCommentArray(ctr) = strarr(1)
            Dim picIdx As Integer = Int(strarr(2))

            Try
                Dim pImage As Image = SelImage(dt1.Key)
                Dim tempSize As Point = doSizeComp(ShoriSwitch, pImage)
                ' A size code of 0 keeps the original dimensions, so the Bitmap is a full-size
                ' copy.
                picImageArray(ctr) = New Bitmap(pImage, tempSize.X, tempSize.Y)
                Dim ExifInfo1 As New ExifInfo()
                ExifInfo1.SetAllExifInfo(pImage, picImageArray(ctr))
                ctr += 1
            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsHelp.MouseEnter, tsSave.MouseEnter, tsExit.MouseEnter, tsInputSize.MouseEnter, tsComboBox.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsSave.MouseLeave, tsExit.MouseLeave, tsInputSize.MouseLeave, tsComboBox.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Save sets updateFlag before closing so the closing handler skips the discard prompt; Exit
    ''' leaves the decision to that prompt.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                updateFlag = True
                Me.Close()
            Case "tsHelp"
                ' Help opens without blocking this form, and the closing handler later finds it by
                ' form name and closes it.
                Dim hp = New frmHelp()
                With hp
                    .cmdLinkAddress = "Photo.htm#0010"
                    .Show(Me)
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Maps each menu item to its picSize code 0 to 7, in the same order used when loading.
    ''' </summary>
    Private Sub tsInputSize_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tsInputSize.DropDownItemClicked
        Select Case e.ClickedItem.Name

            Case "tsSizeOrg"
                tsInputSizeSub(0)
            Case "tsSize1024"
                tsInputSizeSub(1)
            Case "tsSize1536"
                tsInputSizeSub(2)
            Case "tsSize2048"
                tsInputSizeSub(3)

            Case "tsSizeDialog"
                tsInputSizeSub(4)
            Case "tsSizeDialog1024"
                tsInputSizeSub(5)
            Case "tsSizeDialog1536"
                tsInputSizeSub(6)
            Case "tsSizeDialog2048"
                tsInputSizeSub(7)
        End Select

    End Sub

    ''' <summary>
    ''' SortBtn1 scrolls to the root, SortBtn2 to the last visible node.
    ''' </summary>
    Private Sub SortBtn_Click(sender As Object, e As EventArgs) Handles SortBtn1.Click, SortBtn2.Click
        TreeviewPositioningSub(CType(sender, Button) Is SortBtn1)
    End Sub

    ''' <summary>
    ''' Unchecks all eight items, checks the chosen one and persists its code. The next selection,
    ''' and the next session, read the new choice from the setting.
    ''' </summary>
    Private Sub tsInputSizeSub(ByVal para As Integer)
        tsSizeOrg.Checked = False
        tsSize1024.Checked = False
        tsSize1536.Checked = False
        tsSize2048.Checked = False
        tsSizeDialog.Checked = False
        tsSizeDialog1024.Checked = False
        tsSizeDialog1536.Checked = False
        tsSizeDialog2048.Checked = False
        Select Case para
            Case 0
                tsSizeOrg.Checked = True
                SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "0")
            Case 1
                tsSize1024.Checked = True
                SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "1")
            Case 2
                tsSize1536.Checked = True
                SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "2")
            Case 3
                tsSize2048.Checked = True
                SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "3")

            Case 4
                tsSizeDialog.Checked = True
                SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "4")
            Case 5
                tsSizeDialog1024.Checked = True
                SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "5")
            Case 6
                tsSizeDialog1536.Checked = True
                SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "6")
            Case 7
                tsSizeDialog2048.Checked = True
                SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "7")
        End Select
        ssLabel3.Text = tsInputSize.DropDownItems.Item(IIf(para >= 4, para + 1, para)).Text
    End Sub
    ''' <summary>
    ''' Escape goes through the normal closing path, so the discard prompt still applies.
    ''' </summary>
    Private Sub frmPhotoAdd_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Hides Panel1 while every thumbnail is resized and moved, so the rebuilt layout is drawn
    ''' once.
    ''' </summary>
    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged
        If LoadSw Then
            Ritu = (TrackBar1.Value / 5) + 1
            Panel1.Visible = False
            AllPanelPosSetSub()
            Dim ii As Integer
            For ii = 0 To imgCtr - 1
                ThumbsSizeLocationSub(ii)
            Next ii

            Panel1.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick a new root folder, shows it shortened in TextBox1 with the full path as
    ''' its tooltip, saves it and rebuilds the tree.
    ''' </summary>
    Private Sub selectBtn_Click(sender As Object, e As EventArgs) Handles selectBtn.Click
        Using fbd = New FolderBrowserDialog()
            fbd.RootFolder = Environment.SpecialFolder.MyComputer
            fbd.SelectedPath = picFolder
            fbd.ShowNewFolderButton = False
            fbd.Description = "取り込む写真が入っているフォルダを指定して下さい"
            If fbd.ShowDialog() = DialogResult.OK Then
                Dim cp As New CompactPath(fbd.SelectedPath, TextBox1, Me)
                TextBox1.Text = cp.CompactPathStringPro

                ToolTip1.SetToolTip(TextBox1, fbd.SelectedPath)
                'フォルダの保存
                picFolder = fbd.SelectedPath
                SaveSetting("TALNOREL_Diary.NP", "Photo", "picFolder", picFolder)

                Application.DoEvents()
                Try
                    ' Resetting the count first makes the layout loops ignore the previous
                    ' folder's thumbnails.
                    imgCtr = 0
                    TreeViewInitSub()
                    TrackBar1.Visible = False
                Catch ex As Exception
                    MsgBox("取り込み元のフォルダが不正である可能性があります。" & vbCrLf & vbCrLf _
                        & "選択したフォルダが正しいか否か確認して下さい。", MsgBoxStyle.Critical, "徒然Diary.NX")
                End Try

            End If
        End Using
    End Sub

    ''' <summary>
    ''' Replaces the placeholder child added by TreeViewSub with the node's real subfolders, each
    ''' again given one placeholder. A failure leaves whatever nodes were added before it.
    ''' </summary>
    Private Sub TreeView1_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand
        If LoadSw Then
            Try
                e.Node.Nodes.Clear()
                TreeViewSub(e.Node, e.Node.Tag, 1)

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Disables the toolbar and the folder button, covers the tree with the folder name, and lists
    ''' the image files up to the count limit. It then loads each image, builds its thumbnail and
    ''' panel, and restores the controls. The save button returns to the state it had before the
    ''' click.
    ''' </summary>
    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        'ファイル一覧表示用
        Dim Converter As New ImageConverter

        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            selectBtn.Enabled = False
            Dim uRnSw As Boolean = tsSave.Enabled
            tsExit.Enabled = False
            tsSave.Enabled = False

            tsInputSize.Enabled = False
            tsHelp.Enabled = False
            TrackBar1.Visible = False

            ' Tag holds the node's full path, as set in TreeViewSub.
            CurFolder = e.Node.Tag
            ParentNode = e.Node.Parent

            ' The old controls must go before the arrays are reallocated below, because
            ' ControlDisposeSub reads them.
            ControlDisposeSub()

            Label2.BackColor = If(DarkMode, Color.Black, Color.Gray)
            Label2.Parent = TreeView1
            Label2.Location = New Point(0, 0)
            Label2.Size = TreeView1.Size

            Label2.Text = Path.GetFileName(e.Node.Tag)
            Label2.ForeColor = Color.White

            Label2.Visible = True
            Label2.BringToFront()
            Label2.Refresh()

            imgCtr = 0
            ssLabel1.Text = ""
            ssLabel2.Text = "写真を読み込み中です"

            ' 上限なし means no limit and becomes 99999; any other combo text is converted to a
            ' number.
            Dim MaxMaisuke As Integer = IIf(tsComboBox.Text = "上限なし", 99999, tsComboBox.Text)
            StatusStrip1.Refresh()

            Me.Cursor = Cursors.WaitCursor
            If Directory.Exists(CurFolder) Then
                For Each imgFile As String In Directory.GetFiles(CurFolder)
                    ' Extensions are compared in lower case, so .JPG also matches.
                    If System.Array.IndexOf({".jpg", ".jpeg", ".bmp", ".png", ".gif"},
                                            Path.GetExtension(imgFile).ToLower) >= 0 Then
                        ' Reaching the limit asks once: Yes raises it to 99999 and keeps scanning,
                        ' No stops with the files found so far. Example: with a limit of 200 and
                        ' 250 images, answering No shows 200.
                        If imgCtr = MaxMaisuke Then
                            If MsgBox("表示できる最大枚数（" & MaxMaisuke & "枚）に達しました。" & vbCrLf _
                                      & """はい""の場合は「上限なし」として表示を続けます。" & vbCrLf _
                                      & """いいえ""の場合は残りを表示しないで続けます。",
                                      CType(vbQuestion + vbYesNo, MsgBoxStyle)) = vbYes Then
                                MaxMaisuke = 99999
                            Else
                                Exit For
                            End If
                        End If
                        ' Slots left over from an earlier, larger folder stay past imgCtr and are
                        ' not used.
                        ReDim Preserve dtFullpathArray(imgCtr)
                        dtFullpathArray(imgCtr) = imgFile
                        imgCtr += 1
                    End If
                Next
            End If

            If imgCtr > 0 Then
                'フォルダ選択画面の初期化
                Panel2.Visible = True
                Panel2.BringToFront()
                Panel2.Location = New Point((Me.Width - Panel2.Width) \ 2, (Me.Height - Panel2.Height) \ 2)

                Label1.Text = CStr(imgCtr) & "枚"
                Label1.Refresh()

                ReDim dtImageArray(imgCtr - 1)
                ReDim dtThumbsArray(imgCtr - 1)
                ReDim dtSizeArray(imgCtr - 1)
                ReDim dtCommentArray(imgCtr - 1)

                ReDim Lbl1(imgCtr - 1)
                ReDim Lbl2(imgCtr - 1)

                ReDim Pnl(imgCtr - 1)
                ReDim PicBox(imgCtr - 1)
                ReDim PicSelBtn(imgCtr - 1)
                ReDim PicHenBtn(imgCtr - 1)

                For ii As Integer = 0 To imgCtr - 1
                    Try
                        ' A file that fails to load gets a placeholder resource image, so every
                        ' index has an image.
                        dtImageArray(ii) = Image.FromStream(System.IO.File.OpenRead(dtFullpathArray(ii)), True, False)
                    Catch ex As Exception
                        dtImageArray(ii) = My.Resources.loadFail
                    End Try
                Next ii

                For ii As Integer = 0 To imgCtr - 1
                    Dim orientationIndex As Integer
                    Dim Ornt As RotateFlipType = RotateFlipType.RotateNoneFlipNone
                    Dim propertyIdList As Integer() = dtImageArray(ii).PropertyIdList
                    ' Property 274 is the EXIF Orientation tag. Values 3, 6 and 8 become 180, 90
                    ' and 270 degree rotations; any other value leaves the image unturned.
                    orientationIndex = Array.IndexOf(propertyIdList, 274)
                    If orientationIndex <> -1 Then
                        Select Case dtImageArray(ii).PropertyItems(orientationIndex).Value(0)
                            Case 3
                                Ornt = RotateFlipType.Rotate180FlipNone
                            Case 6
                                Ornt = RotateFlipType.Rotate90FlipNone
                            Case 8
                                Ornt = RotateFlipType.Rotate270FlipNone
                        End Select
                        dtImageArray(ii).RotateFlip(Ornt)
                    End If

                    ' Images under 240 pixels high are copied as their own thumbnail. For larger
                    ' ones, if property 20507 exists its bytes are converted to the thumbnail;
                    ' otherwise a scaled copy 240 pixels high is drawn.
                    Dim halfH As Integer = PnlIniHeight * 3
                    If dtImageArray(ii).Height < halfH Then
                        dtThumbsArray(ii) = New Bitmap(dtImageArray(ii))
                    Else
                        Dim thumbsIndex As Integer
                        thumbsIndex = Array.IndexOf(propertyIdList, 20507)
                        If thumbsIndex <> -1 Then
                            Dim imageBytes As Byte() = dtImageArray(ii).PropertyItems(thumbsIndex).Value
                            dtThumbsArray(ii) = DirectCast(Converter.ConvertFrom(imageBytes), Image)
                            ' The thumbnail gets the same rotation as the main image;
                            ' RotateNoneFlipNone is 0, so no call is made when no rotation
                            ' applies.
                            If Ornt <> 0 Then dtThumbsArray(ii).RotateFlip(Ornt)
                        Else
                            Dim dtH As Integer = halfH
                            ' The width keeps the aspect ratio: a 4000×3000 image gives 4000 ×
                            ' 0.08, which is 320 by 240.
                            Dim dtW As Integer = dtImageArray(ii).Width * CSng(halfH / dtImageArray(ii).Height)
                            Dim bmp As New Bitmap(dtW, dtH)
                            Dim g As Graphics = Graphics.FromImage(bmp)
                            g.CompositingQuality = Drawing2D.CompositingQuality.HighSpeed
                            g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
                            g.DrawImage(dtImageArray(ii), 0, 0, dtW, dtH)
                            g.Dispose()
                            dtThumbsArray(ii) = bmp
                        End If
                    End If

                    ' Creation must come before layout, and layout must run in index order,
                    ' because PanelPosSetSub places each panel relative to the previous one.
                    ThumbsAreaCreateSub(ii)
                    ThumbsSizeLocationSub(ii)
                    PicBox(ii).Image = dtThumbsArray(ii)
                    ' InitialImage keeps the unfaded thumbnail so the mouse-leave handler can
                    ' restore it.
                    PicBox(ii).InitialImage = dtThumbsArray(ii)

                    AddHandler PicBox(ii).MouseUp, AddressOf PicBox_MouseUp
                    AddHandler PicBox(ii).MouseEnter, AddressOf PicBox_MouseEnter
                    AddHandler PicBox(ii).MouseLeave, AddressOf PicBox_MouseLeave
                    PicBox(ii).Tag = ii
                    ' Panels stay disabled until every thumbnail is built, then are enabled
                    ' together by the loop below.
                    Pnl(ii).Enabled = False
                    Label1.Text = CStr(ii) & "枚/" & CStr(imgCtr) & "枚中"
                    ' The progress label is redrawn every third picture.
                    If ii Mod 3 = 0 Then Label1.Refresh()
                Next ii
                For ii As Integer = 0 To imgCtr - 1
                    Pnl(ii).Enabled = True
                Next
            End If
            Me.Cursor = Cursors.Default

            Panel2.Visible = False
            Label1.Text = ""

            ssLabel1.Text = CStr(imgCtr) & "枚"
            ssLabel2.Text = ""

            Label2.Visible = False
            ' The size slider is shown only when the folder held at least one picture.
            TrackBar1.Visible = IIf(imgCtr > 0, True, False)
            tsExit.Enabled = True
            tsSave.Enabled = uRnSw
            tsInputSize.Enabled = True
            tsHelp.Enabled = True
            TreeView1.Enabled = True
            selectBtn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from picFolder: a root node plus its subfolders, each with one placeholder
    ''' child. It then disposes any thumbnails and expands the root. Exceptions not caught here
    ''' reach the callers' message boxes.
    ''' </summary>
    Private Sub TreeViewInitSub()
        Cursor.Current = Cursors.WaitCursor
        TreeView1.Nodes.Clear()
        TreeView1.ImageList = ImageList1
        TreeView1.ShowRootLines = False
        TreeView1.HideSelection = False
        TreeView1.HotTracking = True
        TreeView1.FullRowSelect = True

        rn = New TreeNode
        NodeDrawSub(rn, picFolder)
        rn.Name = picFolder
        rn.Tag = picFolder
        rn.ImageIndex = 0
        rn.SelectedImageIndex = 1
        rn.ForeColor = IIf(DarkMode, Color.White, Color.Black)
        TreeView1.Nodes.Add(rn)
        TreeViewSub(rn, picFolder, 1)

        ControlDisposeSub()

        TreeviewPositioningSub(True)
        ssLabel1.Text = ""
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' At level 1 every subfolder of fo is added, and a level 2 call gives each one only its first
    ''' subfolder, enough to show an expand marker; BeforeExpand later replaces that with the full
    ''' list. Name and Tag hold the full path, which PhtoAddToCollectionSub uses as a lookup key. An
    ''' unreadable folder ends the loop silently.
    ''' </summary>
    Private Sub TreeViewSub(ByRef nd As TreeNode, ByRef fo As String, ByVal Lvl As Integer)
        Try
            For Each dr As String In Directory.GetDirectories(fo)
                Dim trn As New TreeNode
                NodeDrawSub(trn, dr)
                trn.Name = dr
                trn.Tag = dr
                trn.ImageIndex = 0
                trn.SelectedImageIndex = 1
                trn.ForeColor = IIf(DarkMode, Color.White, Color.Black)
                nd.Nodes.Add(trn)
                If Lvl = 2 Then Exit For
                If Lvl = 1 Then TreeViewSub(trn, dr, 2)
                trn = Nothing
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' True expands and reveals the root; False scrolls to the last node that is currently visible.
    ''' </summary>
    Private Sub TreeviewPositioningSub(ByVal TrueFalse As Boolean)
        Select Case TrueFalse
            Case True
                If TreeView1.Nodes(0) IsNot Nothing Then
                    TreeView1.Nodes(0).Expand()
                    TreeView1.Nodes(0).EnsureVisible()
                End If
            Case False
                LastNode = Nothing
                LastNodeGetSub(rn)
                If LastNode IsNot Nothing Then LastNode.EnsureVisible()
        End Select
    End Sub

    ''' <summary>
    ''' Walks depth first through expanded nodes only, so LastNode ends as the last child at the
    ''' deepest expanded level, the bottom row of the tree.
    ''' </summary>
    Private Sub LastNodeGetSub(ByRef nd As TreeNode)
        For Each n As TreeNode In nd.Nodes
            LastNode = n
            If n.IsExpanded Then LastNodeGetSub(n)
        Next n
    End Sub

    ''' <summary>
    ''' Toggles one picture's selection; the button image holds the state, and PictureBox1.Image
    ''' means unselected. Selecting first checks the MaxCtr limit. Codes 0 to 3 are used with an
    ''' empty comment; codes 4 to 7 open frmSizeChange with the code minus 4, and a returned 99
    ''' abandons. Deselecting clears the size and comment and removes the entry.
    ''' </summary>
    Private Sub PicSelBtn_Click(sender As Object, e As EventArgs)
        ' Button names end in the five-digit index given in ThumbsAreaCreateSub; for example,
        ' PicSelBtn_00012 belongs to index 12.
        Dim ii As Integer = RightStrGet(CType(sender, Button).Name, 5)
        If DirectCast(sender, Button).Image Is PictureBox1.Image Then
            '写真を選択する
            If MaxCtr = SList.Count Then
                MsgBox("取り込み可能枚数に達しています。取り込みはできません。", MsgBoxStyle.Information, "徒然Diary.NX")
                Exit Sub
            Else
                Dim getDialog As Integer = CInt(GetSetting("TALNOREL_Diary.NP", "Photo", "picSize", "0"))
                Dim commentRef As String

                If getDialog <= 3 Then
                    commentRef = ""
                Else
                    Dim sc As New frmSizeChange With {
                        .DispOnlyLink = False,
                        .CommentTypeLink = CommentType,
                        .CommentDataLink = "",
                        .PhotoImageLink = dtImageArray(ii),
                        .sizeSwLink = getDialog - 4
                    }
                    sc.ShowDialog()
                    getDialog = sc.sizeSwLink
                    commentRef = sc.strCommentink

                    sc.Dispose()
                    If getDialog = 99 Then Exit Sub
                End If

                '写真選択スタイルの変更
                PicBoxStyleSetSub("選択", ii)

                dtSizeArray(ii) = getDialog
                dtCommentArray(ii) = commentRef
                ToolTip1.SetToolTip(Me.PicBox(ii), commentRef)
                PhtoAddToCollectionSub("選択", ii)
            End If
        Else
            PicBoxStyleSetSub("解除", ii)

            dtSizeArray(ii) = 0
            dtCommentArray(ii) = ""
            ToolTip1.SetToolTip(Me.PicBox(ii), "")
            PhtoAddToCollectionSub("削除", ii)
        End If
        ' The save button is enabled exactly when at least one selection exists.
        tsSave.Enabled = IIf(SList.Count = 0, False, True)

        Dim tempSize As Point = doSizeComp(dtSizeArray(ii), dtImageArray(ii))
        Me.Lbl2(ii).Text = tempSize.X & "×" & tempSize.Y & "Pixel"
        ' Example: with MaxCtr 10 and 3 selected, this shows 3枚取り込みました。残り7枚選択できます; at 10 it says
        ' no more can be taken.
        ssLabel4.Text = IIf(MaxCtr = SList.Count, _
                            "これ以上取り込みできません", _
                            IIf(SList.Count > 0, CStr(SList.Count) + "枚取り込みました。", "") _
                                & "残り" & (MaxCtr - SList.Count) & "枚選択できます")

    End Sub

    ''' <summary>
    ''' Reopens frmSizeChange for a selected picture with its stored code and comment. Unless 99
    ''' comes back, the new values overwrite the SList entry under the same path, so the count does
    ''' not change.
    ''' </summary>
    Private Sub PicHenBtn_Click(sender As Object, e As EventArgs)
        '写真のサイズ変更をする
        Dim ii As Integer = RightStrGet(CType(sender, Button).Name, 5)

        Dim sc As New frmSizeChange With {
            .DispOnlyLink = False,
            .CommentTypeLink = CommentType,
            .CommentDataLink = dtCommentArray(ii),
            .PhotoImageLink = dtImageArray(ii),
            .sizeSwLink = dtSizeArray(ii)
        }
        sc.ShowDialog()
        Dim getDialog As Integer = sc.sizeSwLink
        Dim commentRef As String = sc.strCommentink

        sc.Dispose()
        If getDialog = 99 Then Exit Sub

        '写真選択スタイルの変更
        PicBoxStyleSetSub("選択", ii)
        dtSizeArray(ii) = getDialog
        dtCommentArray(ii) = commentRef
        ToolTip1.SetToolTip(Me.PicBox(ii), commentRef)

        PhtoAddToCollectionSub("選択", ii)
        tsSave.Enabled = IIf(SList.Count = 0, False, True)

        Dim tempSize As Point = doSizeComp(dtSizeArray(ii), dtImageArray(ii))
        Me.Lbl2(ii).Text = tempSize.X & "×" & tempSize.Y & "Pixel"
        ssLabel4.Text = IIf(MaxCtr = SList.Count, _
                            "これ以上取り込みできません", _
                            IIf(SList.Count > 0, CStr(SList.Count) + "枚取り込みました。", "") _
                                & "残り" & (MaxCtr - SList.Count) & "枚選択できます")

    End Sub

    ''' <summary>
    ''' 選択 shows the selected style: the deselect icon, a visible edit button and a coloured border
    ''' drawn through the padding. Any other state restores the unselected style, and
    ''' PicSelBtn_Click reads the button image set here.
    ''' </summary>
    Private Sub PicBoxStyleSetSub(state As String, ByVal Idx As Integer)

        Select Case state
            Case "選択"
                PicSelBtn(Idx).Image = PictureBox5.Image
                ToolTip1.SetToolTip(Me.PicSelBtn(Idx), "選択を取り消す")

                PicHenBtn(Idx).Visible = True
                PicBox(Idx).Padding = New Padding(2)
                PicBox(Idx).BackColor = IIf(DarkMode, Color.White, Color.Red)

            Case Else
                PicSelBtn(Idx).Image = PictureBox1.Image
                ToolTip1.SetToolTip(Me.PicSelBtn(Idx), "この写真を選択して取り込む")

                PicHenBtn(Idx).Visible = False
                PicBox(Idx).Padding = New Padding(2, 2, 0, 0)
                PicBox(Idx).BackColor = Color.Transparent
        End Select
    End Sub

    ''' <summary>
    ''' 選択 adds or overwrites the entry for the picture's path in SList and SelImage, and anything
    ''' else removes it. The folder's tree node is then redrawn with its new count. It is found by
    ''' full-path key under ParentNode, or at the top level when the folder is the root.
    ''' </summary>
    Private Sub PhtoAddToCollectionSub(ByVal AddDel As String, ByVal Idx As Integer)
        Select Case AddDel
            Case "選択"
                ' For example, size code 2, comment "abc" and index 5 are stored as "2|abc|5".
                SList(dtFullpathArray(Idx)) = dtSizeArray(Idx) & "|" & dtCommentArray(Idx) & "|" & Idx
                ' Because the source image is kept here, ControlDisposeSub does not dispose
                ' selected images.
                SelImage(dtFullpathArray(Idx)) = dtImageArray(Idx)
            Case Else
                SList.Remove(dtFullpathArray(Idx))
                SelImage.Remove(dtFullpathArray(Idx))
        End Select

        If CurFolder <> "" Then
            If ParentNode IsNot Nothing Then
                Dim tmpNode As TreeNode = ParentNode.Nodes(CurFolder)
                If tmpNode IsNot Nothing Then NodeDrawSub(tmpNode, CurFolder)
            Else
                Dim tmpNode As TreeNode = TreeView1.Nodes(CurFolder)
                If tmpNode IsNot Nothing Then NodeDrawSub(tmpNode, CurFolder)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the node text to the folder name and counts the selections whose parent folder equals
    ''' folderPath exactly. If the count is above 0 it is appended and the node turns red; for
    ''' example, two selections in a folder named Trip show Trip（2）.
    ''' </summary>
    Private Sub NodeDrawSub(ByRef tn As TreeNode, ByVal folderPath As String)
        tn.Text = Path.GetFileName(folderPath)
        tn.ForeColor = Color.Black
        Dim ctr As Integer = 0
        Dim dir As DictionaryEntry
        For Each dir In SList
            If Path.GetDirectoryName(dir.Key.ToString) = CStr(folderPath) Then ctr += 1
        Next

        If ctr > 0 Then
            tn.Text += "（" & ctr & "）"
            tn.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' While the pointer is over a picture, a 50% opacity copy of InitialImage is shown.
    ''' </summary>
    Private Sub PicBox_MouseEnter(sender As Object, e As EventArgs)
        Dim setImage As New SetImageOpacity
        CType(sender, PictureBox).Image = setImage.SetImageOpacity(CType(sender, PictureBox).InitialImage, 0.5F)
        setImage.Dispose()
    End Sub

    Private Sub PicBox_MouseLeave(sender As Object, e As EventArgs)
        CType(sender, PictureBox).Image = CType(sender, PictureBox).InitialImage
    End Sub

    ''' <summary>
    ''' A left click opens frmSizeChange in display-only mode with the stored comment and size code;
    ''' nothing is read back.
    ''' </summary>
    Private Sub PicBox_MouseUp(sender As Object, e As MouseEventArgs)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Dim ii As Integer = RightStrGet(CType(sender, PictureBox).Name, 5)
            Dim sc As New frmSizeChange With {
                .DispOnlyLink = True,
                .CommentTypeLink = CommentType,
                .CommentDataLink = dtCommentArray(ii),
                .PhotoImageLink = dtImageArray(ii),
                .sizeSwLink = dtSizeArray(ii)
            }
            sc.ShowDialog()
            sc.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Builds the panel for picture ii: two top-docked labels, the picture box, and the select and
    ''' edit buttons, each named with the zero-padded index. Size code and comment start at 0 and
    ''' empty. ThumbsSizeLocationSub sets sizes and positions afterwards.
    ''' </summary>
    Private Sub ThumbsAreaCreateSub(ByVal ii As Integer)
        dtSizeArray(ii) = 0
        dtCommentArray(ii) = ""

        Pnl(ii) = New Panel() With {
            .BackColor = Color.Transparent,
            .BorderStyle = BorderStyle.None,
            .Margin = New Padding(0)
        }

        Lbl2(ii) = New Label()
        With Lbl2(ii)
            .Dock = DockStyle.Top
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .TextAlign = ContentAlignment.MiddleCenter
            .Font = New Font("メイリオ", 8)
            .AutoEllipsis = True
            .AutoSize = False
        End With
        Pnl(ii).Controls.Add(Lbl2(ii))

        Lbl1(ii) = New Label()
        With Lbl1(ii)
            .Dock = DockStyle.Top
            .BackColor = Color.Transparent
            .ForeColor = Color.White
            .TextAlign = ContentAlignment.MiddleCenter
            .Font = New Font("メイリオ", 8)
            .AutoEllipsis = True
            .AutoSize = False
        End With
        Pnl(ii).Controls.Add(Lbl1(ii))

        'サムネールの作成
        PicBox(ii) = New PictureBox() With {
            .Name = "PicBox_" + ii.ToString("00000"),
            .SizeMode = PictureBoxSizeMode.Zoom,
            .BorderStyle = BorderStyle.None,
            .Cursor = Cursors.Hand,
            .Padding = New Padding(2, 2, 0, 0),
            .BackColor = Color.Transparent
        }
        Pnl(ii).Controls.Add(PicBox(ii))

        '選択ボタン
        PicSelBtn(ii) = New Button() With {
            .AutoSize = False,
            .Size = New Size(24, 24),
            .Image = PictureBox1.Image,
            .Cursor = Cursors.Hand,
            .UseVisualStyleBackColor = True,
            .Name = "PicSelBtn_" + ii.ToString("00000")
        }
        ToolTip1.SetToolTip(Me.PicSelBtn(ii), "この写真を選択して取り込む")
        Pnl(ii).Controls.Add(PicSelBtn(ii))
        AddHandler PicSelBtn(ii).Click, AddressOf PicSelBtn_Click

        '編集ボタン
        PicHenBtn(ii) = New Button() With {
            .AutoSize = False,
            .Size = New Size(24, 24),
            .Image = PictureBox2.Image,
            .Cursor = Cursors.Hand,
            .UseVisualStyleBackColor = True,
            .Name = "PicHenBtn_" + ii.ToString("00000")
        }
        ToolTip1.SetToolTip(Me.PicHenBtn(ii), "取り込んだ写真のサイズとコメントを修正する")
        Pnl(ii).Controls.Add(PicHenBtn(ii))
        AddHandler PicHenBtn(ii).Click, AddressOf PicHenBtn_Click

        'コメントタイプが選択表示の場合は、初期状態では、編集ボタンは表示しない
        If CommentType = False Then PicHenBtn(ii).Visible = False

        Panel1.Controls.Add(Pnl(ii))
    End Sub
    ''' <summary>
    ''' Sizes the picture box to PnlIniHeight × Ritu and scales its width by the thumbnail's aspect
    ''' ratio; with Ritu 2, a 320×240 thumbnail becomes 213 by 160. Then it places the labels and
    ''' buttons, reapplies any selection stored in SList for this path, writes the output pixel size
    ''' and places the panel.
    ''' </summary>
    Private Sub ThumbsSizeLocationSub(ByVal ii As Integer)
        ''画像サイズ
        Dim catchImage As Image = dtThumbsArray(ii)

        Dim Pic_Height As Integer = CInt(PnlIniHeight * Ritu)
        PicBox(ii).Height = Pic_Height
        PicBox(ii).Width = catchImage.Width * CSng(Pic_Height / catchImage.Height)


        Lbl1(ii).Size = New Size(PicBox(ii).Width, 14)
        Lbl1(ii).Left = 0
        Lbl1(ii).Text = Path.GetFileName(dtFullpathArray(ii))

        Lbl2(ii).Size = New Size(PicBox(ii).Width, 14)
        Lbl2(ii).Left = 0

        PicBox(ii).Location = New Point(0, Lbl2(ii).Bottom)

        'ボタンの配置

        '写真選択ボタン
        PicSelBtn(ii).Location = New Point(1, PicBox(ii).Top + 1)
        PicSelBtn(ii).BringToFront()

        ' A narrow picture gets a select button half the picture's width, so both buttons fit.
        If PicBox(ii).Width < PicSelBtn(ii).Width * 2 Then
            PicSelBtn(ii).Width = CInt(PicBox(ii).Width / 2)
        End If

        '写真変換ボタン

        PicHenBtn(ii).Location = New Point(PicSelBtn(ii).Right, PicSelBtn(ii).Top)
        PicHenBtn(ii).BringToFront()
        ' Hidden here for every picture; the selected-style call below shows it again for pictures
        ' already in SList.
        PicHenBtn(ii).Visible = False

        '追加フォルダからの再表示は閲覧選択時にカラー表示させる
        If SList.ContainsKey(dtFullpathArray(ii)) Then
            PicBoxStyleSetSub("選択", ii)
            Dim iNo As Integer = SList.IndexOfKey(dtFullpathArray(ii))
            Dim strarr As String() = SList.GetByIndex(iNo).ToString.Split("|"c)
            dtSizeArray(ii) = Int(strarr(0))
            dtCommentArray(ii) = strarr(1)

            '追加写真のコメントをツールチップに
            ToolTip1.SetToolTip(Me.PicBox(ii), strarr(1))
        End If

        Dim tempSize As Point = doSizeComp(dtSizeArray(ii), dtImageArray(ii))
        Me.Lbl2(ii).Text = tempSize.X & "×" & tempSize.Y & "Pixel"

        ' The panel ends 8 pixels below the picture.
        Pnl(ii).Size = New Size(PicBox(ii).Right, PicBox(ii).Bottom + 8)

        PanelPosSetSub(ii)
    End Sub
    ''' <summary>
    ''' Releases per-picture controls and images in reverse index order. Source images still in
    ''' SList are kept, because SelImage refers to them and SizeChangeAndLinkDataSub needs them at
    ''' close; thumbnails are always disposed. The arrays themselves stay allocated.
    ''' </summary>
    Private Sub ControlDisposeSub()
        If Pnl IsNot Nothing Then
            For ii As Integer = Pnl.GetUpperBound(0) To 0 Step -1
                RemoveHandler PicBox(ii).MouseUp, AddressOf PicBox_MouseUp
                RemoveHandler PicBox(ii).MouseEnter, AddressOf PicBox_MouseEnter
                RemoveHandler PicBox(ii).MouseLeave, AddressOf PicBox_MouseLeave

                Lbl1(ii).Dispose()
                Lbl2(ii).Dispose()
                Pnl(ii).Dispose()
                PicBox(ii).Dispose()
                PicSelBtn(ii).Dispose()
                PicHenBtn(ii).Dispose()

                If Not SList.ContainsKey(dtFullpathArray(ii)) Then dtImageArray(ii).Dispose()
                dtThumbsArray(ii).Dispose()

            Next
        End If
    End Sub

    ''' <summary>
    ''' Hides every panel, then places and shows them in index order, since each placement depends
    ''' on the previous panel and on MaxBottom.
    ''' </summary>
    Private Sub AllPanelPosSetSub()
        Dim ii As Integer
        For ii = 0 To imgCtr - 1
            Pnl(ii).Visible = False
        Next ii

        For ii = 0 To imgCtr - 1
            PanelPosSetSub(ii)
            Pnl(ii).Visible = True
        Next ii
    End Sub

    ''' <summary>
    ''' Lays panels out in rows with 8-pixel gaps, starting with panel 0 at (8, 8). A later panel
    ''' goes right of the previous one if it ends inside Panel1's width; otherwise it starts a new
    ''' row below MaxBottom. Example: with Panel1 500 wide and panels 150 wide, the lefts are 8, 166
    ''' and 324, and the fourth needs 474 + 8 + 150 = 632, so it wraps.
    ''' </summary>
    Private Sub PanelPosSetSub(ByVal ii As Integer)
        Select Case ii
            Case 0
                '最初のパネルは初期の位置に固定して書く        
                Pnl(0).Location = New Point(8, 8)

                '最大値MaxBottomに最初のパネルの下限座標を代入する
                MaxBottom = Pnl(0).Bottom


            Case Else

                '追加されたパネルの座標を決める
                '二つ以上のパネルが追加される都度、差分を埋める
                If Pnl(ii - 1).Right + 8 + Pnl(ii).Width < Panel1.Width Then

                    'ひとつ前のパネルの右に座標を決める
                    Pnl(ii).Location = New Point(Pnl(ii - 1).Right + 8, Pnl(ii - 1).Top)

                    If MaxBottom < Pnl(ii).Bottom Then

                        'この今回追加したパネルの下限座標が現在の下限座標を下回っている場合は下限座標を更新する
                        MaxBottom = Pnl(ii).Bottom
                    End If

                Else
                    'この今回追加するパネルの下座標がすでに実行し終わったパネルの
                    '最大下座標を上回る場合は、今回の追加パネル座標を
                    '最初のパネルのXと書き終わったパネルの最大座標MaxBottomに設定する
                    Pnl(ii).Location = New Point(Pnl(0).Left, MaxBottom + 8)

                    '次のパネルに向けた最大下座標をこのパネルの下座標に更新する
                    MaxBottom = Pnl(ii).Bottom

                End If

        End Select
    End Sub

    ''' <summary>
    ''' Returns the output width and height for a size code; codes 1, 2 and 3 cap the longer side at
    ''' 1024, 1536 and 2048 pixels. Code 0, and images already within the cap, keep their size.
    ''' Examples: 4000×3000 with code 1 gives 1024×768, and 3000×4000 with code 2 gives 1152×1536. A
    ''' square image takes the else branch and becomes cap by cap.
    ''' </summary>
    Friend Shared Function doSizeComp(ByVal siz As Integer, ByVal img As Image) As Point
        Dim imgW As Integer = img.Width
        Dim imgH As Integer = img.Height

        If siz > 0 Then
            Dim resizeTtlPix As Integer = 0
            If siz = 1 Then resizeTtlPix = 1024
            If siz = 2 Then resizeTtlPix = 1536
            If siz = 3 Then resizeTtlPix = 2048

            If CInt(IIf(img.Width > img.Height, img.Width, img.Height)) > resizeTtlPix Then
                If img.Width > img.Height Then
                    imgW = resizeTtlPix
                    imgH = Int((resizeTtlPix * img.Height) / img.Width)
                Else
                    imgW = Int((resizeTtlPix * img.Width) / img.Height)

                    imgH = resizeTtlPix
                End If
            End If
        End If
        Return New Point(imgW, imgH)
    End Function

    ''' <summary>
    ''' Get restores the window state, and the position and size only for a normal window; the
    ''' current values are the defaults, so missing settings change nothing. MaxMaisu stores 0 for
    ''' 上限なし and the number otherwise, with 200 as the default. Save writes the same keys back.
    ''' </summary>
    Private Sub RegistrySub(ByRef Syori As String)
        Select Case Syori
            Case "Get"
                ' The stored integer is read as a Win32 colour value.
                MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP",
                                                              "design", "MainBgColor", "&H888888")))

                ' If no folder has been saved, the application's startup folder is used.
                picFolder = GetSetting("TALNOREL_Diary.NP", "Photo", "picFolder", Application.StartupPath)
                Dim winState As Integer = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoAdd", "wState", CStr(Me.WindowState)))
                Me.WindowState = winState
                If winState = FormWindowState.Normal Then
                    Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoAdd", "meLeft", CStr(Me.Left)))
                    Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoAdd", "meTop", CStr(Me.Top)))
                    Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoAdd", "meWidth", CStr(Me.Width)))
                    Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoAdd", "meHeight", CStr(Me.Height)))
                End If
                TrackBar1.Value = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoAdd", "TrackBar", CStr(0)))

                Dim getStr As String = GetSetting("TALNOREL_Diary.NP", "PhotoAdd", "MaxMaisu", "200")
                tsComboBox.Text = IIf(getStr = "0", "上限なし", getStr)

            Case "Save"
                SaveSetting("TALNOREL_Diary.NP", "PhotoAdd", "wState", CStr(Me.WindowState))
                SaveSetting("TALNOREL_Diary.NP", "PhotoAdd", "meLeft", CStr(Me.Left))
                SaveSetting("TALNOREL_Diary.NP", "PhotoAdd", "meTop", CStr(Me.Top))
                SaveSetting("TALNOREL_Diary.NP", "PhotoAdd", "meWidth", CStr(Me.Width))
                SaveSetting("TALNOREL_Diary.NP", "PhotoAdd", "meHeight", CStr(Me.Height))
                SaveSetting("TALNOREL_Diary.NP", "PhotoAdd", "TrackBar", CStr(TrackBar1.Value))
                If tsComboBox.Text = "上限なし" Then
                    SaveSetting("TALNOREL_Diary.NP", "PhotoAdd", "MaxMaisu", "0")
                Else
                    SaveSetting("TALNOREL_Diary.NP", "PhotoAdd", "MaxMaisu", tsComboBox.Text)
                End If

        End Select
    End Sub

    Private Sub toolTipTextSub()
        ToolTip1.SetToolTip(SortBtn1, "先頭に位置付ける")
        ToolTip1.SetToolTip(SortBtn2, "最後尾に位置付ける")
        ToolTip1.SetToolTip(TrackBar1, "写真の表示サイズを変更する（小→大）")
        ToolTip1.SetToolTip(selectBtn, "写真が存在するフォルダを指定する")
    End Sub

    ''' <summary>
    ''' Shows the hovered toolstrip item's ToolTipText as a balloon 30 pixels above the strip, at
    ''' the cursor's x position, for 5 seconds. The strip's own item tooltips are turned off so the
    ''' two do not appear together.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsSave.MouseEnter,
        tsExit.MouseEnter, tsHelp.MouseEnter, tsInputSize.MouseEnter, tsComboBox.MouseEnter
        Dim btnLocation As New Point(ToolStrip1.PointToClient(Cursor.Position).X, -30)
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.IsBalloon = True
        ' tooltiptext is resolved on sender at run time through late binding.
        ToolTip1.Show(sender.tooltiptext, ToolStrip1, btnLocation, 5000)
    End Sub
    ''' <summary>
    ''' Over anything other than a button or the size drop-down, the built-in item tooltips come
    ''' back and the balloon text is cleared.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsInputSize Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub
    ''' <summary>
    ''' Every popup from ToolTip1 is given a fixed 500 by 50 size.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
