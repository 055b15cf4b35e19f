' Shows a modal dialog that copies this application's settings from the registry into a Shift_JIS
' text file the user picks. Load applies the shared initialisation and dark-mode styling, and
' Paint draws the gradient background. The Start button runs RegBackupSub, which asks for a file
' name and then calls ExportEngineSub to write it. FileName is the state the two steps share. The
' form closes after the save dialog whether or not the export ran, and closing it also closes an
' open help window.
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports LorraRia
Imports TRZR_Help.NX
Namespace SelmeRix.NX

Public Class frmRegBackup
    Dim fmRegBackup As frmRegBackup
    Dim FileName As String
    Dim MsgResult As Boolean
    ''' <summary>
    ''' ShowDialog runs inside the constructor, so creating the form shows it modally and returns
    ''' only after it closes.
    ''' </summary>
    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ShowDialog()
    End Sub

    Private Sub frmRegBackup_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        ' Closing disposes the form through this field, so it must be set before the form can
        ' close.
        fmRegBackup = Me

        'レジストリからの値読込
        Call registrySub()
        'フォーム上の初期化
        Dim cwi As Form = Me
        Call CommonInitializeSub(cwi)

        ' The setting is read from the StartUp section of the same store that ExportEngineSub
        ' exports, defaulting to "False", and is then used with the base colours to restyle the
        ' controls.
        DarkMode = GetSetting(appName:="TALNOREL_Diary.NP",
                                                section:="StartUp",
                                                key:="DarkMode", Default:="False")
        Dim pDarkMode As New LorraRia.DarkMode
        pDarkMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
    End Sub

    Public Sub frmRegBackup_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim graphicsObj As System.Drawing.Graphics = e.Graphics
        Dim pGra As New Gradation
        pGra.ControlGradation(Me, graphicsObj, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 1)
    End Sub

    Private Sub frmRegBackup_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Label1.Select()
    End Sub

    Private Sub frmRegBackup_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' After disposing, only the first open form named frmHelp is closed, because Exit Sub
        ' leaves the loop.
        fmRegBackup.Dispose()

        For Each f As Form In Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub frmRegBackup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Once an export has started, tsStart is disabled and Escape no longer closes the
            ' form.
            If tsStart.Enabled = False Then
                Exit Sub
            End If
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' These three buttons also raise ToolStrip1_MouseEnter_ToolTip, so both handlers run on each
    ''' enter.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsHelp.MouseEnter, tsStart.MouseEnter
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsHelp.MouseLeave, tsStart.MouseLeave
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Items are matched by their Name string, so renaming a button in the designer silently
        ' drops its case.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()

            Case "tsStart"
                Call RegBackupSub()

            Case "tsHelp"

                Dim f As New frmHelp
                f.cmdLinkAddress = "Benri.htm#0083"
                ' The help form is owned by this form, so it can be found and closed from Closing.
                f.Show(Me)
        End Select
    End Sub
    Private Sub RegBackupSub()
        ' tsStart is never re-enabled, because the form always closes at the end of this method.
        tsStart.Enabled = False

        Using f = New SaveFileDialog()
            f.CheckFileExists = True
            f.FileName = "レジストリ情報のバックアップファイル.txt"                   'デフォルトのファイル名
            ' Starts in the root of the application's drive, for example "C:\" for a program under
            ' C:\Apps.
            f.InitialDirectory = System.IO.Path.GetPathRoot(Application.StartupPath)
            f.Filter = "テキストファイル (*.txt)|*.txt"                                     'フォルダの場所を書く人もいるが、あまり意味ない。
            f.FilterIndex = 1
            f.Title = "レジストリ情報をバックアップするファイルを指定して下さい"
            f.RestoreDirectory = True
            f.AddExtension = True
            f.OverwritePrompt = True
            ' This later assignment is the one that takes effect, so a file name that does not
            ' exist yet is accepted.
            f.CheckFileExists = False
            f.CheckPathExists = True

            If f.ShowDialog() = DialogResult.OK Then
                FileName = f.FileName
                Cursor.Current = Cursors.WaitCursor
                Call ExportEngineSub()
                Cursor.Current = Cursors.Default
            End If
        End Using
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes one line per value, with the subkey, the value name and the data separated by Chr(8).
    ''' A StartUp subkey holding DarkMode="False" gives StartUp, Chr(8), DarkMode, Chr(8), False.
    ''' Only subkeys one level below the application key are read. The file is overwritten, not
    ''' appended to.
    ''' </summary>
    Private Sub ExportEngineSub()
        Dim wFile As StreamWriter = Nothing
        Try
            wFile = New StreamWriter(FileName, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            'キー一覧を取得
            Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\" & "TALNOREL_Diary.NP", False)

            ' If the application key is missing, an empty file is still created and success is
            ' reported.
            If Not regKey Is Nothing Then
                Dim oKeys() As String = regKey.GetSubKeyNames          'レジストリキー名の配列を取得
                Dim oKey As String
                For Each oKey In oKeys
                    Dim FullPath As String = "Software\VB and VBA Program Settings\TALNOREL_Diary.NP\" & oKey
                    Dim regKey2 As RegistryKey = Registry.CurrentUser.OpenSubKey(FullPath, False)
                    If Not regKey2 Is Nothing Then
                        Dim oValues() As String = regKey2.GetValueNames         'フルパスを指定してレジストリ値名の配列を取得
                        Dim oValue As String
                        Dim tmp As String
                        For Each oValue In oValues
                            'キー名、項目名、値の順に書き出す
                            tmp = regKey2.GetValue(oValue)
                            wFile.WriteLine(oKey & Chr(8) & oValue & Chr(8) & tmp)
                        Next
                    End If
                    regKey2.Close()
                Next
            End If
            If Not regKey Is Nothing Then regKey.Close()

            wFile.Close()
            MsgResult = MsgBox("レジストリ情報のバックアップが正常に終了しました。", MsgBoxStyle.OkOnly Or
                                     MsgBoxStyle.Information, "徒然Diary.NX")
        Catch ex As Exception
            MsgResult = MsgBox("レジストリ情報のバックアップ中に異常が発生しました。" & Chr(13) & Chr(10) &
                                 "原因を修復後、再度処理を行って下さい。", MsgBoxStyle.OkOnly Or
                                 MsgBoxStyle.Critical, "徒然Diary.NX")
            If Not wFile Is Nothing Then wFile.Close()
            Exit Sub
        End Try
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsHelp.MouseEnter, tsStart.MouseEnter
        ' The strip's own item tooltips are turned off, and the balloon shows the hovered button's
        ' ToolTipText, which is read late-bound from sender.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        Dim Msg As String = sender.tooltiptext
        ToolTip1.SetToolTip(Me.ToolStrip1, Msg)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Away from a button, the built-in item tooltips come back and the balloon text is
        ' cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(sender, "")
        End If
    End Sub
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        Dim Width As Integer = 500
        Dim Height As Integer = 50
        ' Every balloon is forced to 500 by 50 pixels, whatever its text length.
        e.ToolTipSize = New Size(Width, Height)
    End Sub
End Class
End Namespace
