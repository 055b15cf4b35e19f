' Splits a raw message string at its first blank CRLF line into headers and body, then reads a
' single header line, decodes Base64 encoded-words in header text, or picks the first text/plain
' part of a multipart message. The functions share no state, and each one parses the whole message
' again. GetMultipartHeader runs GetHeader on every part. HeaderDecode works on its own and is
' meant for a header line returned by GetHeader, for example the result of GetHeader(mail,
' "Subject").
Option Strict On
Namespace ZenmeVan.NX
Module Mail

    '------------------------------------------------------------
    '   メールから本文を取得する
    '
    '   メールのヘッダとメール本文を分割し、
    '   メール本文を返す
    '------------------------------------------------------------
    Function GetBody(mail As String) As String
        'ヘッダと本文とに分ける
        Dim r As New System.Text.RegularExpressions.Regex _
            ("^(?<header>.*?)\r\n\r\n(?<body>.*)$", _
             Text.RegularExpressions.RegexOptions.Singleline)
        ' Singleline lets the dots cross line breaks, and the lazy header group stops at the first
        ' CRLF CRLF. When the message has no blank line the match fails, its groups are "", and
        ' GetBody returns "".
        Dim m As System.Text.RegularExpressions.Match = r.Match(mail)

        ' The greedy body keeps any later blank lines, so "A: b\r\n\r\nhi\r\n\r\nx" gives
        ' "hi\r\n\r\nx".
        Return m.Groups("body").Value
    End Function


    '------------------------------------------------------------
    '   メールから指定されたヘッダーを取得する
    '
    '   メールのヘッダとメール本文を分割し、
    '   メールのヘッダから指定された項目の値を返す
    '   エンコード、改行されているヘッダーは正規化されて返される
    '   指定されたヘッダーがない時は""が返される
    '
    '   例）日付のヘッダーを取得する
    '       GetHeader(mail, "Date")
    '
    '   参考：ヘッダの例
    ' MIME-Version: 1.0
    ' Received: by 10.150.58.11 with HTTP; Wed, 8 Feb 2006 02:56:54 -0800 (PST)
    ' Message-ID: <1527167d0602080256x94dfb82y73d4ca82cf1d8fa4@mail.gmail.com>
    ' Date: Wed, 8 Feb 2006 19:56:54 +0900
    ' From: =?ISO-2022-JP?B?GyRCIVo1OjlOMH4lcyU5JWglISEbKEI=?= <dodo@example.com>
    ' To: you@example.com
    ' Subject: =?ISO-2022-JP?B?GyRCSjg0JCQkc0lWJGskPiRGO1ckXSRIJEQkJCQkJCQkJCQhGyhC?=
    '  =?ISO-2022-JP?B?GyRCJCQkJCQkJCQkJCQkJCQkJCQkJCQkGyhC?=
    ' Content-Type: multipart/alternative;
    '  boundary="----=_Part_103136_18264128.1139361415011"
    '
    '------------------------------------------------------------
    Function GetHeader(mail As String, name As String) As String
        'エンコードされたヘッダの改行を処理して正規化する
        '（「CR LF + 空白」は半角スペースに置き換える）
        mail = System.Text.RegularExpressions.Regex.Replace _
            (mail, "\r\n\.\.", vbCrLf & ".")
        ' Without a blank line "" is returned. p is where that line starts, so the header below
        ' leaves out the separator.
        Dim p As Integer = mail.IndexOf(vbCrLf & vbCrLf)
        If p < 0 Then Return ""
        Dim header As String = mail.Substring(0, p)
        ' Continuation lines are joined with a single space, so "Subject: a\r\n b" becomes
        ' "Subject: a b". Because the header was cut at the first blank line, the match never runs
        ' into the body.
        header = System.Text.RegularExpressions.Regex.Replace _
            (header, "\r\n\s+", " ")

        ' The match ignores case and needs the colon, so "Date" finds "DATE: ..." but not
        ' "Date-Received: ...".
        name = name.ToLower & ":"

        ' The whole line comes back in its original case, name included, so callers get "Subject:
        ' ..." rather than just the value. On duplicate headers the first one wins.
        For Each line As String In header.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            If line.ToLower.StartsWith(name) Then
                Return line 'Subject: 文字列
            End If
        Next

        Return "" 'ヘッダが見つからなかった
    End Function


    '------------------------------------------------------------
    '   メールのヘッダーをデコードする
    '
    '   エンコードされているヘッダーを、
    '   デコードして返す
    '
    '   参考）以下のようにエンコードされているヘッダーをデコードする
    '           Subject: =?ISO-2022-JP?B?GyRCSjg0JCQkc0lWJGskPiRGO1ckXSRIJEQkJCQkJCQkJCQhGyhC?=
    '                    =?ISO-2022-JP?B?GyRCJCQkJCQkJCQkJCQkJCQkJCQkJCQkGyhC?=
    '
    '------------------------------------------------------------
    Function HeaderDecode(encodedtext As String) As String
        ' Output is built from left to right while the input is used up one encoded-word at a
        ' time.
        Dim decodedText As String = "" 'デコードされた文字列

        'エンコードされる文字列がなくなるまで繰り返す
        Do While encodedtext <> ""
            '文字列を「ASCII文字列」と、「エンコードされた文字列」に分ける
            Dim r As New System.Text.RegularExpressions.Regex _
                ("^(?<preascii>.*?)" & _
                   "(?:=\?(?<charset>.+?)\?(?<encoding>.+?)" & _
                   "\?(?<encodedtext>.+?)\?=)" & _
                "(?<postascii>.*?)$")
            ' Without Singleline, text with a line feed in the middle does not match and is passed
            ' through as-is. For "x =?cs?B?AAA?= y" the groups are preascii "x " and postascii "
            ' y", and the loop then works on " y". A space between two adjacent encoded-words is
            ' therefore kept as preascii.
            Dim m As System.Text.RegularExpressions.Match = r.Match(encodedtext)

            'エンコードされた文字列が見つからなかった時は、エンコードされた文字列は、ASCII文字列である
            If (m.Groups("charset").Value = "" OrElse _
                m.Groups("encoding").Value = "") OrElse _
                m.Groups("encodedtext").Value = "" Then
                ' This branch also ends the loop on the last plain remainder. Empty input never
                ' enters the loop and returns "".
                decodedText = decodedText & encodedtext
                encodedtext = "" 'ループを抜ける
            Else
                'エンコードされた文字列の前のASCII文字列を付け加える
                decodedText = decodedText & m.Groups("preascii").Value

                'Base64で文字列をエンコードしているか調べる
                If m.Groups("encoding").Value = "B" Then
                    'Base64のデコード
                    Dim chars() As Char = m.Groups("encodedtext").Value.ToCharArray
                    ' Text that is not valid Base64 makes FromBase64CharArray throw. An unknown
                    ' charset name makes GetEncoding throw. Neither is caught here.
                    Dim bytes() As Byte = Convert.FromBase64CharArray(chars, 0, chars.Length)
                    '文字列に変換
                    Dim str As String = System.Text.Encoding.GetEncoding(m.Groups("charset").Value).GetString(bytes)
                    decodedText = decodedText & str
                Else
                    'Base64でエンコードしていない時、ヘッダのエンコードはサポートされない
                    decodedText = decodedText & "=?" & m.Groups("charset").Value & "?" & m.Groups("encoding").Value & "?" & m.Groups("encodedtext").Value & "?="
                End If

                'まだエンコードされた文字列が残っている場合は繰り返す
                encodedtext = m.Groups("postascii").Value
            End If
        Loop

        ' Only the exact uppercase encoding "B" is decoded. "b", "Q" and the rest are rebuilt as
        ' their original =?...?= text.
        Return decodedText
    End Function


    '------------------------------------------------------------
    '   マルチパートから本文を抽出する
    '------------------------------------------------------------
    Function GetMultipartBody(mail As String) As String
        'ヘッダと本文とに分ける
        Dim r As New System.Text.RegularExpressions.Regex _
            ("^(?<header>.*?)\r\n\r\n(?<body>.*)$", _
             Text.RegularExpressions.RegexOptions.Singleline)
        ' This is the same header/body split as GetBody.
        Dim m As System.Text.RegularExpressions.Match = r.Match(mail)

        Dim header As String = m.Groups("header").Value
        Dim body As String = m.Groups("body").Value

        'バウンダリーを抽出する
        r = New System.Text.RegularExpressions.Regex _
            ("Content-Type:\s+multipart/.+;\s+boundary=""(?<boundary>.*?)""", _
             Text.RegularExpressions.RegexOptions.IgnoreCase)
        ' The pattern has no Singleline, so ".+" stays on one line, but "\s+" can cross a folded
        ' CRLF plus space, as in a Content-Type line continued by an indented boundary line. An
        ' unquoted boundary does not match.
        m = r.Match(header)

        ' An empty boundary covers both non-multipart mail and an unquoted boundary, and both end
        ' at the final return "".
        If m.Groups("boundary").Value <> "" Then
            Dim boundary As String = m.Groups("boundary").Value

            'バウンダリーでパートに分割し、本文を抽出する
            r = New System.Text.RegularExpressions.Regex( _
                "^.*?--" & System.Text.RegularExpressions.Regex.Escape(boundary) & "\r\n" & _
                    "(?:(?<multipart>.*?)--" & System.Text.RegularExpressions.Regex.Escape(boundary) & "-*\r\n)+" & _
                ".*?$", _
                System.Text.RegularExpressions.RegexOptions.Singleline)
            ' The preamble is skipped up to the first "--boundary\r\n". Each repetition of the
            ' group then captures one part up to the next boundary line, and "-*" lets the closing
            ' "--boundary--" end the last part. For "--B\r\nA\r\n--B\r\nC\r\n--B--\r\n" the
            ' captures are "A\r\n" and "C\r\n".
            m = r.Match(body)

            Dim mArray As New ArrayList
            Dim mCount As Integer = 0
            ' The text/plain test is a lowercase substring search over the whole part, so a match
            ' in either the part's headers or its content counts.
            For i As Integer = 0 To m.Groups("multipart").Captures.Count - 1
                'マルチパート
                If m.Groups("multipart").Captures(i).Value.ToLower.IndexOf("text/plain") >= 0 Then
                    mArray.Add(m.Groups("multipart").Captures(i).Value)
                    mCount = mCount + 1
                End If
            Next
            If mCount > 0 Then
                ' The returned part still starts with its own part headers. GetBody applied to it
                ' would strip them.
                Return mArray.Item(0).ToString  '一番最初を取得する
            Else
                Return ""
            End If
        End If

        Return "" 'マルチパートでない時は、本文が取得できなかった
    End Function

    'コンテンツヘッダーを取得する
    Function GetMultipartHeader(mail As String, name As String) As String
        'ヘッダと本文とに分ける
        Dim r As New System.Text.RegularExpressions.Regex("^(?<header>.*?)\r\n\r\n(?<body>.*)$", Text.RegularExpressions.RegexOptions.Singleline)
        Dim m As System.Text.RegularExpressions.Match = r.Match(mail)

        Dim header As String = m.Groups("header").Value
        Dim body As String = m.Groups("body").Value

        'バウンダリーを抽出する
        r = New System.Text.RegularExpressions.Regex("Content-Type:\s+multipart/.+;\s+boundary=""(?<boundary>.*?)""", Text.RegularExpressions.RegexOptions.IgnoreCase)
        m = r.Match(header)

        If m.Groups("boundary").Value <> "" Then
            Dim boundary As String = m.Groups("boundary").Value

            'バウンダリーでパートに分割し、指定されたヘッダーを抽出する
            r = New System.Text.RegularExpressions.Regex( _
                "^.*?--" & System.Text.RegularExpressions.Regex.Escape(boundary) & "\r\n" & _
                    "(?:(?<multipart>.*?)--" & System.Text.RegularExpressions.Regex.Escape(boundary) & "-*\r\n)+" & _
                ".*?$", _
                   System.Text.RegularExpressions.RegexOptions.Singleline)
            m = r.Match(body)

            Dim mArray As New ArrayList
            Dim mCount As Integer = 0
            For i As Integer = 0 To m.Groups("multipart").Captures.Count - 1
                'マルチパート
                If m.Groups("multipart").Captures(i).Value.ToLower.IndexOf("text/plain") >= 0 Then
                    ' GetHeader gives "" for a part with no blank line or without the header, but
                    ' that part is still counted. So if the first text/plain part lacks the
                    ' header, the result is "" even when a later part has it.
                    mArray.Add(GetHeader(m.Groups("multipart").Captures(i).Value, name))
                    mCount = mCount + 1
                End If
            Next
            If mCount > 0 Then
                ' The value is the whole header line from the part, name included.
                Return mArray.Item(0).ToString  '一番最初を取得する
            Else
                Return ""
            End If
        End If

        Return "" 'マルチパートでない時は、ヘッダーが取得できなかった
    End Function

End Module
End Namespace
