' Prints one label per data row, showing a barcode and the product text, on a small custom-sized
' label page. ReportStart runs first and sets the document name, the label printer from settings,
' a 4.8 x 3.6 cm page with thin margins and the barcode symbology. FetchData then fills both
' controls for each row, and NoData cancels the run when there are no rows.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class Rpt_Barcode

    Private Sub Rpt_Barcode_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData

        ' Fields are read by position: field 0 feeds the barcode and field 1 the product text, and
        ' Convert.ToString turns a DBNull value into an empty string.
        Me.Barcode.Text = Convert.ToString(Me.Fields(0).Value)
        Me.txtSyohin.Text = Convert.ToString(Me.Fields(1).Value)

    End Sub

    Private Sub Rpt_Barcode_NoData(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.NoData
        ' Cancelling here keeps an empty label job from being produced.
        Me.Cancel()
    End Sub

    Private Sub Rpt_Barcode_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' -- 文書名の枠内は好きにしてください --
        Me.Document.Name = "ラベルプリント"    ' 帳票（文書）の名前の設定

        ' プリンタの設定
        Me.Document.Printer.PrinterName = Common.SettingsMain.Setting.LabelPrinterName

        ' 用紙の大きさ指定
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.Custom
        ' Page settings are in inches, so 4.8 cm becomes about 1.89 in and 3.6 cm about 1.42 in.
        Me.PageSettings.PaperWidth = ActiveReport.CmToInch(4.8)
        Me.PageSettings.PaperHeight = ActiveReport.CmToInch(3.6)

        ' 余白
        Me.PageSettings.Margins.Top = ActiveReport.CmToInch(0)
        Me.PageSettings.Margins.Bottom = ActiveReport.CmToInch(0.1)
        Me.PageSettings.Margins.Left = ActiveReport.CmToInch(0.1)
        Me.PageSettings.Margins.Right = ActiveReport.CmToInch(0.1)

        ' バーコードタイプをシステム環境から取得
        Select Case Common.SettingsMain.Setting.BarcodeType
            Case Common.SettingsMain.Barcode.Code39
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
            Case Common.SettingsMain.Barcode.Code128
                Me.Barcode.CheckSumEnabled = True
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
            Case Common.SettingsMain.Barcode.NW7
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Codabar
            Case Else
                ' Any other setting value falls back to EAN-13 with the checksum enabled.
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.EAN_13
                Me.Barcode.CheckSumEnabled = True
        End Select

    End Sub

End Class
