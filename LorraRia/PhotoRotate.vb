' Rotates an image in place to match its orientation tag &H112, reading only the tag's first byte.
Imports System.Drawing
Imports System.Drawing.Imaging
Namespace LorraRia
Public Class PhotoRotate

    Public Sub PhotoRotate(ByRef Img As Image)

        For Each pt As PropertyItem In Img.PropertyItems

            If (pt.Id = &H112) Then
                '別途、ClassExifの定数設定要＞274 = &H112
                Dim rotFlip As RotateFlipType = RotateFlipType.RotateNoneFlipNone
                ' Values 3, 6 and 8 map to 180, 90 and 270 degree turns; any other value, mirrored
                ' ones included, leaves the image unturned.
                Select Case pt.Value(0)
                    Case 3
                        rotFlip = RotateFlipType.Rotate180FlipNone
                    Case 6
                        rotFlip = RotateFlipType.Rotate90FlipNone
                    Case 8
                        rotFlip = RotateFlipType.Rotate270FlipNone
                End Select
                Img.RotateFlip(rotFlip)
            End If
        Next

    End Sub

End Class
End Namespace
