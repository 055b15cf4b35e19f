' Shows a color dialog as soon as an instance is built, seeding its sixteen custom-color slots
' from the stored UserColor setting and writing them back when the user confirms. Callers check
' ResultPro for OK before using newColorPro, which keeps its default value otherwise.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Namespace LorraRia
Public Class ColorDialogClass

    Dim curColor As System.Drawing.Color
    Dim newColor As System.Drawing.Color
    Dim cdResult As Integer

    Public Sub New(ByVal curColor As Color)

        Me.curColor = curColor

        GetColorSub()

    End Sub
    Public ReadOnly Property ResultPro As Integer
        Get
            Return cdResult
        End Get
    End Property
    Public ReadOnly Property newColorPro As Color
        Get
            Return newColor
        End Get
    End Property
    Private Sub GetColorSub()

        Dim iCol(15) As Integer

        Using cd As ColorDialog = New ColorDialog

            Dim splUserColor() As String
            splUserColor = Split(GetSetting("TALNOREL_Diary.NP", "design", "UserColor", ""), ",")
            ' Pads or truncates the stored list to 16 entries; padded entries are Nothing, which
            ' compares equal to "" and so becomes white, as does an empty setting.
            ReDim Preserve splUserColor(15)

            For i As Integer = 0 To iCol.GetLength(0) - 1 Step 1
                If splUserColor(i) = "" Then
                    iCol(i) = ColorTranslator.ToWin32(System.Drawing.Color.White)
                Else
                    ' Stored entries are Win32 color values, as written back below, and each must
                    ' parse as an integer.
                    iCol(i) = CInt(splUserColor(i))
                End If
            Next

            cd.Color = curColor
            cd.AllowFullOpen = True
            cd.AnyColor = True
            cd.FullOpen = False
            cd.ShowHelp = False
            cd.SolidColorOnly = False

            cd.CustomColors = iCol

            cdResult = cd.ShowDialog

            '新しい自分の作成した色に変更する「色の作成」から選択後OKボタン
            If cdResult = DialogResult.OK Then

                newColor = cd.Color

                iCol = cd.CustomColors
                ' All 16 slots are saved as one comma list in slot order, the same form the load
                ' splits.
                Dim SaveColorValue As String = iCol(0)

                For i As Integer = 1 To iCol.GetLength(0) - 1 Step 1
                    SaveColorValue = SaveColorValue & "," & iCol(i)
                Next

                SaveSetting("TALNOREL_Diary.NP", "design", "UserColor", SaveColorValue)

            End If

        End Using

    End Sub

End Class
End Namespace
