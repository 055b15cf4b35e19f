Imports LorraRia
Imports System.Security.Cryptography
Imports System.Text
Namespace TormeVex.NX

Module Module1
    Public TALNOREL_Path As String
    Public HealthFolder As String
    Public fmMain As frmMain   'メニュー
    Public kijunYMD As Date
    Public RecData As String
    Public DrugData As String
    Public ConditionData As String
    Public healthDataName(2) As String  '健康観察項目
    Public healthDataComment(2) As String  '健康観察コメント
    Public healthDataSeisu(2) As Boolean  '整数表示ならTrue
    Public healthDataMin(2) As Integer   '健康観察項目域min
    Public healthDataMax(2) As Integer   '健康観察項目域max
    Public healthLLimit(2) As Integer  '健康観察項目範囲下限
    Public healthULimit(2) As Integer  '健康観察項目範囲上限
    Public healthDataColor(2) As Integer   '健康観察項目グラフ色
    Public healthDrug() As String   '服用薬
    Public healthCondition() As String  '本日の体調
    Public healthCryptKey As String

    Public ColSu As Integer
    Public Sincho As Integer

    'グラフ幅
    Public GraphBloodMin As Integer
    Public GraphBloodMax As Integer
    Public GraphBloodSafeMin As Integer
    Public GraphBloodSafeMax As Integer
    Public GraphPulseMin As Integer
    Public GraphPulseMax As Integer
    Public GraphPulseSafeMin As Integer
    Public GraphPulseSafeMax As Integer
    Public GraphTaionMin As Integer
    Public GraphTaionMax As Integer
    Public GraphTaionSafeMin As Integer
    Public GraphTaionSafeMax As Integer
    Public GraphWeightMin As Integer
    Public GraphWeightMax As Integer
    Public GraphWeightSafeMin As Integer
    Public GraphWeightSafeMax As Integer
    Public GraphTaisiboMin As Integer
    Public GraphTaisiboMax As Integer
    Public GraphTaisiboSafeMin As Integer
    Public GraphTaisiboSafeMax As Integer
    Public GraphBMIMin As Integer
    Public GraphBMIMax As Integer
    Public GraphBMISafeMin As Integer
    Public GraphBMISafeMax As Integer

    'ダークモード対応
    Public MainBgColor As Color   'メインBGカラー
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color
    Public DarkMode As Boolean

    Public Sub RegistrySub3()
        GraphBloodMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphBloodMin", 40)
        GraphBloodMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphBloodMax", 190)
        GraphBloodSafeMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphBloodSafeMin", 85)
        GraphBloodSafeMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphBloodSafeMax", 130)
        GraphPulseMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphPulseMin", 50)
        GraphPulseMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphPulseMax", 100)
        GraphPulseSafeMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphPulseSafeMin", 60)
        GraphPulseSafeMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphPulseSafeMax", 70)
        GraphTaionMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphTaionMin", 34)
        GraphTaionMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphTaionMax", 39)
        GraphTaionSafeMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphTaionSafeMin", 35)
        GraphTaionSafeMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphTaionSafeMax", 37)
        GraphWeightMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphWeightMin", 40)
        GraphWeightMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphWeightMax", 100)
        GraphWeightSafeMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphWeightSafeMin", 60)
        GraphWeightSafeMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphWeightSafeMax", 70)
        GraphTaisiboMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphTaisiboMin", 10)
        GraphTaisiboMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphTaisiboMax", 30)
        GraphTaisiboSafeMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphTaisiboSafeMin", 20)
        GraphTaisiboSafeMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphTaisiboSafeMax", 25)
        GraphBMIMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphBMIMin", 10)
        GraphBMIMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphBMIMax", 30)
        GraphBMISafeMin = GetSetting("TALNOREL_Diary.NP", "health", "GraphBMISafeMin", 20)
        GraphBMISafeMax = GetSetting("TALNOREL_Diary.NP", "health", "GraphBMISafeMax", 25)
    End Sub

    '暗号解読（回復）サブ
    Public Sub HealthReadAndEncryptSub(ByVal fileName As String)

        Dim des As New DESCryptoServiceProvider()
        Dim ba() As Byte = Encoding.UTF8.GetBytes(healthCryptKey)

        'キーを設定する 
        'Key（キー）プロパティとIV（初期化ベクタ）プロパティに、適切な値を設定する 
        'DES暗号の場合、Keyは8バイト以上、IVは8バイト必要 
        des.Key = ResizeBytesArray(ba, des.Key.Length)
        des.IV = ResizeBytesArray(ba, des.IV.Length)

        'CryptoStreamを作成して読み込む 
        Dim fs As New IO.FileStream(
            fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Try
        Dim encrypto As ICryptoTransform = des.CreateDecryptor()
        Dim cs As New CryptoStream(
            fs, encrypto, CryptoStreamMode.Read)
        Dim sr As IO.StreamReader
        sr = New IO.StreamReader(cs, Encoding.GetEncoding("sjis"))

        RecData = ""
        DrugData = ""
        ConditionData = ""
        Do While sr.Peek() <> -1
            Dim s As String
            s = sr.ReadLine()
            If s = "%%%===01" Then
                RecData = sr.ReadLine()
            ElseIf s = "%%%===03" Then
                Dim commandLine As String
                commandLine = Trim(sr.ReadLine())
                Dim HcAry As String()
                HcAry = Split(commandLine, vbTab)
                ReDim Preserve HcAry(4)  '要素数を 5 に変更
                DrugData = ""
                If HcAry(0) <> "" AndAlso DrugData <> "" Then
                    DrugData = DrugData & "、"
                End If
                DrugData = DrugData & HcAry(0)
                If HcAry(1) <> "" AndAlso DrugData <> "" Then
                    DrugData = DrugData & "、"
                End If
                DrugData = DrugData & HcAry(1)
                If HcAry(2) <> "" AndAlso DrugData <> "" Then
                    DrugData = DrugData & "、"
                End If
                DrugData = DrugData & HcAry(2)
                If HcAry(3) <> "" AndAlso DrugData <> "" Then
                    DrugData = DrugData & "、"
                End If
                DrugData = DrugData & HcAry(3)
                If HcAry(4) <> "" AndAlso DrugData <> "" Then
                    DrugData = DrugData & "、"
                End If
                DrugData = DrugData & HcAry(4)
            ElseIf s = "%%%===05" Then
                Dim commandLine As String
                commandLine = Trim(sr.ReadLine())
                commandLine = commandLine.Replace(vbTab, "")
                ConditionData = commandLine
            End If
        Loop
        '閉じる
        sr.Close()
        cs.Close()
        Finally
            fs.Close()
        End Try
    End Sub

    'サイズ変更
    Function ResizeBytesArray(ByVal bytes() As Byte, ByVal newSize As Integer) As Byte()
        Dim newBytes(newSize - 1) As Byte

        '新しい配列の方が大きい時
        If bytes.Length <= newSize Then
            Array.Copy(bytes, newBytes, bytes.Length)
        Else
            'XOR
            Dim j As Integer = 0
            For i As Integer = 0 To bytes.Length - 1
                newBytes(j) = newBytes(j) Xor bytes(i)
                j += 1
                If newBytes.Length <= j Then j = 0
            Next i
        End If

        Return newBytes
    End Function

    ''' <summary>
    ''' パネルのグラデーション描画
    ''' </summary>
    ''' <param name="pnl">パネル</param>
    ''' <param name="gr">グラフィック</param>
    Public Sub DrawGradationSub(ByRef pnl As Object, gr As Graphics,
                                ByVal BaseColor As Color, ByVal BaseLightColor As Color)
        'ブラシ作成
        Dim pnlW As Integer = pnl.ClientSize.Width
        Dim pnlH As Integer = pnl.ClientSize.Height
        Dim lgBrush As New System.Drawing.Drawing2D.LinearGradientBrush(
            New Rectangle(0, 0, pnlW, pnlH), BaseColor, BaseLightColor,
            System.Drawing.Drawing2D.LinearGradientMode.Vertical)

        gr.FillRectangle(lgBrush, New Rectangle(0, 0, pnlW, pnlH))
        lgBrush.Dispose()
    End Sub

    Public Sub CornerRoundSub(ByRef Frm As Form)
        Dim x As Integer = 20

        Dim ArcPath As New System.Drawing.Drawing2D.GraphicsPath
        ArcPath.StartFigure()
        ArcPath.AddArc(New System.Drawing.Rectangle(0, 0, x, x), 180, 90)
        ArcPath.AddLine(Frm.Width - x, 0, x, 0)
        ArcPath.AddArc(New System.Drawing.Rectangle(
            Frm.Width - x, 0, x, x), 270, 90)
        ArcPath.AddLine(Frm.Width, Frm.Height - x, Frm.Width, x)
        ArcPath.AddArc(New System.Drawing.Rectangle(
            Frm.Width - x, Frm.Height - x, x, x), 0, 90)
        ArcPath.AddLine(x, Frm.Height, Frm.Width - x, Frm.Height)
        ArcPath.AddArc(New System.Drawing.Rectangle(
            0, Frm.Height - x, x, x), 90, 90)
        ArcPath.AddLine(0, Frm.Height - x, 0, x)
        ArcPath.CloseFigure()

        '作成された楕円に合わせてフォームのリージョンを変更する
        Frm.Region = New System.Drawing.Region(ArcPath)

        ArcPath.Dispose()
    End Sub

End Module

Module Module2
    'キャプチャした画像を保存しておく
    Public HardCopyImage As Bitmap
    ' 指定されたデバイスコンテキストの指定されたコピーを行う

    Public Sub CaptureScreen(ByVal frm As Form)

        Dim g1 As Graphics = frm.CreateGraphics
        Dim s As Size = frm.Size
        HardCopyImage = New Bitmap(s.Width, s.Height, g1)

        ' メモリ上にグラフィックスを作成
        Dim g2 As Graphics = Graphics.FromImage(HardCopyImage)

        Dim hdc1 As IntPtr = g1.GetHdc
        ' デバイスコンテキストのハンドルを取得
        Dim hdc2 As IntPtr = g2.GetHdc
        ' デバイスコンテキストのハンドルを取得

        ' ビットブロック転送を行う（コピー元とコピー先を逆にすると貼り付ける）
        BitBlt(hdc2, 0, 0, frm.ClientRectangle.Width, _
            frm.ClientRectangle.Height, hdc1, 0, 0, &HCC0020)

        g1.ReleaseHdc(hdc1)
        ' デバイスコンテキストのハンドルを解放
        g2.ReleaseHdc(hdc2)
        ' デバイスコンテキストのハンドルを解放
        g2.Dispose()
        g1.Dispose()

    End Sub
End Module
End Namespace
