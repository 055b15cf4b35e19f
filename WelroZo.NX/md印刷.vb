' Shows print preview and page setup for one of three shared print documents, chosen by the key
' "Main", "List" or "Search". Both routines replace PageSetupDialog1's page settings with a new
' PageSettings object before showing a dialog, so earlier choices are not carried over. Any
' exception is reported in a critical message box with the exception text instead of being
' rethrown.
Option Strict Off
Option Explicit On
Namespace WelroZo.NX


Module md印刷
    Public Sub doPreviewSub(ByVal val As String)

        Using PrintPreviewDialog1 As New PrintPreviewDialog
            Try

                PageSetupDialog1.PageSettings = New Printing.PageSettings()

                ' Any other key matches no case and leaves the preview dialog's Document
                ' unassigned.
                Select Case val
                    Case "Main"
                        PrintPreviewDialog1.Document = PrintDocument1
                    Case "List"
                        PrintPreviewDialog1.Document = PrintDocument2
                    Case "Search"
                        PrintPreviewDialog1.Document = PrintDocument3
                End Select

                PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
                ' Sized to half the primary screen's width and 80% of its height, so a 1920 by
                ' 1080 screen gives 960 by 864.
                PrintPreviewDialog1.Size = New Drawing.Size(CInt(Screen.PrimaryScreen.Bounds.Width * 0.5), CInt(Screen.PrimaryScreen.Bounds.Height * 0.8))
                PrintPreviewDialog1.ShowDialog()
                Exit Sub

            Catch ex1 As Exception
                MsgBox("プレビュー中に異常が発生しました。" & ex1.ToString, MsgBoxStyle.Critical, "徒然マイフレーズ")
                Exit Sub
            End Try

        End Using

    End Sub


    Public Sub doPageSetSub(ByVal val As String)
        Try

            PageSetupDialog1.PageSettings = New Printing.PageSettings()

            Select Case val
                Case "Main"
                    PageSetupDialog1.Document = PrintDocument1
                Case "List"
                    PageSetupDialog1.Document = PrintDocument2
                Case "Search"
                    PageSetupDialog1.Document = PrintDocument3
            End Select

            PageSetupDialog1.AllowMargins = True               '余白の編集を許可するかどうか設定する。
            PageSetupDialog1.AllowOrientation = True           '用紙の向きの編集を許可するかどうかを設定する。
            PageSetupDialog1.AllowPaper = True                 '用紙の編集を許可する。
            PageSetupDialog1.AllowPrinter = True               'プリンタの編集を許可する。
            PageSetupDialog1.ShowHelp = True                   '「ヘルプ」ボタンを表示する。

            ' Cancelling the dialog skips the margin adjustment and keeps the settings as the
            ' dialog left them.
            If PageSetupDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If System.Globalization.RegionInfo.CurrentRegion.IsMetric Then
                    ' Only runs in a metric region. Each margin is multiplied by 2.54, divided by
                    ' 10, rounded by CInt (half to even) and multiplied by 10 again, so 100
                    ' becomes 25.4, then 25, then 250.
                    PageSetupDialog1.PageSettings.Margins.Top = CInt(PageSetupDialog1.PageSettings.Margins.Top * 2.54 / 10) * 10
                    PageSetupDialog1.PageSettings.Margins.Bottom = CInt(PageSetupDialog1.PageSettings.Margins.Bottom * 2.54 / 10) * 10
                    PageSetupDialog1.PageSettings.Margins.Left = CInt(PageSetupDialog1.PageSettings.Margins.Left * 2.54 / 10) * 10
                    PageSetupDialog1.PageSettings.Margins.Right = CInt(PageSetupDialog1.PageSettings.Margins.Right * 2.54 / 10) * 10
                End If
            End If


            Exit Sub

        Catch ex1 As Exception
            MsgBox("プリンタ設定中に異常が発生しました。" & ex1.ToString, MsgBoxStyle.Critical, "徒然マイフレーズ")
            Exit Sub
        End Try
    End Sub

End Module
End Namespace
