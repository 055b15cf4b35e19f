' Presents a two-level category picker as a modal dialog and writes the chosen entry into the main
' form's grid. Categories come from the elements under MdMain.xmlRoot. Elements with an empty 親key
' fill DataGridView1, and picking one of them fills DataGridView2 with the elements whose 親key
' equals its key. Clicking a child row writes "parent－child" and the child's key into the main
' form's current cell, then closes the dialog. OyaName carries the chosen parent's name from the
' DataGridView1 handlers to that click, and the maintenance button reloads both grids after its
' dialog returns.
Namespace TalveVia.NX
Public Class frmBunruiSel
    Dim LoadSw As Boolean = False
    Dim Loc As Point
    ''' <summary>
    ''' Name of the parent whose children are now in DataGridView2. It becomes the prefix of the
    ''' written value, so it is reassigned every time DataGridView2 is refilled with children.
    ''' </summary>
    Dim OyaName As String

    Public Sub New(ByVal argloc As Point)
        InitializeComponent()
        Loc = argloc
        ' ShowDialog runs inside the constructor, so New returns only after the dialog closes. Loc
        ' must be assigned first because the Load handler reads it.
        ShowDialog()
    End Sub

    Private Sub frmBunruiSel_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim DarkMode As New LorraRia.DarkMode
        DarkMode.ControlDarkMode(MdMain.DarkMode, Me, MdMain.BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        DarkMode.DarkMode_DataGridView_Sub(MdMain.DarkMode, DataGridView1, MdMain.BaseMiddleColor, BaseMiddleColor2)
        DarkMode.DarkMode_DataGridView_Sub(MdMain.DarkMode, DataGridView2, MdMain.BaseMiddleColor, BaseMiddleColor2)
        Me.Location = Loc
        ' Only the vertical position is clamped, and only against the primary screen. For example,
        ' with Height 300 and Loc.Y 900 on a 1040-pixel working area, Bottom is 1200, so Top
        ' becomes 740.
        If MyBase.Bottom > Screen.PrimaryScreen.WorkingArea.Height Then MyBase.Top = Screen.PrimaryScreen.WorkingArea.Height - MyBase.Height
        Call DataGridViewSetSub()
    End Sub

    Private Sub frmBunruiSel_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        DataGridView2.ClearSelection()
        LoadSw = True
    End Sub

    Private Sub frmBunruiSel_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub DataGridView1_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Clicking the empty new-row placeholder empties the child list instead of loading
            ' one.
            If DataGridView1.CurrentRow.IsNewRow = True Then
                DataGridView2.Rows.Clear()
            Else
                ' A blank cell leaves OyaName and DataGridView2 as they were. Column 1 of the
                ' clicked row holds the key that the children's 親key must match.
                If DataGridView1.CurrentCell.Value <> "" Then
                    OyaName = DataGridView1.CurrentCell.Value
                    MoneyCatReadEngineSub(DataGridView2, DataGridView1.Item(1, DataGridView1.CurrentCell.RowIndex).Value)
                End If
            End If
        End If
        DataGridView2.ClearSelection()
    End Sub

    Private Sub DataGridView2_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridView2.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Hit-testing the mouse point lets clicks on headers or empty space just clear the
            ' selection, so they never write a value.
            Dim hti As System.Windows.Forms.DataGridView.HitTestInfo = CType(sender, DataGridView).HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.Cell Then
                ' Column 0 holds the child's display name and column 1 its key. The key goes into
                ' the Tag so the main form keeps it alongside the text.
                MdMain.frm1.DataGridView2.CurrentCell.Value = OyaName & "－" & DataGridView2.Item(0, hti.RowIndex).Value
                MdMain.frm1.DataGridView2.CurrentCell.Tag = DataGridView2.Item(1, hti.RowIndex).Value
                MdMain.updateFlag = True
                MdMain.frm1.tsSave.Enabled = True
                ' Sends a Right arrow keystroke to the active window, then reruns the main form's
                ' input check before closing.
                SendKeys.Send("{RIGHT}")
                MdMain.frm1.InputDataCheckSub()
                Me.Close()
            Else
                DataGridView2.ClearSelection()
            End If
        Else
            DataGridView2.ClearSelection()
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsCatMainte.MouseEnter, tsExit.MouseEnter
        Me.Cursor = Windows.Forms.Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsCatMainte.MouseLeave, tsExit.MouseLeave
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Call Me.Close()
            Case "tsCatMainte"
                ' The row index is remembered so the same parent can be reselected after the
                ' maintenance dialog rebuilds the grids.
                Dim row As Integer = If(DataGridView1.CurrentCell Is Nothing, 0, DataGridView1.CurrentCell.RowIndex)
                Dim newFrm As New frmCatMainte
                newFrm.ShowDialog()
                newFrm.Dispose()
                Call DataGridViewSetSub()
                ' The saved row is clamped to the new row count. For example, row 5 with 3 rows
                ' left becomes row 2. With no rows left it becomes -1 and nothing is selected.
                If row >= DataGridView1.Rows.Count Then row = DataGridView1.Rows.Count - 1
                If row >= 0 Then
                    DataGridView1.CurrentCell = DataGridView1.Item(0, row)
                    DataGridView1.Rows.Item(row).Selected = True
                    If DataGridView1.CurrentCell.Value <> "" Then
                        OyaName = DataGridView1.CurrentCell.Value
                        MoneyCatReadEngineSub(DataGridView2, DataGridView1.Item(1, row).Value)
                    End If
                End If
        End Select
    End Sub

    Private Sub DataGridViewInitSub1()
        Call DataGridViewCommonSub(DataGridView1)
        DataGridView1.Rows.Clear()
        DataGridView1.ReadOnly = True    '読み取り専用
    End Sub

    Private Sub DataGridViewInitSub2()
        Call DataGridViewCommonSub(DataGridView2)
        DataGridView2.Rows.Clear()
        DataGridView2.ReadOnly = True    '読み取り専用
    End Sub

    Private Sub DataGridViewCommonSub(ByRef DataGridView As DataGridView)
        With DataGridView
            'ヘッダービジュアルスタイル
            .EnableHeadersVisualStyles = False

            'ヘッダーの罫線
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single

            '行ヘッダを表示しない
            .RowHeadersVisible = False

            'ヘッダーを表示する
            .ColumnHeadersVisible = True

            'ヘッダーの高さ変更禁止
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

            'ヘッダーの高さ
            .ColumnHeadersHeight = 20

            'ヘッダーフォント
            .ColumnHeadersDefaultCellStyle.Font = New Font("MS UI Gothic", 9)

            'ヘッダーの文字位置
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            'ユーザーによるカラムサイズ変更不可
            .AllowUserToResizeColumns = False

            'カラム幅の自動設定
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            '行の自動サイズ設定
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

            '行の高さ
            .RowTemplate.Height = 20

            'Cell のスタイル設定
            .BorderStyle = BorderStyle.None

            'セルの罫線
            .CellBorderStyle = DataGridViewCellBorderStyle.Single

            ' ユーザーによる高さ調整禁止
            .AllowUserToResizeRows = False

            '行の間隔
            .Margin = New Padding(0, 0, 0, 0)

            '選択単位は行単位
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            '複数行選択不可
            .MultiSelect = False

            'スクロールバー表示
            .ScrollBars = ScrollBars.Vertical

            'データグリッドビュー全体のデフォルトのセルスタイル
            .RowsDefaultCellStyle.Font = New Font("MS UI Gothic", 9)

            'セルのツールチップ表示
            .ShowCellToolTips = False

            'ドラッグ アンド ドロップ機能
            .AllowDrop = False

            ' This line needs column 0 to exist already, since the grids' columns are not created
            ' here.
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            '背景色の設定
            .BackgroundColor = IIf(MdMain.DarkMode, MdMain.BaseMiddleColor, Color.White)
            '新規行は答えさせない
            .AllowUserToAddRows = False
            '全てのセルにマウスが来た時にツールチップを表示
            .ShowCellToolTips = False
        End With
    End Sub

    Private Sub DataGridViewSetSub()
        'DataGridViewの初期設定
        Call DataGridViewInitSub1()
        Call DataGridViewInitSub2()
        Call MoneyCatReadEngineSub(DataGridView1, "")
        ' DataGridView2 is filled only when the first parent has a non-blank name, so the dialog
        ' opens on the first category's children.
        If DataGridView1.Rows.Count > 0 AndAlso DataGridView1.Item(0, 0).Value <> "" Then
            OyaName = DataGridView1.Item(0, 0).Value
            Call MoneyCatReadEngineSub(DataGridView2, DataGridView1.Item(1, 0).Value)
            DataGridView1.Rows.Item(0).Selected = True
        End If
    End Sub

    Private Sub MoneyCatReadEngineSub(ByRef DataGridview As DataGridView, OyaKey As String)
        DataGridview.Rows.Clear()
        Try
            '分類データの読み込み
            For Each elm As Xml.XmlElement In MdMain.xmlRoot.ChildNodes   'リードオンリーだけどOK！
                ' GetAttributeNode returns Nothing for a missing attribute, so an element without
                ' 親key or key throws here and ends the loop in the Catch. A child node that is not
                ' an element also fails the loop's cast.
                If elm.GetAttributeNode("親key").Value = OyaKey Then
                    Dim str1 As String = elm.InnerText
                    Dim str2 As String = elm.GetAttributeNode("key").Value
                    ' Each row gets the display text in column 0 and the key in column 1, which is
                    ' the layout the click handlers read.
                    DataGridview.Rows.Add(New String() {str1, str2})
                End If
            Next
        Catch ex As Exception
            ' The loop stops at the first failure, and any rows added before it stay in the grid.
            MsgBox("分類の読み込みで異常が発生しました", MsgBoxStyle.Critical, "徒然マネー")
        End Try
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsCatMainte.MouseEnter, tsExit.MouseEnter
        ' Per-item tooltips are turned off while over a button so that only the balloon tooltip
        ' appears. ToolStrip1_MouseMove turns them back on.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ' The text comes from the hovered item's ToolTipText through a late-bound call on sender.
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving over the strip off its buttons brings back the per-item tooltips and clears the
        ' balloon set on entry.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsCatMainte AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsExit Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup is forced to a fixed 500 by 50 size, whatever the text length.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
