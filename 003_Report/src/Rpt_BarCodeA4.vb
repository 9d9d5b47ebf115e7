' Sets up an A4 portrait barcode list report. When the report starts, it names the document,
' selects the configured printer, sets half-centimetre margins, shows or blanks the unit-price
' label based on UserData, and picks the barcode symbology from the barcode type setting. When
' there is no data, the NoData handler cancels the report, so nothing prints.
Imports Common
Imports Common.CommonUtil

Public Class Rpt_BarCodeA4

    '--- 詳細データ取得
    Private Sub Rpt_BarCodeA4_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData

    End Sub

    '--- データ無し
    Private Sub Rpt_BarCodeA4_NoData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.NoData
        '--- 取消する
        Me.Cancel()
    End Sub

    '--- レポート開始時の処理
    Private Sub Rpt_BarCodeA4_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        '------------------------------------------------------------------
        '　印刷パラメータの設定
        '------------------------------------------------------------------
        'タイトル
        Me.Document.Name = "バーコード一覧"
        '--- プリンターの指定
        Me.Document.Printer.PrinterName = Common.SettingsMain.Setting.ReportPrinterName
        '--- 用紙の設定
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        '--- 印刷位置
        Me.PageSettings.Margins.Top = Me.CmToInch(0.5F)
        ' Margins are given in inches, so CmToInch converts each 0.5 cm margin to about 0.197 in.
        Me.PageSettings.Margins.Bottom = Me.CmToInch(0.5F)
        Me.PageSettings.Margins.Left = Me.CmToInch(0.5F)
        Me.PageSettings.Margins.Right = Me.CmToInch(0.5F)

        '----------------------------------
        'バーコードの種類
        '----------------------------------
        '単価データ
        If CBool(Nz(UserData, False)) Then
            ' The label is shown only when UserData converts to True; False is the fallback value
            ' passed to Nz.
            lblTanka.Text = "単価"
        Else
            lblTanka.Text = ""
        End If
        ' Only the CODE39Mod43, UPC_A and fallback cases set CheckSumEnabled; the other cases
        ' leave it as the control already holds it.
        Select Case SettingsMain.Setting.BarcodeType
            Case SettingsMain.Barcode.CODE39
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
            ' Mod 43 is Code 39 with a check character, so it uses the same style with the
            ' checksum turned on.
            Case SettingsMain.Barcode.CODE39Mod43
                Me.Barcode.CheckSumEnabled = True
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
            Case SettingsMain.Barcode.CODE128
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
            Case SettingsMain.Barcode.UPC_A
                Me.Barcode.CheckSumEnabled = True
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.UPC_A
            Case SettingsMain.Barcode.JAN
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.EAN_13
            ' Any unlisted type falls back to EAN-13 with a checksum, unlike the JAN case.
            Case Else
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.EAN_13

                Me.Barcode.CheckSumEnabled = True
        End Select

    End Sub

    ''' <summary>
    ''' This handler changes nothing, so the page header prints as designed.
    ''' </summary>
    Private Sub PageHeader_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader.Format

    End Sub
End Class
