' Copies one diary photo from its current day to a day the user picks on a month calendar. The
' caller sets the current date, the photo's file name and its image through the write-only
' properties before showing the form. Load reads the diary root path from the registry, applies
' dark mode and fits the image into the panel. Picking a date checks for a diary entry and rejects
' the current day. PhotoCopyFunc then checks the destination's photo limit, picks a free file
' name, copies the photo and its thumbnail, and records the comment and display order in the
' destination day's settings file.
Option Explicit On

Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Namespace BrineDor.NX

Public Class frmPhotoCopy

    ''' <summary>
    ''' Diary root read from the registry at load; every path here is appended straight onto it, so
    ''' it must end with a path separator for the paths to resolve.
    ''' </summary>
    Private TALNOREL_Path As String
    ''' <summary>
    ''' File name with extension, used to find the source photo and thumbnail, as the base of the
    ''' destination name and as the key of its comment.
    ''' </summary>
    Private OrgFName As String
    Private PhotoImage As Image
    ''' <summary>
    ''' Day the photo currently belongs to; it names the source folders and is compared with the
    ''' picked day.
    ''' </summary>
    Private CurDate As Date

    '-------------------------------------------------------------------------------
    '   プロパティ
    '-------------------------------------------------------------------------------
    Public WriteOnly Property CurDateLink() As Date
        Set(value As Date)
            CurDate = value
        End Set
    End Property

    Public WriteOnly Property OrgFNameLink() As String
        Set(value As String)
            OrgFName = value
        End Set
    End Property

    Public WriteOnly Property imageLink() As Image
        Set(value As Image)
            ' Must be set before the form loads, because Load sizes and displays this image.
            PhotoImage = value
        End Set
    End Property


    '-------------------------------------------------------------------------------
    '   フォームロード
    '-------------------------------------------------------------------------------
    Private Sub frmPhotoCopy_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'INIファイルからメインボディ背景色を取得
        MainBgColor = System.Drawing.ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))

        '共通サブ実行
        CommonInitializeSub(Me)

        'ダークモード用設定読み込み
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")

        'ダークモード設定
        Dim d As LorraRia.DarkMode = New LorraRia.DarkMode()
        d.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        ' Label1 is set back to black after the dark-mode pass, overriding whatever color that
        ' pass gave it.
        If DarkMode Then
            Label1.ForeColor = Color.Black
        End If

        ' INIファイルの値を読み込む
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH")

        'サイズ調整して表示
        Dim f As LorraRia.PhotoSizeFit = New LorraRia.PhotoSizeFit()
        ' Fitting into 97% of the panel leaves a small margin around the picture.
        f.PhotoSizeFit(PhotoImage, PictureBox1, Panel1.Width * 0.97, Panel1.Height * 0.97)
        ' Centers the sized picture: a 400x300 panel with a 388x200 picture puts it at (6, 50).
        PictureBox1.Location = New Point((Panel1.Width - PictureBox1.Width) / 2, (Panel1.Height - PictureBox1.Height) / 2)

        PictureBox1.Image = PhotoImage
    End Sub

    '-------------------------------------------------------------------------------
    '   描画
    '-------------------------------------------------------------------------------
    Public Sub frmPhotoCopy_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim g As LorraRia.Gradation = New LorraRia.Gradation()
        ' Repainted on every Paint event, so the gradient follows resizes.
        g.ControlGradation(Me, e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 3)
    End Sub

    '-------------------------------------------------------------------------------
    '   シェイプイベント
    '-------------------------------------------------------------------------------
    Private Sub frmPhotoCopy_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub

    '-------------------------------------------------------------------------------
    '   ムーブカレンダーの日付がクリックされた
    '-------------------------------------------------------------------------------
    Private Sub MonthCalendar1_DateSelected(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
        Dim FilePath1 As String
        Dim FilePath2 As String

        ' A day counts as having an entry if either its .rtf or its .dat file exists under a
        ' yyyyMM month folder named by the yyyyMMdd day.
        FilePath1 = TALNOREL_Path & e.Start.ToString("yyyyMM") & "\" & e.Start.ToString("yyyyMMdd") & ".rtf"
        FilePath2 = TALNOREL_Path & e.Start.ToString("yyyyMM") & "\" & e.Start.ToString("yyyyMMdd") & ".dat"
        If System.IO.File.Exists(FilePath1) = False And System.IO.File.Exists(FilePath2) = False Then
            If MsgBox("この日には日記が記録されていません。それでもコピーしますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "徒然Diary.NX") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Comparing formatted day strings ignores any time part of the two dates; a same-day
        ' choice is refused and the dialog stays open.
        If e.Start.ToString("yyyy/MM/dd") = CurDate.ToString("yyyy/MM/dd") Then
            MsgBox("同じ日へはコピーできません", MsgBoxStyle.Exclamation, "徒然Diary.NX")
        Else
            ' コピー処理関数呼び出し
            If PhotoCopyFunc(e.Start.ToString("yyyy/MM/dd")) = True Then
                ' The form closes only when the copy succeeded, so after a refusal or a cancel the
                ' user can pick another day.
                Me.Close()
            End If
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '   マウスが上に来た
    '-------------------------------------------------------------------------------
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As System.EventArgs) Handles tsExit.MouseEnter
        ' Hand cursor only while over the exit button; MouseLeave restores the default.
        Cursor = Cursors.Hand
    End Sub

    '-------------------------------------------------------------------------------
    '   マウスが離れた
    '-------------------------------------------------------------------------------
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As System.EventArgs) Handles tsExit.MouseLeave
        Cursor = Cursors.Default
    End Sub

    '-------------------------------------------------------------------------------
    '   メニューボタンクリック
    '-------------------------------------------------------------------------------
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Only the exit button is handled; other items do nothing.
        Select Case e.ClickedItem.Name
            Case "tsExit" 'ウィンドウを閉じる
                Me.Close()

        End Select
    End Sub

    '-------------------------------------------------------------------------------
    '   フォームでキーが押された
    '-------------------------------------------------------------------------------
    Private Sub frmPhotoCopy_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' The form receives this only when it has focus or KeyPreview is on.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '   コピー処理
    '-------------------------------------------------------------------------------
    Private Function PhotoCopyFunc(CopyDate As String) As Boolean
        ' CopyDate arrives as a yyyy/MM/dd string and is parsed back with CDate each time it is
        ' used, so it relies on the current culture accepting that format. Returns True once the
        ' user confirms, even if a file copy is skipped or a settings write fails.
        Dim SourceFFolder As String
        Dim thumbsPath As String
        Dim SourceFFullPath As String
        Dim DestFFolder As String
        Dim SourceThumbFullPath As String
        Dim DestThumbFolder As String

        ' Photos sit in IMAGE\<yyyyMMdd>\ and thumbnails in IMAGE\Thumbs\<yyyyMMdd>\, under the
        ' same file name in both.
        SourceFFolder = TALNOREL_Path & "IMAGE\"
        thumbsPath = TALNOREL_Path & "IMAGE\Thumbs\"

        SourceFFullPath = SourceFFolder & "" & CurDate.ToString("yyyyMMdd") & "\"
        DestFFolder = SourceFFolder & "" & CDate(CopyDate).ToString("yyyyMMdd") & "\"

        SourceThumbFullPath = thumbsPath & "" & CurDate.ToString("yyyyMMdd") & "\"
        DestThumbFolder = thumbsPath & "" & CDate(CopyDate).ToString("yyyyMMdd") & "\"

        ' The registry value is converted implicitly to Integer; the default limit is 99.
        Dim PicKensu_Max As Integer = GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", 99) '掲載件数上限
        ' Stays 0 when the destination folder does not exist yet; it is reused later as the
        ' display-order key.
        Dim KikCnt As Integer = 0
        Dim PicArray As String() = Nothing

        ' フォルダがある場合写真の枚数を取得し、上限までなら追加可能にする
        If System.IO.Directory.Exists(DestFFolder) = True Then
            Dim TALNOREL_PictureReadAndDisp As LorraRia.PictureReadAndDisp2 = New LorraRia.PictureReadAndDisp2
            ' The count it leaves in KikCnt is the number of photos already on the destination
            ' day.
            TALNOREL_PictureReadAndDisp.PicPathAndNameGetSub(DestFFolder, CDate(CopyDate).ToString("yyyyMMdd"), KikCnt, PicArray)
            ' With the default limit, a day already holding 99 photos refuses the copy before any
            ' prompt.
            If KikCnt >= PicKensu_Max Then
                MsgBox(CopyDate & "の掲載件数は上限に達しています。これ以上写真を掲載することはできません", MsgBoxStyle.Exclamation, "徒然Diary.NX")
                Return False
            End If
        End If

        Dim DestFName As String = OrgFName
        Dim DestFName_only As String = System.IO.Path.GetFileNameWithoutExtension(OrgFName)
        Dim DestFNext As String = System.IO.Path.GetExtension(OrgFName)
        Dim NFK As Integer = 0
        Dim KInt As Integer
        Dim Str As String

        ' On a name clash, photo.jpg becomes photo_1.jpg, then photo_2.jpg and so on, up to the
        ' first name free in the photo folder. The thumbnail folder is not checked, and the
        ' thumbnail copy overwrites under that name.
        If System.IO.File.Exists(DestFFolder & DestFName) = True Then
            ' NFK only flags that a rename happened, for the confirmation text.
            NFK = NFK + 1 'フォルダに同じ名前のファイルがあればファイル名を変更し、コピーする
            KInt = 0
            Do
                KInt = KInt + 1
                DestFName = DestFName_only & "_" & KInt & DestFNext
            Loop While System.IO.File.Exists(DestFFolder & DestFName)
        End If

        ' The prompt names the target day, notes that the unedited original is copied, and reports
        ' any rename.
        Str = CopyDate & "へコピーします。"
        Str = Str & vbCrLf & vbCrLf & "※写真が編集済みの場合、コピーされるのは編集前の写真です。"
        If NFK > 0 Then Str = Str & vbCrLf & vbCrLf & "※同じ名前のファイルが存在しましたので、ファイル名を " & DestFName & " に変更します。"
        Str = Str & vbCrLf & vbCrLf & "続行してもいいですか？"

        If MsgBox(Str, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "徒然Diary.NX") = MsgBoxResult.Yes Then

            ' Folders are created only after the user confirms, so cancelling leaves the disk
            ' untouched.
            If System.IO.Directory.Exists(DestFFolder) = False Then System.IO.Directory.CreateDirectory(DestFFolder) ' 移動先フォルダが無ければ作成する
            If System.IO.Directory.Exists(thumbsPath) = False Then System.IO.Directory.CreateDirectory(thumbsPath) ' 移動先ｻﾑﾈｲﾙフォルダが無ければ作成する
            If System.IO.Directory.Exists(DestThumbFolder) = False Then System.IO.Directory.CreateDirectory(DestThumbFolder) ' 移動先ｻﾑﾈｲﾙフォルダが無ければ作成する

            Str = SourceFFullPath & OrgFName
            ' Each copy is skipped silently when its source file is missing, and overwrites any
            ' file already at the destination.
            If System.IO.File.Exists(Str) = True Then
                ' 写真をコピーする
                System.IO.File.Copy(Str, DestFFolder & DestFName, True)
            End If

            Str = SourceThumbFullPath & OrgFName
            If System.IO.File.Exists(Str) = True Then
                ' サムネイルをコピーする
                System.IO.File.Copy(Str, DestThumbFolder & DestFName, True)
            End If

            ' コメントセット
            Dim Source_INI_FName = SourceFFullPath & CurDate.ToString("yyyyMMdd") & ".txt"
            Dim PicComment As String = ""
            Dim TALNOREL_PictureReadAndDisp As LorraRia.PictureReadAndDisp2 = New LorraRia.PictureReadAndDisp2
            ' The comment is read from the source day's settings file, keyed by the original name.
            ' It is written below under the possibly renamed name into the destination day's file.
            TALNOREL_PictureReadAndDisp.PicCommentGetSub(OrgFName, PicComment, Source_INI_FName)
            Dim Dest_INI_FName = DestFFolder & CDate(CopyDate).ToString("yyyyMMdd") & ".txt"

            If PicComment <> "" Then
                ' WritePrivateProfileString returns 0 on failure; an empty comment is not written
                ' at all.
                If WritePrivateProfileString("記念写真コメント", DestFName, PicComment, Dest_INI_FName) = 0 Then ' コメントを書き込んでいたら変更する
                    MsgBox("コメントの書き込みが失敗しました。コメントを書き込まずに処理を続けます", MsgBoxStyle.Exclamation, "徒然Diary.NX")
                End If
            End If

            ' 並び順セット
            If WritePrivateProfileString("並び順", KikCnt.ToString("00"), DestFName, Dest_INI_FName) = 0 Then ' ファイル名を書き込んでいたら変更する
                ' The order entry is keyed by KikCnt as two digits: five existing photos give key
                ' 05, none gives 00. A failed write is reported but the copy still counts as done.
                MsgBox("並び順の書き込みが失敗しました。並び順を書き込まずに処理を続けます", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            End If

            Return True
        Else
            Return False
        End If

    End Function

    '-------------------------------------------------------------------------------
    '   マウスが上に来た（ツールチップテキストを設定する）
    '-------------------------------------------------------------------------------
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As System.EventArgs) Handles tsExit.MouseEnter
        ' Item tooltips are switched off while the balloon shows the button's own tooltip text, so
        ' the two do not appear together.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    '-------------------------------------------------------------------------------
    '   マウスが移動した（ツールチップを消す）
    '-------------------------------------------------------------------------------
    Private Sub ToolStrip1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Item tooltips come back and the balloon is cleared as soon as the mouse moves off the
        ' button, so both never show at once.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '   ポップアップサイズを調整
    '-------------------------------------------------------------------------------
    Private Sub ToolTip1_Popup(sender As Object, e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup is forced to 500x50 regardless of text length.
        e.ToolTipSize = New System.Drawing.Size(500, 50)
    End Sub

End Class
End Namespace
