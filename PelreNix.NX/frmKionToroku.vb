Namespace PelreNix.NX

''' <summary>
''' Settings of the weather balloon (frmWeather), under splWeather: KionTani (0 = whole degrees,
''' 1 = tenths), KionLHLimit "L1/H1/L2/H2/L3/H3/L4/H4" (the temperature lists' low and high ends for
''' Mar–May, Jun–Aug, Sep–Nov and Dec–Feb) and MarkClick (one click on a weather mark saves and
''' closes). The open balloon (fmWeather) reads them only when it is created, so they are handed to
''' it as well.
''' </summary>
Public Class frmKionToroku
    Private KionL(3) As NumericUpDown
    Private KionH(3) As NumericUpDown
    Private boolResult As Boolean = False

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        CommonInitializeSub(Me)
    End Sub

    ''' <summary>
    ''' True only after the settings were saved; the caller then rebuilds its lists.
    ''' </summary>
    Public ReadOnly Property ResultLink As Boolean
        Get
            Return boolResult
        End Get
    End Property

    Private Sub frmKionToroku_Load(sender As Object, e As EventArgs) Handles Me.Load
        '季節ごとの最低・最高気温の行（frmWeatherと同じ既定値）
        Dim Kisetsu() As String = {"春（3～5月）", "夏（6～8月）", "秋（9～11月）", "冬（12～2月）"}
        Dim w() As String = Split(GetSetting("TALNOREL_Diary.NP", "splWeather", "KionLHLimit", "-30/50/-30/50/-30/50/-30/50"), "/")
        For i As Integer = 0 To 3
            KionL(i) = New NumericUpDown With {.Name = "KionL" & (i + 1), .Minimum = -60, .Maximum = 60, .Value = CInt(w(i * 2)),
                                               .Location = New Point(120, 20 + i * 26), .Width = 60}
            KionH(i) = New NumericUpDown With {.Name = "KionH" & (i + 1), .Minimum = -60, .Maximum = 60, .Value = CInt(w(i * 2 + 1)),
                                               .Location = New Point(210, 20 + i * 26), .Width = 60}
            GroupBox2.Controls.AddRange({New Label With {.Text = Kisetsu(i), .Location = New Point(16, 24 + i * 26), .AutoSize = True},
                                         KionL(i), New Label With {.Text = "～", .Location = New Point(186, 24 + i * 26), .AutoSize = True}, KionH(i)})
        Next
        RadioButton1.Checked = (GetSetting("TALNOREL_Diary.NP", "splWeather", "KionTani", "0") = "0")
        RadioButton2.Checked = Not RadioButton1.Checked
        CheckBox1.Checked = CBool(GetSetting("TALNOREL_Diary.NP", "splWeather", "MarkClick", "False"))

        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim dm As New LorraRia.DarkMode
        dm.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        Me.BackColor = BaseLightColor
    End Sub

    Private Sub OkBtn_Click(sender As Object, e As EventArgs) Handles OkBtn.Click
        Dim LHLimit As String = ""
        For i As Integer = 0 To 3
            ' A low end above the high end would leave the balloon's lists empty.
            If KionL(i).Value > KionH(i).Value Then
                MsgBox("最低気温は最高気温以下にして下さい", MsgBoxStyle.Exclamation, "徒然Diary.NX")
                KionL(i).Select()
                Exit Sub
            End If
            LHLimit &= IIf(i = 0, "", "/") & KionL(i).Value & "/" & KionH(i).Value
        Next
        SaveSetting("TALNOREL_Diary.NP", "splWeather", "KionTani", IIf(RadioButton1.Checked, "0", "1"))
        SaveSetting("TALNOREL_Diary.NP", "splWeather", "KionLHLimit", LHLimit)
        SaveSetting("TALNOREL_Diary.NP", "splWeather", "MarkClick", CStr(CheckBox1.Checked))

        '開いているお天気の入力画面へ設定を渡す
        If fmWeather IsNot Nothing Then
            fmWeather.KionTani = IIf(RadioButton1.Checked, 0, 1)
            fmWeather.MarkClick = CheckBox1.Checked
            fmWeather.KionLLimit1 = KionL(0).Value : fmWeather.KionHLimit1 = KionH(0).Value
            fmWeather.KionLLimit2 = KionL(1).Value : fmWeather.KionHLimit2 = KionH(1).Value
            fmWeather.KionLLimit3 = KionL(2).Value : fmWeather.KionHLimit3 = KionH(2).Value
            fmWeather.KionLLimit4 = KionL(3).Value : fmWeather.KionHLimit4 = KionH(3).Value
        End If

        boolResult = True
        Me.Close()
    End Sub

End Class
End Namespace
