' Makes sure two XML data files exist and loads each into module-level state for the rest of the
' program. For each file, a missing file is first built from a default string and saved. The file
' is then read back from disk, and the document and its root element are kept. Any error shows a
' message box and returns early without assigning the root element.
Imports System.Drawing.Imaging
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Xml
Imports System.Text
Imports System.Windows.Forms
Namespace TalveVia.NX

Module Module1

    ''' <summary>
    ''' MoneyCatXmlファイルを初期化するサブ
    ''' </summary>
    Public Sub MoneyCatXmlInitializeSub()

        xmlDoc = New Xml.XmlDocument
        If System.IO.File.Exists(MoneyCatXmlFile) = False Then
            Try
                Dim xmlStr As String =
                    "<?xml version='1.0' encoding='shift_jis'?><Money分類Root>"
                ' Categories are flat elements, and a child names its parent through 親key; an
                ' empty 親key marks a top-level category, so 00004 sits under 00001.
                xmlStr += "<分類 key=""00001"" 親key="""">飲食費</分類>"
                xmlStr += "<分類 key=""00004"" 親key=""00001"">お昼代</分類>"
                xmlStr += "<分類 key=""00005"" 親key=""00001"">お菓子</分類>"
                xmlStr += "<分類 key=""00006"" 親key=""00001"">コーヒー</分類>"
                xmlStr += "<分類 key=""00002"" 親key="""">図書費</分類>"
                xmlStr += "<分類 key=""00003"" 親key="""">交通費</分類>"
                xmlStr += "</Money分類Root>"

                xmlDoc.LoadXml(xmlStr)

                xmlDoc.Save(MoneyCatXmlFile)

            Catch ex As Xml.XmlException
                MsgBox("MoneyCatXmlファイルの初期化の際にエラーが発生しました。" & vbCrLf & ex.ToString,
                    MsgBoxStyle.Critical, "徒然マネー")
                ' Returning here skips the load below, so this call never assigns xmlRoot.
                Exit Sub
            End Try
        End If

        Try
            ' Both paths load from disk, so a freshly created file is read back the same way as an
            ' existing one.
            xmlDoc.Load(MoneyCatXmlFile)

            'ルート要素の取得
            xmlRoot = xmlDoc.DocumentElement
        Catch ex As Exception
            MsgBox("MoneyCatXmlファイルが壊れているようです。" &
                "処理を続けることができません。" & vbCrLf & vbCrLf & ex.ToString,
                MsgBoxStyle.Exclamation, "徒然マネー")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' WalletXmlファイルを初期化するサブ
    ''' </summary>
    Public Sub WalletXmlInitializeSub()

        xmlDoc2 = New Xml.XmlDocument
        If System.IO.File.Exists(WalletXmlFile) = False Then
            Try
                Dim xmlStr As String =
                    "<?xml version='1.0' encoding='shift_jis'?>"
                ' The default wallet count of 1 matches the single wallet name that follows.
                xmlStr += "<財布Root>" &
                    "<財布数>1</財布数>" &
                    "<財布名>自分の財布</財布名>" &
                    "</財布Root>"

                xmlDoc2.LoadXml(xmlStr)

                xmlDoc2.Save(WalletXmlFile)

            Catch ex As Xml.XmlException
                MsgBox("財布Xmlファイルの初期化の際にエラーが発生しました。" & vbCrLf & ex.ToString,
                    MsgBoxStyle.Critical, "徒然マネー")
                Exit Sub
            End Try
        End If

        Try
            xmlDoc2.Load(WalletXmlFile)

            'ルート要素の取得
            xmlRoot2 = xmlDoc2.DocumentElement
        Catch ex As Exception
            MsgBox("財布Xmlファイルが壊れているようです。" &
                "処理を続けることができません。" & vbCrLf & vbCrLf & ex.ToString,
                MsgBoxStyle.Exclamation, "徒然マネー")
            Exit Sub
        End Try
    End Sub

End Module
End Namespace
