''' <summary>
''' 委託一覧表クラスです
''' </summary>
Partial Public Class Rpt_Itaku
    ''' <summary>背景色変更用</summary>
    Private iCnt As Integer

    ''' <summary>
    ''' With no data rows, the report is cancelled rather than producing an empty document.
    ''' </summary>
    Private Sub Rpt_Itaku_NoData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.NoData
        Me.Cancel()
    End Sub
    ''' <summary>
    ''' Sets the document name, printer, A4 landscape paper and 1 cm margins (converted to inches)
    ''' before any section is formatted.
    ''' </summary>
    Private Sub Rpt_Itaku_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.Document.Name = "HT委託一覧表"
        ' The printer comes from the main settings, so it can be changed without touching the
        ' report.
        Me.Document.Printer.PrinterName = Common.SettingsMain.Setting.ReportPrinterName
        '用紙と向きを指定する
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4     '用紙
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape '印刷向き

        'ページマージンを指定する
        Me.PageSettings.Margins.Top = ActiveReport.CmToInch(1.0!)
        '下
        Me.PageSettings.Margins.Bottom = ActiveReport.CmToInch(1.0!)
        '左
        Me.PageSettings.Margins.Left = ActiveReport.CmToInch(1.0!)
        '右
        Me.PageSettings.Margins.Right = ActiveReport.CmToInch(1.0!)

        '設定ファイル値で条件項目名制御
        Me.txtSyohinName.DataField = Common.SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
    End Sub
    ''' <summary>
    ''' Runs for each page header, so every page shows the date of printing.
    ''' </summary>
    Private Sub PageHeader_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        '現在日をセット
        lblNow.Text = Common.CommonUtil.JpnYear(Now, "ggyy年MM月dd日(ddd)")
    End Sub

    ''' <summary>
    ''' iCnt starts at 0 and is never reset, so rows alternate white (0, 2, 4…) and transparent (1,
    ''' 3…) across page breaks.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        '行毎の背景色を変更
        If iCnt Mod 2 = 0 Then
            Me.Detail.BackColor = Color.White
        Else
            Me.Detail.BackColor = Color.Transparent
        End If
        Me.iCnt = Me.iCnt + 1
    End Sub

    ''' <summary>
    ''' 総数の出力を制御する
    ''' </summary>
    Private Sub PageFooter_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.BeforePrint
        ' The total is shown only when the current page number equals the total page count; other
        ' pages show asterisks.
        If Convert.ToInt32(rInfoCurrentPage.Text) = Convert.ToInt32(rInfoTotalPage.Text) Then
            'ページの最後なら表示
        Else
            'ページの最後でないなら非表示
            txtSuryoKei.Text = "********"
        End If
    End Sub

End Class
