' Gives the rokuyo name for a date by converting the date to the Japanese lunisolar calendar. A
' date string is stored at construction, and reading RokuyoStringPro passes it to
' SetJapaneseLunisolar, which can also be called directly with any Date.
Imports System.Globalization
Namespace LorraRia

Public Class RokuyoClass

#Region "Private Variables"
    ''' *************************************************************************
    ''' <summary>
    ''' 対象日(yyyymmdd)
    ''' </summary>
    ''' <remarks></remarks>
    ''' *************************************************************************
    Private yyyymmdd As String

#End Region


#Region "Constructors"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="yyyymmdd">対象日(yyyymmdd)</param>
    Public Sub New(ByVal yyyymmdd As String)
        MyBase.New()
        '対象日
        Me.yyyymmdd = yyyymmdd
    End Sub


#End Region

#Region "Public Property"

    ''' <summary>
    ''' 日付から六曜セット
    ''' </summary>
    ''' <value>Given Property</value>
    ''' <remarks>
    ''' GetProperty:六曜を取得
    ''' </remarks>
    Public ReadOnly Property RokuyoStringPro() As String
        Get
            ' The stored string is converted implicitly to Date under the current culture when it
            ' is passed, so its format must be parseable there.
            RokuyoStringPro = Me.SetJapaneseLunisolar(yyyymmdd)
        End Get
    End Property

#End Region

#Region "Public Instance Methods"
    ''' <summary>
    ''' 引数としてselectDayをとり、旧暦から六曜を求めそれを返す
    ''' </summary>
    ''' <param name="selectDay">日付</param>
    ''' <returns>Logic</returns>
    ''' <remarks></remarks>
    Public Function SetJapaneseLunisolar(ByVal selectDay As Date) As String
        Dim rokuyo As String = ""
        Try
            With New JapaneseLunisolarCalendar()
                Dim japaneseMonth As Integer = .GetMonth(selectDay)
                Dim japaneseDay As Integer = .GetDayOfMonth(selectDay)
                ' GetLeapMonth returns 0 in a year with no leap month; otherwise it returns the
                ' leap month's position among that year's 13 months.
                Dim leapMonth As Integer = .GetLeapMonth(.GetYear(selectDay), .GetEra(selectDay))
                If leapMonth > 0 And japaneseMonth - leapMonth >= 0 Then
                    ' Months from the leap month onward are shifted down, so the leap month takes
                    ' the number of the regular month before it. With leapMonth 5, a GetMonth of 5
                    ' becomes 4 and 7 becomes 6.
                    japaneseMonth = japaneseMonth - 1
                End If
                ' The lunar month plus the day, modulo 6, picks the name. Month 1, day 1 gives 2,
                ' which is 先勝.
                Select Case (japaneseMonth + japaneseDay) Mod 6
                    Case 0
                        rokuyo = "大安"
                    Case 1
                        rokuyo = "赤口"
                    Case 2
                        rokuyo = "先勝"
                    Case 3
                        rokuyo = "友引"
                    Case 4
                        rokuyo = "先負"
                    Case 5
                        rokuyo = "仏滅"
                End Select
            End With
        Catch ex As Exception
        End Try
        ' Any exception, such as one for a date outside the range JapaneseLunisolarCalendar
        ' supports, is swallowed, and the empty string is returned.
        Return rokuyo
    End Function

#End Region

End Class
End Namespace
