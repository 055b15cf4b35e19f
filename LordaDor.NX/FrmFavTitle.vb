Imports LorraRia
Namespace LordaDor.NX

''' <summary>
''' The one-line input frmFavorite opens. argKubun 0 = title of a new entry (argTitle is the day's
''' topics), 1 = edit an entry's title, 2 = name of a new folder, 3 = rename a folder. After
''' ShowDialog, BtnTypeLink is "OK" when confirmed and StrTitleLink holds the trimmed text.
''' </summary>
Public Class FrmFavTitle
    Private Kubun As Integer
    Public StrTitleLink As String = ""
    Public BtnTypeLink As String = ""

    Public WriteOnly Property argKubun As Integer
        Set(value As Integer)
            Kubun = value
        End Set
    End Property
    Public WriteOnly Property argTitle As String
        Set(value As String)
            ' The topics may run over several lines; the title is one line.
            TextBox1.Text = (value & "").Replace(vbCrLf, " ").Replace(vbLf, " ").Trim
        End Set
    End Property

    Private Sub FrmFavTitle_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call New LorraRia.DarkMode().ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        BackColor = BaseLightColor
        Text = {"お気に入りに登録", "タイトルの変更", "フォルダの作成", "フォルダ名の変更"}(Kubun)
        Label1.Text = {"タイトル（空欄でも登録できます）：", "タイトル：", "フォルダ名：", "フォルダ名："}(Kubun)
        TextBox1_TextChanged(TextBox1, EventArgs.Empty)
        TextBox1.SelectAll()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' A folder name is the folder's ID in the XML and one step of the tree path (separator "\").
        OkBtn.Enabled = Kubun < 2 OrElse (TextBox1.Text.Trim <> "" AndAlso Not TextBox1.Text.Contains("\"))
    End Sub

    Private Sub OkBtn_Click(sender As Object, e As EventArgs) Handles OkBtn.Click
        StrTitleLink = TextBox1.Text.Trim
        BtnTypeLink = "OK"
        Close()
    End Sub
End Class
End Namespace
