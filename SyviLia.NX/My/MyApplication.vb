' Sets up shared state when the app starts: it derives the theme colours from the main background
' colour and builds every data path from the base folder. If that folder is missing, it shows an
' error and quits at once. A second launch only shows a message.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Module1.registrySub()
            Dim d As New LorraRia.BaseColorComp(Module1.MainBgColor, "render")
            Module1.BaseColor = d.BaseColorPro
            Module1.BaseMiddleColor = d.BaseMiddleColorPro
            Module1.BaseMiddleColor2 = d.BaseMiddleColor2Pro
            Module1.BaseLightColor = d.BaseLightColorPro
            ' The check comes before the paths are built, so End exits before any path field is
            ' set.
            If Not IO.Directory.Exists(Module1.TALNOREL_Path) Then
                MsgBox("徒然Memoが動作できる環境にありません。作者にお問い合わせ下さい", MsgBoxStyle.Critical, "徒然メモ")
                End
            End If
            ' Paths are joined by plain concatenation, so TALNOREL_Path must already end with a
            ' separator.
            Module1.memoFolderPath = Module1.TALNOREL_Path & "MemoFolder"
            Module1.cryptWorkfile = Module1.TALNOREL_Path & "cryptWorkfile.rtf"
            Md顔文字.FaceXmlFile = Module1.TALNOREL_Path & "faceXmlFile.xml"
            Module1.wordXmlFile = Module1.TALNOREL_Path & "wordXmlFile.xml"
            Mdアイコン画像.IconImageFolder = Module1.TALNOREL_Path & "IconImageFolder\"
            ' This path is built from IconImageFolder, so that folder must be set first; its
            ' trailing backslash supplies the separator.
            Mdアイコン画像.IconImageXmlFile = Mdアイコン画像.IconImageFolder & "IconImageXmlFile.xml"
            ' Only the memo folder is created here; the icon folder is not.
            If Not IO.Directory.Exists(Module1.memoFolderPath) Then
                IO.Directory.CreateDirectory(Module1.memoFolderPath)
            End If
        End Sub

        ''' <summary>
        ''' This runs in the instance that is already open; the new launch's arguments in e are not
        ''' used.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(sender As Object, e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            MsgBox("既に起動されています。２重起動はできません", MsgBoxStyle.Critical, "徒然メモ")
        End Sub

    End Class

End Namespace
