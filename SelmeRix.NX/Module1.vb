' Lists the backup folders under a root folder, orders them by creation time and fills a
' five-column grid with the newest first, optionally adding recursive folder, file and megabyte
' totals. BkupFolder must be set before BkupFolderGet runs, and that function fills the shared
' crDateTbl and dirPathTbl arrays that bkupHistoryReadSub then reads. registrySub loads
' MainBgColor, which CommonInitializeSub turns into four shade colors, so it should run first.
' FileAttrResetSub separately clears file and directory attributes down a whole tree.
Namespace SelmeRix.NX
Module Module1
    Public fmSBackup As frmSBackup
    Public fmSRestore As frmSRestore

    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color

    Public MainBgColor As Color
    Public TALNOREL_Path As String
    Public DarkMode As Boolean

    Public BkupLoop As Integer
    Public BkupFolder As String
    Public crDateTbl() As Date
    Public dirPathTbl() As String


    Public Sub registrySub()
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH")
        ' The stored value is a string that is implicitly converted to Integer before FromWin32,
        ' so the default must stay in a form that converts.
        MainBgColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888"))
    End Sub

    Public Sub CommonInitializeSub(ByRef frm As Form)
        ' The four shared shade colors come only from MainBgColor; the form argument is not used.
        Dim ColorComp As New LorraRia.BaseColorComp(MainBgColor, "render")

        BaseColor = ColorComp.BaseColorPro
        BaseMiddleColor = ColorComp.BaseMiddleColorPro
        BaseMiddleColor2 = ColorComp.BaseMiddleColor2Pro
        BaseLightColor = ColorComp.BaseLightColorPro

    End Sub

    ''' <summary>
    ''' Returns how many "DiaryBackup*" folders exist directly under BkupFolder, or 0 if the folder
    ''' is missing.
    ''' </summary>
    Public Function BkupFolderGet() As Integer
        Dim n, j As Integer
        Dim dirs() As String

        n = -1
        If System.IO.Directory.Exists(BkupFolder) Then

            dirs = System.IO.Directory.GetDirectories(BkupFolder, "DiaryBackup*", System.IO.SearchOption.TopDirectoryOnly)
            For Each d In dirs
                n = n + 1
                ' The arrays grow by one per folder, so after the loop they hold exactly n+1
                ' parallel entries.
                ReDim Preserve crDateTbl(n)
                ReDim Preserve dirPathTbl(n)
                crDateTbl(n) = System.IO.Directory.GetCreationTime(d)
                dirPathTbl(n) = d
            Next d


            If n >= 0 Then
                ' Sorting the dates as keys moves each path with its date, so both arrays end up
                ' oldest first.
                Array.Sort(crDateTbl, dirPathTbl)
            End If
        End If

        Return (n + 1)

    End Function
    Public Sub bkupHistoryReadSub(sizeOption As String, ByRef DGView As DataGridView)
        Dim s As String
        Dim j, n As Integer
        n = BkupFolderGet()
        DGView.RowCount = n
        DGView.ClearSelection()

        If n > 0 Then

            For k = 0 To n - 1
                ' Reverses the index so that row 0 shows the newest backup, for example n=3 puts
                ' entry 2 in row 0.
                j = n - 1 - k

                s = crDateTbl(j).ToString("yyyy/MM/dd") & " " & crDateTbl(j).ToString("HH:mm ")
                DGView.Rows(k).Cells(0).Value = s
                DGView.Rows(k).Cells(1).Value = dirPathTbl(j)
                ' An empty sizeOption skips the recursive scans, which can be slow on large
                ' backups.
                If sizeOption = "" Then
                    DGView.Rows(k).Cells(2).Value = "-"
                    DGView.Rows(k).Cells(3).Value = "-"
                    DGView.Rows(k).Cells(4).Value = "-"
                Else
                    DGView.Rows(k).Cells(2).Value = FolderCount(dirPathTbl(j)).ToString("##,###")
                    DGView.Rows(k).Cells(3).Value = FileCount(dirPathTbl(j)).ToString("##,###")
                    ' The size is floored to whole megabytes before adding 0.9, and the format
                    ' then rounds, so 5.5 MB shows "6". Counts of zero format as an empty string
                    ' under "##,###".
                    DGView.Rows(k).Cells(4).Value = (Int(getFolderSize(dirPathTbl(j)) / 1024 ^ 2) + 0.9).ToString("##,###")
                End If

                ' Keeps the form responsive while each row's recursive scans run.
                System.Windows.Forms.Application.DoEvents()
            Next k
        End If
        DGView.EnableHeadersVisualStyles = False
        DGView.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DGView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DGView.ColumnHeadersHeight = 20
        DGView.ColumnHeadersDefaultCellStyle.Font = New Font("メイリオ", 8)
        DGView.SelectionMode = DataGridViewSelectionMode.FullRowSelect


        DGView.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        For j = 0 To DGView.RowCount - 1
            DGView.Rows(j).Height = 21
        Next j
        ' Setting the scroll index on an empty grid would fail, so it is set only when rows exist.
        If DGView.RowCount > 0 Then
            DGView.FirstDisplayedScrollingRowIndex = 0
        End If


        DGView.ClearSelection()
        DGView.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DGView.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DGView.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        DGView.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
        DGView.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable

    End Sub

    ''' <summary>
    ''' Counts every directory below fo at any depth, but not fo itself.
    ''' </summary>
    Public Function FolderCount(fo As String) As Long
        'サブフォルダの数も含む
        Return System.IO.Directory.GetDirectories( _
            fo,
            "*",
            System.IO.SearchOption.AllDirectories).Length
    End Function
    Public Function FileCount(fo As String) As Long
        'サブフォルダのファイルも含む
        Return System.IO.Directory.GetFiles( _
            fo,
            "*",
            System.IO.SearchOption.AllDirectories).Length
    End Function
    ''' <summary>
    ''' Adds up the length of every file below fo at any depth, in bytes.
    ''' </summary>
    Public Function getFolderSize(fo As String) As Long
        Dim f As String
        Dim fileSize As System.IO.FileInfo
        Dim size As Long = 0
        For Each f In System.IO.Directory.GetFiles(fo, "*", System.IO.SearchOption.AllDirectories)
            fileSize = New System.IO.FileInfo(f)
            size += fileSize.Length
        Next f


        Return size
    End Function
    ''' <summary>
    ''' Recurses through the whole tree, setting every file to Archive only and removing ReadOnly
    ''' from every directory below DirName.
    ''' </summary>
    Public Sub FileAttrResetSub(DirName As String)
        'DirNameの下にあるすべてのファイルに対して処理をする
        Dim fullPath As String
        For Each fullPath In System.IO.Directory.GetFiles(DirName)
            'ファイルの属性をすべて解除
            System.IO.File.SetAttributes(fullPath, System.IO.FileAttributes.Normal)
            'アーカイブ属性のみにする
            System.IO.File.SetAttributes(fullPath, System.IO.FileAttributes.Archive)
        Next

        'DirNameの下にあるすべてのディレクトリに対して処理をする
        For Each fullPath In System.IO.Directory.GetDirectories(DirName)
            'ReadOnlyを解除するだけ
            Dim dirInfo As New System.IO.DirectoryInfo(fullPath)
            ' Only ReadOnly is cleared, so other directory attributes such as Hidden stay as they
            ' were.
            If (dirInfo.Attributes And System.IO.FileAttributes.ReadOnly) _
                = System.IO.FileAttributes.ReadOnly Then
                dirInfo.Attributes = dirInfo.Attributes And Not _
                    System.IO.FileAttributes.ReadOnly
            End If
            'サブディレクトリに対して再帰呼出し
            FileAttrResetSub(fullPath)
        Next

    End Sub

End Module
End Namespace
