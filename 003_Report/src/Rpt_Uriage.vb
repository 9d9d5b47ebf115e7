' Lays out an ActiveReports report and shapes its output through event handlers. ReportStart names
' the document, takes the printer from settings, sets A4 landscape with 1 cm margins and binds the
' product-name field from settings. Each page header stamps today's date in Japanese era form, and
' detail rows alternate background colours. The footer masks totals except on the last page, and a
' report with no data is cancelled.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class Rpt_Uriage
    ''' <summary>
    ''' Count of detail rows formatted so far, never reset, so striping continues across page
    ''' breaks.
    ''' </summary>
    Private iCnt As Integer

    Public Sub New()
        MyBase.New()

        'ActiveReport デザイナでこの呼び出しが必要です。
        InitializeComponent()

    End Sub

    Private Sub Rpt_Uriage_NoData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.NoData
        '明細データがない場合レポートを表示しない
        Me.Cancel()
    End Sub


    Private Sub Rpt_Uriage_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        'ﾄﾞｷｭﾒﾝﾄ名を指定（ｴｸｽﾎﾟｰﾄしたときのﾌｧｲﾙ名) 
        Me.Document.Name = "HT売上一覧表"

        With Common.SettingsMain.Setting

            '印刷先のプリンター名を設定
            Me.Document.Printer.PrinterName = .ReportPrinterName

        End With

        '印刷データ設定
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        ' Margins are set in inches, so each 1 cm is converted first.
        Me.PageSettings.Margins.Top = Me.CmToInch(1)
        Me.PageSettings.Margins.Bottom = Me.CmToInch(1)
        Me.PageSettings.Margins.Left = Me.CmToInch(1)
        Me.PageSettings.Margins.Right = Me.CmToInch(1)

        '商品名のフィールド名設定
        txtSyohinName.DataField = Common.SettingsHb.Setting.HbSyoLimitKomoku("商品名１")

    End Sub

    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        '表示日付設定
        lblNow.Text = Common.CommonUtil.JpnYear(Now, "ggyy年MM月dd日(ddd)")
    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

        '交互に背景色を付ける（白と透明）
        If iCnt Mod 2 = 0 Then
            Me.Detail.BackColor = Color.White
        Else
            Me.Detail.BackColor = Color.Transparent
        End If
        iCnt += 1
    End Sub

    Private Sub PageFooter_BeforePrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageFooter.BeforePrint
        '最終ページ以外は合計項目を表示しない
        If Convert.ToInt32(rInfoCurrentPage.Text) <> Convert.ToInt32(rInfoTotalPage.Text) Then
            txtSuryoKei.Text = "********"
            txtKingakuKei.Text = "********"
        End If

    End Sub


End Class
