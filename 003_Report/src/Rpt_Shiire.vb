' Produces a landscape A4 purchase listing with ActiveReports. ReportStart sets the document name,
' printer, margins and the bound product-name field before any section is formatted; then the
' header, detail and footer sections each adjust their own controls as they render. Detail rows
' take alternating colors through the shared iCnt counter, and a data source with no rows cancels
' the report.
Imports Common
Imports Common.CommonUtil

Public Class Rpt_Shiire

#Region "イベント"
#Region " ActiveReports "

#Region " ActiveReport "

    ''' <summary>
    ''' Activeレポートのフェッチイベント
    ''' </summary>
    Private Sub Rpt_Shiire_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
    End Sub

    ''' <summary>
    ''' データが取得できなかったことを通知
    ''' </summary>
    Private Sub Rpt_Shiire_NoData(ByVal sender As Object, ByVal e As EventArgs) Handles Me.NoData
        ' Cancelling here stops rendering when the data source returns no rows.
        Me.Cancel()
    End Sub

#End Region

#End Region
#End Region

#Region "メソッド"

    ''' <summary>
    ''' Activeレポートの再描画関数
    ''' </summary>
    Private Sub Rpt_Shiire_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart
        '**************************************************
        '再表示時は以下はコメントアウトする。２重初期化防止
        '**************************************************
        'レポートねーむせってい
        Me.Document.Name = "HT仕入一覧表"

        '設定ファイルで決めたプリンタ設定
        Me.Document.Printer.PrinterName = SettingsMain.Setting.ReportPrinterName

        PageSettings.PaperKind = Printing.PaperKind.A4
        PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        '余白
        Me.PageSettings.Margins.Top = CmToInch(1.0!)
        Me.PageSettings.Margins.Bottom = CmToInch(1.0!)
        Me.PageSettings.Margins.Left = CmToInch(1.0!)
        Me.PageSettings.Margins.Right = CmToInch(1.0!)

        '項目名設定
        txtSyohinName.DataField = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
    End Sub

    ''' <summary>
    ''' 日付レイアウト変更
    ''' </summary>
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As EventArgs) Handles PageHeader.Format
        lblNow.Text = Common.CommonUtil.JpnYear(Now, "ggyy年MM月dd日(ddd)")
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' iCnt starts at 0, so the first row is white, the second transparent, the third white
        ' again, and so on.
        If iCnt Mod 2 = 0 Then
            Detail.BackColor = Color.White
        Else
            Detail.BackColor = Color.Transparent
        End If
        iCnt += 1
    End Sub

    ''' <summary>
    ''' Counts the detail sections formatted so far; the shown code only ever increments it.
    ''' </summary>
    Dim iCnt As Integer
#End Region

#Region "フッター"

    Private Sub PageFooter_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.BeforePrint
        ' Totals are masked on every page except the one whose number equals the total page count,
        ' so a 3-page report shows its sums only on page 3; both page fields must hold integer
        ' text for Convert.ToInt32 to succeed.
        If Convert.ToInt32(Me.rInfoCurrentPage.Text) <> Convert.ToInt32(Me.rInfoTotalPage.Text) Then
            txtSuryoKei.Text = "********"
            txtKingakuKei.Text = "********"
        End If
    End Sub

#End Region
End Class
