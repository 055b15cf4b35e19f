Namespace TelveVex.NX
Friend Module Md気象状況
   '　外部変数
   Public cWeatherFileRec As cWeatherFileRecTemplate
   Public cWeatherFileRecNo As Integer ' レコード数
   Public cWeatherFileName As String ' ファイル名
   Public cWeatherFileNo As Short  ' ファイル番号
   Public tenkiCtr As Integer  ' 天気テーブル数
   Public tenkiImgTbl() As String  ' 天気画像
   Public tenkiSeqTbl() As Integer ' 天気順
   Public tenkiKeyTbl() As String  ' 天気キー
   Public tenkiTxtTbl() As String  ' 天気テキスト（コメント)
   Public windCtr As Integer  ' 風向きテーブル番号
   Public windIdTbl() As Integer ' 風向きテーブル
   Public windTextTbl() As String '風向きテキスト

   ' -------------------------------------------------------------------------
   '   レコード作成 (Change (Add Filler) 151027)
   ' -------------------------------------------------------------------------
   Structure cWeatherFileRecTemplate
      <VBFixedString(10)> Public [Date] As String    '  年月日
      Public Tenki1 As Byte   '　天気(10)1
      Public Tenki2 As Byte   '　天気(10)2
      Public Tenki3 As Byte   '　天気(10)3
      Public Tenki4 As Byte   '　天気(10)4
      Public Tenki5 As Byte   '　天気(10)5
      Public Tenki6 As Byte   '　天気(10)6
      ''' <summary>
      ''' Byte fields hold only 0–255; assigning a value outside that range throws OverflowException
      ''' under default overflow checks.
      ''' </summary>
      Public Kion1 As Byte    '  気温1
      Public Kion2 As Byte    '  気温2
      Public Kion3 As Byte    '  気温3
      Public Kion4 As Byte    '  気温4
      Public Kion5 As Byte    '  気温5
      Public Kion6 As Byte    '  気温6
      Public Kaze1 As Byte    '  風1
      Public Kaze2 As Byte    '  風2
      Public Kaze3 As Byte    '  風3
      Public Kaze4 As Byte    '  風4
      Public Kaze5 As Byte    '  風5
      Public Kaze6 As Byte    '  風6
      Public KionMin As Byte   '  気温最低
      Public KionMax As Byte   '  気温最高
      <VBFixedString(60)> Public Comment As String  ' 格言
      Public Kion1s As Byte    '  気温1
      Public Kion2s As Byte    '  気温2
      Public Kion3s As Byte    '  気温3
      Public Kion4s As Byte    '  気温4
      Public Kion5s As Byte    '  気温5
      Public Kion6s As Byte    '  気温6
      Public KionMins As Byte   '  気温最低 (Add 151023)
      Public KionMaxs As Byte   '  気温最高
      ''' <summary>
      ''' Padding keeps the record length fixed; a new field should take its width from here.
      ''' </summary>
      <VBFixedString(32)> Public Filler As String  ' Filler '(Add 151027)
      <VBFixedString(2)> Public LineEnding As String
   End Structure

End Module
End Namespace
