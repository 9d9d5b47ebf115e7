''' <summary>
''' An ActiveReports report that cancels itself when there is no data, and otherwise sets its name,
''' printer and A4 landscape page with 1 cm margins before printing starts. At the same start it
''' binds the product-name box to a field name looked up under the key "商品名１" in a settings
''' dictionary. While the report formats, each page header gets the current date and detail rows
''' alternate background colour through the shared counter iCnt. The quantity total is masked on
''' every page except the last.
''' </summary>
Public Class Rpt_Furikae
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Counts formatted detail rows for the alternating colours; it starts at 0, so the first row
    ''' is white.
    ''' </summary>
    Private iCnt As Integer

    ''' <summary>
    ''' データなし時にレポートをキャンセルする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Rpt_Furikae_NoData(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.NoData

        ' Cancelling here stops the report from producing empty pages when the data source returns
        ' no rows.
        Me.Cancel()

    End Sub

    ''' <summary>
    ''' レポート開始時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Rpt_Furikae_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        '動的にレポート名を設定
        Me.Document.Name = "HT振替一覧表"

        '読込んだＩＮＩファイルのプリンタ名を設定
        Me.Document.Printer.PrinterName = Common.SettingsMain.Setting.ReportPrinterName

        Me.PageSettings.PaperKind = Printing.PaperKind.A4                           'ページ設定（用紙サイズ：A4）
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape            'ページ設定（用紙の方向：横）
        Me.PageSettings.Margins.Top = DataDynamics.ActiveReports.ActiveReport.CmToInch(1)         'ページ設定（上端余白：1cm)
        Me.PageSettings.Margins.Bottom = DataDynamics.ActiveReports.ActiveReport.CmToInch(1)      'ページ設定（下端余白：1cm)
        Me.PageSettings.Margins.Left = DataDynamics.ActiveReports.ActiveReport.CmToInch(1)        'ページ設定（左端余白：1cm)
        Me.PageSettings.Margins.Right = DataDynamics.ActiveReports.ActiveReport.CmToInch(1)       'ページ設定（右端余白：1cm)

        '２カラム目のデータバインドをを制御するようにコード追加する
        txtSyohinName.DataField = CType(Common.SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String))("商品名１")

    End Sub

    ''' <summary>
    ''' PageHeader_Formatイベント。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        ' Now is read at each header format, so every page shows the date at the time it was
        ' formatted.
        lblNow.Text = Common.CommonUtil.JpnYear(Now, "ggyy年MM月dd日(ddd)")
    End Sub

    ''' <summary>
    ''' Detail_Formatイベント。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' Even counts are white and odd counts transparent: rows 0, 2 and 4 are white, and rows 1
        ' and 3 let the section's background show.
        If iCnt Mod 2 = 0 Then
            Detail.BackColor = Color.White
        Else
            Detail.BackColor = Color.Transparent
        End If
        iCnt += 1

    End Sub

    ''' <summary>
    ''' ページ数を印字
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PageFooter_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.BeforePrint
        '数量の計算が最終ページ以外に表示されるため｢*｣形式で表示
        If Convert.ToInt32(rInfoCurrentPage.Text) <> Convert.ToInt32(rInfoTotalPage.Text) Then
            ' On page 2 of 5 the two numbers differ, so the total is masked; only on page 5 of 5
            ' does the computed value stay.
            txtSuryoKei.Text = "********"
        End If
    End Sub

End Class
