' Fetches mail from a POP3 server over SSL, keeps each message as a text file in a temporary
' folder, lists the messages in a grid and appends the ticked ones to diary entries. The
' constructor stores an anchor position and shows the form modally; Load restores the saved
' connection values, empties the temporary folder and shapes the window. The receive button runs
' PopMailGet and then DGVDispSub, which calls ExtractMail for each file. The import button runs
' POP3DataMergeSub over the ticked rows. Closing the form saves the connection values, with the
' password protected by DPAPI for the current Windows user.
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports LorraRia
Namespace ZenmeVan.NX

Public Class frmPOP3
    ''' <summary>
    ''' Folder that holds one .txt file per downloaded message; Load deletes and recreates it, a
    ''' failed receive does the same, and DGVDispSub reads every .txt file in it.
    ''' </summary>
    Dim OutFolderPath As String
    ''' <summary>
    ''' sizex, sizey and sizez shape the window outline in RegionCreateSub and are set in Load: left
    ''' margin width, half-height of the pointer, and the pointer tip's distance from the top.
    ''' </summary>
    Dim sizex As Integer
    Dim sizey As Integer
    Dim sizez As Integer
    ''' <summary>
    ''' Anchor point and height passed to the constructor; Load uses them to place the window.
    ''' </summary>
    Dim pTStrip3Loc As Point
    Dim pHeight As Integer

    ''' <summary>
    ''' Flags for the AnimateWindow call; Load combines AW_ACTIVATE with AW_HOR_POSITIVE for its
    ''' opening animation.
    ''' </summary>
    Const AW_HOR_POSITIVE As Integer = &H1      '左から右に開く
    Const AW_HOR_NEGATIVE As Integer = &H2      '右から左に開く
    Const AW_VER_POSITIVE As Integer = &H4      '上から下に開く
    Const AW_VER_NEGATIVE As Integer = &H8      '下から上に開く
    Const AW_CENTER As Integer = &H10           '中央から開く
    Const AW_HIDE As Integer = &H10000          '非表示にする
    Const AW_ACTIVATE As Integer = &H20000      'ウィンドウを表示する
    Const AW_SLIDE As Integer = &H40000         'スライドして開く
    Const AW_BLEND As Integer = &H80000         'ウィンドウをスーッと表示する

    ''' <summary>
    ''' Both values are stored before ShowDialog because Load, which runs inside ShowDialog, reads
    ''' them; the constructor therefore returns only after the dialog closes.
    ''' </summary>
    Public Sub New(ByVal TStrip3Loc As Point, ByVal height As Integer)

        InitializeComponent()

        pTStrip3Loc = TStrip3Loc
        pHeight = height
        ShowDialog()

    End Sub
    Private Sub frmPOP3_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '本体幅確定用
        sizex = 32
        sizey = 14
        sizez = 254

        '基本位置
        Me.Location = New Point(pTStrip3Loc.X + 30, pTStrip3Loc.Y + pHeight - sizez)

        registrySub()

        'ベース色初期設定
        With New BaseColorComp(ZenmeVan.NX.MainBgColor, "render")
            BaseColor = .BaseColorPro
            BaseMiddleColor = .BaseMiddleColorPro
            BaseMiddleColor2 = .BaseMiddleColor2Pro
            BaseLightColor = .BaseLightColorPro
        End With

        'ダークモード確認
        Dim mDarkMode As Boolean = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))

        'テーマカラー処理
        With New DarkMode
            .ControlDarkMode(mDarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseMiddleColor2)
            .DarkMode_DataGridView_Sub(mDarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)
        End With

        '前回の設定
        HostName = GetSetting("TALNOREL_Diary.NP", "POP3", "HostName", "")
        UserName = GetSetting("TALNOREL_Diary.NP", "POP3", "UserName", "")
        Password = GetSetting("TALNOREL_Diary.NP", "POP3", "Password", "")
        Try
            ' The stored value is Base64 text of DPAPI output with CurrentUser scope, so only the
            ' same Windows user can turn it back into the password.
            Password = Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(Password), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As Exception
            ' A password saved before it was protected stays as it was read.
        End Try
        ' The default port 995 goes with the SslOnConnect option that PopMailGet uses.
        PortNo = GetSetting("TALNOREL_Diary.NP", "POP3", "PortNo", "995")
        mDeleteFlag = CBool(GetSetting("TALNOREL_Diary.NP", "POP3", "mDeleteFlag", False))
        SubjectFlag = CBool(GetSetting("TALNOREL_Diary.NP", "POP3", "SubjectFlag", False))

        TextBox1.Text = HostName
        TextBox2.Text = UserName
        TextBox3.Text = Password
        TextBox4.Text = PortNo
        CheckBox1.Checked = mDeleteFlag
        CheckBox2.Checked = SubjectFlag
        ' Only the tick column can be edited; date, subject and body are display only.
        DataGridView1.Columns(0).ReadOnly = False
        DataGridView1.Columns(1).ReadOnly = True
        DataGridView1.Columns(2).ReadOnly = True
        DataGridView1.Columns(3).ReadOnly = True

        Me.BackColor = BaseLightColor

        ' The subject option and the import button stay disabled until messages have been
        ' received.
        CheckBox2.Enabled = False
        receiveBtn.Enabled = True
        nextBtn.Enabled = False
        closeBtn.Enabled = True
        Label8.Text = ""

        DataGridView1.Rows.Clear()

        'POP3用テンポラリフォルダ作成
        OutFolderPath = Path.GetTempPath & "TRZR_Diary_POP3\"
        ' Emptying the folder removes files left from an earlier session, so the listing shows
        ' only this session's messages.
        If System.IO.Directory.Exists(OutFolderPath) Then System.IO.Directory.Delete(OutFolderPath, True)
        System.IO.Directory.CreateDirectory(OutFolderPath)

        'ウィンドウの形成
        RegionCreateSub()

        'ウィンドウ表示
        AnimateWindow(Me.Handle, 700, AW_ACTIVATE Or AW_HOR_POSITIVE)

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        DrawGradationSub(Panel1, e.Graphics, BaseMiddleColor, BaseLightColor)
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
        DrawGradationSub(Panel2, e.Graphics, BaseLightColor, BaseMiddleColor)
    End Sub

    Private Sub frmPOP3_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub
    ''' <summary>
    ''' Builds the window outline: the left edge runs at x = sizex down to sizez - sizey, slants out
    ''' to a tip at (0, sizez), returns to x = sizex at sizez + sizey, then follows the bottom,
    ''' right and top edges. With 32, 14 and 254 the tip is at y 254, the slanted sides start at y
    ''' 240 and end at y 268. Load places the form 254 pixels above pTStrip3Loc.Y + pHeight, so the
    ''' tip lands on that point. The size is taken once, when Load runs.
    ''' </summary>
    Private Sub RegionCreateSub()

        Dim path As New Drawing2D.GraphicsPath

        path.StartFigure()
        path.AddLine(sizex, 0, sizex, sizez - sizey)
        path.AddLine(sizex, sizez - sizey, 0, sizez)
        path.AddLine(0, sizez, sizex, sizez + sizey)
        path.AddLine(sizex, sizez + sizey, sizex, Me.Height)
        path.AddLine(sizex, Me.Height, Me.Width, Me.Height)
        path.AddLine(Me.Width, Me.Height, Me.Width, 0)
        path.AddLine(Me.Width, 0, 0, 0)
        path.CloseFigure()

        Me.Region = New Region(path)
        path.Dispose()

    End Sub

    ''' <summary>
    ''' Saves the stored values rather than the text boxes, so text typed without pressing receive
    ''' is not kept. The password is DPAPI-protected and Base64-encoded, which is the form Load
    ''' decodes.
    ''' </summary>
    Private Sub frmPOP3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '設定保存
        SaveSetting("TALNOREL_Diary.NP", "POP3", "HostName", HostName)
        SaveSetting("TALNOREL_Diary.NP", "POP3", "UserName", UserName)
        SaveSetting("TALNOREL_Diary.NP", "POP3", "Password", Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(Password), Nothing, DataProtectionScope.CurrentUser)))
        SaveSetting("TALNOREL_Diary.NP", "POP3", "PortNo", PortNo)
        SaveSetting("TALNOREL_Diary.NP", "POP3", "mDeleteFlag", mDeleteFlag.ToString)
        SaveSetting("TALNOREL_Diary.NP", "POP3", "SubjectFlag", SubjectFlag.ToString)

        'ヘルプウィンドウがすでに開かれている場合はそれを閉じる
        For Each frmChild As Form In Application.OpenForms
            ' Any help window opened from this form is found by name and closed with it.
            If frmChild.Name = "frmHelp" Then
                frmChild.Close()
                Exit For
            End If
        Next

    End Sub

    Private Sub closeBtn_Click(sender As Object, e As EventArgs) Handles closeBtn.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies the inputs into the stored connection values, locks the controls and downloads. Any
    ''' exception restores the controls and empties the temporary folder, so a retry lists only
    ''' newly downloaded files.
    ''' </summary>
    Private Sub receiveBtn_Click(sender As Object, e As EventArgs) Handles receiveBtn.Click

        Dim ct1 As Integer

        '設定を保存しておく
        HostName = TextBox1.Text
        UserName = TextBox2.Text
        Password = TextBox3.Text
        PortNo = TextBox4.Text
        mDeleteFlag = CheckBox1.Checked

        TextBox1.Enabled = False
        TextBox2.Enabled = False
        TextBox3.Enabled = False
        TextBox4.Enabled = False
        CheckBox1.Enabled = False
        receiveBtn.Enabled = False
        nextBtn.Enabled = False
        closeBtn.Enabled = False

        ' Lets the disabled state repaint before the blocking network call starts.
        Application.DoEvents()

        Try
            ct1 = PopMailGet()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Label8.Text = ""
            If System.IO.Directory.Exists(OutFolderPath) Then System.IO.Directory.Delete(OutFolderPath, True)
            System.IO.Directory.CreateDirectory(OutFolderPath)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "徒然Diary.NX")
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            CheckBox1.Enabled = True
            receiveBtn.Enabled = True
            closeBtn.Enabled = True
            Exit Sub
        End Try

        ' An empty mailbox closes the form at once, with nothing to list.
        If ct1 = 0 Then
            MsgBox("取り込むメールが存在しません", MsgBoxStyle.Information, "徒然Diary.NX")
            Me.Close()
            Exit Sub
        End If

        DGVDispSub(ct1)

        Label8.Text = ct1 & "件のメールを読み込みました。続いて「取り込む」ボタンをクリックして下さい"
        CheckBox2.Enabled = True
        receiveBtn.Enabled = False
        nextBtn.Enabled = True
        closeBtn.Enabled = True

    End Sub

    ''' <summary>
    ''' POP3DataMergeSub sets ct2 to the number of rows imported. The form closes only when at least
    ''' one row was imported; otherwise the controls are unlocked so the user can change the ticks.
    ''' </summary>
    Private Sub nextBtn_Click(sender As Object, e As EventArgs) Handles nextBtn.Click

        Dim ct2 As Integer

        SubjectFlag = CheckBox2.Checked

        nextBtn.Enabled = False
        closeBtn.Enabled = False
        CheckBox2.Enabled = False
        DataGridView1.Enabled = False
        Label8.Text = ""

        POP3DataMergeSub(ct2)

        If ct2 > 0 Then
            Me.Close()
        Else
            nextBtn.Enabled = True
            closeBtn.Enabled = True
            CheckBox2.Enabled = True
            DataGridView1.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Sizes the grid to mKensu rows, the count from PopMailGet, and fills the next row for each
    ''' .txt file. Each row's tick starts as ExtractMail's result. Rows that fail are locked and
    ''' greyed, so they can never be ticked for import. The Tag values hold the decoded subject and
    ''' body.
    ''' </summary>
    Private Sub DGVDispSub(ByVal mKensu As Integer)

        Dim strDate As String
        Dim strSbj As String
        Dim strBody As String
        Dim rslt1 As Boolean

        strDate = ""
        strSbj = ""
        strBody = ""
        DataGridView1.Enabled = False
        DataGridView1.RowCount = mKensu
        Dim j As Integer = -1

        For Each fl As String In IO.Directory.GetFiles(OutFolderPath)
            If Path.GetExtension(fl).ToLower = ".txt" Then
                rslt1 = ExtractMail(fl, strDate, strSbj, strBody)
                j = j + 1
                DataGridView1(0, j).Value = rslt1
                DataGridView1(1, j).Value = strDate
                DataGridView1(2, j).Value = strSbj
                DataGridView1(3, j).Value = strBody
                DataGridView1(2, j).Tag = strSbj
                DataGridView1(3, j).Tag = strBody
                DataGridView1(0, j).ReadOnly = Not rslt1
                If Not rslt1 Then
                    DataGridView1(0, j).Style.BackColor = Color.LightGray
                    DataGridView1(1, j).Style.BackColor = Color.LightGray
                    DataGridView1(2, j).Style.BackColor = Color.LightGray
                    DataGridView1(3, j).Style.BackColor = Color.LightGray
                End If
            End If
        Next

        DataGridView1.ClearSelection()
        DataGridView1.Enabled = True

    End Sub
    ''' <summary>
    ''' Fills the date, subject and body for one saved message and returns True only when a date, a
    ''' charset and a transfer encoding were all found. Any exception clears these three, so the row
    ''' is marked unusable.
    ''' </summary>
    Private Function ExtractMail(ByVal fl As String, ByRef strDate As String, ByRef strSbj As String, ByRef strBody As String) As Boolean

        Dim charset As String = ""
        Dim CTEncoding As String = ""
        strDate = ""
        charset = ""
        CTEncoding = ""

        Try
            'テキストファイル読込
            Dim sr As New System.IO.StreamReader(fl)
            Dim strAllTxt As String
            Dim StrWrk As String

            strAllTxt = sr.ReadToEnd()
            sr.Dispose()

            'Dateを取得
            If Mail.GetHeader(strAllTxt, "Date") <> "" Then

                Try

                    Dim formats As String() = {"ddd, d MMM yyyy HH':'mm':'ss zzz", "r"}
                    ' The header has any "(JST)" note removed and is decoded and lowercased, and
                    ' "date:" is stripped, so only the date text reaches ParseExact.
                    Dim dt As DateTime =
              DateTime.ParseExact(Mail.HeaderDecode(Mail.GetHeader(strAllTxt, "Date").Replace("(JST)", "")).ToLower().Replace("date:", "").Trim(),
                                          formats,
                           System.Globalization.DateTimeFormatInfo.InvariantInfo,
                                          System.Globalization.DateTimeStyles.None)

                    ' Written as yyyy/MM/dd in any culture: the import cuts the yyyyMM folder from it.
                    ' ParseExact with an offset in the text and DateTimeStyles.None returns local
                    ' time, so this is the local date of sending.
                    strDate = dt.ToString("yyyy/MM/dd")

                Catch ex As Exception
                    strDate = ""
                End Try

            Else
                strDate = ""
            End If

            'Subject（件名）を取得
            StrWrk = Mail.GetHeader(strAllTxt, "Subject")
            ' Substring(9) drops the nine characters of "Subject: ", so the value returned must
            ' start with the header name; a header of nine characters or fewer gives an empty
            ' subject.
            If StrWrk <> "" AndAlso StrWrk.Length > 9 Then
                strSbj = Mail.HeaderDecode(StrWrk).Substring(9)
            Else
                strSbj = ""
            End If

            'マルチパートメッセージか判定
            Dim readMultiPartMailBody As String = Mail.GetMultipartBody(strAllTxt)

            'エンコーディング、本文、コンテンツエンコーディングを取得
            If readMultiPartMailBody = "" Then

                ' When GetMultipartBody returns nothing, the message is treated as a single part
                ' and its own headers are used. Otherwise the charset, encoding and body all come
                ' from the part it returned.
                charset = GetCharset(strAllTxt)
                CTEncoding = GetContentTransferEncoding(strAllTxt)
                strBody = GetMailBody(strAllTxt, CTEncoding, charset)

            Else

                charset = GetCharset(readMultiPartMailBody)
                CTEncoding = GetContentTransferEncoding(readMultiPartMailBody)
                strBody = GetMailBody(readMultiPartMailBody, CTEncoding, charset)

            End If

        Catch ex As Exception

            strDate = ""
            charset = ""
            CTEncoding = ""

        End Try

        ExtractMail = IIf(strDate <> "" And charset <> "" And CTEncoding <> "", True, False)

    End Function
    ''' <summary>
    ''' The regex needs whitespace after the value, so a space is appended for a charset at the end
    ''' of the header. Example: charset="UTF-8" plus the space matches; lowercasing and removing
    ''' "charset=", the quotes and ";" give utf-8. No match yields "", which makes ExtractMail
    ''' return False.
    ''' </summary>
    Private Function GetCharset(ByVal MailText As String) As String

        'Content-Typeからcharsetを取り出す
        Dim rep As String = Mail.GetHeader(MailText, "Content-Type")
        Dim reg As New System.Text.RegularExpressions.Regex(
                    "(?<charset>charset=""*[0-9a-zA-Z_-]+""*;*,*\s+)")
        Dim m As System.Text.RegularExpressions.Match = reg.Match(rep + " ")

        Dim strCharset As String = m.Groups("charset").Value.ToLower.Replace("charset=", "").Replace("""", "").Replace(";", "").Trim

        GetCharset = strCharset

    End Function
    Private Function GetContentTransferEncoding(ByVal MailText As String) As String

        'Content-Transfer-Encoding　を取得
        Dim CTEncoding As String = ""
        If Mail.GetHeader(MailText, "Content-Transfer-Encoding") <> "" Then
            ' The header name is removed and the value trimmed and lowercased, so "Base64" becomes
            ' base64 for the comparisons in GetMailBody.
            CTEncoding = Mail.GetHeader(MailText, "Content-Transfer-Encoding").Replace("Content-Transfer-Encoding:", "").Trim.ToLower
        End If
        GetContentTransferEncoding = CTEncoding

    End Function
    ''' <summary>
    ''' Chooses the decoding from the lowercased transfer encoding. An empty encoding gives an empty
    ''' body. A charset that GetEncoding does not know throws, and ExtractMail catches this and
    ''' marks the message unusable.
    ''' </summary>
    Private Function GetMailBody(ByVal MailText As String, ByVal strCTEnc As String, ByVal strCharset As String) As String

        If strCTEnc = "quoted-printable" Then

            Return DecodePrintableString(Mail.GetBody(MailText), strCharset)

        ElseIf strCTEnc = "base64" Then

            Dim bBody As Byte() = System.Convert.FromBase64String(Mail.GetBody(MailText))
            Dim strBody As String = System.Text.Encoding.GetEncoding(strCharset).GetString(bBody)
            Return strBody

        ElseIf strCTEnc <> "" Then

            ' Other encodings such as 7bit and 8bit are turned back to bytes through Latin-1, so
            ' each character keeps its byte value before charset decoding.
            Dim bBody As Byte() = System.Text.Encoding.GetEncoding("iso-8859-1").GetBytes(Mail.GetBody(MailText))
            Dim strBody As String = System.Text.Encoding.GetEncoding(strCharset).GetString(bBody)
            Return strBody

        Else

            Return ""

        End If

    End Function
    ''' <summary>
    ''' Removes soft line breaks ("=" followed by CRLF), then walks the ASCII bytes. At each "=" the
    ''' next two characters are read as hex and skipped. Each resulting character holds one byte
    ''' value (0 to 255), so the Latin-1 conversion recovers the raw bytes for charset decoding.
    ''' Example: caf=C3=A9 with utf-8 gives bytes 63 61 66 C3 A9, decoded as café.
    ''' </summary>
    Public Function DecodePrintableString(ByVal orgStr As String, ByVal strCharset As String) As String

        Dim i As Integer

        Try
            orgStr = orgStr.Trim.Replace("=" & vbCrLf, "")
            'Printable文字列化
            Dim b As Byte() = Encoding.ASCII.GetBytes(orgStr)
            Dim s As String = ""
            For i = 0 To b.Length - 1
                Select Case b(i)
                    Case CInt(&H3D)
                        Dim s1 As String = System.Text.Encoding.ASCII.GetString(b, i + 1, 2)
                        s = s & Convert.ToChar(Convert.ToByte(s1, 16))
                        i = i + 2
                    Case Else
                        s = s & Convert.ToChar(b(i))
                End Select
            Next
            Dim bs As Byte() = Encoding.GetEncoding("iso-8859-1").GetBytes(s)

            '指定されたエンコーディングに従ってデコードする
            Return System.Text.Encoding.GetEncoding(strCharset).GetString(bs)

        Catch ex As Exception
            ' Bad hex, an "=" too near the end or an unknown charset returns the input as trimmed
            ' and stripped of soft breaks, still undecoded.
            Return orgStr
        End Try

    End Function
    ''' <summary>
    ''' Connects with SSL from the first byte, signs in, and saves each message from index 0 to
    ''' Count - 1 as its own file. A non-numeric port makes CInt throw, and receiveBtn_Click shows
    ''' the error.
    ''' </summary>
    Private Function PopMailGet() As Integer

        Me.Cursor = Cursors.WaitCursor
        Label8.Text = "メールを受信しています"
        Application.DoEvents()

        Dim mailKensu As Integer
        Using client As New MailKit.Net.Pop3.Pop3Client()

        'POP3サーバーに接続
        client.Connect(HostName, CInt(PortNo), MailKit.Security.SecureSocketOptions.SslOnConnect)

        '認証
        client.Authenticate(UserName, Password)

        mailKensu = client.Count

        Dim i As Integer
        For i = 0 To mailKensu - 1
            Label8.Text = i + 1 & "件目のメールを受信しています"
            Dim message As MimeKit.MimeMessage = client.GetMessage(i)
            Application.DoEvents()
            Dim streamWriter As StreamWriter = Nothing
            Try
                ' The name joins the current time to the four-digit message index, so files saved
                ' in the same second still get distinct names.
                streamWriter = New StreamWriter(
                    (OutFolderPath & Date.Now.ToString("yyyyMMddHHmmss") & "_" & i.ToString("0000") & ".txt"))
                ' MimeKit writes LF line ends on Linux, while Mail.vb parses CRLF.
                streamWriter.Write(message.ToString().Replace(vbLf, vbCrLf))
            Finally
                If streamWriter IsNot Nothing Then streamWriter.Dispose()
            End Try
        Next

        ' Deletion runs only after every message has been saved, because an exception in the loop
        ' leaves the Using block first. Deletions are marked on the server and commit when
        ' Disconnect(True) sends QUIT.
        If CheckBox1.Checked AndAlso mailKensu > 0 Then
            For i = 0 To mailKensu - 1
                client.DeleteMessage(i)
            Next
        End If

        client.Disconnect(True)
        End Using

        Me.Cursor = Cursors.Default
        Label8.Text = ""

        Return mailKensu

    End Function
    ''' <summary>
    ''' For each ticked row, loads that date's diary if one exists and inserts the mail as RTF
    ''' before the marker text or at the end. It then saves the diary and counts the row in wCt1. A
    ''' diary that cannot be loaded is reported and skipped without saving or counting.
    ''' </summary>
    Private Sub POP3DataMergeSub(ByRef wCt1 As Integer)

        Dim StrWrkF1 As String
        Dim diaryExists As Boolean

        Me.Cursor = Cursors.WaitCursor

        Application.DoEvents()

        wCt1 = 0

        For wCt As Integer = 0 To DataGridView1.RowCount - 1

            ' Only rows where ExtractMail succeeded can hold True here, since the others were made
            ' read-only with the tick False.
            If DataGridView1(0, wCt).Value = True Then

                ' Strips the separators from the yyyy/MM/dd date column and keeps six characters,
                ' the yyyyMM folder.
                StrWrkF1 = TALNOREL_Path & DataGridView1(1, wCt).Value.ToString.Replace("/", "").Replace("-", "").Substring(0, 6)

                If System.IO.Directory.Exists(StrWrkF1) = False Then
                    System.IO.Directory.CreateDirectory(StrWrkF1)
                End If

                Using rtfbx As New RichTextBox

                    ' When no diary exists for the date, rtfbx stays empty and the imported mail
                    ' becomes the whole entry.
                    diaryExists = DiaryDataCheck(DataGridView1.Item(1, wCt).Value)
                    If diaryExists Then
                        Try
                            With New DiaryReadWrite
                                .diaryLoad(rtfbx, rtfFile, datFile)
                            End With
                        Catch ex As Exception
                            rtfbx.Text = ".....読み込みできませんでした"
                            MsgBox(DataGridView1(1, wCt).Value & "の日記を読み込みできませんでした", MsgBoxStyle.Exclamation, "徒然Diary.NX")
                            ' Continue For leaves the Using block, so this row's RichTextBox is
                            ' disposed and nothing is saved for it.
                            Continue For
                        End Try
                    End If

                    Using rtfbx2 As New RichTextBox

                        ' When the option is set, the subject goes first and ends with a line
                        ' break, so the body starts on the next line.
                        If CheckBox2.Checked Then
                            rtfbx2.SelectionStart = 0
                            rtfbx2.SelectionLength = 0
                            rtfbx2.SelectedText = _
                                DataGridView1(2, wCt).Value & IIf(DataGridView1(2, wCt).Value.ToString.EndsWith(vbCrLf), "", vbCrLf)
                        End If

                        rtfbx2.SelectionStart = rtfbx2.Text.Length
                        rtfbx2.SelectionLength = 0
                        rtfbx2.SelectedText = DataGridView1(3, wCt).Value
                        ' The whole inserted text, subject included, gets the diary font before it
                        ' is copied out as RTF.
                        rtfbx2.SelectAll()
                        Using selFont As New Font(fontName1, fontSize1)
                            rtfbx2.SelectionFont = selFont
                        End Using
                        rtfbx2.SelectionLength = 0

                        ' InStr is 1-based and returns 0 when the marker is absent. The insertion
                        ' point is therefore just before the marker when it exists, or the end of
                        ' the text when it does not.
                        Dim wStr As Integer = InStr(1, rtfbx.Text, "=====" & "###" & "%%%")
                        rtfbx.SelectionStart = IIf(wStr = 0, Len(rtfbx.Text), wStr - 1)
                        rtfbx.SelectionLength = 0
                        rtfbx.SelectedRtf = rtfbx2.Rtf

                    End Using

                    With New DiaryReadWrite
                        .diarySave(rtfbx, cryptSw, rtfFile, datFile)
                    End With

                    '保存完了

                    wCt1 = wCt1 + 1

                End Using

            End If

        Next

        Me.Cursor = Cursors.Default

        ' The message shows the number of diaries saved, not the number of rows ticked.
        If wCt1 > 0 Then
            MsgBox(wCt1 & "件のデータを取り込みました", MsgBoxStyle.Information, "徒然Diary.NX")
        Else
            MsgBox("取り込むメールは選択されていません", MsgBoxStyle.Information, "徒然Diary.NX")
        End If

    End Sub

    '#### ヘルプボタン制御 ###############################################################################
    Private Sub HelpBtn_MouseEnter(sender As Object, e As EventArgs) Handles HelpBtn.MouseEnter
        ' The ErrorImage and InitialImage properties hold the hover and normal button images.
        HelpBtn.Image = HelpBtn.ErrorImage
    End Sub

    Private Sub HelpBtn_MouseLeave(sender As Object, e As EventArgs) Handles HelpBtn.MouseLeave
        HelpBtn.Image = HelpBtn.InitialImage
    End Sub

    Private Sub HelpBtn_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HelpBtn.MouseClick

        Dim Hlp As New TRZR_Help.NX.frmHelp
        ' The help window opens at the anchor for this import screen and is owned by this form.
        Hlp.cmdLinkAddress = "Input.htm#0205"
        Hlp.Show(Me)

    End Sub

End Class
End Namespace
