' Computes display sizes that fit an image inside a maximum area while keeping its aspect ratio.
' The first two methods accept either a PictureBox, whose Image is used, or an Image, and they
' resize the target picture box directly. The third method writes its result into two ByRef
' integers instead. Each method returns without changing anything when it finds no image.
Imports System.Drawing
Imports System.Windows.Forms
Namespace LorraRia

Public Class PhotoSizeFit

    Sub PhotoSizeFit(ByRef orgImage As Object, ByRef tarPicBox As Object, ByVal tarImgMaxWidth As Integer,
                     ByVal tarImgMaxHeight As Integer)
        Dim img As Image = Nothing
        If TypeOf (orgImage) Is PictureBox Then img = orgImage.image 'オリジナル画像パスボックス
        If TypeOf (orgImage) Is Image Then img = orgImage 'オリジナル画像オブジェクト
        ' A PictureBox with no image, or an argument of any other type, leaves img as Nothing.
        If img Is Nothing Then Exit Sub
        'オリジナル画像がパスボックス/イメージオブジェクトのどちらも場合(Nothingでない場合)
        If img.Width < tarImgMaxWidth And img.Height < tarImgMaxHeight Then 'ターゲットより小さい場合
            '大きさを変更せず、また、余白があってもそのままセット
            tarPicBox.Width = img.Width
            tarPicBox.Height = img.Height
        Else 'ターゲットよりサイズが大きい場合
            '画像の大きさを適宜変更して余白がないようにセット
            Dim imgWidthCal As Integer = (img.Width * tarImgMaxHeight) / img.Height
            ' This is the width that results from fitting the height exactly. For example, 800x600
            ' into 400x400 gives 800*400/600 = 533, which is wider than 400, so the width is
            ' fitted instead and the height becomes 600*400/800 = 300. A side equal to its limit
            ' also reaches this branch, and a 400x300 image with a 400x400 limit comes out as
            ' 400x300, unchanged.
            If imgWidthCal > tarImgMaxWidth Then
                tarPicBox.Width = tarImgMaxWidth
                ' The Double quotient is rounded to the nearest integer when it is assigned.
                tarPicBox.Height = (img.Height * tarImgMaxWidth) / img.Width
            Else
                tarPicBox.Width = imgWidthCal
                tarPicBox.Height = tarImgMaxHeight
            End If
        End If
    End Sub

    Sub PhotoSizeFit2(ByRef orgImage As Object, ByRef tarPicBox As PictureBox,
                      ByVal tarImgMaxHeight As Integer)
        Dim img As Image = Nothing
        If TypeOf (orgImage) Is PictureBox Then img = orgImage.image 'オリジナル画像パスボックス
        If TypeOf (orgImage) Is Image Then img = orgImage 'オリジナル画像オブジェクト
        ' This has the same input handling as PhotoSizeFit.
        If img Is Nothing Then Exit Sub
        'オリジナル画像の高さがtarImgMaxHeightより小さいとき
        If img.Height < tarImgMaxHeight - 4 Then 'tarPicBoxより小さい場合
            '大きさを変更せず、そのままセット
            tarPicBox.Height = img.Height
            tarPicBox.Width = img.Width
            Exit Sub
        End If
        '画像の大きさを適宜変更する
        tarPicBox.Height = tarImgMaxHeight
        ' Only the height is bounded. An image at least tarImgMaxHeight - 4 tall is scaled to
        ' exactly tarImgMaxHeight, so a 97-pixel-tall image with a limit of 100 is enlarged to
        ' 100. The width follows the ratio with no limit, so 200x150 becomes 133x100.
        tarPicBox.Width = img.Width * tarImgMaxHeight / img.Height
    End Sub
    ''' <summary>
    ''' PhotoSizeFit3
    ''' </summary>
    ''' <param name="orgImage"></param>
    ''' <param name="ImageWidth"></param>
    ''' <param name="ImageHeight"></param>
    ''' <param name="AreaWidth"></param>
    ''' <param name="AreaHeight"></param>
    Sub PhotoSizeFit3(ByVal orgImage As Image, ByRef ImageWidth As Integer, ByRef ImageHeight As Integer, ByVal AreaWidth As Integer, ByVal AreaHeight As Integer)
        ' When orgImage is Nothing, the ByRef outputs keep whatever values the caller passed in.
        If orgImage Is Nothing Then Exit Sub
        '画像の幅、高さ≦枠の幅、高さ
        If orgImage.Width <= AreaWidth And orgImage.Height <= AreaHeight Then
            ImageWidth = orgImage.Width
            ImageHeight = orgImage.Height
            Exit Sub
        End If
        '画像の幅 ≦　枠の幅　　画像の高さ ＞ 枠の高さ
        If orgImage.Width <= AreaWidth And orgImage.Height > AreaHeight Then
            ' Only the height overflows, so the height is clamped and the width is scaled by the
            ' same factor.
            ImageWidth = orgImage.Width * AreaHeight / orgImage.Height
            ImageHeight = AreaHeight
            Exit Sub
        End If
        '画像の幅 ＞　枠の幅　　画像の高さ ≦ 枠の高さ
        If orgImage.Width > AreaWidth And orgImage.Height <= AreaHeight Then
            ImageWidth = AreaWidth
            ImageHeight = orgImage.Height * AreaWidth / orgImage.Width
            Exit Sub
        End If
        '画像の幅、高さ　全部大きい場合
        Dim xRatio As Single = AreaWidth / orgImage.Width
        Dim yRatio As Single = AreaHeight / orgImage.Height
        ' When both sides overflow, the smaller ratio is the one that fits both. For 1000x500 into
        ' 400x400, xRatio is 0.4 and yRatio is 0.8, giving 400x200.
        If xRatio < yRatio Then
            ImageWidth = AreaWidth
            ImageHeight = orgImage.Height * xRatio
        Else
            ImageHeight = AreaHeight
            ImageWidth = orgImage.Width * yRatio
        End If
    End Sub


End Class
End Namespace
