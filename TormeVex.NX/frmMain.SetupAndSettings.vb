' Sets up the main window by loading saved settings, building the date-label and radio-button
' arrays, and assigning tooltips. RegistrySub1 fills shared fields such as ColSu and
' healthDataName, which ControlArrayDefineSub1 and ToolTipSub read, so it has to run before them.
' Pressing the left button on the form or Panel1 and moving the mouse drags the window. The
' toolbar handlers switch between the strip's own item tooltips and one balloon ToolTip1, whose
' popup size is measured from its text.
Namespace TormeVex.NX
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loaded from the "GType" setting in RegistrySub1, with 0 when nothing is stored.
    ''' </summary>
    Private GType As Integer

    Public MousePoint As Point

    ''' <summary>
    ''' Loaded from the "Option" and "Option2" settings in RegistrySub1, with 0 when nothing is
    ''' stored.
    ''' </summary>
    Private option1W As Integer, option2W As Integer

    Private Sub ToolTipSub()
        ToolTip1.SetToolTip(Radio1_0, "朝の血圧を表示する")
        ToolTip1.SetToolTip(Radio1_1, "脈拍を表示する")
        ToolTip1.SetToolTip(Radio1_2, "体温を表示する")
        ToolTip1.SetToolTip(Radio1_3, "体重を表示する")
        ToolTip1.SetToolTip(Radio1_4, "体脂肪率を表示する")
        ToolTip1.SetToolTip(Radio1_5, "BMIを表示する")
        ' These three captions come from healthDataName, so they are empty until RegistrySub1 has
        ' loaded the names.
        ToolTip1.SetToolTip(Radio1_6, healthDataName(0) & "を表示する")
        ToolTip1.SetToolTip(Radio1_7, healthDataName(1) & "を表示する")
        ToolTip1.SetToolTip(Radio1_8, healthDataName(2) & "を表示する")
        ToolTip1.SetToolTip(Radio1_9, "昼の血圧を表示する")
        ToolTip1.SetToolTip(Radio1_10, "夜の血圧を表示する")

        ToolTip1.SetToolTip(Radio2_0, "１日ごとの値を表示する")
        ToolTip1.SetToolTip(Radio2_1, "１週間の平均値を表示する（未入力の日は計算から除く）")
        ToolTip1.SetToolTip(CheckBox1, "チェックすると、入力されているデータだけを使ってグラフの線をつなぐ")
        ToolTip1.SetToolTip(CheckBox2, "チェックすると、環境設定ダイアログで指定した正常範囲を白く塗りつぶして表示する")
        ToolTip1.SetToolTip(CheckBox3, "チェックすると、日を区切る縦線を表示しない")
        ToolTip1.SetToolTip(CheckBox4, "チェックすると、グラフの上に値を表示する")

        ToolTip1.SetToolTip(ComboBox2, "表示するグラフの種類を選択する")
        ToolTip1.SetToolTip(Text1, "BMI値を計算するための値")
        ToolTip1.SetToolTip(SinchoBtn, "身長を登録、更新する")
        ToolTip1.SetToolTip(ComboBox1, "表示する列数（日数または週数）を指定する")

    End Sub

    ''' <summary>
    ''' Rebuilds DateLbl as ColSu labels inside Panel1, so calling it again after ColSu changes
    ''' gives a matching set of columns.
    ''' </summary>
    Private Sub ControlArrayDefineSub1()
        Dim LBound As Integer, UBound As Integer

        Dim i As Integer

        ' On the first call DateLbl is Nothing and there are no old labels to tear down.
        If DateLbl IsNot Nothing Then
            UBound = DateLbl.GetUpperBound(0)

            ' LBound is never assigned and stays 0, so this walks every old label from the last
            ' index down to 0.
            For i = UBound To LBound Step -1
                DateLbl(i).Font.Dispose()
                DateLbl(i).Dispose()
                RemoveHandler DateLbl(i).MouseClick, AddressOf DateLbl_MouseClick
                RemoveHandler DateLbl(i).MouseEnter, AddressOf DateLbl_MouseEnter
                RemoveHandler DateLbl(i).MouseLeave, AddressOf DateLbl_MouseLeave
            Next i
        End If

        ' ReDim without Preserve drops the old references, so the new array holds only the labels
        ' created below.
        ReDim DateLbl(0 To ColSu - 1)

        For i = 0 To ColSu - 1

            DateLbl(i) = New Label()

            Panel1.Controls.Add(DateLbl(i))

            ' Each label's Name is its index as text, so the shared click, enter and leave
            ' handlers can tell which column raised the event.
            DateLbl(i).Name = CStr(i)
            DateLbl(i).Font = New Font("Tahoma", 8.25!)
            DateLbl(i).AutoSize = False
            DateLbl(i).BorderStyle = BorderStyle.None
            DateLbl(i).BackColor = Color.Transparent
            DateLbl(i).ForeColor = SystemColors.HighlightText
            DateLbl(i).TextAlign = ContentAlignment.TopCenter

            AddHandler DateLbl(i).MouseClick, AddressOf DateLbl_MouseClick
            AddHandler DateLbl(i).MouseEnter, AddressOf DateLbl_MouseEnter
            AddHandler DateLbl(i).MouseLeave, AddressOf DateLbl_MouseLeave
        Next i

    End Sub

    ''' <summary>
    ''' Puts the designer's eleven radio buttons into Radio1 so that an index picks the graph item,
    ''' and wires all of them to one handler. Radio1 must already have room for indexes 0 to 10.
    ''' </summary>
    Private Sub ControlArrayDefineSub2()

        Radio1(0) = Radio1_0
        Radio1(1) = Radio1_1
        Radio1(2) = Radio1_2
        Radio1(3) = Radio1_3
        Radio1(4) = Radio1_4
        Radio1(5) = Radio1_5
        Radio1(6) = Radio1_6
        Radio1(7) = Radio1_7
        Radio1(8) = Radio1_8
        Radio1(9) = Radio1_9
        Radio1(10) = Radio1_10

        AddHandler Radio1(0).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(1).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(2).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(3).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(4).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(5).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(6).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(7).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(8).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(9).CheckedChanged, AddressOf Radio1_CheckedChanged
        AddHandler Radio1(10).CheckedChanged, AddressOf Radio1_CheckedChanged

    End Sub

    ''' <summary>
    ''' The Hand cursor set here works as the drag flag that MouseMove checks and MouseUp clears.
    ''' </summary>
    Private Sub FrmMain_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, Panel1.MouseDown

        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

            ' Stores the press point relative to the control that was clicked, which MouseMove
            ' uses to keep that point under the pointer.
            MousePoint = New Point(e.X, e.Y)

            Cursor = Cursors.Hand

        End If

    End Sub

    Private Sub FrmMain_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, Panel1.MouseMove

        If Cursor = Cursors.Hand Then

            If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

                ' Moves the window by the pointer's offset from the stored press point. For
                ' example, with Left 100, MousePoint.X 20 and e.X 35, the new Left is 115.
                SetDesktopLocation(Left + e.X - MousePoint.X, Top + e.Y - MousePoint.Y)

            End If
        End If

    End Sub

    Private Sub FrmMain_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp, Panel1.MouseUp

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reads every value from the per-user VB settings store under "TALNOREL_Diary.NP", using the
    ''' default given in each call when a key is missing.
    ''' </summary>
    Private Sub RegistrySub1()
        Dim TMPString() As String

        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")

        ' The defaults split into five and six empty strings, so both arrays get their full number
        ' of slots before any data has been saved.
        healthDrug = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthDrug", "////"), "/")
        healthCondition = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthCondition", "/////"), "/")

        ColSu = CInt(GetSetting("TALNOREL_Diary.NP", "health", "ColSu", "30"))

        ' A stored count of 31 or less becomes 30. For example, 14 gives 30, while 60 is kept as
        ' it is.
        If ColSu <= 31 Then : ColSu = 30 : End If

        Sincho = CInt(GetSetting("TALNOREL_Diary.NP", "health", "Sincho", "0"))
        option1W = CInt(GetSetting("TALNOREL_Diary.NP", "health", "Option", "0"))
        option2W = CInt(GetSetting("TALNOREL_Diary.NP", "health", "Option2", "0"))
        GType = CInt(GetSetting("TALNOREL_Diary.NP", "health", "GType", "0"))

        ' Each stored value is "name/comment/flag". The default "//False" splits into "", "" and
        ' "False", and a stored value with fewer than three parts would fail at the indexing
        ' below.
        TMPString = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthName1", "//False"), "/")

        healthDataName(0) = TMPString(0)
        healthDataComment(0) = TMPString(1)
        healthDataSeisu(0) = CBool(TMPString(2))

        TMPString = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthName2", "//False"), "/")

        healthDataName(1) = TMPString(0)
        healthDataComment(1) = TMPString(1)
        healthDataSeisu(1) = CBool(TMPString(2))

        TMPString = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthName3", "//False"), "/")

        healthDataName(2) = TMPString(0)
        healthDataComment(2) = TMPString(1)
        healthDataSeisu(2) = CBool(TMPString(2))

        ' Five parts in order: minimum, maximum, lower limit, upper limit and colour, all read as
        ' integers.
        TMPString = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthData1", "0/0/0/0/0"), "/")

        healthDataMin(0) = CInt(TMPString(0))
        healthDataMax(0) = CInt(TMPString(1))
        healthLLimit(0) = CInt(TMPString(2))
        healthULimit(0) = CInt(TMPString(3))
        healthDataColor(0) = CInt(TMPString(4))

        TMPString = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthData2", "0/0/0/0/0"), "/")

        healthDataMin(1) = CInt(TMPString(0))
        healthDataMax(1) = CInt(TMPString(1))
        healthLLimit(1) = CInt(TMPString(2))
        healthULimit(1) = CInt(TMPString(3))
        healthDataColor(1) = CInt(TMPString(4))

        TMPString = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthData3", "0/0/0/0/0"), "/")

        healthDataMin(2) = CInt(TMPString(0))
        healthDataMax(2) = CInt(TMPString(1))
        healthLLimit(2) = CInt(TMPString(2))
        healthULimit(2) = CInt(TMPString(3))
        healthDataColor(2) = CInt(TMPString(4))

        ' CInt accepts the "&H" hex form, and FromWin32 reads the number in the Win32 colour
        ' layout.
        MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))

    End Sub

    ''' <summary>
    ''' Turns off the strip's own item tooltips and shows the hovered button's ToolTipText as a
    ''' balloon tip attached to the whole strip.
    ''' </summary>
    Private Sub ToolStrip8Button_MouseEnter(sender As Object, e As EventArgs) Handles tsExport.MouseEnter, tsNextW.MouseEnter, tsNextM.MouseEnter, tsNextY.MouseEnter, tsPrint.MouseEnter, tsRank.MouseEnter, tsHelp.MouseEnter, tsGraph.MouseEnter, tsExit.MouseEnter, tsBackY.MouseEnter, tsBackW.MouseEnter, tsBackM.MouseEnter, tsToHome.MouseEnter

        ToolStrip1.ShowItemToolTips = False

        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ' sender is typed Object, so reading tooltiptext is a late-bound call, resolved at run
        ' time against the hovered item.
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove

        ' Moving over the strip off its buttons restores item tooltips and clears the balloon text set on entry.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True

            ToolTip1.SetToolTip(ToolStrip1, "")
        End If

    End Sub

    ''' <summary>
    ''' Sets the popup size from the tip text measured in a 30-point font, so the balloon is big
    ''' enough for that font.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

        '変数の宣言をする。
        Dim tSize As Size
        Dim ttFont As Font

        'ToolTipで使うフォントをつくる。
        ttFont = New Font("メイリオ", 30)

        'MeasureTextを使い、ToolTipのサイズを取得する。
        tSize = TextRenderer.MeasureText(ToolTip1.GetToolTip(e.AssociatedControl), ttFont)
        ' The font is needed only for the measurement, so it is disposed at once and not kept for
        ' each popup.
        ttFont.Dispose()

        'ToolTipのサイズ設定する。
        e.ToolTipSize = tSize

    End Sub

End Class
End Namespace
