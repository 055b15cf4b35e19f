' Keeps one day's schedule in a set of shared parallel tables (title, start time, end time, color,
' done flag) and stores it as one encoded file per day. Each change first reloads the day:
' YoteiReadFunction decodes the file into tab-separated lines, and ScheduleExtendFunction spreads
' those lines into the tables and returns the entry count. The add, update and delete routines
' then edit the tables, and the add and update routines reorder them with torokuSortSub.
' ScheduleWriteEngineSub then rebuilds the tagged text with DataBuildFunction and hands it to
' enCryptSub, so the tables only ever hold the last day loaded.
Imports System.IO
Imports System.Text
Namespace GarroNor.NX


Module MdスケジュールReadWrite

    'スケジュールの追加
    Public Sub ScheduleAddSub(ByVal yyyymmddw As Date, ByVal Time1 As String, ByVal Time2 As String, ByVal Title As String, ByVal color As Integer, ByVal kickData As String, ByVal kanryoFlag As Integer)
        ' kensu is the number of entries already stored for that day; for a day with no file it is
        ' 0 and the tables hold a single empty slot.
        Dim kensu As Integer = ScheduleExtendFunction(YoteiReadFunction(yyyymmddw))

        ' Growing every table to upper bound kensu adds exactly one slot at index kensu, e.g. 3
        ' stored entries give indexes 0 to 3 with the new one at 3.
        ReDim Preserve sTimeTbl(kensu)
        ReDim Preserve sTimeTbl2(kensu)
        ReDim Preserve sTitleTbl(kensu)
        ReDim Preserve sColorTbl(kensu)
        ReDim Preserve sKanryoFlagTbl(kensu)

        'スケジュールの追加
        sTimeTbl(kensu) = Time1
        sTimeTbl2(kensu) = Time2
        sTitleTbl(kensu) = Title
        sColorTbl(kensu) = color
        sKanryoFlagTbl(kensu) = kanryoFlag
        ' The sort takes a count, not an upper bound, so kensu is bumped to include the new entry
        ' before sorting.
        kensu += 1
        torokuSortSub(kensu)

        'ファイル書き込み
        ScheduleWriteEngineSub(yyyymmddw.ToString("yyyy/MM/dd"))

    End Sub

    'スケジュールの更新
    Public Sub ScheduleUpdateSub(ByVal yyyymmddw As Date, ByVal pos As Integer, ByVal Time1 As String, ByVal Time2 As String, ByVal Title As String, ByVal color As Integer, ByVal kickData As String, ByVal kanryoFlag As Integer)
        ' The day is reloaded so pos refers to the order currently on disk; after the sort the
        ' edited entry may sit at another index.
        Dim kensu As Integer = ScheduleExtendFunction(YoteiReadFunction(yyyymmddw))

        'スケジュールの追加
        sTimeTbl(pos) = Time1
        sTimeTbl2(pos) = Time2
        sTitleTbl(pos) = Title
        sColorTbl(pos) = color
        sKanryoFlagTbl(pos) = kanryoFlag
        torokuSortSub(kensu)

        'ファイル書き込み
        ScheduleWriteEngineSub(yyyymmddw.ToString("yyyy/MM/dd"))
    End Sub

    'スケジュールの更新
    Public Sub ScheduleUpdateSub4(ByVal yyyymmddw As Date, ByVal pos As Integer, ByVal dKubun As Integer, ByVal Title As String)
        Dim kensu As Integer = ScheduleExtendFunction(YoteiReadFunction(yyyymmddw))

        'スケジュールの追加
        Select Case dKubun
            Case 1
                sTimeTbl(pos) = Title
            Case 2
                sTimeTbl2(pos) = Title
            Case 3
                sTitleTbl(pos) = Title
            Case 4
                sColorTbl(pos) = Title
            Case 6
                ' Case 6 ignores Title and flips the done flag: 0 becomes 1, and any other value
                ' becomes 0.
                sKanryoFlagTbl(pos) = IIf(sKanryoFlagTbl(pos) = 0, 1, 0)
        End Select
        torokuSortSub(kensu)

        'ファイル書き込み
        ScheduleWriteEngineSub(yyyymmddw.ToString("yyyy/MM/dd"))
    End Sub

    'スケジュールの削除
    Public Sub ScheduleDeleteSub(ByVal yyyymmddw As Date, ByVal row As Integer)
        Dim kensu As Integer = ScheduleExtendFunction(YoteiReadFunction(yyyymmddw))

        ' Entries after row are shifted down one place, overwriting row, and the last slot keeps a
        ' stale copy; e.g. with 3 entries and row 0, slot 1 moves to 0 and slot 2 to 1.
        For CNT As Integer = row To kensu - 2
            ' An empty title marks the end of real data, so shifting stops there.
            If sTitleTbl(CNT + 1) = "" Then
                Exit For
            Else
                sTitleTbl(CNT) = sTitleTbl(CNT + 1)
                sColorTbl(CNT) = sColorTbl(CNT + 1)
                sTimeTbl(CNT) = sTimeTbl(CNT + 1)
                sTimeTbl2(CNT) = sTimeTbl2(CNT + 1)
                sKanryoFlagTbl(CNT) = sKanryoFlagTbl(CNT + 1)
            End If
        Next
        kensu -= 1
        ' Only the title table is cut back, which is enough because the writer loops to the upper
        ' bound of sTitleTbl; with no entries left it becomes one empty slot, which the writer
        ' treats as an empty day.
        If kensu = 0 Then
            ReDim sTitleTbl(0)
            sTitleTbl(0) = ""
        Else
            ReDim Preserve sTitleTbl(kensu - 1)
        End If
        'ファイル書き込み
        ScheduleWriteEngineSub(yyyymmddw.ToString("yyyy/MM/dd"))
    End Sub

    'スケジュールファイルの書き込みエンジン
    Public Sub ScheduleWriteEngineSub(ByRef ymdW As String)
        If IO.Directory.Exists(MySchedulePath) Then

            ' The slash-separated date becomes eight digits; its first six (year and month) name
            ' the month folder and the whole string names the .dat file, matching the path
            ' YoteiReadFunction builds.
            Dim wkStr As String = Replace(ymdW, "/", "")

            Dim wkPath As String = MySchedulePath & "\" & wkStr.Substring(0, 6) & "\"
            Dim wkfName As String = wkPath & wkStr & ".dat"
            ' The old file is removed first, so a day with no entries ends up with no file at all.
            If IO.File.Exists(wkfName) Then
                IO.File.Delete(wkfName)

            End If

            ' An empty first title is the marker ScheduleExtendFunction and ScheduleDeleteSub
            ' leave for a day with no entries.
            If sTitleTbl(0) <> "" Then
                If IO.Directory.Exists(wkPath) = False Then
                    IO.Directory.CreateDirectory(wkPath)
                End If
                Dim wkData As String = ""
                For CNT As Integer = 0 To sTitleTbl.GetUpperBound(0)
                    ' Every slot up to the upper bound of sTitleTbl is written, the other tables
                    ' are read at the same index, and the kick field is always written empty.
                    wkData &= DataBuildFunction(sTitleTbl(CNT), _
                                                sTimeTbl(CNT), _
                                                sTimeTbl2(CNT), _
                                                sColorTbl(CNT), _
                                                "", _
                                                sKanryoFlagTbl(CNT))
                Next
                enCryptSub(wkData, wkfName)
                Exit Sub
            Else
                '内容がなかったなら空フォルダを削除
                If IO.Directory.GetFiles(wkPath).Length = 0 Then
                    IO.Directory.Delete(wkPath, True)
                End If
                Exit Sub
            End If
        Else
            ' When the schedule root is missing the user may retry, which calls this routine again
            ' with the same date, or give up, in which case the change is not saved.
            Select Case MsgBox("フォルダ「" & MySchedulePath & "」が見つからないためデータを書き込みできませんでした。" & vbCrLf & vbCrLf & _
                               "書き込みを再試行する場合は「はい」、" & vbCrLf & _
                               "マイスケジュールを閉じる場合は「いいえ」をクリックして下さい。", _
                                MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground)
                Case MsgBoxResult.Yes
                    ScheduleWriteEngineSub(ymdW)
                Case Else
                    Exit Sub
            End Select
        End If
    End Sub

    'スケジュールデータの構築
    Public Function DataBuildFunction(ByVal title As String, ByVal time1 As String, ByVal time2 As String, ByVal color As Integer, ByVal kick As String, ByVal kanryo As Integer) As String
        ' Each entry becomes a block of tag lines, each followed by its value line, ending with a
        ' blank line; YoteiReadFunction recognizes these tags by their first six characters.
        Dim ans As String = "##title" & vbCrLf & _
                            title & vbCrLf & _
                            "##color" & vbCrLf & _
                            color & vbCrLf & _
                            "##time" & vbCrLf & _
                            time1 & vbCrLf & _
                            "##tim2" & vbCrLf & _
                            time2 & vbCrLf & _
                            "##kida" & vbCrLf & _
                            kick & vbCrLf & _
                            "##kanr" & vbCrLf & _
                            kanryo & vbCrLf & vbCrLf
        Return ans
    End Function

    'ファイル群の内容をすべてデータへ抽出
    Public Sub YoteiFileReadSub(ByVal Tuki As Integer, ByVal Kensu As Integer)
        ' The loop is inclusive, so Kensu is the last index read, not a count; each slot of
        ' scheduleData gets the tab-separated text for the matching yyyymmdd date.
        For CNT As Integer = 0 To Kensu
            scheduleData(Tuki, CNT) = YoteiReadFunction(yyyymmdd(Tuki, CNT))
        Next
    End Sub

    'ファイルの内容をデータへ抽出
    Public Function YoteiReadFunction(ByVal dataDate As Date) As String
        Dim folderPath As String = dataDate.ToString("yyyyMM")
        Dim fName As String = dataDate.ToString("yyyyMMdd") & ".dat"
        Dim enFile As String = MySchedulePath & "\" & folderPath & "\" & fName
        ' doCryptSub2 fills the shared dataArray with the decoded lines, or leaves it Nothing when
        ' the file is missing or empty, which makes the result an empty string.
        doCryptSub2(enFile)
        Dim ans As String = ""

        If IsArray(dataArray) Then
            'データ抽出用のテキストビルダーを用意
            Dim tempdata As New Text.StringBuilder("")
            Dim wkTitle As String = ""
            Dim wkTimeS As String = ""
            Dim wkTimeE As String = ""
            Dim wkColor As Integer = 0
            Dim wkKanryo As Integer = 0

            ' CNT is advanced both by the loop and by each tag, so a tag's value line is consumed
            ' with it and never examined as a tag.
            Dim CNT As Integer = -1
            Do Until CNT >= dataArray.GetUpperBound(0)
                CNT += 1
                Select Case Left(dataArray(CNT), 6)
                    Case "##titl"
                        ' An entry is emitted only when the next title tag arrives, so its fields
                        ' may come in any order after the title, and a block with no title line is
                        ' dropped; output lines hold title, start, end, color, an empty kick field
                        ' and the done flag, separated by tabs.
                        If wkTitle <> "" Then
                            If tempdata.ToString <> "" Then tempdata.Append(vbCrLf)
                            tempdata.Append(wkTitle & vbTab & _
                                            wkTimeS & vbTab & _
                                            wkTimeE & vbTab & _
                                            wkColor & vbTab & _
                                            vbTab & _
                                            wkKanryo)
                            wkTitle = ""
                            wkTimeS = ""
                            wkTimeE = ""
                            wkColor = 0
                            wkKanryo = 0
                        End If

                        CNT += 1
                        wkTitle = dataArray(CNT)
                    Case "##time"
                        CNT += 1
                        wkTimeS = dataArray(CNT)
                    Case "##tim2"
                        CNT += 1
                        wkTimeE = dataArray(CNT)
                    Case "##colo"
                        CNT += 1
                        Dim wkInt As Integer = dataArray(CNT)
                        ' Color numbers above 6 fall back to 0.
                        wkColor = IIf(wkInt > 6, 0, wkInt)
                    Case "##kanr"
                        ' A value line that cannot be converted, such as an empty one, leaves the
                        ' flag at 0 instead of failing the read.
                        Try
                            CNT += 1
                            wkKanryo = dataArray(CNT)
                        Catch ex As Exception
                        End Try
                End Select
            Loop
            ' The last entry has no following title tag, so it is flushed here.
            If wkTitle <> "" Then
                If tempdata.ToString <> "" Then tempdata.Append(vbCrLf)
                tempdata.Append(wkTitle & vbTab & _
                                wkTimeS & vbTab & _
                                wkTimeE & vbTab & _
                                wkColor & vbTab & _
                                vbTab & _
                                wkKanryo)

            End If
            ans = tempdata.ToString
            tempdata = Nothing
        End If

        Return ans
    End Function

    'スケジュールデータの展開
    Public Function ScheduleExtendFunction(ByVal sData As String) As Integer
        Dim ans As Integer
        'テキストファイルを読み込む
        If sData <> "" Then
            ' One line per entry, with fields split by tab in the order YoteiReadFunction writes
            ' them.
            Dim HairetuSahrd() As String = Split(sData, vbCrLf)
            ReDim sTitleTbl(HairetuSahrd.GetUpperBound(0))
            ReDim sTimeTbl(HairetuSahrd.GetUpperBound(0))
            ReDim sTimeTbl2(HairetuSahrd.GetUpperBound(0))
            ReDim sColorTbl(HairetuSahrd.GetUpperBound(0))
            ReDim sKanryoFlagTbl(HairetuSahrd.GetUpperBound(0))

            For CNT As Integer = 0 To HairetuSahrd.GetUpperBound(0)
                Dim wkData() As String = Split(HairetuSahrd(CNT), vbTab)
                ' Padding to six fields keeps indexes 1 to 5 valid for short lines; index 4, the
                ' kick field, is not loaded.
                ReDim Preserve wkData(5)

                sTitleTbl(CNT) = wkData(0)
                sTimeTbl(CNT) = wkData(1)
                sTimeTbl2(CNT) = wkData(2)
                sColorTbl(CNT) = wkData(3)
                sKanryoFlagTbl(CNT) = wkData(5)

            Next
            ' The count returned is the number of lines, e.g. two CRLF-joined lines give 2.
            ans = HairetuSahrd.GetUpperBound(0) + 1
        Else
            ' An empty day still gets one slot in each table, with an empty title as the
            ' no-entries marker.
            ReDim sTitleTbl(0)
            ReDim sTimeTbl(0)
            ReDim sTimeTbl2(0)
            ReDim sColorTbl(0)
            ReDim sKanryoFlagTbl(0)
            sTitleTbl(0) = ""
            ans = 0
        End If
        Return ans
    End Function

    'データのソート
    Public Sub torokuSortSub(ByVal kensu As Integer)
        ' Exchange sort: for each slot, any later entry with a smaller key is swapped into it, so
        ' after pass CNT the slot holds the smallest remaining key. The key is start time followed
        ' by title, compared as text, e.g. "09:00B" sorts before "10:00A", and equal times fall
        ' back to title order.
        For CNT = 0 To kensu - 1
            If CNT + 1 <= kensu - 1 Then
                For sort_cnt = CNT + 1 To kensu - 1
                    If sTimeTbl(CNT) & sTitleTbl(CNT) > sTimeTbl(sort_cnt) & sTitleTbl(sort_cnt) Then
                        Dim wkTime1 As String = sTimeTbl(CNT)
                        Dim wkTime2 As String = sTimeTbl2(CNT)
                        Dim wkTitle As String = sTitleTbl(CNT)
                        Dim wkColor As Integer = sColorTbl(CNT)
                        ' All five tables are swapped together so each index still describes one
                        ' entry.
                        Dim wkCKanryo As String = sKanryoFlagTbl(CNT)
                        sTimeTbl(CNT) = sTimeTbl(sort_cnt)
                        sTimeTbl2(CNT) = sTimeTbl2(sort_cnt)
                        sTitleTbl(CNT) = sTitleTbl(sort_cnt)
                        sColorTbl(CNT) = sColorTbl(sort_cnt)
                        sKanryoFlagTbl(CNT) = sKanryoFlagTbl(sort_cnt)
                        sTimeTbl2(sort_cnt) = wkTime2
                        sTimeTbl(sort_cnt) = wkTime1
                        sTitleTbl(sort_cnt) = wkTitle
                        sColorTbl(sort_cnt) = wkColor
                        sKanryoFlagTbl(sort_cnt) = wkCKanryo

                    End If
                Next
            End If
        Next
    End Sub

End Module
End Namespace
