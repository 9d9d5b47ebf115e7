' Sets up and fills a printed A4 portrait report: page settings and the date-range labels come
' from ReportStart, the header stamps the current date on each page, and detail rows alternate
' their background colour.
Imports Common
Imports System.Drawing.Printing
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class Rpt_ItakuNouhinList

    Inherits ActiveReport

    Dim fonts() As Font

    ''' <summary>
    ''' Cancelling here stops an empty report from being produced when the data source returns no
    ''' rows.
    ''' </summary>
    Private Sub Rpt_ItakuNouhinList_NoData(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.NoData
        Me.Cancel()

    End Sub

    Private Sub Rpt_ItakuNouhinList_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        '帳票ファイル名設定
        Me.Document.Name = "委託伝票一覧表"
        'プリンタ設定
        Me.Document.Printer.PrinterName = SettingsMain.Setting().ReportPrinterName
        '用紙設定
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        'レポートの向き
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        'マージン設定
        'センチをインチに変換
        Me.PageSettings.Margins.Top = ActiveReport.CmToInch(1.0!)
        Me.PageSettings.Margins.Bottom = ActiveReport.CmToInch(1.0!)
        Me.PageSettings.Margins.Left = ActiveReport.CmToInch(1.0!)
        Me.PageSettings.Margins.Right = ActiveReport.CmToInch(1.0!)
        '日付条件
        If Not UserData Is Nothing Then
            ' UserData must be a List(Of DateTime) with at least one entry; any other type makes
            ' the cast throw, and entry 0 becomes the start date.
            Me.lblDateCondition1.Text = CType(UserData, List(Of DateTime))(0).ToString("yyyy年MM月dd日") + " ～"
            ' With only one date, lblDateCondition2 keeps its designer text.
            If (CType(UserData, List(Of DateTime)).Count > 1) Then
                Me.lblDateCondition2.Text = CType(UserData, List(Of DateTime))(1).ToString("yyyy年MM月dd日")
            End If
        Else
            Me.lblDateCondition1.Text = ""
            Me.lblDateCondition2.Text = ""
        End If


    End Sub

    ''' <summary>
    ''' ヘッダーの書式設定時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
        Me.lblNow.Text = DateTime.Now.ToString("yyyy年MM月dd日(ddd)")
    End Sub

    ''' <summary>
    ''' Counts formatted detail rows for the whole run and is never reset, so the colouring
    ''' continues across pages.
    ''' </summary>
    Dim iCnt As Integer
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Rows 0, 2, 4 are white and rows 1, 3, 5 are transparent.
        If iCnt Mod 2 = 0 Then
            Me.Detail.BackColor = Color.White
        Else
            Me.Detail.BackColor = Color.Transparent
        End If
        iCnt = iCnt + 1
    End Sub
End Class
