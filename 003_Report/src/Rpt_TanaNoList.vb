' Builds a printable list report: processing is cancelled when there is no data, and at start it
' sets the configured printer, A4 portrait and 1 cm margins. It then stamps today's date in each
' page header and alternates detail row backgrounds using a shared counter.
Imports System.Drawing.Printing

Public Class Rpt_TanaNoList

    Dim fonts As Font()
    ''' <summary>
    ''' Counts formatted detail rows and is never reset, so striping continues across page breaks.
    ''' </summary>
    Dim iCnt As Integer

    Private Sub Rpt_TanaNoList_NoData(ByVal sender As Object, ByVal e As EventArgs) Handles Me.NoData

        Me.Cancel()

    End Sub

    Private Sub Rpt_TanaNoList_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart

        'プリンタ指定
        Document.Name = "棚番号表"
        Document.Printer.PrinterName = Common.SettingsMain.Setting().ReportPrinterName

        '用紙の向き（縦向き）
        Me.PageSettings.PaperKind = PaperKind.A4        '用紙サイズ（A4)
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait    'プリントの向き（縦向き）
        ' Margins are in inches, so CmToInch(1) gives about 0.39.
        Me.PageSettings.Margins.Top = DataDynamics.ActiveReports.ActiveReport.CmToInch(1)      '上余白
        Me.PageSettings.Margins.Bottom = DataDynamics.ActiveReports.ActiveReport.CmToInch(1)   '下余白
        Me.PageSettings.Margins.Left = DataDynamics.ActiveReports.ActiveReport.CmToInch(1)     '左余白
        Me.PageSettings.Margins.Right = DataDynamics.ActiveReports.ActiveReport.CmToInch(1)    '右余白

    End Sub

    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As EventArgs) Handles PageHeader.Format

        With lblNow
            .Text = DateTime.Now.ToString("yyyy年MM月dd日(ddd)")
        End With

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format

        '２行ごと白地
        If iCnt Mod 2 = 0 Then
            Detail.BackColor = Color.White
        Else
            Detail.BackColor = Color.Transparent
        End If
        iCnt += 1

    End Sub

End Class
