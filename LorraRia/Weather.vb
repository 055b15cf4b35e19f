' Stores one weather code per day in a random-access file of two-byte records and maps a stored
' code to a PNG icon. The record number is the day count from the fixed base date in the code, so
' the tenth day after it is record 10, and the base date itself gives 0, which is never read or
' written. Every read or write opens the file, works, and closes it in a Finally block.
Imports System.Drawing
Imports System.IO
Namespace LorraRia

Public Class Weather
    Structure weatherFileRecTemplate
        Dim weatherData As Short        '天候データ（無指定=0)
    End Structure
    Dim WeatherMark As System.Drawing.Image
    Dim WeatherMarkIdx As Integer
    Dim weatherFileRec As weatherFileRecTemplate
    Dim weatherFileRecNo As Integer
    Dim weatherFileNo As Short
    Dim weatherFile As String
    Dim splWeatherImageFolder As String

    Public Sub New(ByVal weatherFile As String, ByVal splWeatherImageFolder As String)
        Me.weatherFile = weatherFile
        Me.splWeatherImageFolder = splWeatherImageFolder

    End Sub
    Public Sub New(ByVal weatherFile As String)
        Me.weatherFile = weatherFile
        ' Only the data file is set here; the image folder field stays at its default.
        Me.splWeatherImageFolder = splWeatherImageFolder
    End Sub

    Public ReadOnly Property WeatherMarkPro As System.Drawing.Image
        Get
            Return WeatherMark
        End Get
    End Property
    Public ReadOnly Property WeatherMarkIdxPro As Integer
        Get
            Return WeatherMarkIdx
        End Get
    End Property

    Public Sub weatherDataRead(ByRef yyyymmdd As String)
        WeatherMark = Nothing           '天候マーク（Drawing.Imageフォーマット）
        WeatherMarkIdx = 0              '天候データ（1000番台)

        If File.Exists(weatherFile) = False Then Exit Sub

        weatherFileOpenSub()
        Try
        ' The date string goes straight to CDate here, while weatherDataWrite expects eight digits
        ' and inserts the slashes itself.
        weatherFileRecNo = DateDiff(DateInterval.Day, #1/1/2001#, CDate(yyyymmdd))

        ' A record is read only when it exists: a 20-byte file holds 10 records, so record numbers
        ' 1 to 10 qualify.
        If (LOF(weatherFileNo) \ Len(weatherFileRec) >= weatherFileRecNo) And (weatherFileRecNo > 0) Then

            FileGet(weatherFileNo, weatherFileRec, weatherFileRecNo)
            WeatherMarkIdx = weatherFileRec.weatherData
            If WeatherMarkIdx > 0 Then

                ' Code 1 maps to A00.png and code 12 to A11.png in the image folder.
                Dim thisPath As String = splWeatherImageFolder & "\A" & (WeatherMarkIdx - 1).ToString("00") & ".png"
                If File.Exists(thisPath) = True Then
                    Try
                        ' Loading from a byte copy leaves the PNG file unlocked, unlike
                        ' Image.FromFile.
                        WeatherMark = System.Drawing.Image.FromStream(New MemoryStream(File.ReadAllBytes(thisPath)))
                    Catch ex As Exception
                        WeatherMark = Nothing
                    End Try
                Else
                    WeatherMark = Nothing
                End If
            End If
        End If
        Finally
            weatherFileCloseSub()
        End Try
    End Sub

    Public Sub weatherDataWrite(ByRef yyyymmdd As String, ByRef weathersave As Integer)
        Dim wNum As Integer

        ' Random mode creates the file when it is absent, whereas the read path returns before
        ' opening.
        weatherFileOpenSub()
        Try

        weatherFileRecNo = DateDiff(DateInterval.Day, #1/1/2001#, CDate(Left(yyyymmdd, 4) & "/" & Mid(yyyymmdd, 5, 2) & "/" & Right(yyyymmdd, 2)))

        If weatherFileRecNo > 0 Then

            wNum = LOF(weatherFileNo) \ Len(weatherFileRec)
            If weatherFileRecNo > wNum Then
                ' Every gap is filled with zero records: with 5 records and a target of 8, records
                ' 6 and 7 are written as 0 before record 8.
                Do Until weatherFileRecNo = (wNum + 1)
                    wNum = wNum + 1
                    weatherFileRec.weatherData = 0
                    FilePut(weatherFileNo, weatherFileRec, wNum)
                Loop
            End If
            weatherFileRec.weatherData = CShort(weathersave)
            FilePut(weatherFileNo, weatherFileRec, weatherFileRecNo)

        End If
        Finally
            weatherFileCloseSub()
        End Try
    End Sub

    Public Sub weatherFileOpenSub()

        'ファイルの属性変更
        If File.Exists(weatherFile) Then
            ' Resetting the attributes clears read-only and similar flags so FileOpen can write;
            ' the file ends up marked Archive only.
            File.SetAttributes(weatherFile, FileAttributes.Normal)
            File.SetAttributes(weatherFile, FileAttributes.Archive)
        End If

        weatherFileNo = FreeFile()
        FileOpen(weatherFileNo, weatherFile, OpenMode.Random, , , Len(weatherFileRec))

    End Sub
    Public Sub weatherFileCloseSub()

        FileClose(weatherFileNo)

    End Sub

End Class
End Namespace
