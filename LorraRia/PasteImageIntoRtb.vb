' Pastes an image into a rich text box through the clipboard, first drawing it over a bitmap
' cleared to the box's back color so transparent areas take that color. The image goes in at the
' caret without replacing selected text, and the clipboard is emptied afterwards only when the
' ClipBoardClear setting is true.
Imports System.Drawing
Imports System.Windows.Forms
Namespace LorraRia

Public Class PasteImageIntoRtb

    Public Sub PasteImageIntoRtb(ByVal RTB As RichTextBox, ByVal sourceImg As Image)

        'RTBの背景色と同じ色のイメージを作成する
        Dim img As Bitmap = New Bitmap(sourceImg)
        Using g As Graphics = Graphics.FromImage(img)
            g.Clear(RTB.BackColor)
            g.DrawImage(sourceImg, 0, 0)
            ' The clipboard gets its own bitmap copy, so disposing img afterwards leaves it
            ' intact.
            Clipboard.SetImage(New Bitmap(img))
            ' Busy-waits until the clipboard reports an image before pasting.
            Do
            Loop Until Clipboard.ContainsImage() = True
        End Using
        img.Dispose()

        'Bitmap型データの形式を決定する
        Dim format As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)

        'RichtextBoxで可能確認
        If RTB.CanPaste(format) Then

            '選択解除
            RTB.SelectionLength = 0
            '貼り付け

            RTB.Paste(format)
        End If

        If CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "ClipBoardClear", "False")) Then
            '画像をクリップボードに残さない
            Clipboard.Clear()
        End If

    End Sub

End Class
End Namespace
