' Searches every file under memoFolderPath, including subfolders, for the space-separated terms
' typed in ComboBox1, and appends each matching file's rich text to RichTextBox1 with the hits
' shown in red bold. SearchSub normalizes the query into dataTbl and locks the UI, SearchEngineSub
' walks the folders depth-first, and SearchEngineSub2 loads, tests, highlights and appends one
' file at a time while updating Kensu and watching stopFlag. The results can be opened as a
' plain-text temp file, previewed and printed page by page through PrintDocument1 and
' RichTextBoxCls2, or used to change the page setup. Window geometry, print settings and the last
' 20 search strings are stored with GetSetting/SaveSetting under the "TALNOREL_Diary.NP" key.
Imports System.IO
Imports System.Drawing.Font
Imports System.Drawing.Color
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Globalization
Imports System.Drawing.Printing
Imports LorraRia
Imports System.Linq
Namespace SyviLia.NX

Public Class frmSearch
    ''' <summary>
    ''' Set True only in the Shown handler, so the Resize and VScroll handlers call
    ''' GridDrawEngineSub only once the form has been shown.
    ''' </summary>
    Dim loadSw As Boolean = False
    ''' <summary>
    ''' Reset by SearchSub and set by the tsSearchStop button; the Application.DoEvents calls during
    ''' the search let that click run while the search is in progress.
    ''' </summary>
    Dim stopFlag As Boolean

    ''' <summary>
    ''' Count of files that matched in the current search; SearchSub resets it, and SearchEngineSub2
    ''' adds one for each hit file.
    ''' </summary>
    Private Kensu As Int16

    Private lblGridLine(0) As Label
    Private GridSw As Boolean = False

    ''' <summary>
    ''' Search terms from the normalized query, split on single spaces; SearchSub fills it and
    ''' SearchEngineSub2 reads it for every file.
    ''' </summary>
    Private dataTbl As String()

    '予測入力で使用するコレクション
    Private autoCompleteSource As New AutoCompleteStringCollection

    ''' <summary>
    ''' Exists only during a print or preview run: BeginPrint creates it and EndPrint disposes it.
    ''' </summary>
    Private RichTextBoxCls2 As Users.RichTextBoxCls2 = Nothing
    ''' <summary>
    ''' printPosition is the character index where the next printed page starts; pageCtr is the page
    ''' number passed to the header.
    ''' </summary>
    Private pageCtr As Int32, printPosition As Integer
    Private PrintDocument1 As New System.Drawing.Printing.PrintDocument

    Private PaperName As String

    ''' <summary>
    ''' Applies the dark mode, restores the window and print settings, sets the default options,
    ''' wires the print events and loads the search history, in that order.
    ''' </summary>
    Private Sub frmSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The stored flag defaults to "False" when it has never been saved.
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Call New DarkMode().ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        If DarkMode Then
            SearchBtn.FlatAppearance.BorderSize = 1
            SearchBtn.FlatAppearance.BorderColor = BaseMiddleColor2
        End If

        Call Search_RegistrySub("Get")
        Call Print_RegistrySub("Get")

        PictureBox4.Visible = False

        Check4.Enabled = True
        Check4.CheckState = CheckState.Checked

        Option1.Checked = True

        ' Stays disabled until a search finds at least one hit; the stop button is enabled only
        ' while SearchSub runs.
        tsEditor.Enabled = False
        tsSearchStop.Enabled = False

        RichTextBox1.Clear()
        ' Selecting the empty content before setting the indents lets text added later pick up the
        ' 5-pixel left and right margins.
        RichTextBox1.SelectAll()
        RichTextBox1.SelectionIndent = 5
        RichTextBox1.SelectionRightIndent = 5
        RichTextBox1.SelectionLength = 0
        tsLabel1.Text = ""
        tsLabel2.Text = ""

        'イベント：印刷開始
        AddHandler PrintDocument1.BeginPrint, AddressOf PrintDocument1_BeginPrint
        'イベント：ページ印刷
        AddHandler PrintDocument1.PrintPage, AddressOf PrintDocument1_PrintPage
        'イベント：印刷終了
        AddHandler PrintDocument1.EndPrint, AddressOf PrintDocument1_EndPrint

        '予測入力を表示する
        autoCompleteReadySub()
        ' Binding the history as DataSource in autoCompleteReadySub puts the newest entry in the
        ' box, so it is cleared to start empty.
        ComboBox1.Text = ""
    End Sub


    Sub frmSearch_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Paints the form background as a gradient from the shared theme colors on each repaint.
        Call New Gradation().ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    Private Sub frmSearch_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        loadSw = True

        ' Lets pending layout and paint messages finish before Panel1 is invalidated, so the first
        ' grid draw uses the final control sizes.
        Application.DoEvents()
        Panel1.Invalidate()
    End Sub


    Private Sub Panel1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ' GridDrawEngineSub runs with the memo font settings on each Panel1 paint, and again on
        ' text box resize and scroll, so its output follows RichTextBox1.
        GridDrawEngineSub(RichTextBox1, memoFontName2, memoFontSize2, 2, 8)
    End Sub

    Private Sub RichTextBox1_Resize(sender As Object, e As EventArgs) Handles RichTextBox1.Resize
        If loadSw Then
            Application.DoEvents()
            GridDrawEngineSub(RichTextBox1, memoFontName2, memoFontSize2, 2, 8)
        End If
    End Sub

    Private Sub RichTextBox1_VScroll(sender As Object, e As EventArgs) Handles RichTextBox1.VScroll
        If loadSw Then
            GridDrawEngineSub(RichTextBox1, memoFontName2, memoFontSize2, 2, 8)
        End If
    End Sub


    Private Sub frmSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Call Search_RegistrySub("Save")
    End Sub

    ''' <summary>
    ''' "Get" restores and "Save" stores the window state and bounds; any other argument does
    ''' nothing. Values are stored as strings and read back with CInt, with the current values as
    ''' defaults.
    ''' </summary>
    Private Sub Search_RegistrySub(val As String)
        Select Case val
            Case "Get"
                'レジストリーから最終状態を取得する
                Me.WindowState = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "SearchWindowState", CStr(FormWindowState.Normal)))
                Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "SearchWidth", CStr(Me.Width)))
                Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "SearchHeight", CStr(Me.Height)))
                Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "SearchTop", CStr(Me.Top)))
                Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "SearchLeft", CStr(Me.Left)))

            Case "Save"
                'レジストリーに現在の状態を保存する
                SaveSetting("TALNOREL_Diary.NP", "Memo", "SearchWindowState", WindowState)
                SaveSetting("TALNOREL_Diary.NP", "Memo", "SearchWidth", CStr(Me.Width))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "SearchHeight", CStr(Me.Height))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "SearchTop", CStr(Me.Top))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "SearchLeft", CStr(Me.Left))
        End Select
    End Sub


    ''' <summary>
    ''' "Get" applies the stored paper, orientation and margins to PrintDocument1's default page
    ''' settings, and "Save" writes them back. Margins are in hundredths of an inch and default to
    ''' 0.
    ''' </summary>
    Private Sub Print_RegistrySub(val As String)
        Select Case val
            Case "Get"
                'レジストリーから最終状態を取得する
                PaperName = GetSetting("TALNOREL_Diary.NP", "Memo", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)

                ' Matches the stored paper name against the printer's paper list; if no name
                ' matches, the printer's default paper size is kept.
                For Each ps As PaperSize In PrintDocument1.PrinterSettings.PaperSizes
                    If ps.PaperName = PaperName Then
                        PrintDocument1.DefaultPageSettings.PaperSize = ps
                        Exit For
                    End If
                Next

                PrintDocument1.DefaultPageSettings.Landscape = CBool(GetSetting("TALNOREL_Diary.NP", "Memo", "LandScp", CStr(False)))
                PrintDocument1.DefaultPageSettings.Margins.Top = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "marginTop", "0"))
                PrintDocument1.DefaultPageSettings.Margins.Bottom = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "marginBottom", "0"))
                PrintDocument1.DefaultPageSettings.Margins.Left = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "marginLeft", "0"))
                PrintDocument1.DefaultPageSettings.Margins.Right = CInt(GetSetting("TALNOREL_Diary.NP", "Memo", "marginRight", "0"))

            Case "Save"
                'レジストリーに現在の状態を保存する
                SaveSetting("TALNOREL_Diary.NP", "Memo", "marginTop", CStr(PrintDocument1.DefaultPageSettings.Margins.Top))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "marginBottom", CStr(PrintDocument1.DefaultPageSettings.Margins.Bottom))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "marginLeft", CStr(PrintDocument1.DefaultPageSettings.Margins.Left))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "marginRight", CStr(PrintDocument1.DefaultPageSettings.Margins.Right))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "LandScp", CStr(PrintDocument1.DefaultPageSettings.Landscape))
                SaveSetting("TALNOREL_Diary.NP", "Memo", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)
        End Select

    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsEditor.MouseEnter, _
                                                                                tsSearchStop.MouseEnter, tsPreview.MouseEnter, tsPageSet.MouseEnter
        ' This handler and ToolStrip1_MouseEnter_ToolTip both handle the same MouseEnter events,
        ' so the cursor changes and the balloon tip appears together.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsEditor.MouseLeave, _
                                                                                tsSearchStop.MouseLeave, tsPreview.MouseLeave, tsPageSet.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Chooses the action by item name. tsSearchStop only raises stopFlag, and the running search
    ''' checks that flag before the next file.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()

            Case "tsEditor"
                Call EditorSub()

            Case "tsSearchStop"
                stopFlag = True

            Case "tsPreview"
                Call doPreviewSub()

            Case "tsPageSet"
                Call doPageSetSub()
        End Select
    End Sub


    Private Sub SearchBtn_Click(sender As Object, e As EventArgs) Handles SearchBtn.Click
        Call SearchSub()
    End Sub

    Private Sub frmSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Runs one full search: it normalizes the query, locks the UI, walks the memo folder, then
    ''' restores the UI, reports the count and records the query in the history.
    ''' </summary>
    Private Sub SearchSub()
        stopFlag = False
        Kensu = 0
        tsLabel1.Text = ""
        tsLabel2.Text = ""

        ' Trims ASCII spaces and turns full-width spaces into half-width ones, so both kinds
        ' separate terms.
        ComboBox1.Text = Replace(Trim(ComboBox1.Text), "　", " ")

        ' Each pass turns pairs of spaces into one, so runs of spaces shrink to a single space.
        ' For example, four spaces become two and then one, which leaves Split with no empty terms
        ' between words.
        For ii As Int32 = 1 To 50
            ComboBox1.Text = Replace(ComboBox1.Text, Space(2), " ")
        Next

        If ComboBox1.Text = "" Then
            MsgBox("検索文字列が指定されていません", MsgBoxStyle.Exclamation)
            ComboBox1.Focus()
            Exit Sub
        End If

        RichTextBox1.Cursor = Cursors.WaitCursor

        ' Every control that could start another search, change options or close the form is
        ' disabled. DoEvents runs during the search, so these controls would otherwise still
        ' respond.
        Group1.Enabled = False
        Group3.Enabled = False
        SearchBtn.Enabled = False

        tsEditor.Enabled = False
        tsSearchStop.Enabled = True
        tsPreview.Enabled = False
        tsPageSet.Enabled = False
        tsExit.Enabled = False

        ' Hiding the control box removes the close button, so the form cannot be closed while the
        ' search runs.
        Me.ControlBox = False

        ' When CheckBox1 is checked, the results box stays hidden while results are added and is
        ' shown again once the search ends.
        If CheckBox1.CheckState = CheckState.Checked Then
            RichTextBox1.Visible = False
        End If

        dataTbl = Split(ComboBox1.Text, " ")

        PictureBox4.Visible = True

        RichTextBox1.Clear()
        tsLabel2.Text = ""

        ' Searches from the memo root folder, which is also the base for the relative names shown
        ' in the results.
        Call SearchEngineSub(memoFolderPath)

        PictureBox4.Visible = False

        System.Windows.Forms.Application.DoEvents()

        RichTextBox1.SelectionStart = 0
        RichTextBox1.ScrollToCaret()
        RichTextBox1.Visible = True
        RichTextBox1.Cursor = Cursors.IBeam

        Group1.Enabled = True
        Group3.Enabled = True
        SearchBtn.Enabled = True

        tsSearchStop.Enabled = False
        tsPreview.Enabled = True
        tsPageSet.Enabled = True
        tsExit.Enabled = True

        Me.ControlBox = True

        tsLabel2.Text = ""

        ' A search with no hits replaces the results with a message and keeps the editor button
        ' disabled.
        If Kensu = 0 Then
            tsEditor.Enabled = False
            tsLabel1.Text = ""
            RichTextBox1.Clear()
            RichTextBox1.Text = "．．．該当する文字列は存在しませんでした。"
            ComboBox1.Focus()
        Else
            tsEditor.Enabled = True
            tsLabel1.Text = CStr(Kensu) & "件がヒットしました"
            RichTextBox1.SelectionStart = 0
            RichTextBox1.SelectionLength = 0
        End If

        '一時的に文字列を保存する
        Dim stTemp As String = ComboBox1.Text

        '予測入力を更新する
        autoCompleteSourceAddSub(autoCompleteSource, ComboBox1.Text)
        ' The history is written to the registry and then reloaded from it, so the registry stays
        ' the only source of the list and of its order.
        autoCompleteSourceSaveSub()
        autoCompleteReadySub()

        ComboBox1.Text = stTemp

        Application.DoEvents()
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' Depth-first walk: it searches the files in a folder, then recurses into each subfolder.
    ''' stopFlag is checked only before each file, so after a stop the remaining folders are still
    ''' listed but each call returns at its first file.
    ''' </summary>
    Private Sub SearchEngineSub(fPath As String)
        For Each data As String In Directory.GetFiles(fPath)
            If stopFlag = True Then Exit Sub

            Call SearchEngineSub2(data)
        Next data

        For Each data2 As String In Directory.GetDirectories(fPath)
            Call SearchEngineSub(data2)
        Next data2
    End Sub

  
    ''' <summary>
    ''' Processes one file. The string from CryptFunction is loaded as RTF into a scratch
    ''' RichTextBox, the terms are tested against its text, the matches are highlighted, and a hit
    ''' is appended to RichTextBox1.
    ''' </summary>
    Private Sub SearchEngineSub2(fPath As String)
        Dim ix As Int32

        Dim wk As New RichTextBox

        Dim comp As System.Globalization.CompareInfo = System.Globalization.CultureInfo.CurrentCulture.CompareInfo

        Dim dd As String = Mid$(fPath, Len(memoFolderPath) + 2).Replace("\", "/")
        dd = dd.Substring(0, dd.Length - 4)

        tsLabel2.Text = dd & "を検索中です"

        ' When the returned string is empty, the file is skipped, but the scratch box is still
        ' disposed.
        Dim day As String = CryptFunction(fPath)

        If day <> vbNullString Then

            wk.Clear()
            wk.SelectAll()
            wk.SelectionIndent = 5
            wk.SelectionRightIndent = 5
            wk.SelectionLength = 0

            ' If the string is not valid RTF, the exception is swallowed and wk stays empty, so no
            ' term can match and the file is not listed.
            Try
                wk.SelectAll()
                wk.SelectedRtf = day
            Catch ex As Exception
            End Try

            If wk.Text <> vbNullString Then
                ' Assigning Text replaces the formatted content with plain text and removes the
                ' line feeds, so the matching and highlighting below work on one unformatted line.
                wk.Text = Replace(wk.Text, vbLf, "")
            End If

            ' The whole text is reset to Meiryo 9 regular, so every listed file looks the same
            ' apart from the highlights.
            wk.SelectionStart = 0
            wk.SelectionLength = Len(wk.Text)

            wk.SelectionFont = New Font("メイリオ", 9, FontStyle.Regular)

            ' Counts the terms found. In OR mode (Option2 unchecked), one found term is enough. In
            ' AND mode, the first missing term sets it to 0 and stops the loop. Example: with "cat
            ' dog" and a text containing only "cat", OR gives 1 (listed) and AND gives 0
            ' (skipped).
            Dim hitCtr As Int32 = 0

            For ii As Int32 = LBound(dataTbl) To UBound(dataTbl)
                ' With Check1 checked, the culture's default comparison is used. Otherwise case,
                ' full/half width and hiragana/katakana differences are ignored.
                If Check1.CheckState = CheckState.Checked Then
                    ix = comp.IndexOf(wk.Text, dataTbl(ii), 0)
                Else
                    ix = comp.IndexOf(wk.Text, dataTbl(ii), 0, CompareOptions.IgnoreCase Or CompareOptions.IgnoreWidth Or CompareOptions.IgnoreKanaType)
                End If

                If Option2.Checked = True And ix = -1 Then
                    'AND検索
                    hitCtr = 0
                    Exit For
                End If

                If ix <> -1 Then
                    hitCtr += 1
                End If
            Next

            If hitCtr > 0 Then

                ' The dark-mode styling is applied before the highlight loop, so the red bold set
                ' below is the last formatting on each match.
                Call New DarkMode().DarkMode_RichTextBox_Sub_1(DarkMode, wk)

                If Check4.CheckState = CheckState.Checked Then
                    For ii As Int32 = LBound(dataTbl) To UBound(dataTbl)
                        ' Start index for the next search of the same term; it advances by one
                        ' after each match.
                        Dim qq As Int32 = 0

                        Do
                            If Check1.CheckState = CheckState.Checked Then
                                ix = comp.IndexOf(wk.Text, dataTbl(ii), qq)
                            Else
                                ix = comp.IndexOf(wk.Text, dataTbl(ii), qq, CompareOptions.IgnoreCase Or CompareOptions.IgnoreWidth Or CompareOptions.IgnoreKanaType)
                            End If

                            If ix <> -1 Then
                                'テキストを検知し赤色にする
                                wk.SelectionStart = ix
                                ' The matched text can differ in length from the term under the
                                ' ignore options (half-width "ｶﾞ" is two characters but matches
                                ' "ガ"), so the length is measured in the text instead of taken
                                ' from the term.
                                wk.SelectionLength = GetMatchLength(comp, wk.Text, ix, dataTbl(ii), If(Check1.CheckState = CheckState.Checked, CompareOptions.None, CompareOptions.IgnoreCase Or CompareOptions.IgnoreWidth Or CompareOptions.IgnoreKanaType))
                                wk.SelectionFont = New Font("メイリオ", 9, FontStyle.Bold)
                                wk.SelectionColor = Color.Red
                                ' Moving on by one character also finds overlapping matches. For
                                ' example, "aa" in "aaa" is highlighted at 0 and at 1, and the
                                ' loop ends when no match is found or the index reaches the end of
                                ' the text.
                                qq = ix + 1
                            End If
                        Loop While ix <> -1 AndAlso ix + 1 < wk.Text.Length
                    Next

                End If


                ' Each insert moves the caret, so it is returned to the end before the "□ name"
                ' header line, the file's RTF and the blank separator line are added.
                RichTextBox1.SelectionStart = RichTextBox1.Text.Length
                RichTextBox1.SelectionLength = 0
                RichTextBox1.SelectedText = "□ " & dd & vbCrLf
                RichTextBox1.SelectedRtf = wk.Rtf
                RichTextBox1.SelectionStart = RichTextBox1.Text.Length
                RichTextBox1.SelectionLength = 0
                RichTextBox1.SelectedText = vbCrLf
                ' Lets the new text paint and lets a stop click run while the search is in
                ' progress.
                Application.DoEvents()
                RichTextBox1.SelectionStart = RichTextBox1.Text.Length

                RichTextBox1.ScrollToCaret()

                Kensu += 1

                tsLabel1.Text = CStr(Kensu) & "件がヒットしました"

                ' Triggers Panel1_Paint, so GridDrawEngineSub runs again over the longer results.
                Panel1.Invalidate()

            End If

        End If

        wk.Dispose()

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Tries lengths of 1, 2, … from start and returns the first length whose substring compares
    ''' equal to the whole term under opt. If none does, it returns the term's own length. Example
    ''' with IgnoreWidth: "ｶ" does not equal "ガ", but "ｶﾞ" does, so the result is 2.
    ''' </summary>
    Private Function GetMatchLength(comp As CompareInfo, text As String, start As Int32, value As String, opt As CompareOptions) As Int32
        For l As Int32 = 1 To text.Length - start
            If comp.Compare(text, start, l, value, 0, value.Length, opt) = 0 Then Return l
        Next
        Return Len(value)
    End Function

    ''' <summary>
    ''' Rebuilds the ComboBox history from the tab-separated registry string. The list is cleared
    ''' first, so repeated calls add no duplicates.
    ''' </summary>
    Private Sub autoCompleteReadySub()
        ComboBox1.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        ComboBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        ComboBox1.AutoCompleteCustomSource = autoCompleteSource

        autoCompleteSource.Clear()

        '保存されている予測変換文字列を取得する
        Dim stSearch As String = GetSetting("TALNOREL_Diary.NP", "Memo", "SearchString", "")

        If stSearch <> "" Then
            Dim searchArray As String() = stSearch.Split(ControlChars.Tab)
            autoCompleteSource.AddRange(searchArray)

            ' A reversed copy feeds the drop-down so the newest query, which is stored last,
            ' appears first, while the autocomplete list keeps the stored order.
            Dim reverseArray As Array = Array.CreateInstance(GetType(String), searchArray.GetUpperBound(0) + 1)
            Array.Copy(searchArray, reverseArray, reverseArray.Length)
            Array.Reverse(reverseArray)
            ComboBox1.DataSource = reverseArray
        End If
    End Sub

    ''' <summary>
    ''' Adds a query at the end of the list; a query already present is moved to the end, so the
    ''' newest query is always last.
    ''' </summary>
    Private Sub autoCompleteSourceAddSub(ByRef autoCompleteSource As AutoCompleteStringCollection, val As String)
        If Not String.IsNullOrEmpty(val) Then
            If Not autoCompleteSource.Contains(val) Then
                autoCompleteSource.Add(val)
            Else
                autoCompleteSource.Remove(val)
                autoCompleteSource.Add(val)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the newest 20 entries and saves them as one tab-separated string. When the count is
    ''' 21, the single pass removes index 0, the oldest entry.
    ''' </summary>
    Private Sub autoCompleteSourceSaveSub()
        If autoCompleteSource.Count >= 21 Then
            For ii As Int32 = 1 To autoCompleteSource.Count - 20
                autoCompleteSource.RemoveAt(ii - 1)
            Next

        End If

        Dim autoCompleteWork As String = ""
        Dim ctr As Int32 = 0

        For Each acw As String In autoCompleteSource
            ctr += 1

            ' Tabs and line breaks are removed because a tab separates the entries in the saved
            ' string, and a break would split an entry when it is read back.
            acw = Trim(acw)

            If acw <> "" Then acw = acw.Replace(vbTab, "")
            If acw <> "" Then acw = acw.Replace(vbCrLf, "")
            If acw <> "" Then acw = acw.Replace(vbCr, "")
            If acw <> "" Then acw = acw.Replace(vbLf, "")

            If autoCompleteWork <> "" Then
                autoCompleteWork &= vbTab
            End If

            autoCompleteWork &= acw
        Next

        '予測変換文字列を保存する
        SaveSetting("TALNOREL_Diary.NP", "Memo", "SearchString", autoCompleteWork)
    End Sub

    ''' <summary>
    ''' Saves the results as plain text to a file named after a fresh temp file name plus ".txt",
    ''' then opens that file with Process.Start.
    ''' </summary>
    Private Sub EditorSub()
        Dim stFileName As String = System.IO.Path.GetTempFileName() & ".txt"
        RichTextBox1.SaveFile(stFileName, RichTextBoxStreamType.PlainText)
        If System.IO.File.Exists(stFileName) Then
            System.Diagnostics.Process.Start(stFileName)
        End If
    End Sub


    ''' <summary>
    ''' Showing the preview runs PrintDocument1's BeginPrint, PrintPage and EndPrint handlers. The
    ''' dialog is centered at half the screen width and 80% of its height, and any failure is shown
    ''' in a message box.
    ''' </summary>
    Private Sub doPreviewSub()
        Using ppd As New PrintPreviewDialog()
            Try
                'プレビューダイアログに表示する文書を指定
                '（PrintDocumentオブジェクト）
                ppd.Document = PrintDocument1

                'プレビューダイアログの位置と大きさを決定
                ppd.StartPosition = FormStartPosition.CenterScreen
                ppd.Size = New Size(CInt(Screen.PrimaryScreen.Bounds.Width * 0.5), CInt(Screen.PrimaryScreen.Bounds.Height * 0.8))

                'プレビューダイアログを表示する
                ppd.ShowDialog()
            Catch ex As Exception
                MsgBox("プレビュー中に異常が発生しました。" & ex.ToString, MsgBoxStyle.Critical, "徒然メモ")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' After Document is assigned, the dialog edits PrintDocument1's DefaultPageSettings. On OK,
    ''' the margins are adjusted in metric regions and then saved with Print_RegistrySub("Save").
    ''' </summary>
    Private Sub doPageSetSub()
        Using psd As New System.Windows.Forms.PageSetupDialog()
            Try
                psd.PageSettings = New Printing.PageSettings()
                psd.Document = PrintDocument1
                psd.AllowMargins = True
                psd.AllowOrientation = True
                psd.AllowPaper = True
                psd.AllowPrinter = True
                psd.ShowHelp = True

                If psd.ShowDialog() = DialogResult.OK Then
                    If RegionInfo.CurrentRegion.IsMetric Then
                        ' In metric regions each margin is scaled by 2.54/10, rounded, and
                        ' multiplied by 10. For example, 100 gives 25.4, which rounds to 25, which
                        ' gives 250.
                        psd.PageSettings.Margins.Top = CInt(psd.PageSettings.Margins.Top * 2.54 / 10) * 10
                        psd.PageSettings.Margins.Bottom = CInt(psd.PageSettings.Margins.Bottom * 2.54 / 10) * 10
                        psd.PageSettings.Margins.Left = CInt(psd.PageSettings.Margins.Left * 2.54 / 10) * 10
                        psd.PageSettings.Margins.Right = CInt(psd.PageSettings.Margins.Right * 2.54 / 10) * 10
                    End If

                    Call Print_RegistrySub("Save")
                End If

            Catch ex As Exception
                MsgBox("プリンタ設定中に異常が発生しました。" & ex.ToString, MsgBoxStyle.Critical, "徒然メモ")
            End Try
        End Using
    End Sub


    ''' <summary>
    ''' Runs at the start of each preview or print. It resets the page state and copies the results'
    ''' RTF into a new RichTextBoxCls2, so the on-screen box is not restyled.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        '印刷開始のときの処理
        printPosition = 0
        pageCtr = 0

        RichTextBoxCls2 = New Users.RichTextBoxCls2()

        With RichTextBoxCls2
            .SelectionStart = 0
            .SelectionLength = 0
            .SelectedRtf = RichTextBox1.Rtf

            ' The dark-mode styling for printing is applied to the copy, not to RichTextBox1.
            Call New DarkMode().DarkMode_RichTextBox_Sub_2(DarkMode, RichTextBoxCls2)
        End With
    End Sub

    ''' <summary>
    ''' Prints one page from printPosition to the end of the text. Print returns the index where the
    ''' next page starts, and pages continue while that index is below TextLength. For example, with
    ''' 5000 characters, a return of 2100 starts page 2 at 2100.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        'ページ印刷のときの処理
        pageCtr += 1

        With RichTextBoxCls2
            .FromCharPos = printPosition
            .ToCharPos = CInt(RichTextBoxCls2.TextLength)
            .Header = "検索結果"
            .Footer = "徒然メモ"
            .PageYesNo = True
            .PageNumber = pageCtr
            .BorberType = 3
            .TodayYesNo = False
        End With

        'MY RichTextDocumentの印刷
        printPosition = RichTextBoxCls2.Print(e)

        'まだ印刷するページがあるかどうかを設定する
        e.HasMorePages = IIf(printPosition < RichTextBoxCls2.TextLength, True, False)
    End Sub

    Private Sub PrintDocument1_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Releases the print copy; the next BeginPrint creates a new one.
        RichTextBoxCls2.Dispose()
    End Sub


    ' ****************************************************************************************
    ' 機能      : ツールストリップ関連の診れでブ -1-
    '
    ' 返り値    : なし
    '
    ' 機能説明  : マウスがオンされたときのイベント
    '
    ' 備考      :
    ' ****************************************************************************************
    Private Sub ToolStrip1_MouseEnter_ToolTip(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsEditor.MouseEnter, tsExit.MouseEnter, _
                                                                                                           tsPageSet.MouseEnter, tsPreview.MouseEnter, tsSearchStop.MouseEnter

        '標準のツールチップを使わない
        ToolStrip1.ShowItemToolTips = False
        'ツールチップの表示時間（ミリ秒）
        ToolTip1.AutoPopDelay = 5000
        'バルーンスタイルにする
        ToolTip1.IsBalloon = True


        ' The late-bound ToolTipText of the hovered item becomes a balloon tip on the whole strip,
        ' which replaces the standard item tooltips while the pointer is over a button.
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    ' ****************************************************************************************
    ' 機能      : ツールストリップ関連の診れでブ -2-
    '
    ' 返り値    : なし
    '
    ' 機能説明  : マウスが移動したときのイベント
    '
    ' 備考      :
    ' ****************************************************************************************
    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove

        '標準のツールチップの設定に戻す
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ' When the pointer is over anything other than a ToolStripButton, the standard
            ' tooltips come back and the balloon text is cleared.
            ToolStrip1.ShowItemToolTips = True

            'ツールチップを表示しないようにする
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If

    End Sub

    ' ****************************************************************************************
    ' 機能      : ツールストリップ関連の診れでブ -3-
    '
    ' 返り値    : なし
    '
    ' 機能説明  : ポップの描画イベント
    '
    ' 備考      :
    ' ****************************************************************************************
    Private Sub ToolTip1_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup

        ' Every balloon tip is drawn at a fixed 500 by 50 pixels, whatever its text.
        e.ToolTipSize = New Size(500, 50)

    End Sub
End Class
End Namespace
