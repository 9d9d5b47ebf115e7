''' <summary>
''' Sets up an A4 landscape inventory list report and cancels it when there are no rows. ReportStart
''' sets the printer, paper, margins and product-name binding before sections format. Detail rows
''' alternate background from a shared row counter, and the footer masks the quantity total on every
''' page but the last.
''' </summary>
Public Class Rpt_Tana

    '印字Noカウント
    Dim iCnt As Integer

    Private Sub Rpt_Tana_NoData(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.NoData
        ' Cancelling here stops generation, so an empty list yields no pages.
        Me.Cancel()
    End Sub

    Private Sub Rpt_Tana_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Me.Document.Name = "HT棚卸一覧表"
        Me.Document.Printer.PrinterName = Common.SettingsMain.Setting.ReportPrinterName
        Me.PageSettings.PaperKind = Printing.PaperKind.A4
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.Margins.Top = DataDynamics.ActiveReports.ActiveReport.CmToInch(1.0!)
        Me.PageSettings.Margins.Bottom = DataDynamics.ActiveReports.ActiveReport.CmToInch(1.0!)
        Me.PageSettings.Margins.Left = DataDynamics.ActiveReports.ActiveReport.CmToInch(1.0!)
        Me.PageSettings.Margins.Right = DataDynamics.ActiveReports.ActiveReport.CmToInch(1.0!)
        '-------データフィールド名を設定ファイルより取得---------
        Me.txtSyohinName.DataField = Common.SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
    End Sub

    Private Sub PageHeader_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        Me.lblNow.Text = Common.CommonUtil.JpnYear(Now(), "ggyy年MM月dd日(ddd)")
    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

        '奇数行の場合
        If ((iCnt Mod 2) = 0) Then
            ' iCnt starts at zero and is not reset per page, so rows 0, 2, 4 get white and rows 1,
            ' 3 transparent, continuing across page breaks.
            Me.Detail.BackColor = System.Drawing.Color.White
        Else
            Me.Detail.BackColor = System.Drawing.Color.Transparent
        End If

        iCnt += 1

    End Sub

    Private Sub PageFooter_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.BeforePrint

        '-------ページフッター部の小計と計のところ---------
        If (Convert.ToInt32(Me.rInfoCurrentPage.Text) <> Convert.ToInt32(Me.rInfoTotalPage.Text)) Then
            ' Page 2 of 5 compares 2 with 5, so the total is masked; only page 5 of 5 shows it.
            Me.txtSuryoKei.Text = "********"
        End If

    End Sub
End Class
