' Shows up to ten photo thumbnails from a list of file paths as a modal pick dialog and reports
' which one the user clicked. The constructor stores the paths and current index and opens the
' dialog itself. Load then builds the ten picture boxes, reads the grid geometry from the designer
' box, fills each slot, places the form at the cursor, rounds its corners and animates it in.
' While a clickable thumbnail is hovered it is faded, and the original is kept in the shared
' tempImage field. A click stores the slot index and Exit or Escape store -1; either one closes
' the form.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports LorraRia
Namespace BrineDor.NX

Public Class frmPhotoFrame2

    ''' <summary>
    ''' The caller's array replaces this one in New. If that array is shorter than ten, the missing
    ''' slots throw inside PhotoHensyuSub's Try and show the failure image.
    ''' </summary>
    Private pathSave(9) As String
    ''' <summary>
    ''' This slot gets a raised border and is left unclickable, marking the photo already in use.
    ''' </summary>
    Private CurIdxSave As Integer
    ''' <summary>
    ''' Read through SelectedIdxLink: 0 to 9 for a clicked slot and -1 for Exit or Escape. Closing
    ''' any other way leaves the default 0.
    ''' </summary>
    Private SelectedIdx As Integer
    ''' <summary>
    ''' Copied from the designer's PicBox_0 in Load; PhotoHensyuSub lays out every slot from these
    ''' values.
    ''' </summary>
    Private ThumbsLeft As Integer
    Private ThumbsTop1 As Integer
    Private ThumbsTop2 As Integer
    Private ThumbsWidth As Integer
    Private ThumbsHeight As Integer
    Private PicBox(9) As PictureBox
    Private Label1(9) As Label

    Private Const AW_HOR_POSITIVE As Integer = &H1
    Private Const AW_HOR_NEGATIVE As Integer = &H2
    Private Const AW_VER_POSITIVE As Integer = &H4
    Private Const AW_VER_NEGATIVE As Integer = &H8
    ''' <summary>
    ''' Used by AnimateWindow in Load, so the window grows outward from its center.
    ''' </summary>
    Private Const AW_CENTER As Integer = &H10
    Private Const AW_HIDE As Integer = &H10000
    Private Const AW_ACTIVATE As Integer = &H20000
    Private Const AW_SLIDE As Integer = &H40000
    Private Const AW_BLEND As Integer = &H80000


    Public Sub New(ByVal pathLink() As String, CurIdxLink As Integer)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        pathSave = pathLink
        CurIdxSave = CurIdxLink
        CommonRegistryGetSub()     '各種フォームの位置、サイズをレジストリより取得
        CommonInitializeSub(Me) 'フォーム初期化、各種フォーム位置をセット
        ' ShowDialog runs inside the constructor, so New returns only after the dialog closes, and
        ' the caller can read SelectedIdxLink straight away.
        ShowDialog()
    End Sub

    Public ReadOnly Property SelectedIdxLink As Integer
        Get
            Return SelectedIdx
        End Get
    End Property

    Private Sub frmPhotoFrame2_Load(sender As Object, e As EventArgs) Handles Me.Load

        Call PhotoControlCreateSub()

        ' The value defaults to "False" when no setting is stored.
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        With New DarkMode
            .ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        End With

        ThumbsLeft = PicBox_0.Left
        ThumbsTop1 = PicBox_0.Top
        ' The second row starts 4 pixels below the first; e.g. top 10 and height 60 give a
        ' second-row top of 74.
        ThumbsTop2 = PicBox_0.Top + PicBox_0.Height + 4
        ThumbsWidth = PicBox_0.Width
        ThumbsHeight = PicBox_0.Height

        Me.BackColor = BaseMiddleColor2

        Call PhotoHensyuSub()
        ' Puts the form's bottom-right corner at the mouse pointer.
        Me.Location = New Point(Cursor.Position.X - Me.Width, Cursor.Position.Y - Me.Height)
        ' Has to follow sizing, because the region is built from the final Width and Height.
        Call RegionCreateSub()

        AnimateWindow(Me.Handle, 700, AW_CENTER)

    End Sub

    Private Sub frmPhotoFrame2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub RegionCreateSub()

        ' Each arc's bounding square is 20 pixels, so the visible corner radius is 10. CloseFigure
        ' joins the four arcs with straight edges.
        Const RADIUS = 20

        Dim g As New GraphicsPath()

        g.StartFigure()
        g.AddArc(New Rectangle(0, 0, RADIUS, RADIUS), 180, 90)
        g.AddArc(New Rectangle(Me.Width - RADIUS, 0, RADIUS, RADIUS), 270, 90)
        g.AddArc(New Rectangle(Me.Width - RADIUS, Me.Height - RADIUS, RADIUS, RADIUS), 0, 90)
        g.AddArc(New Rectangle(0, Me.Height - RADIUS, RADIUS, RADIUS), 90, 90)
        g.CloseFigure()

        Me.Region = New Region(g)
        g.Dispose()
    End Sub

    Private Sub PicBox_MouseEnter(sender As Object, e As EventArgs)
        If CType(sender, PictureBox).Image IsNot Nothing AndAlso CType(sender, PictureBox).Cursor = Cursors.Hand Then
            ' Only one original is held at a time, which is what MouseLeave restores.
            ' Non-clickable slots clear it, so leaving them does nothing.
            tempImage = CType(sender, PictureBox).Image
            With New SetImageOpacity
                CType(sender, PictureBox).Image = .SetImageOpacity(CType(sender, PictureBox).Image, 0.5) '透過率50%
                .Dispose()
            End With
        Else
            tempImage = Nothing
        End If
    End Sub

    Private Sub PicBox_MouseLeave(sender As Object, e As EventArgs)
        If tempImage IsNot Nothing Then
            Dim fadedImage As Image = CType(sender, PictureBox).Image
            CType(sender, PictureBox).Image = tempImage
            ' The half-opacity copy is a separate image, so it is disposed once the original is
            ' back.
            If fadedImage IsNot Nothing AndAlso fadedImage IsNot tempImage Then fadedImage.Dispose()
            tempImage = Nothing
        End If
    End Sub

    Private Sub PicBox_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left AndAlso CType(sender, PictureBox).Image IsNot Nothing AndAlso CType(sender, PictureBox).Cursor = Cursors.Hand Then
            ' Slots are named PicBox_0 to PicBox_9, so the last character is the single-digit
            ' index, converted implicitly to Integer.
            SelectedIdx = Strings.Right(CType(sender, PictureBox).Name, 1)
            Me.Close()
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                SelectedIdx = -1
                Me.Close()
        End Select
    End Sub

    Private Sub frmPhotoFrame2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            SelectedIdx = -1
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Slot 0 reuses the designer controls. Slots 1 to 9 are created with the same size and size
    ''' mode, each with a number label parented to its picture so the label draws on top. All slots
    ''' start hidden until PhotoHensyuSub positions them.
    ''' </summary>
    Private Sub PhotoControlCreateSub()
        '写真コントロールの作成
        For i As Integer = 0 To PicBox.GetUpperBound(0)
            If i = 0 Then
                PicBox(0) = PicBox_0
                Label1(0) = Label1_0

                Label1(0).Parent = PicBox(0)
            Else
                PicBox(i) = New PictureBox
                PicBox(i).Name = "PicBox_" & i
                PicBox(i).SizeMode = PicBox(0).SizeMode
                PicBox(i).Size = PicBox(0).Size
                Me.Controls.Add(PicBox(i))

                Label1(i) = New Label
                Label1(i).Parent = PicBox(i)
                Label1(i).AutoSize = True
                Label1(i).Font = Label1(0).Font
                Label1(i).Text = (i + 1).ToString
            End If
            PicBox(i).BorderStyle = BorderStyle.None
            PicBox(i).Cursor = Cursors.Default
            PicBox(i).Visible = False
            Label1(i).Visible = False
        Next

        For i As Integer = 0 To PicBox.GetUpperBound(0)
            AddHandler PicBox(i).MouseClick, AddressOf Me.PicBox_MouseClick
            AddHandler PicBox(i).MouseEnter, AddressOf Me.PicBox_MouseEnter
            AddHandler PicBox(i).MouseLeave, AddressOf Me.PicBox_MouseLeave
        Next
    End Sub

    Private Sub PhotoHensyuSub()

        For i As Integer = 0 To PicBox.GetUpperBound(0)
            PicBox(i).Image = Nothing
            PicBox(i).Cursor = Cursors.Default

            Try
                If pathSave(i) <> "" Then

                    ' Copying into a new Bitmap lets both Using blocks close the file. An image
                    ' taken straight from FromStream needs its stream open for its whole life.
                    Using fs As New System.IO.FileStream(pathSave(i), System.IO.FileMode.Open, System.IO.FileAccess.Read)
                        Using srcImage As Image = Image.FromStream(fs, True, True)
                            PicBox(i).Image = New Bitmap(srcImage)
                        End Using
                    End Using

                    ' The current photo gets the 3D border and keeps the default cursor. Only
                    ' other loaded photos get the hand cursor that the hover and click handlers
                    ' check.
                    If i = CurIdxSave Then
                        PicBox(i).BorderStyle = BorderStyle.Fixed3D
                    Else
                        PicBox(i).Cursor = Cursors.Hand
                    End If
                Else
                    ' An empty slot shows its one-based number centred in a thin frame and stays
                    ' unclickable.
                    PicBox(i).BorderStyle = BorderStyle.FixedSingle
                    Label1(i).Text = (i + 1).ToString
                    Label1(i).Visible = True
                    Label1(i).Location = New Point((PicBox(i).Width - Label1(i).Width) \ 2, _
                                                   (PicBox(i).Height - Label1(i).Height) \ 2)
                End If
            Catch ex As Exception
                ' A read or decode failure leaves the default cursor, so this slot cannot be
                ' chosen.
                PicBox(i).Image = My.Resources.loadFail
            End Try

            ' Slots 0-4 fill the top row and 5-9 the bottom row, 2 pixels apart. E.g. left 10,
            ' width 80 and i = 7 give column 2 and x = 10 + 82 * 2 = 174, on ThumbsTop2.
            PicBox(i).Location = New Point(CInt(ThumbsLeft + (((ThumbsWidth + 2) * IIf(i <= 4, i, i - 5))) + (ThumbsWidth - PicBox(i).Width) / 2d), _
                                           CInt(IIf(i <= 4, ThumbsTop1, ThumbsTop2) + ((ThumbsHeight - PicBox(i).Height) / 2d)))

            PicBox(i).Visible = True
        Next

    End Sub


    '***************************************************************
    '　ツールチップを表示(文字列が長い為にツールチップサイズ拡張)
    '***************************************************************
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter
        ' Runs alongside the cursor handler for tsExit.MouseEnter. It swaps the item's own tooltip
        ' for a balloon on the strip so that Popup can enlarge it.
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.SetToolTip(Me.ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving off tsExit restores the built-in item tooltips and clears the balloon text.
        If Me.ToolStrip1.GetItemAt(e.Location) IsNot tsExit Then
            Me.ToolStrip1.ShowItemToolTips = True
            Me.ToolTip1.SetToolTip(Me.ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' A fixed 500 by 50 size, so the long exit text fits.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
