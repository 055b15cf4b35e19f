Namespace LorraRia
Public Class AutoEllipsis
    Private orgText As String            '元の表示文字列
    Private orgFont As Drawing.Font     '元のフォント
    Private tarWidth As Integer          '打ち切る幅
    Private Cntrl As Windows.Forms.Control

    Sub New(ByVal PorgText As String, ByVal PorgFont As Drawing.Font,
              ByVal PtarWidth As Integer, ByRef Pcntrl As Windows.Forms.Control)
        orgText = PorgText
        orgFont = PorgFont
        tarWidth = PtarWidth
        Cntrl = Pcntrl

    End Sub

    '次にこのクラスのプロパティで取得する．

    Public ReadOnly Property AutoEllipsisPro() As String
        Get
            Return AutoEllipsisEngine()
        End Get
    End Property

    ''' <summary>
    ''' Finds the first prefix that no longer fits tarWidth once "..." is appended, measured in
    ''' pixels with orgFont, and returns the prefix one character shorter plus "...". For example,
    ''' if "ab..." fits but "abc..." does not, Len1 stops at 2 and "ab..." is returned.
    ''' </summary>
    Private Function AutoEllipsisEngine()
        Dim Len1 As Integer
        Dim Flg As Boolean = False

        'Name:AutoEllipsisEngine
        'Content:Autoellipsis function
        'Argument:target String,Font,Width
        'Return:string
        Dim pictureBox1 As New Windows.Forms.PictureBox

        ' A temporary PictureBox supplies the Graphics used for MeasureString, and it is disposed
        ' right after the Using block.
        Using g As Drawing.Graphics = pictureBox1.CreateGraphics
            If orgText.Length > 0 Then
                For Len1 = 0 To Len(orgText) - 1
                    If g.MeasureString(orgText.Substring(0, Len1 + 1) + "...", orgFont).Width > tarWidth Then
                        Flg = True
                        Exit For
                    End If
                Next
                ' Text that fits whole is returned unchanged, even when its ellipsised form would
                ' not fit; empty text is also returned unchanged.
                If Flg AndAlso g.MeasureString(orgText, orgFont).Width <= tarWidth Then Flg = False
            End If
        End Using
        pictureBox1.Dispose()
        If Flg Then
            Return orgText.Substring(0, Len1) + "..."
        Else
            Return orgText
        End If
    End Function
End Class
End Namespace
