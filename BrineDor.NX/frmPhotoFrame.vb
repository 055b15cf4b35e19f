' Edits ten photo-frame slots, numbered 0 to 9. Each slot i is tied to PathArray(i), which points
' to a file named i plus an extension in the photo folder, to a companion i.png in the string
' folder, and to a PFrameData XML element whose name attribute is i. The caller sets folders,
' paths, group and position through the write-only properties before showing the form. Load backs
' up the data on disk, and Shown fills the boxes. Adding, deleting and drag-reordering change
' files and XML at once and set UpdateArray flags. Save keeps those changes and sets UpdateFlag,
' while closing any other way with pending changes asks first and then restores the backup.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.IO
Imports System.Timers
Imports System.Xml
Imports System.Runtime.InteropServices
Imports System.Text
Namespace BrineDor.NX

Public Class frmPhotoFrame
    ''' <summary>
    ''' Set to True only at the end of Shown, once every slot has been given an image or left empty.
    ''' </summary>
    Dim LoadSw As Boolean = False
    ''' <summary>
    ''' True only after Save; cleared again whenever changes are discarded and the backup is
    ''' restored. The caller reads it through UpdateLink.
    ''' </summary>
    Dim UpdateFlag As Boolean
    ''' <summary>
    ''' Starts True and only Save sets it False. Closing offers to discard changes and restore the
    ''' backup only while it is True.
    ''' </summary>
    Dim ExitBtnPush As Boolean = True
    ''' <summary>
    ''' One flag per slot (the arrays declared with 9 hold indexes 0 to 9). Any add, delete or move
    ''' sets the flag of every slot whose image or path changed; nothing here clears a flag except
    ''' Load.
    ''' </summary>
    Dim UpdateArray(9) As Boolean
    ''' <summary>
    ''' Parallel to PicBox, Label1 and CheckBox1 by index; an empty string marks an empty slot, and
    ''' SelBtnEnabledSub and PhotoBtn rely on that.
    ''' </summary>
    Dim PathArray(9) As String
    ''' <summary>
    ''' Element 0 of each control array is the designer control; controlArrayDefineSub creates the
    ''' other nine at run time.
    ''' </summary>
    Dim Label1(9) As Label
    Dim PicBox(9) As PictureBox
    Dim CheckBox1(9) As CheckBox
    Dim IniTop As Integer
    Dim IniTop2 As Integer
    Dim IniLeft As Integer
    ''' <summary>
    ''' Design-time size of PicBox_00 kept as a Point; it is used to size every box and to reset a
    ''' box when its slot is emptied.
    ''' </summary>
    Dim PicBoxIniSize As Point
    ''' <summary>
    ''' sizex, sizey and sizez shape the pointer notch in RegionCreateSub, and sizez also offsets
    ''' the form's top in Load.
    ''' </summary>
    Dim sizez As Integer
    Dim sizex As Integer
    Dim sizey As Integer
    ''' <summary>
    ''' The caller's anchor point and height; Load places the form relative to them.
    ''' </summary>
    Dim pTStrip3Loc As Point
    Dim pHeight As Integer
    Dim pfDataFolder As String
    Dim pfPhotoFolder As String
    Dim pfStringFolder As String
    Dim PFrameXmlFile As String
    Dim pfCurGroup As Integer
    Dim BackUpFolder As String
    ''' <summary>
    ''' Flag values passed to AnimateWindow; Load combines AW_ACTIVATE with AW_HOR_POSITIVE.
    ''' </summary>
    Const AW_HOR_POSITIVE As Integer = &H1
    Const AW_HOR_NEGATIVE As Integer = &H2
    Const AW_VER_POSITIVE As Integer = &H4
    Const AW_VER_NEGATIVE As Integer = &H8
    Const AW_CENTER As Integer = &H10
    Const AW_HIDE As Integer = &H10000
    Const AW_ACTIVATE As Integer = &H20000
    Const AW_SLIDE As Integer = &H40000
    Const AW_BLEND As Integer = &H80000
    ''' <summary>
    ''' A SystemInformation.DragSize rectangle centred on the last left-button press, or
    ''' Rectangle.Empty otherwise; a drag starts only after the pointer leaves it.
    ''' </summary>
    Dim dragBox As Rectangle
    ''' <summary>
    ''' MotoIdx is rewritten on every mouse move over a box, so it holds the box a drag starts from.
    ''' SakiIdx is set from the box receiving DragEnter or DragDrop.
    ''' </summary>
    Dim MotoIdx As Integer
    Dim SakiIdx As Integer
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' The designer controls exist only after InitializeComponent; the PicBox slots are filled
        ' later by controlArrayDefineSub during Load.
        Array.Clear(Me.PicBox, 0, Me.PicBox.Length)
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call CommonRegistryGetSub()

        ' 標準フォームの処理
        Call CommonInitializeSub(Me)
    End Sub
    ''' <summary>
    ''' Stores the caller's array reference rather than a copy, so slot edits here change the
    ''' caller's array too.
    ''' </summary>
    Public WriteOnly Property PathLink As String()
        Set(value As String())
            PathArray = value
        End Set
    End Property
    Public WriteOnly Property TStrip3LocLink As Point
        Set(value As Point)
            pTStrip3Loc = value
        End Set
    End Property
    Public WriteOnly Property heightLink As Integer
        Set(value As Integer)
            pHeight = value
        End Set
    End Property
    Public WriteOnly Property DataFolderLink As String
        Set(value As String)
            pfDataFolder = value
        End Set
    End Property
    Public WriteOnly Property PhotoFolderLink As String
        Set(value As String)
            pfPhotoFolder = value
        End Set
    End Property
    Public WriteOnly Property StringFolderLink As String
        Set(value As String)
            pfStringFolder = value
        End Set
    End Property
    Public WriteOnly Property PFrameXmlLink As String
        Set(value As String)
            PFrameXmlFile = value
        End Set
    End Property
    Public WriteOnly Property CurGroupLink As Integer
        Set(value As Integer)
            pfCurGroup = value
        End Set
    End Property
    ''' <summary>
    ''' The three array properties below return the live arrays, so the caller sees every per-slot
    ''' change made by this form.
    ''' </summary>
    Public ReadOnly Property UpdateLink As Boolean
        Get
            Return UpdateFlag
        End Get
    End Property
    Public ReadOnly Property UpdateArrayLink As Boolean()
        Get
            Return UpdateArray
        End Get
    End Property
    Public ReadOnly Property PathArrayLink As String()
        Get
            Return PathArray
        End Get
    End Property
    Public ReadOnly Property PicBoxLink As PictureBox()
        Get
            Return PicBox
        End Get
    End Property
    Private Sub frmPhotoFrame_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'ダークモード判断
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        'ダークモード設定
        Dim DM As New LorraRia.DarkMode
        ' Dark mode comes from the application's registry StartUp section and is applied to every
        ' control before the layout code runs.
        DM.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        sizex = 32
        sizey = 28
        sizez = 110
        ' With sizez = 110 the form's top is pHeight - 110 below the anchor Y. That puts the notch
        ' tip drawn by RegionCreateSub (form y = 110, x = 0) on the point (X + 30, Y + pHeight).
        Me.Location = New Point(pTStrip3Loc.X + 30, pTStrip3Loc.Y + pHeight - sizez)
        IniTop = 20
        IniTop2 = 150
        IniLeft = 20
        ' Must be captured before controlArrayDefineSub, which uses it to size and place all ten
        ' boxes.
        PicBoxIniSize = New Point(PicBox_00.Width, PicBox_00.Height)
        controlArrayDefineSub()
        UpdateFlag = False
        PhotoBtn.BackColor = BaseLightColor

        For i = 0 To PicBox.GetUpperBound(0)
            UpdateArray(i) = False
        Next

        Call SelBtnEnabledSub()
        DeleteBtn.Enabled = False
        TsSave.Enabled = False
        TsExit.Enabled = True

        ' The backup is taken before any edit, so RestoreSub can roll every disk change back if
        ' the user discards.
        BackupSub()
        ' The region is built from the form's current Width and Height, so it must run after the
        ' size is final.
        RegionCreateSub()
        AnimateWindow(Me.Handle, 700, AW_ACTIVATE Or AW_HOR_POSITIVE)

    End Sub
    ''' <summary>
    ''' Recreates an empty backup folder under the registry PATH value. For group 0 it copies the
    ''' photo folder to ImageData and, if present, the XML file to XmlData\PFrameXmFile.xml. Any
    ''' other group copies the whole data folder to pfDataFolder. RestoreSub relies on these exact
    ''' subfolder names.
    ''' </summary>
    Private Sub BackupSub()
        Dim PathStr As String
        PathStr = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
        BackUpFolder = Path.Combine(PathStr, "PhotoFrameBackupFolder")
        If Directory.Exists(BackUpFolder) = True Then
            Directory.Delete(BackUpFolder, True)
        End If
        Directory.CreateDirectory(BackUpFolder)

        Select Case pfCurGroup
            Case 0
                My.Computer.FileSystem.CopyDirectory(pfPhotoFolder, Path.Combine(BackUpFolder, "ImageData"))
                If File.Exists(PFrameXmlFile) Then My.Computer.FileSystem.CopyFile(PFrameXmlFile, Path.Combine(BackUpFolder, "XmlData", "PFrameXmFile.xml"))
            Case Else
                My.Computer.FileSystem.CopyDirectory(pfDataFolder, Path.Combine(BackUpFolder, "pfDataFolder"))
        End Select
    End Sub
    ''' <summary>
    ''' Mirrors BackupSub for the same pfCurGroup: it deletes and recreates the live folder and then
    ''' copies the backup back. The XML file is overwritten only when a backed-up copy exists.
    ''' </summary>
    Private Sub RestoreSub()
        Dim PathStr As String
        PathStr = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
        BackUpFolder = Path.Combine(PathStr, "PhotoFrameBackupFolder")
        Select Case pfCurGroup
            Case 0
                If Directory.Exists(pfPhotoFolder) = True Then Directory.Delete(pfPhotoFolder, True)
                Directory.CreateDirectory(pfPhotoFolder)
                My.Computer.FileSystem.CopyDirectory(Path.Combine(BackUpFolder, "ImageData"), pfPhotoFolder)
                If File.Exists(Path.Combine(BackUpFolder, "XmlData", "PFrameXmFile.xml")) Then My.Computer.FileSystem.CopyFile(Path.Combine(BackUpFolder, "XmlData", "PFrameXmFile.xml"), PFrameXmlFile, True)
            Case Else
                If Directory.Exists(pfDataFolder) = True Then Directory.Delete(pfDataFolder, True)
                Directory.CreateDirectory(pfDataFolder)
                My.Computer.FileSystem.CopyDirectory(Path.Combine(BackUpFolder, "pfDataFolder"), pfDataFolder)
        End Select
    End Sub
    Public Sub frmPhotoFrame_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim GR As New LorraRia.Gradation
        GR.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub
    ''' <summary>
    ''' Each file is copied into a MemoryStream so its handle is released when Using ends. The later
    ''' move, rename and delete steps need that. A read or decode failure shows the loadFail image,
    ''' but PathArray(i) stays set, so the slot still counts as occupied.
    ''' </summary>
    Private Sub frmPhotoFrame_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For i = 0 To PicBox.GetUpperBound(0)
            Try
                If PathArray(i) <> "" Then
                    Using fs As New System.IO.FileStream(PathArray(i), System.IO.FileMode.Open, System.IO.FileAccess.Read)
                        Dim ms As New MemoryStream()
                        fs.CopyTo(ms)
                        ms.Position = 0
                        PicBox(i).Image = System.Drawing.Image.FromStream(ms, True, True)
                    End Using
                    PicBox(i).BorderStyle = BorderStyle.None
                    Label1(i).Visible = False
                    CheckBox1(i).Visible = True
                End If
            Catch ex As Exception
                PicBox(i).Image = My.Resources.loadFail
                PicBox(i).BorderStyle = BorderStyle.None
                Label1(i).Visible = False
                CheckBox1(i).Visible = True
            End Try
            PicBox(i).Refresh()
        Next
        GroupBox1.Select()
        LoadSw = True
    End Sub
    ''' <summary>
    ''' A help window opened from this form is closed first, even if the close is then cancelled.
    ''' TsSave.Enabled stands for unsaved changes: answering No cancels the close, and Yes restores
    ''' the backup and clears UpdateFlag. Escape and TsExit both arrive here with ExitBtnPush True.
    ''' </summary>
    Private Sub frmPhotoFrame_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        For Each fm As Form In Application.OpenForms
            If fm.Name = "frmHelp" Then
                fm.Close()
                Exit For
            End If
        Next

        If ExitBtnPush = True Then
            If TsSave.Enabled = True Then
                If MsgBox("更新を無視してウィンドウを閉じてもいいですか。", MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
                RestoreSub()
                UpdateFlag = False
            End If
        End If

    End Sub
    Private Sub frmPhotoFrame_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Traces the window outline clockwise from the top-left with corners rounded by k. The left
    ''' edge sits at x = sizex and has a triangular notch out to x = 0. With sizex 32, sizey 28 and
    ''' sizez 110, the notch runs from (32,82) to (0,110) to (32,138).
    ''' </summary>
    Private Sub RegionCreateSub()

        Dim k As Integer = 30 'ウィンドウの角の丸み

        ' Form を囲む丸みを[丸み]で設定
        Dim path As New GraphicsPath
        path.StartFigure()
        path.AddArc(New Rectangle(sizex, 0, k, k), -90, -90)
        path.AddLine(sizex, k, sizex, sizez - sizey)
        path.AddLine(sizex, sizez - sizey, 0, sizez)
        path.AddLine(0, sizez, sizex, sizez + sizey)
        path.AddLine(sizex, sizez + sizey, sizex, Me.Height)
        path.AddArc(New Rectangle(sizex, Me.Height - k, k, k), 90, 90)
        path.AddLine(sizex, Me.Height, Me.Width - k, Me.Height)
        path.AddArc(New Rectangle(Me.Width - k, Me.Height - k, k, k), -270, -90)
        path.AddLine(Me.Width, Me.Height - k, Me.Width, 0)
        path.AddArc(New Rectangle(Me.Width - k, 0, k, k), 0, -90)
        path.AddLine(Me.Width - k, 0, sizex, 0)
        path.CloseFigure()
        ' Form のリージョンを作成
        Me.Region = New Region(path)
        path.Dispose()
    End Sub
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) _
            Handles TsHelp.MouseEnter, TsExit.MouseEnter, TsSave.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) _
            Handles TsHelp.MouseLeave, TsExit.MouseLeave, TsSave.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    'ツールストリップがクリックされた時
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Items are matched by Name. Save writes nothing itself, because the files were changed as
        ' each edit happened. It only sets UpdateFlag and clears ExitBtnPush so Closing neither
        ' asks nor restores.
        Select Case e.ClickedItem.Name
            Case "TsExit"   'exit
                ExitBtnPush = True
                Me.Close()

            Case "TsSave"   'save
                ExitBtnPush = False
                TsSave.Enabled = False
                UpdateFlag = True
                Me.Close()

            Case "TsHelp"   'help
                Dim frm As New TRZR_Help.NX.frmHelp
                frm.cmdLinkAddress = "Benri.htm#0010"
                frm.Show(Me)

        End Select
    End Sub

    ''' <summary>
    ''' c counts the empty slots and is passed to the add form, which is read back right after
    ''' construction. Each non-empty result goes into the lowest empty slot and is saved there as
    ''' slot number plus original extension. Example: with slots 2 and 5 empty, c = 2 and the two
    ''' chosen photos become 2.jpg and 5.png.
    ''' </summary>
    Private Sub PhotoBtn_MouseClick(sender As Object, e As MouseEventArgs) Handles PhotoBtn.MouseClick
        Dim c As Integer = 0
        For i = 0 To PathArray.GetUpperBound(0)
            If PathArray(i) = "" Then
                c += 1
            End If
        Next
        Dim backflag As Boolean = False
        Dim frm As New DrabeMex.NX.frmPhotoAdd(backflag, c)
        For i = 0 To c - 1
            If frm.picFullPathArrayLink(i) <> "" Then
                For j = 0 To PathArray.GetUpperBound(0)
                    If PathArray(j) = "" Then
                        PathArray(j) = pfPhotoFolder & "\" & j.ToString & IO.Path.GetExtension(frm.picFullPathArrayLink(i))
                        Dim srtSmall As System.Drawing.Image = PhotoToSmall(frm.picImageArrayLink(i))

                        ' Only .jpg and .png (compared in lower case) get an explicit format;
                        ' other extensions, including .jpeg, use Image.Save with the path alone.
                        Select Case IO.Path.GetExtension(PathArray(j)).ToLower
                            Case ".jpg"
                                srtSmall.Save(PathArray(j).Replace("\", IO.Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Jpeg)
                            Case ".png"
                                srtSmall.Save(PathArray(j).Replace("\", IO.Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Png)
                            Case Else
                                srtSmall.Save(PathArray(j).Replace("\", IO.Path.DirectorySeparatorChar))
                        End Select


                        PicBox(j).Image = srtSmall
                        UpdateArray(j) = True
                        PicBox(j).BorderStyle = BorderStyle.None
                        Label1(j).Visible = False
                        CheckBox1(j).Visible = True
                        TsSave.Enabled = True
                        Exit For
                    End If
                Next
            End If
            ' Lets the UI repaint between the file saves of several photos.
            Application.DoEvents()
        Next
        Call SelBtnEnabledSub()
    End Sub
    ''' <summary>
    ''' Limits the longer side to 1200 pixels and keeps the aspect ratio. Example: 2400x1600 gives
    ''' scale 0.5 and a 1200x800 bitmap. Metadata property items are copied one by one and any item
    ''' the new bitmap rejects is skipped. Images within the limit are returned as the same object.
    ''' </summary>
    Private Function PhotoToSmall(Img As System.Drawing.Image) As System.Drawing.Image
        If Img.Width > 1200 Or Img.Height > 1200 Then
            Dim scale As Single
            scale = IIf(Img.Width > Img.Height, 1200 / Img.Width, 1200 / Img.Height)
            Dim resimg As New System.Drawing.Bitmap(Img, CInt(Img.Width * scale), CInt(Img.Height * scale))
            For Each Prpty As System.Drawing.Imaging.PropertyItem In Img.PropertyItems
                Try
                    resimg.SetPropertyItem(Prpty)
                Catch ex As Exception

                End Try
            Next
            Return resimg
        Else
            Return Img
        End If
    End Function
    ''' <summary>
    ''' Attached by AddHandler, not Handles. While any checkbox is checked, Delete is on and Add is
    ''' off. Otherwise Delete is off and Add follows SelBtnEnabledSub.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)
        DeleteBtn.Enabled = False
        Call SelBtnEnabledSub()
        For i = 0 To CheckBox1.GetUpperBound(0)
            If CheckBox1(i).Checked = True Then
                DeleteBtn.Enabled = True
                PhotoBtn.Enabled = False
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' The handlers are detached so that unchecking each box in the loop does not rerun
    ''' CheckBox1_CheckedChanged, and they are reattached afterward. Each checked slot loses its
    ''' image file, its i.png and its XML record. The gaps left behind are not closed up.
    ''' </summary>
    Private Sub DeleteBtn_Click(sender As Object, e As EventArgs) Handles DeleteBtn.Click
        If MsgBox("削除してもいいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            For j = 0 To CheckBox1.GetUpperBound(0)
                RemoveHandler CheckBox1(j).CheckedChanged, AddressOf CheckBox1_CheckedChanged
            Next
            For i = 0 To CheckBox1.GetUpperBound(0)
                If CheckBox1(i).Checked Then
                    IO.File.Delete(PathArray(i))
                    IO.File.Delete(pfStringFolder & "\" & i & ".png")
                    Call PFrameXmlDeleteSub(i)
                    PicBox(i).Image = Nothing
                    PathArray(i) = ""
                    UpdateArray(i) = True

                    PicBox(i).BorderStyle = BorderStyle.FixedSingle
                    PicBox(i).Size = PicBoxIniSize
                    Label1(i).Visible = True
                    CheckBox1(i).Visible = False
                    CheckBox1(i).Checked = False
                End If
            Next
            TsSave.Enabled = True
            PhotoBtn.Enabled = True
            DeleteBtn.Enabled = False
            For j = 0 To CheckBox1.GetUpperBound(0)
                AddHandler CheckBox1(j).CheckedChanged, AddressOf CheckBox1_CheckedChanged
            Next
        End If
    End Sub
    ''' <summary>
    ''' PhotoBtn ends enabled only if at least one PathArray entry is empty.
    ''' </summary>
    Private Sub SelBtnEnabledSub()
        PhotoBtn.Enabled = False
        For i = 0 To PathArray.GetUpperBound(0)
            If PathArray(i) = "" Then
                PhotoBtn.Enabled = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Places two rows of five boxes at x = IniLeft + (width + 12) * column, with y = IniTop for
    ''' slots 0-4 and IniTop2 for 5-9. Example: a width of 100 puts slot 7 at (244, 150). Each box
    ''' is named PicBox_ plus its index; the drag handlers read the last character of that name,
    ''' which works because every index is one digit.
    ''' </summary>
    Private Sub controlArrayDefineSub()
        Dim xloc As Integer
        Dim yloc As Integer
        For i = 0 To PicBox.GetUpperBound(0)
            If i = 0 Then
                PicBox(0) = PicBox_00
                Label1(0) = Label1_00
                CheckBox1(0) = CheckBox1_0
            Else
                PicBox(i) = New PictureBox
                Label1(i) = New Label
                CheckBox1(i) = New CheckBox
            End If
            PicBox(i).Name = "PicBox_" & i.ToString
            PicBox(i).Parent = GroupBox1
            PicBox(i).Size = PicBoxIniSize
            PicBox(i).SizeMode = PictureBoxSizeMode.Zoom
            PicBox(i).AllowDrop = True
            PicBox(i).BorderStyle = BorderStyle.FixedSingle
            PicBox(i).Image = Nothing
            PicBox(i).Visible = True
            xloc = IniLeft + (PicBoxIniSize.X + 12) * IIf(i <= 4, i, i - 5)
            yloc = IIf(i <= 4, IniTop, IniTop2)
            PicBox(i).Location = New Point(xloc, yloc)
            'デリゲート関数の指定
            AddHandler PicBox(i).MouseDown, AddressOf PicBox_MouseDown
            AddHandler PicBox(i).MouseMove, AddressOf PicBox_MouseMove
            AddHandler PicBox(i).DragEnter, AddressOf PicBox_DragEnter
            AddHandler PicBox(i).DragDrop, AddressOf PicBox_DragDrop
            ToolTip1.SetToolTip(PicBox(i), "")
            Label1(i).Parent = PicBox(i)
            Label1(i).Text = (i + 1).ToString
            Label1(i).Font = New System.Drawing.Font("Arial", 12)
            Label1(i).AutoSize = True
            Label1(i).Visible = True
            ' The 1-based slot number is centred in the box and shown only while the slot is
            ' empty; the checkbox at the top-left is shown only while it holds an image.
            Label1(i).Location = New Point((PicBox(i).Width - Label1(i).Width) \ 2, (PicBox(i).Height - Label1(i).Height) \ 2)
            CheckBox1(i).Parent = PicBox(i)
            CheckBox1(i).Location = New Point(0, 0)
            CheckBox1(i).AutoSize = True
            CheckBox1(i).Text = ""
            CheckBox1(i).Checked = False
            CheckBox1(i).Visible = False
            AddHandler CheckBox1(i).CheckedChanged, AddressOf CheckBox1_CheckedChanged
        Next
    End Sub
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) _
    Handles TsExit.MouseEnter, TsSave.MouseEnter, TsHelp.MouseEnter
        ' Item tooltips are swapped for one balloon on the strip that shows the hovered button's
        ' ToolTipText, read late-bound from sender.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True    '吹き出し形式に
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Once the pointer is off every button, the strip's own item tooltips come back and the
        ' balloon text is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        e.ToolTipSize = New Size(500, 50)
    End Sub
    'ドラッグ開始
    Public Sub PicBox_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Only a left-button press arms a drag; any other button empties dragBox so MouseMove
        ' cannot start one.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            'ドラッグを開始するか調べるサイズを取得
            Dim dragSize As Size = SystemInformation.DragSize
            'ドラッグを開始すると判断する範囲を短形で取得する
            dragBox = New Rectangle(New Point(CType(e.X - (dragSize.Width / 2), Integer), CType(e.Y - (dragSize.Height / 2), Integer)), dragSize)
        Else
            'ドラッグされていない時は、Emptyをセットしておく
            dragBox = Rectangle.Empty
        End If

    End Sub
    Public Sub PicBox_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        MotoIdx = Strings.Right(sender.name, 1)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left AndAlso _
            (dragBox <> Rectangle.Empty AndAlso Not (dragBox.Contains(e.X, e.Y))) Then
            'ドラッグ開始を試みる
            'ドラッグイベントスタート
            Dim d As DataObject = New DataObject(DataFormats.FileDrop, (New String() {"SORT"}))
            ' DoDragDrop does not return until the drop ends, so DragEnter and DragDrop run while
            ' MotoIdx still names the source box.
            PicBox(MotoIdx).DoDragDrop(d, DragDropEffects.All)
        End If
    End Sub
    '画面外からドラッグが来た時
    Public Sub PicBox_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs)
        'ドロップ先のコントロールのフォーカスを自分のコントロールに移動
        sender.Focus()
        Call PicBoxDragEnterSub(sender, e)
    End Sub
    ''' <summary>
    ''' The effect starts at None and becomes Move only when the target is another box and the data
    ''' is the SORT marker. Any exception rolls back to the backup and closes without saving.
    ''' </summary>
    Private Sub PicBoxDragEnterSub(sender As Object, ByRef e As System.Windows.Forms.DragEventArgs)
        Try
            'データがfileでない時は、受け取り拒否
            e.Effect = DragDropEffects.None
            SakiIdx = Strings.Right(sender.name, 1)

            If MotoIdx <> SakiIdx AndAlso e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
                If files.GetUpperBound(0) = 0 AndAlso files(0) = "SORT" Then
                    e.Effect = DragDropEffects.Move
                End If
            End If
        Catch ex As Exception
            MsgBox("ドラッグ&ドロップ中に異常が発生しました。データ破損を防ぐため、保存せずにウィンドウを閉じます", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "徒然Diary.NX")
            Call RestoreSub()
            ' With UpdateFlag False and TsSave disabled, Closing neither asks nor restores a
            ' second time.
            UpdateFlag = False
            TsSave.Enabled = False
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' An empty target gets a plain move (DragDropSortSub1). An occupied target gets an insert with
    ''' the slots in between shifted (DragDropSortSub2). A failure rolls back to the backup and
    ''' closes the form.
    ''' </summary>
    Public Sub PicBox_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs)
        '信頼性がないので何重にもしている。
        Try
            SakiIdx = Strings.Right(sender.name, 1)
            If MotoIdx <> SakiIdx Then
                If CType(sender, PictureBox).Image Is Nothing Then
                    DragDropSortSub1()
                Else
                    DragDropSortSub2()
                End If
            End If
        Catch ex As Exception
            MsgBox("ドラッグ&ドロップ中に異常が発生しました。データ破損を防ぐため、保存せずにウィンドウを閉じます", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "徒然Diary.NX")
            Call RestoreSub()
            UpdateFlag = False
            TsSave.Enabled = False
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' PathArray(MotoIdx) must still be set when NameChangeSub runs, because its extension names
    ''' both files. The later deletes and the XML removal for MotoIdx clear anything left under the
    ''' old index; File.Delete ignores missing files.
    ''' </summary>
    Private Sub DragDropSortSub1()
        PicBox(SakiIdx).Image = PicBox(MotoIdx).Image
        PathArray(SakiIdx) = pfPhotoFolder & "\" & SakiIdx & Path.GetExtension(PathArray(MotoIdx))
        Call NameChangeSub(MotoIdx, SakiIdx)

        Label1(SakiIdx).Visible = False
        PicBox(SakiIdx).BorderStyle = BorderStyle.None
        CheckBox1(SakiIdx).Visible = True
        UpdateArray(SakiIdx) = True

        IO.File.Delete(PathArray(MotoIdx))
        IO.File.Delete(pfStringFolder & "\" & MotoIdx & ".png")
        Call PFrameXmlDeleteSub(MotoIdx)
        PicBox(MotoIdx).Size = PicBoxIniSize
        PicBox(MotoIdx).Image = Nothing
        PathArray(MotoIdx) = ""
        Label1(MotoIdx).Visible = True
        PicBox(MotoIdx).BorderStyle = BorderStyle.FixedSingle
        CheckBox1(MotoIdx).Visible = False
        UpdateArray(MotoIdx) = True

        TsSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Parks the dragged item's file, string image and XML record under index 10, outside 0-9, and
    ''' empties its slot. It then shifts neighbours one place toward the hole and finally moves the
    ''' parked item into SakiIdx.
    ''' </summary>
    Private Sub DragDropSortSub2()
        '10のスロットにファイル退避
        Dim SelectItemTmp As Image = PicBox(MotoIdx).Image
        Dim ShortFname As String = Path.GetExtension(PathArray(MotoIdx))
        Dim MotoFullPath As String = PathArray(MotoIdx)
        Dim FileName_10 As String = Path.Combine(pfPhotoFolder, "10" & ShortFname)
        ' File.Move fails when the destination exists, so any stale slot-10 file is removed first;
        ' the same pattern repeats below.
        If IO.File.Exists(FileName_10) = True Then IO.File.Delete(FileName_10)
        If IO.File.Exists(MotoFullPath) = True Then IO.File.Move(MotoFullPath, FileName_10)
        '10のスロットに関連フォト文字列ファイル
        Dim StringFullFolder As String = Path.Combine(pfStringFolder, MotoIdx & ".png")
        Dim StringFullFolder_10 As String = Path.Combine(pfStringFolder, "10.png")
        If IO.File.Exists(StringFullFolder_10) = True Then IO.File.Delete(StringFullFolder_10)
        If IO.File.Exists(StringFullFolder) = True Then IO.File.Move(StringFullFolder, StringFullFolder_10)
        '移動したファイルについてのXML関連レコードを上書き移動
        Call PFrameXmlDeleteSub(10)
        Call PFrameXmlChangeSub(MotoIdx, 10)

        'MotoIDXのスロットのファイルとXML関連レコードを削除
        IO.File.Delete(Path.Combine(pfPhotoFolder, MotoIdx & Path.GetExtension(PathArray(MotoIdx))))
        If IO.File.Exists(StringFullFolder) = True Then IO.File.Delete(StringFullFolder)
        Call PFrameXmlDeleteSub(MotoIdx)

        '前段までの処理で空いたスロットに変数SelectItemTmpからコピー
        PicBox(MotoIdx).Image = Nothing
        PathArray(MotoIdx) = ""
        PicBox(MotoIdx).Size = PicBoxIniSize
        PicBox(MotoIdx).BorderStyle = BorderStyle.FixedSingle
        Label1(MotoIdx).Visible = True
        CheckBox1(MotoIdx).Visible = False
        UpdateArray(MotoIdx) = True
        ' Example: MotoIdx 5 and SakiIdx 2 with all slots full. The scan from 3 finds slot 5
        ' empty, and the loop moves 4 to 5, 3 to 4 and 2 to 3, leaving 2 for the parked item. An
        ' earlier gap stops the shifting there.
        If SakiIdx < MotoIdx Then
            Dim ekyoufull As Integer = 0
            For i = SakiIdx + 1 To MotoIdx
                If PicBox(i).Image Is Nothing = True Then
                    ekyoufull = i
                    Exit For
                End If
            Next
            ' Runs downward so each move lands in a slot already vacated. Each new path takes its
            ' extension from the slot it came from.
            For i = ekyoufull - 1 To SakiIdx Step -1
                PicBox(i + 1).Size = PicBoxIniSize
                PicBox(i + 1).Image = PicBox(i).Image
                PathArray(i + 1) = Path.Combine(pfPhotoFolder, (i + 1) & Path.GetExtension(PathArray(i)))
                Call NameChangeSub(i, i + 1)

                PicBox(i + 1).BorderStyle = BorderStyle.None
                Label1(i + 1).Visible = False
                CheckBox1(i + 1).Visible = True
                UpdateArray(i + 1) = True
            Next
        Else
            ' Example: MotoIdx 2 and SakiIdx 6 with all slots full. The downward scan from 6 finds
            ' 2, and the loop moves 3 to 2 up to 6 to 5, freeing 6. The scan starts at SakiIdx,
            ' which is occupied here, so it stops at the nearest gap at or above MotoIdx.
            Dim ekyoufull As Integer = 10
            For i = SakiIdx To MotoIdx Step -1
                If PicBox(i).Image Is Nothing = True Then
                    ekyoufull = i
                    Exit For
                End If
            Next
            For i = ekyoufull To SakiIdx - 1
                PicBox(i).Size = PicBoxIniSize
                PicBox(i).Image = PicBox(i + 1).Image
                PathArray(i) = Path.Combine(pfPhotoFolder, i & Path.GetExtension(PathArray(i + 1)))
                Call NameChangeSub(i + 1, i)
                PicBox(i).BorderStyle = BorderStyle.None
                Label1(i).Visible = False
                CheckBox1(i).Visible = True
                UpdateArray(i) = True
            Next
        End If

        ' The parked item takes its original extension in its new slot, and the index-10 file and
        ' string image are removed afterward.
        PicBox(SakiIdx).Image = SelectItemTmp
        PathArray(SakiIdx) = Path.Combine(pfPhotoFolder, SakiIdx & ShortFname)
        Dim SakiFullPath = PathArray(SakiIdx)    '送り先のスロットへのフルパス
        If IO.File.Exists(SakiFullPath) = True Then IO.File.Delete(SakiFullPath)   '送り先にファイル（なければ目的達成）が有ったんら削除
        If IO.File.Exists(FileName_10) = True Then IO.File.Move(FileName_10, SakiFullPath)
        IO.File.Delete(FileName_10)  '念の為の過剰処理  （１０のスロットを削除する）
        Dim StringFullFolder_Saki As String = Path.Combine(pfStringFolder, SakiIdx & ".png")
        If IO.File.Exists(StringFullFolder_Saki) = True Then IO.File.Delete(StringFullFolder_Saki)
        If IO.File.Exists(StringFullFolder_10) = True Then IO.File.Move(StringFullFolder_10, StringFullFolder_Saki)
        IO.File.Delete(StringFullFolder_10)  '念の為の過剰処理  '（１０のスロットを削除する）
        ''念の為の過剰処理
        Call PFrameXmlDeleteSub(SakiIdx)
        Call PFrameXmlChangeSub(10, SakiIdx)
        PicBox(SakiIdx).Size = PicBoxIniSize
        PicBox(SakiIdx).BorderStyle = BorderStyle.None
        Label1(SakiIdx).Visible = False
        CheckBox1(SakiIdx).Visible = True
        UpdateArray(SakiIdx) = True

        TsSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Renames slot Moto's image file (extension from PathArray(Moto)), its string PNG and its XML
    ''' record to index Saki. Each destination is deleted first because File.Move does not
    ''' overwrite.
    ''' </summary>
    Private Sub NameChangeSub(Moto As Integer, Saki As Integer)
        Dim FileName_01 As String = pfPhotoFolder & "\" & Moto & Path.GetExtension(PathArray(Moto))
        Dim FileName_10 As String = pfPhotoFolder & "\" & Saki & Path.GetExtension(PathArray(Moto))
        If IO.File.Exists(FileName_10) = True Then IO.File.Delete(FileName_10)  '送り先にファイル（なければ目的達成）が有ったんら削除
        If IO.File.Exists(FileName_01) = True Then IO.File.Move(FileName_01, FileName_10)    'MOTOに正があれば移動

        Dim StringFullFolder_01 As String = pfStringFolder & "\" & Moto & ".png"  '上と同様にポジで移動
        Dim StringFullFolder_10 As String = pfStringFolder & "\" & Saki & ".png"
        If IO.File.Exists(StringFullFolder_10) = True Then IO.File.Delete(StringFullFolder_10)
        If IO.File.Exists(StringFullFolder_01) = True Then IO.File.Move(StringFullFolder_01, StringFullFolder_10)
        Call PFrameXmlChangeSub(Moto, Saki)
    End Sub

    ''' <summary>
    ''' The file is read as Shift_JIS, and the first PFrameData element anywhere whose name is Moto
    ''' gets the name Saki. The file is saved only when such an element is found. Errors are shown,
    ''' not thrown, so the calling move carries on.
    ''' </summary>
    Private Sub PFrameXmlChangeSub(Moto As Integer, Saki As Integer)
        Dim xmlDoc As New XmlDocument

        If System.IO.File.Exists(PFrameXmlFile) Then
            Using sr As New System.IO.StreamReader(PFrameXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                xmlDoc.Load(sr)
            End Using

            Try
                Dim writeData1 As XmlElement
                writeData1 = CType(xmlDoc.SelectSingleNode("//PFrameData[@name='" & Moto.ToString & "']"), XmlElement)
                If Not writeData1 Is Nothing Then
                    writeData1.SetAttribute("name", Saki.ToString)
                    xmlDoc.Save(PFrameXmlFile)
                End If
            Catch ex As Exception
                MsgBox("フォトフレーム用XMLファイルの更新の際エラーが発生しました。" & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然Diary.NX")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Removes the first PFrameData named Idx from the root element; the record must be a direct
    ''' child of the root for RemoveChild to succeed. The file is saved even when nothing matched.
    ''' Errors are shown and not thrown.
    ''' </summary>
    Private Sub PFrameXmlDeleteSub(Idx As Integer)
        Dim xmlDoc As New XmlDocument

        If System.IO.File.Exists(PFrameXmlFile) Then
            Using sr As New System.IO.StreamReader(PFrameXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                xmlDoc.Load(sr)
            End Using

            Try
                Dim xmlRoot As XmlElement = xmlDoc.DocumentElement
                Dim writeData1 As XmlElement
                writeData1 = CType(xmlDoc.SelectSingleNode("//PFrameData[@name='" & Idx & "']"), XmlElement)
                If Not writeData1 Is Nothing Then
                    xmlRoot.RemoveChild(writeData1)
                End If
                xmlDoc.Save(PFrameXmlFile)
            Catch ex As Exception
                MsgBox("フォトフレーム用XMLファイルの更新の際エラーが発生しました。" & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然Diary.NX")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns Left,Top,Width,Height of record Idx as comma-joined integers, missing children as 0.
    ''' With no file or no record the result is "0,0,0,0". Text that CInt cannot convert throws out
    ''' of this function.
    ''' </summary>
    Private Function PFrameSaveFunc(Idx As String) As String
        Dim posit(3) As Integer
        Array.Clear(posit, 0, posit.Length)
        If System.IO.File.Exists(PFrameXmlFile) Then
            Dim xmlDoc As New XmlDocument
            Using sr As New System.IO.StreamReader(PFrameXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                xmlDoc.Load(sr)
            End Using

            Dim writeData1 As XmlElement
            writeData1 = CType(xmlDoc.SelectSingleNode("//PFrameData[@name='" & Idx & "']"), XmlElement)
            If Not writeData1 Is Nothing Then
                For Each x As XmlElement In writeData1.ChildNodes
                    If x.Name = "Left" Then posit(0) = CInt(x.InnerText)
                    If x.Name = "Top" Then posit(1) = CInt(x.InnerText)
                    If x.Name = "Width" Then posit(2) = CInt(x.InnerText)
                    If x.Name = "Height" Then posit(3) = CInt(x.InnerText)
                Next
            End If
        End If

        Return String.Join(",", posit)
    End Function

End Class
End Namespace
