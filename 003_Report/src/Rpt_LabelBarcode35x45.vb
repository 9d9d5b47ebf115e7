''' <summary>
''' Prints a single barcode label on a custom 4.5 by 3.5 cm portrait page sent to the label printer.
''' FetchData stacks the two name fields into one text box, and ReportStart sets the page and
''' chooses the barcode style from the same setting values as the A4 label report.
''' </summary>
Public Class Rpt_LabelBarcode35x45

    ''データ取得時
    Private Sub Rpt_LabelBarcode35x45_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) _
                                      Handles Me.FetchData

        ' Convert.ToString turns a DBNull name into an empty string, so a missing second name
        ' leaves just a trailing line break.
        Me.txtSyoNm.Text = Convert.ToString(Me.Fields("名称1").Value) & vbNewLine & _
                Convert.ToString(Me.Fields("名称2").Value)

    End Sub

    ''データなし時
    Private Sub Rpt_LabelBarcode35x45_NoData(ByVal sender As Object, ByVal e As System.EventArgs) _
                                   Handles Me.NoData
        ' Cancels the report when the query returns no rows.
        Me.Cancel()

    End Sub

    ''レポートスタート時処理
    Private Sub Rpt_LabelBarcode35x45_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles Me.ReportStart
        Document.Name = "ラベルバーコード"
        ''プリンタ設定
        Document.Printer.PrinterName = Common.SettingsMain.Setting.LabelPrinterName
        PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        PageSettings.PaperKind = Printing.PaperKind.Custom
        ' The width of 4.5 cm and height of 3.5 cm are converted to inches, giving about 1.77 by
        ' 1.38 in.
        PageSettings.PaperWidth = DataDynamics.ActiveReports.ActiveReport.CmToInch(4.5)
        PageSettings.PaperHeight = DataDynamics.ActiveReports.ActiveReport.CmToInch(3.5)
        PageSettings.Margins.Left = DataDynamics.ActiveReports.ActiveReport.CmToInch(0.1)

        ' Values 0, 1, 2 and 4 select a specific style; 3 or anything else gives EAN-13 with
        ' checksum.
        Select Case Common.SettingsMain.Setting.BarcodeType
            Case 0
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
            Case 1
                Barcode.CheckSumEnabled = True
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
            Case 2
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Codabar
            Case 4
                Barcode.CheckSumEnabled = True
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.EAN128FNC1
            Case Else
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.EAN_13
                Barcode.CheckSumEnabled = True
        End Select

    End Sub

End Class
