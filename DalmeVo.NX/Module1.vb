' Keeps the shared state for a date-keyed XML store: the loaded document and its root, the main
' forms, theme colors, and the arrays from the last read. xmlDocReadSub splits one entry's text
' into text and color lists, and xmlDocWriteSub adds, updates or removes an entry and recolors
' that day's cell on fmMain. XmlFileSaveSub writes the document back to kinenbiXmlFile. xmlDoc,
' xmlRoot and fmMain must be set before the read and write routines run. CornerRoundSub clips a
' form to rounded corners.
Imports System.Drawing.Drawing2D
Namespace DalmeVo.NX

Module Module1

    Public fmMain As frmMain
    Public fmAllList As frmAllList

    Public kinenbiXmlFile As String
    Public xmlDoc As Xml.XmlDocument
    Public xmlRoot As Xml.XmlElement
    Public xmlNode As Xml.XmlElement
    Public xmlText As Xml.XmlText

    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color
    Public DarkMode As Boolean

    Public dragData As String

    Public DataArray As String()     '0:内容, 1:色
    Public TextArray As String()
    Public ColorArray As String()
    Public MMDDSave As String

    ''' <summary>
    ''' Radius is the side of each arc's bounding square, so the corners curve with a 10-pixel
    ''' radius. The path uses the form's current Width and Height, so it must be rerun after a
    ''' resize.
    ''' </summary>
    Public Sub CornerRoundSub(ByRef Frm As Form)
        'フォームを角丸にする
        Dim Radius As Integer = 20

        Dim r As Rectangle
        Dim gp As GraphicsPath

        gp = New GraphicsPath()
        gp.StartFigure()
        'フォームの左上の角を円弧で描く
        r = New Rectangle(0, 0, Radius, Radius)
        gp.AddArc(r, 180, 90)
        gp.AddLine(Frm.Width - Radius, 0, Radius, 0)
        'フォーム上部
        'フォームの右上の角を円弧で描く
        r = New Rectangle(Frm.Width - Radius, 0, Radius, Radius)
        gp.AddArc(r, 270, 90)
        gp.AddLine(Frm.Width, Frm.Height - Radius, Frm.Width, Radius)
        'フォーム右
        'フォームの右下の角を円弧で描く
        r = New Rectangle(Frm.Width - Radius, Frm.Height - Radius, Radius, Radius)
        gp.AddArc(r, 0, 90)
        gp.AddLine(Radius, Frm.Height, Frm.Width - Radius, Frm.Height)
        'フォーム下
        'フォームの左下の角を円弧で描く
        r = New Rectangle(0, Frm.Height - Radius, Radius, Radius)
        gp.AddArc(r, 90, 90)
        gp.AddLine(0, Frm.Height - Radius, 0, Radius)
        'フォーム左
        gp.CloseFigure()
        Frm.Region = New Region(gp)
        gp.Dispose()
    End Sub

    ''' <summary>
    ''' Arrays are cleared first, so a date with no entry leaves all three as Nothing for the caller
    ''' to test.
    ''' </summary>
    Public Sub xmlDocReadSub(pMMDD As String)
        DataArray = Nothing
        TextArray = Nothing
        ColorArray = Nothing
        'xmlDataの読み込み
        xmlNode = CType(xmlDoc.SelectSingleNode("//記念日[@date='" & pMMDD & "']"), Xml.XmlElement)

        If Not xmlNode Is Nothing Then
            DataArray = xmlNode.FirstChild.Value.Split(CChar(vbTab))
            TextArray = DataArray(0).Split(CChar(","))
            ' With no tab-separated color part, one "0" is supplied per text item, up to five. For
            ' example, "A,B" gives DataArray(1) = "0,0", so ColorArray is {"0","0"}.
            If DataArray.GetUpperBound(0) = 0 Then
                ReDim Preserve DataArray(1)
                Select Case TextArray.GetUpperBound(0)
                    Case 0
                        DataArray(1) = "0"
                    Case 1
                        DataArray(1) = "0,0"
                    Case 2
                        DataArray(1) = "0,0,0"
                    Case 3
                        DataArray(1) = "0,0,0,0"
                    Case 4
                        DataArray(1) = "0,0,0,0,0"
                End Select
            End If
            ColorArray = DataArray(1).Split(CChar(","))
        End If
    End Sub

    ''' <summary>
    ''' pMMDD is read as two-digit month and day with one separator at index 2. For example, "03/15"
    ''' gives MM = 3 and DD = 15.
    ''' </summary>
    Public Sub xmlDocWriteSub(pMMDD As String, pTextColorString As String)
        Dim MM As Integer = CInt(pMMDD.Substring(0, 2))
        Dim DD As Integer = CInt(pMMDD.Substring(3, 2))
        'dataの書込み
        xmlNode = CType(xmlDoc.SelectSingleNode("//記念日[@date='" & pMMDD & "']"), Xml.XmlElement)

        ' A lone tab means both text and color are empty, so the entry is deleted instead of
        ' stored.
        If pTextColorString <> vbTab Then
            If xmlNode Is Nothing Then
                xmlNode = xmlDoc.CreateElement("記念日")
                Dim xmlAttb As Xml.XmlAttribute = xmlDoc.CreateAttribute("date")
                xmlAttb.Value = pMMDD
                xmlText = xmlDoc.CreateTextNode(pTextColorString)
                xmlNode.AppendChild(xmlText)
                xmlNode.Attributes.Append(xmlAttb)
                xmlRoot.AppendChild(xmlNode)
                ' Each month has its own grid of seven columns. Day 15 maps to row 14 \ 7 = 2 and
                ' column 14 Mod 7 = 0. Only newly created entries are tinted, because updates keep
                ' the existing color.
                fmMain.DataGridView1(MM - 1).Rows((DD - 1) \ 7).Cells((DD - 1) Mod 7).Style.BackColor = Color.Pink
            Else
                xmlNode.InnerText = pTextColorString
            End If
        Else
            If Not xmlNode Is Nothing Then
                xmlRoot.RemoveChild(xmlNode)
            End If
            fmMain.DataGridView1(MM - 1).Rows((DD - 1) \ 7).Cells((DD - 1) Mod 7).Style.BackColor = CType(IIf(DarkMode, Color.Black, Color.White), Color)
        End If
        ' Clears the shared node references so a later call cannot reuse this entry.
        xmlNode = Nothing
        xmlText = Nothing
    End Sub

    Public Sub XmlFileSaveSub()
        Try
            ' The file's attributes are reset first, so a read-only file can still be overwritten.
            If IO.File.Exists(kinenbiXmlFile) Then
                '読み取り専用属性を解除
                IO.File.SetAttributes(kinenbiXmlFile, IO.FileAttributes.Normal)
                'アーカイブ
                IO.File.SetAttributes(kinenbiXmlFile, IO.FileAttributes.Archive)
            End If
            xmlDoc.Save(kinenbiXmlFile)
        Catch ex As Xml.XmlException
            MsgBox("XMLファイルの更新の際にエラーが発生しました。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical)
            Exit Sub
        End Try
    End Sub
End Module
End Namespace
