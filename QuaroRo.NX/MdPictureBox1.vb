' Dims a picture box's image while the mouse is over it and restores it on leave, showing a click
' hint in the toolbar label meanwhile. MouseEnter keeps an undimmed copy in the shared tempImage
' and MouseLeave puts it back, so the two work as a pair; both do nothing while DispReadyFlag is
' set.
Imports System.Windows.Forms
Imports LorraRia
Namespace QuaroRo.NX

Module MdPictureBox1
    ''' <summary>
    ''' PictureBox1のMouseEnterイベント用サブルーチン
    ''' </summary>
    ''' <param name="picBox"></param>
    ''' <param name="tsLabel"></param>
    ''' <remarks></remarks>
    Sub PictureBox1MouseEnterSub(ByVal picBox As PictureBox, _
        ByRef tsLabel As ToolStripLabel)

        If DispReadyFlag = True Then Exit Sub

        ' Cleared first so that a later leave on an empty box restores nothing stale.
        tempImage = Nothing

        If picBox.Image IsNot Nothing Then

            tsLabel.Text = "クリックすると拡大表示します"

            tempImage = New Bitmap(picBox.Image)

            Dim obj As New SetImageOpacity

            picBox.Image = obj.SetImageOpacity(picBox.Image, 0.5F)

            obj.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' PictureBox1のMouseLeaveイベント用サブルーチン
    ''' </summary>
    ''' <param name="picBox"></param>
    ''' <param name="tsLabel"></param>
    ''' <remarks></remarks>
    Sub PictureBox1MouseLeaveSub(ByVal picBox As System.Windows.Forms.PictureBox, _
        ByRef tsLabel As ToolStripLabel)

        If DispReadyFlag = True Then Exit Sub

        If tempImage IsNot Nothing Then

            Dim dimImage As System.Drawing.Image = picBox.Image
            picBox.Image = tempImage
            If dimImage IsNot Nothing AndAlso dimImage IsNot tempImage Then dimImage.Dispose()

            tsLabel.Text = ""

        End If

    End Sub

End Module
End Namespace
