' A date-picker dialog that adds or removes a holiday correction for one date in the shared XML
' document hoseiXmlDoc. The caller sets pSelDate before showing the form, and Load turns it into
' the eight-digit key YYMMDD. Shown looks that key up as a 祝日 element's date attribute, checks the
' computed holiday result, and stores one of three actions in DataType. Saving, through Enter, the
' Save button or the tool strip, runs DataSaveSub, which edits hoseiXmlRoot, sets updateSw and
' closes the form.
Namespace VelbeVan.NX
Public Class frmIwaiInput
    Dim Loadsw As Boolean = False
    Dim YYMMDD As String
    Dim SelDate As Date
    ''' <summary>
    ''' 0 adds a blank-text element to clear a computed holiday, 1 adds an element holding the typed
    ''' name, and 2 removes an existing correction.
    ''' </summary>
    Dim DataType As Integer

    ''' <summary>
    ''' Must be set before Load runs; otherwise SelDate keeps Date's default value and that date is
    ''' used.
    ''' </summary>
    Public WriteOnly Property pSelDate As DateTime
        Set(value As DateTime)
            SelDate = value
        End Set
    End Property

    Private Sub frmHoseiInput_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call New LorraRia.DarkMode().ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        If DarkMode = True Then
            TextBox1.BackColor = BaseMiddleColor
        End If
        Call CornerRoundSub(Me)
        ' For example, 2024-01-01 gives "20240101", the key matched against the date attribute in
        ' Shown and DataSaveSub.
        YYMMDD = SelDate.ToString("yyyyMMdd")
        Label1.Text = SelDate.ToString("yyyy/MM/dd（ddd）") & "を"
        ' Stays disabled until Shown picks an action or, in the naming case, text is typed.
        tsSave.Enabled = False
    End Sub

    Sub frmHoseiInput_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Call New LorraRia.Gradation().ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    Private Sub frmInput_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                'Enterキーが押された時の処理
                If tsSave.Enabled Then Call DataSaveSub()
                e.SuppressKeyPress = True
            Case Keys.Escape
                'Escキーが押された時の処理
                Me.Close()
        End Select
    End Sub

    'フォーム瞬時表示
    Private Sub frmHoseiInput_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The branch below treats a non-empty result as the date already being a holiday, so it
        ' offers to clear it.
        Dim stmp As String = New LorraRia.KokuminSyukujitsu(SelDate.ToString("yyyy/MM/dd")).SyukujitsuPro

        ' An existing correction takes priority, so the only action offered then is removing it,
        ' whatever stmp holds.
        hoseiXmlNode = hoseiXmlDoc.SelectSingleNode("//祝日[@date='" & YYMMDD & "']")

        If hoseiXmlNode Is Nothing Then
            If stmp <> "" Then
                Label2.Text = "祝日でなくする（クリアする）"
                DataType = 0
                Label4.Visible = False
                TextBox1.Visible = False
                tsSave.Enabled = True
            Else
                Label2.Text = "祝日にする（名前を入力する）"
                DataType = 1
                Label4.Visible = True
                TextBox1.Visible = True
                TextBox1.Text = ""
                TextBox1.Enabled = True
                TextBox1.Select()
            End If
        Else
            Label2.Text = "補正前の状態に戻す"
            DataType = 2
            Label4.Visible = False
            TextBox1.Visible = False
            tsSave.Enabled = True
        End If

        Loadsw = True
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Setting Text to "" in Shown also lands here, which keeps Save disabled until a name is
        ' typed.
        tsSave.Enabled = IIf(TextBox1.Text = "", False, True)
    End Sub

    Private Sub DataSaveSub()
        Select Case DataType
            Case 0, 1
                Dim xmlNewElement As Xml.XmlElement
                Dim xmlNewAttribute As Xml.XmlAttribute
                xmlNewElement = hoseiXmlDoc.CreateElement("祝日")
                xmlNewAttribute = hoseiXmlDoc.CreateAttribute("date")
                xmlNewAttribute.Value = YYMMDD
                Dim XmlNewText As Xml.XmlText = Nothing
                Select Case DataType
                    Case 0
                        ' A single space keeps the element present with a blank name, and that
                        ' presence marks the clearing correction.
                        XmlNewText = hoseiXmlDoc.CreateTextNode(" ")
                    Case 1
                        ' Replaces &, < and > with their full-width forms before storing the name.
                        XmlNewText = hoseiXmlDoc.CreateTextNode(TextBox1.Text.Replace("&", "＆").Replace("<", "＜").Replace(">", "＞"))
                End Select

                xmlNewElement.AppendChild(XmlNewText)
                xmlNewElement.Attributes.Append(xmlNewAttribute)
                hoseiXmlRoot.AppendChild(xmlNewElement)

            Case Else
                ' Re-queries by date and removes only the first matching element, and does nothing
                ' if none is found.
                hoseiXmlNode = hoseiXmlDoc.SelectSingleNode("//祝日[@date='" & YYMMDD & "']")
                If hoseiXmlNode IsNot Nothing Then
                    hoseiXmlRoot.RemoveChild(hoseiXmlNode)
                End If

        End Select

        ' Signals the caller that hoseiXmlDoc has changed.
        updateSw = True

        'フォームを閉じる
        Me.Close()

    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsSave.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                ' Save is enabled whenever an action is pending, so for actions 0 and 2 this
                ' prompt appears even before any input.
                If tsSave.Enabled Then
                    If MsgBox("入力したデータを無視して閉じてもいいですか？", MsgBoxStyle.YesNo, "徒然Diary.NX") <> MsgBoxResult.Yes Then Exit Sub
                    Me.Close()
                Else
                    Me.Close()
                End If
            Case "tsSave"
                Call DataSaveSub()
        End Select


    End Sub

    Private Sub CornerRoundSub(ByRef Frm As Form)
        ' Each arc's bounding box is CornerR square, so the corners have a radius of 10 pixels.
        Dim CornerR As Integer = 20
        Dim paramPath As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        paramPath.StartFigure()
        paramPath.AddArc(New Rectangle(0, 0, CornerR, CornerR), 180, 90) '左上
        paramPath.AddLine(Frm.Width - CornerR, 0, CornerR, 0) '上
        paramPath.AddArc(New Rectangle(Frm.Width - CornerR, 0, CornerR, CornerR), 270, 90) '右上
        paramPath.AddLine(Frm.Width, Frm.Height - CornerR, Frm.Width, CornerR) '右
        paramPath.AddArc(New Rectangle(Frm.Width - CornerR, Frm.Height - CornerR, CornerR, CornerR), 0, 90) '右下
        paramPath.AddLine(CornerR, Frm.Height, Frm.Width - CornerR, Frm.Height) '下
        paramPath.AddArc(New Rectangle(0, Frm.Height - CornerR, CornerR, CornerR), 90, 90) '左下
        paramPath.AddLine(0, Frm.Height - CornerR, 0, CornerR) '左
        paramPath.CloseFigure()
        ' The region clips both painting and mouse input to the rounded shape, and it is computed
        ' from the size the form has at Load.
        Frm.Region = New Region(paramPath)
        paramPath.Dispose()
    End Sub

    ''' <summary>
    ''' Handles the same events as ToolStrip1_MouseEnter and replaces the item tooltip with a
    ''' balloon showing the button's ToolTipText.
    ''' </summary>
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.SetToolTip(Me.ToolStrip1, sender.tooltiptext)

    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Restores the normal item tooltips once the pointer is over neither button.
        If Me.ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso Me.ToolStrip1.GetItemAt(e.Location) IsNot tsSave Then
            Me.ToolStrip1.ShowItemToolTips = True
            Me.ToolTip1.SetToolTip(Me.ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup of ToolTip1 is forced to 500×50 pixels.
        e.ToolTipSize = New Size(500, 50)
        End Sub


    End Class
End Namespace
