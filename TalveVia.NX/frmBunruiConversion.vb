' Lets the user move every wallet record from one category key to another, and then optionally
' drop the old key from the category XML. ComboBox1 lists the keys that actually occur in the
' encrypted files under wallet1 to wallet9. ComboBox2 lists the child categories of the XML
' master. The parallel arrays IdArray and IdArray2 map each combo index back to its key, and
' SelIdx1 and SelIdx2 carry the chosen indices into HenkanSub. HenkanSub rewrites matching
' records, re-encrypts changed files, logs a grid row and rebuilds both lists. The XML document is
' written to disk only on exit, and only if at least one conversion ran.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports LorraRia
Namespace TalveVia.NX

Public Class frmBunruiConversion

    ''' <summary>
    ''' Category key for each ComboBox1 item at the same index, filled after sorting so it follows
    ''' display order.
    ''' </summary>
    Dim IdArray() As String
    ''' <summary>
    ''' Raw name field of the first record seen for each ComboBox1 item, in the same order as
    ''' IdArray.
    ''' </summary>
    Dim NameArray() As String

    ''' <summary>
    ''' Category key for each ComboBox2 item at the same index.
    ''' </summary>
    Dim IdArray2() As String = Nothing
    ''' <summary>
    ''' Last selected combo index, or -1 when nothing is selected; HenkanSub reads both of these as
    ''' array indexes.
    ''' </summary>
    Dim SelIdx1 As Integer
    Dim SelIdx2 As Integer
    ''' <summary>
    ''' Counts conversion runs; a nonzero value makes tsExit save the XML document.
    ''' </summary>
    Dim DGVCtr As Integer = 0

    Private Sub frmBunruiConversion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'ダークモードセット
        Dim objMid As New DarkMode
        objMid.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseMiddleColor2)
        objMid.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        Me.BackColor = BaseLightColor

        ' Conversion stays off until the selection handler sees two different keys.
        tsConversion.Enabled = False
        tsCatMainte.Enabled = True

        ComboBox1SetSub()
        ComboBox2SetSub()

        SelIdx1 = -1
        SelIdx2 = -1

    End Sub

    Private Sub frmBunruiSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            'フォームを閉じる
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Decrypts every file in each existing wallet folder and keeps lines with exactly five tab
    ''' fields, taking only the first occurrence of each key in field 0. The display text is the
    ''' parent name plus "－" plus field 1, unless field 1 already starts with that prefix. For
    ''' example, parent "食費" with field "外食" shows "食費－外食", while field "食費－外食" shows unchanged.
    ''' </summary>
    Private Sub ComboBox1SetSub()
        '"科目名－入出金理由"のComboBox1への表示

        Dim sampleString As String = ""
        Dim IdCounter As Integer = -1
        Dim SText As String

        ' Locals shadow the fields of the same names; the fields are filled from them after
        ' sorting.
        Dim IdArray() As String = Nothing
        Dim NameArray() As String = Nothing

        For Wallet_Num As Integer = 1 To 9
            Dim strFolderPath2 As String = MoneyFolderPath & "\" & "wallet" & Wallet_Num.ToString
            If Directory.Exists(strFolderPath2) Then
                Dim strFilesPath() As String
                strFilesPath = Directory.GetFiles(strFolderPath2, "*", SearchOption.AllDirectories)
                For Each T In strFilesPath
                    cryptSub(T, sampleString)
                    If sampleString <> "" Then
                        Dim LineArray() As String = sampleString.Split(vbLf)
                        For Ctr As Integer = 0 To LineArray.GetUpperBound(0)
                            Dim StringArray() As String = LineArray(Ctr).Split(vbTab)
                            If StringArray.GetUpperBound(0) = 4 Then
                                ' The IdCounter check keeps Array.IndexOf from being called while
                                ' IdArray is still Nothing, which would throw.
                                If IdCounter = -1 OrElse Array.IndexOf(IdArray, StringArray(0)) = -1 Then

                                    IdCounter += 1
                                    ReDim Preserve IdArray(0 To IdCounter)
                                    ReDim Preserve NameArray(0 To IdCounter)

                                    IdArray(IdCounter) = StringArray(0)

                                    Dim kNode As Xml.XmlNode
                                    kNode = xmlDoc.SelectSingleNode("//" & "分類[@key='" & StringArray(0) & "']")
                                    If Not (kNode Is Nothing) Then
                                        SText = OyaNameGet(kNode.Attributes("親key").Value)
                                    Else
                                        SText = "？入出金理由が不明"
                                    End If
                                    ' The length test keeps Substring in range. With SText "食費" (2
                                    ' chars) and a 5-char field, Substring(0, 3) compares "食費－".
                                    If StringArray(1).Length > SText.Length Then
                                        If StringArray(1).Substring(0, SText.Length + 1) = SText & "－" Then
                                            ' Each entry joins display text, key and raw name with
                                            ' tabs, so sorting by display text keeps the key
                                            ' paired with it.
                                            NameArray(IdCounter) = StringArray(1) & vbTab & IdArray(IdCounter) & vbTab & StringArray(1)
                                        Else
                                            NameArray(IdCounter) = SText & "－" & StringArray(1) & vbTab & IdArray(IdCounter) & vbTab & StringArray(1)
                                        End If
                                    Else
                                        NameArray(IdCounter) = SText & "－" & StringArray(1) & vbTab & IdArray(IdCounter) & vbTab & StringArray(1)
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next

        ' Sorting orders entries by display text, because that text leads each tab-joined string.
        If IdCounter > 0 Then
            Array.Sort(NameArray)
        End If

        ComboBox1.Items.Clear()

        ' Splits each sorted entry back apart; part 1 is the key and part 2 is the raw name, and
        ' the field arrays grow one slot per combo item.
        For i As Integer = 0 To IdCounter
            Dim StringArray() As String = NameArray(i).Split(vbTab)
            ReDim Preserve Me.IdArray(0 To i)
            ReDim Preserve Me.NameArray(0 To i)
            Me.IdArray(i) = StringArray(1)
            Me.NameArray(i) = StringArray(2)

            ComboBox1.Items.Add(StringArray(0))
        Next

    End Sub

    ''' <summary>
    ''' Lists only XML children whose parent key is nonempty, shown as parent name plus "－" plus the
    ''' node text and paired with its key.
    ''' </summary>
    Private Sub ComboBox2SetSub()
        '"科目名－入出金理由"のComboBox2への表示

        Dim NameArray() As String = Nothing
        Dim IdCounter As Integer = -1

        Try
            ' A non-element child or a missing attribute throws here; the catch shows a message
            ' and the entries gathered so far are still listed.
            For Each cNode As Xml.XmlElement In xmlRoot.ChildNodes
                If cNode.Attributes("親key").Value <> "" Then
                    Dim sampleString As String = OyaNameGet(cNode.Attributes("親key").Value)
                    IdCounter += 1
                    ReDim Preserve NameArray(0 To IdCounter)
                    NameArray(IdCounter) = sampleString & "－" & cNode.InnerText & vbTab & cNode.Attributes("key").Value
                End If
            Next
        Catch ex As Exception
            MsgBox("分類の読み込みで異常が発生しました", MsgBoxStyle.OkOnly, "徒然マネー")
        End Try

        If IdCounter > 0 Then
            Array.Sort(NameArray)
        End If

        ComboBox2.Items.Clear()

        For i As Integer = 0 To IdCounter
            Dim StringArray() As String = NameArray(i).Split(vbTab)
            ReDim Preserve Me.IdArray2(0 To i)
            Me.IdArray2(i) = StringArray(1)
            ComboBox2.Items.Add(StringArray(0))
        Next

    End Sub

    ''' <summary>
    ''' Looks up a category node by key through XPath and returns its text, or a placeholder when no
    ''' node matches.
    ''' </summary>
    Private Function OyaNameGet(ByVal OyaId As String) As String
        Dim kNode As Xml.XmlNode
        kNode = xmlDoc.SelectSingleNode("//" & "分類[@key='" & OyaId & "']")
        If Not (kNode Is Nothing) Then
            Return kNode.InnerText
        Else
            Return "？科目が不明"
        End If
    End Function

    ''' <summary>
    ''' Shared by both combos. Both buttons are disabled on any change, and the maintenance button
    ''' comes back only after a conversion run.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged, ComboBox2.SelectedIndexChanged
        If sender Is ComboBox1 Then SelIdx1 = ComboBox1.SelectedIndex
        If sender Is ComboBox2 Then SelIdx2 = ComboBox2.SelectedIndex

        tsConversion.Enabled = False
        tsCatMainte.Enabled = False

        If ComboBox1.Text <> "" And ComboBox2.Text <> "" Then
            ' Comparing keys rather than display texts stops a conversion of a category into
            ' itself.
            If IdArray(ComboBox1.SelectedIndex) = IdArray2(ComboBox2.SelectedIndex) Then
                MsgBox("左右が同じ分類のため変換できません", MsgBoxStyle.Critical, "徒然マネー")
            Else
                tsConversion.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites every five-field record whose key matches the left selection. Only files with at
    ''' least one change are saved back.
    ''' </summary>
    Private Sub HenkanSub()

        Dim sampleString As String = ""
        Dim TheFile As Boolean
        Dim DataCounter As Integer = 0

        ' Incremented before scanning, so even a run with no matches marks the XML for saving on
        ' exit.
        DGVCtr += 1

        For Wallet_Num As Integer = 1 To 9
            Dim strFolderPath2 As String = MoneyFolderPath & "\" & "wallet" & Wallet_Num.ToString
            If Directory.Exists(strFolderPath2) Then
                Dim strFilesPath() As String
                strFilesPath = Directory.GetFiles(strFolderPath2, "*", SearchOption.AllDirectories)
                For Each T In strFilesPath
                    Dim MoneyFile As String = T
                    cryptSub(T, sampleString)
                    If sampleString <> "" Then
                        TheFile = False
                        Dim StringArray() As String = sampleString.Split(vbLf)
                        For Ctr As Integer = 0 To StringArray.GetUpperBound(0)
                            Dim DataStringArray() As String = StringArray(Ctr).Split(vbTab)
                            If DataStringArray.GetUpperBound(0) = 4 Then
                                If DataStringArray(0) = IdArray(SelIdx1) Then
                                    '"科目名－入出金理由"の変換対象である
                                    DataStringArray(0) = IdArray2(SelIdx2)
                                    ' The old name is appended to field 4. A memo "ランチ" with old
                                    ' name "外食" becomes "ランチ 外食"; an empty memo becomes just "外食".
                                    DataStringArray(4) = IIf(DataStringArray(4) = "", DataStringArray(1), DataStringArray(4) & " " & DataStringArray(1))
                                    ' Field 1 takes the full display text of the target category.
                                    DataStringArray(1) = ComboBox2.Text
                                    StringArray(Ctr) = DataStringArray(0) & vbTab & DataStringArray(1) & vbTab & DataStringArray(2) & vbTab & DataStringArray(3) & vbTab & DataStringArray(4)
                                    DataCounter += 1
                                    TheFile = True
                                End If
                            End If
                        Next
                        If TheFile = True Then
                            '要セーブ
                            DataSaveSub(StringArray, MoneyFile)
                        End If
                    End If
                Next
            End If
        Next

        DataGridView1.Rows.Add(1)
        ' The row number is the row count after the add, so the first run shows 1.
        DataGridView1(0, DataGridView1.Rows.Count - 1).Value = DataGridView1.Rows.Count
        DataGridView1(1, DataGridView1.Rows.Count - 1).Value = ComboBox1.Text
        DataGridView1(2, DataGridView1.Rows.Count - 1).Value = ComboBox2.Text
        ' The count uses group separators, so 1234 shows as "1,234".
        DataGridView1(3, DataGridView1.Rows.Count - 1).Value = DataCounter.ToString("##,###")

        System.Windows.Forms.Application.DoEvents()

        DataGridView1.ClearSelection()

        ' Removal only changes the in-memory document; it reaches disk through the save in tsExit.
        If MsgBox(DataCounter & "件の変換を行ないました。" & vbCrLf & vbCrLf & _
                  "変換した入出金理由「" & ComboBox1.Text & "」を分類マスターから削除しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "徒然マネー") = MsgBoxResult.Yes Then
            Dim kNode As Xml.XmlNode
            kNode = xmlDoc.SelectSingleNode("//" & "分類[@key='" & IdArray(SelIdx1) & "']")
            If Not (kNode Is Nothing) Then
                xmlRoot.RemoveChild(kNode)
            End If
        End If

        ' Both lists are rebuilt so converted keys and any removed category disappear, and the
        ' saved indices are reset to match.
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()

        tsConversion.Enabled = False

        ComboBox1SetSub()
        ComboBox2SetSub()

        SelIdx1 = -1
        SelIdx2 = -1

        tsCatMainte.Enabled = True
        tsExit.Select()

    End Sub

    ''' <summary>
    ''' The lines are written back joined by LF, then encrypted to the same path.
    ''' </summary>
    Private Sub DataSaveSub(ByRef DataStringArray() As String, ByVal MoneyFile As String)
        Dim saveString As String = ""
        For i As Integer = 0 To DataStringArray.GetUpperBound(0)
            ' No LF follows the last line, so splitting on LF and rejoining gives back the same
            ' number of lines.
            saveString = saveString & DataStringArray(i) & If(i < DataStringArray.GetUpperBound(0), vbLf, "")
        Next
        encryptSub(saveString, MoneyFile)
    End Sub

    ''' <summary>
    ''' Shows a hand cursor while the pointer is over a toolbar button.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExit.MouseEnter, tsConversion.MouseEnter, tsCatMainte.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExit.MouseLeave, tsConversion.MouseLeave, tsCatMainte.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case e.ClickedItem.Name

            Case "tsExit"
                ' Resetting attributes to Normal and then Archive clears read-only or hidden flags
                ' so Save can overwrite the file. The form closes whether or not the save fails.
                If DGVCtr > 0 Then
                    Try
                        '分類用Xmlファイルの保存
                        File.SetAttributes(MoneyCatXmlFile, FileAttributes.Normal)
                        File.SetAttributes(MoneyCatXmlFile, FileAttributes.Archive)
                        xmlDoc.Save(MoneyCatXmlFile)
                    Catch ex As Exception When TypeOf ex Is Xml.XmlException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                        MsgBox("分類用Xmlファイルへ戻す際にエラーが発生しました。" & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然マネー")
                    End Try
                End If
                '終了
                Me.Close()

            Case "tsConversion"
                HenkanSub()

            Case "tsCatMainte"
                ' Only ComboBox2 is refreshed after maintenance, because ComboBox1 comes from the
                ' wallet files, which the dialog does not change here.
                Dim Frm As New frmCatMainte
                Frm.ShowDialog()
                Frm.Dispose()

                ComboBox2SetSub()
                SelIdx2 = -1

        End Select

    End Sub

    ''' <summary>
    ''' Replaces the strip's own tooltips with a balloon showing the hovered button's ToolTipText,
    ''' read late-bound from sender.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExit.MouseEnter, tsConversion.MouseEnter, tsCatMainte.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving off every button clears the balloon text and hands tooltips back to the strip.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True   '本当は、ここでは非表示にしておきたかった
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' Every tooltip popup is forced to 500 by 50 pixels.
        e.ToolTipSize = New Drawing.Size(500, 50)
    End Sub

End Class
End Namespace
