Imports System.IO
Imports System.Xml
Namespace SyviLia.NX

Module Md顔文字

    Public FaceXmlFile As String
    Public xmlFaDoc As XmlDocument
    Public xmlFaRoot As XmlElement
    Public FaceMarkString() As String
    Public FaceMarkYomi() As String
    Public FaceMarkDisplay() As String

    Public Sub faceXmlInitializeSub()
        xmlFaDoc = New XmlDocument
        ' An existing file is never overwritten: the bundled template is copied if present,
        ' otherwise an empty 顔文字Root document is written.
        If Not File.Exists(FaceXmlFile) Then
            Try
                If File.Exists(Application.StartupPath & "\faceXmlFile_org.xml") Then
                    xmlFaDoc.Load(Application.StartupPath & "\faceXmlFile_org.xml")
                Else
                    Dim file_str As String = "<?xml version='1.0' encoding='shift_jis'?><顔文字Root></顔文字Root>"
                    xmlFaDoc.LoadXml(file_str)
                End If
                xmlFaDoc.Save(FaceXmlFile)
            Catch ex As System.Xml.XmlException
                MsgBox("顔文字XMlの初期化の際にエラーが発生しました。" & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然メモ")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' With ALL "yes" every entry is kept, with "no" only those whose 表示 text is exactly "True";
    ''' any other value keeps none. True is returned even when nothing is kept, and the arrays are
    ''' then Nothing.
    ''' </summary>
    Public Function FaceXmlFileRead(ByVal ALL As String) As Boolean
        Dim FaceImp As String = ""
        FaceMarkString = Nothing
        FaceMarkYomi = Nothing
        FaceMarkDisplay = Nothing
        If File.Exists(FaceXmlFile) Then
            Try
                xmlFaDoc = New XmlDocument
                xmlFaDoc.Load(FaceXmlFile)
                xmlFaRoot = xmlFaDoc.DocumentElement
                If xmlFaRoot.ChildNodes.Count > 0 Then
                    Dim n As Integer = -1
                    For Each xmlElm As XmlElement In xmlFaRoot.ChildNodes
                        If xmlElm.Item("表示") IsNot Nothing Then
                            FaceImp = xmlElm.Item("表示").InnerText
                        Else
                            ' A missing 表示 element counts as "True", so it is shown when ALL is
                            ' "no".
                            FaceImp = "True"
                        End If
                        ' Example: entries with 表示 "True", "False" and none, read with ALL "no",
                        ' keep the first and third, and n ends at 1.
                        If ALL = "yes" Or (ALL = "no" And FaceImp = "True") Then
                            n = n + 1
                            ' The arrays grow by one slot for each kept entry, so their length
                            ' always equals n + 1.
                            ReDim Preserve FaceMarkString(n)
                            ReDim Preserve FaceMarkYomi(n)
                            ReDim Preserve FaceMarkDisplay(n)
                            ' Tabs are removed from the face mark and its reading; 顔文字 and 読み are
                            ' required, and a missing one ends the read in the Catch.
                            FaceMarkString(n) = xmlElm.Item("顔文字").InnerText.Replace(vbTab, "")
                            FaceMarkYomi(n) = xmlElm.Item("読み").InnerText.Replace(vbTab, "")
                            ' The raw 表示 text is stored, not a Boolean.
                            FaceMarkDisplay(n) = FaceImp
                        End If
                    Next
                End If
                Return True
            Catch ex As Exception
                ' Every failure leaves xmlFaDoc as Nothing, so code using it after a False result
                ' must check it.
                xmlFaDoc = Nothing
                MsgBox("顔文字ファイルが壊れているようです。処理を継続することができません。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然メモ")
                Return False
            End Try
        Else
            xmlFaDoc = Nothing
            MsgBox("顔文字用XMLファイルが見つからないためこの処理を行うことはできません。", MsgBoxStyle.Critical, "徒然メモ")
            Return False
        End If
    End Function

    '顔文字をインサートする関数
    Public Sub InsertFaceMarkIntoRtbSub(ByVal txt As String)
        ' When getRtbActiveCtl yields Nothing, a prompt asking the user to place the cursor in the
        ' input area is shown instead.
        Dim rtbActive As Object = getRtbActiveCtl()
        If rtbActive IsNot Nothing Then
            Dim RT As RichTextBox = CType(rtbActive, RichTextBox)
            ' Setting SelectedText replaces the current selection, or inserts at the caret when
            ' nothing is selected; Focus then returns keyboard input to the box.
            RT.SelectedText = txt
            RT.Focus()
        Else
            MsgBox("マウスカーソルを入力域に置いて下さい", MsgBoxStyle.Information, "徒然メモ")
        End If
    End Sub

End Module
End Namespace
