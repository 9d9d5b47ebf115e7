Option Strict Off
Option Explicit On

Imports System
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
''' <summary>
''' Prints one label per record from an OLE DB source. Each record's コード fills a bordered text box
''' and a barcode, 名称1 and 名称2 fill two name boxes, and FetchData builds a size line from 名称3 and
''' 名称4. ReportStart runs before any record is fetched. It sends output to the label printer named
''' in settings, replaces the designer page with a custom landscape label and picks the barcode
''' style from settings. A run with no records is cancelled.
''' </summary>
Public Class Rpt_LabelBarcode
    Inherits DataDynamics.ActiveReports.ActiveReport
    ''' <summary>
    ''' InitializeComponent must run here, because the event handlers write to controls that stay
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        MyBase.New
        '
        'Windows フォーム デザイナをサポートするために必要です。
        '
        InitializeComponent()
    End Sub
    
    'ActiveReport は、Windows フォーム デザイナで表示するために
    '次のプロシージャで更新する必要があります。
    'コードエディタを使って更新することができます。
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Rpt_LabelBarcode))
      Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
      Me.Detail = New DataDynamics.ActiveReports.Detail
      Me.Barcode = New DataDynamics.ActiveReports.Barcode
      Me.txtSyoCode = New DataDynamics.ActiveReports.TextBox
      Me.txtSize1 = New DataDynamics.ActiveReports.TextBox
      Me.TextBox3 = New DataDynamics.ActiveReports.TextBox
      Me.txtKoumouNm = New DataDynamics.ActiveReports.TextBox
      Me.txtSyoNm = New DataDynamics.ActiveReports.TextBox
      Me.txtSize2 = New DataDynamics.ActiveReports.TextBox
      CType(Me.txtSyoCode,System.ComponentModel.ISupportInitialize).BeginInit
      CType(Me.txtSize1,System.ComponentModel.ISupportInitialize).BeginInit
      CType(Me.TextBox3,System.ComponentModel.ISupportInitialize).BeginInit
      CType(Me.txtKoumouNm,System.ComponentModel.ISupportInitialize).BeginInit
      CType(Me.txtSyoNm,System.ComponentModel.ISupportInitialize).BeginInit
      CType(Me.txtSize2,System.ComponentModel.ISupportInitialize).BeginInit
      CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
      '
      'Detail
      '
      Me.Detail.ColumnSpacing = 0!
      Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Barcode, Me.txtSyoCode, Me.txtSize1, Me.TextBox3, Me.txtKoumouNm, Me.txtSyoNm, Me.txtSize2})
      Me.Detail.Height = 2.082858!
      Me.Detail.Name = "Detail"
      '
      'Barcode
      '
      Me.Barcode.CheckSumEnabled = false
      Me.Barcode.DataField = "コード"
      Me.Barcode.Font = New System.Drawing.Font("Courier New", 8!)
      Me.Barcode.Height = 0.2316026!
      Me.Barcode.Left = 0.2110236!
      Me.Barcode.Name = "Barcode"
      Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
      Me.Barcode.Text = "0123456789123"
      Me.Barcode.Top = 1.622675!
      Me.Barcode.Width = 2.926772!
      '
      'txtSyoCode
      '
      Me.txtSyoCode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSyoCode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSyoCode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSyoCode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSyoCode.DataField = "コード"
      Me.txtSyoCode.Height = 0.2732283!
      Me.txtSyoCode.Left = 0.2110236!
      Me.txtSyoCode.Name = "txtSyoCode"
      Me.txtSyoCode.Style = "font-family: ＭＳ ゴシック; font-size: 14.25pt; font-weight: normal; text-align: left; verti"& _ 
          "cal-align: middle; white-space: nowrap"
      Me.txtSyoCode.Text = "012345678901234"
      Me.txtSyoCode.Top = 0.2285804!
      Me.txtSyoCode.Width = 1.508268!
      '
      'txtSize1
      '
      Me.txtSize1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSize1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSize1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSize1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSize1.Height = 0.2732282!
      Me.txtSize1.Left = 0.2110236!
      Me.txtSize1.Name = "txtSize1"
      Me.txtSize1.Style = "font-family: ＭＳ Ｐゴシック; font-size: 14.25pt; font-weight: bold; text-align: left; v"& _ 
          "ertical-align: middle; white-space: nowrap"
      Me.txtSize1.Top = 1.274151!
      Me.txtSize1.Width = 2.029134!
      '
      'TextBox3
      '
      Me.TextBox3.Height = 0.2732283!
      Me.TextBox3.Left = 0.3464567!
      Me.TextBox3.Name = "TextBox3"
      Me.TextBox3.Style = "font-family: ＭＳ 明朝; font-size: 21.75pt; font-weight: bold; text-align: center; vert"& _ 
          "ical-align: middle; white-space: nowrap"
      Me.TextBox3.Text = "HAND MADE IN IRAN"
      Me.TextBox3.Top = 0!
      Me.TextBox3.Visible = false
      Me.TextBox3.Width = 2.926772!
      '
      'txtKoumouNm
      '
      Me.txtKoumouNm.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtKoumouNm.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtKoumouNm.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtKoumouNm.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtKoumouNm.DataField = "名称2"
      Me.txtKoumouNm.Height = 0.2732282!
      Me.txtKoumouNm.Left = 0.2110236!
      Me.txtKoumouNm.Name = "txtKoumouNm"
      Me.txtKoumouNm.Style = "font-family: ＭＳ Ｐゴシック; font-size: 14.25pt; font-weight: bold; text-align: left; v"& _ 
          "ertical-align: middle; white-space: nowrap"
      Me.txtKoumouNm.Text = Nothing
      Me.txtKoumouNm.Top = 0.9256277!
      Me.txtKoumouNm.Width = 2.926772!
      '
      'txtSyoNm
      '
      Me.txtSyoNm.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSyoNm.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSyoNm.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSyoNm.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSyoNm.DataField = "名称1"
      Me.txtSyoNm.Height = 0.2732283!
      Me.txtSyoNm.Left = 0.2110236!
      Me.txtSyoNm.Name = "txtSyoNm"
      Me.txtSyoNm.Style = "font-family: ＭＳ Ｐゴシック; font-size: 14.25pt; font-weight: bold; text-align: left; t"& _ 
          "ext-justify: auto; vertical-align: middle; white-space: nowrap"
      Me.txtSyoNm.Text = Nothing
      Me.txtSyoNm.Top = 0.5771041!
      Me.txtSyoNm.Width = 2.926772!
      '
      'txtSize2
      '
      Me.txtSize2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSize2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSize2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSize2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
      Me.txtSize2.DataField = "名称4"
      Me.txtSize2.Height = 0.2732282!
      Me.txtSize2.Left = 1.804725!
      Me.txtSize2.Name = "txtSize2"
      Me.txtSize2.Style = "font-family: ＭＳ Ｐゴシック; font-size: 14.25pt; font-weight: bold; text-align: left; v"& _ 
          "ertical-align: middle; white-space: nowrap"
      Me.txtSize2.Text = Nothing
      Me.txtSize2.Top = 0.2732284!
      Me.txtSize2.Visible = false
      Me.txtSize2.Width = 1.395669!
      '
      'Rpt_LabelBarcode
      '
      Me.MasterReport = false
      OleDBDataSource1.ConnectionString = ""
      OleDBDataSource1.SQL = "Select * from"
      Me.DataSource = OleDBDataSource1
      Me.PageSettings.DefaultPaperSize = false
      Me.PageSettings.Margins.Bottom = 0!
      Me.PageSettings.Margins.Left = 0!
      Me.PageSettings.Margins.Right = 0!
      Me.PageSettings.Margins.Top = 0!
      Me.PageSettings.PaperHeight = 11!
      Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.Custom
      Me.PageSettings.PaperName = "ユーザー定義のサイズ"
      Me.PageSettings.PaperWidth = 8.5!
      Me.PrintWidth = 3.389551!
      Me.Sections.Add(Me.Detail)
      Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; co"& _ 
                  "lor: Black; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
      Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
      Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
      Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
      CType(Me.txtSyoCode,System.ComponentModel.ISupportInitialize).EndInit
      CType(Me.txtSize1,System.ComponentModel.ISupportInitialize).EndInit
      CType(Me.TextBox3,System.ComponentModel.ISupportInitialize).EndInit
      CType(Me.txtKoumouNm,System.ComponentModel.ISupportInitialize).EndInit
      CType(Me.txtSyoNm,System.ComponentModel.ISupportInitialize).EndInit
      CType(Me.txtSize2,System.ComponentModel.ISupportInitialize).EndInit
      CType(Me,System.ComponentModel.ISupportInitialize).EndInit
    End Sub
    Private WithEvents txtSyoNm As DataDynamics.ActiveReports.TextBox
    Private WithEvents Barcode As DataDynamics.ActiveReports.Barcode
    Private WithEvents txtSyoCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSize1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
  Private WithEvents txtKoumouNm As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Although bound to 名称4, this box stays hidden; that value reaches the label only through the
    ''' size text that FetchData writes into txtSize1.
    ''' </summary>
    Private WithEvents txtSize2 As DataDynamics.ActiveReports.TextBox

    Private Sub Rpt_LabelBarcode_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        ' txtSize1 has no data field, so it is filled here for each record; for example, 名称3 "140"
        ' and 名称4 "200" print "SIZE:140 × 200".
        txtSize1.Text = "SIZE:" & Convert.ToString(Fields("名称3").Value) & " × " & Convert.ToString(Fields("名称4").Value)
    End Sub

    Private Sub Rpt_LabelBarcode_NoData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.NoData
        ' With no records the run is cancelled, so nothing is sent to the label printer.
        Cancel()
    End Sub

    Private Sub Rpt_LabelBarcode_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        '印刷するラベルリストの指定
        Me.Document.Name = "ラベルバーコード"
        ' The printer name is read from settings on every run, so a changed setting applies from
        ' the next print.
        Me.Document.Printer.PrinterName = Common.SettingsMain.Setting.LabelPrinterName
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.Custom
        ' This 5.4 by 8.9 cm label replaces the designer's 8.5 by 11 inch page.
        Me.PageSettings.PaperWidth = DataDynamics.ActiveReports.ActiveReport.CmToInch(5.4!)
        Me.PageSettings.PaperHeight = DataDynamics.ActiveReports.ActiveReport.CmToInch(8.9!)
        With Me.Barcode
            ' Values 0, 1, 2 and 4 pick a style; 3 and any other value fall through to EAN-13 with
            ' a checksum.
            Select Case Common.SettingsMain.Setting.BarcodeType
                ' Code39 and Codabar keep the designer setting of no checksum.
                Case 0 : .Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
                ' Code 128 auto is already the designer's style, so this case differs from it only
                ' by turning the checksum on.
                Case 1 : .CheckSumEnabled = True : .Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
                Case 2 : .Style = DataDynamics.ActiveReports.BarCodeStyle.Codabar
                Case 4 : .CheckSumEnabled = True : .Style = DataDynamics.ActiveReports.BarCodeStyle.EAN128FNC1
                Case Else : .Style = DataDynamics.ActiveReports.BarCodeStyle.EAN_13 : .CheckSumEnabled = True
            End Select
        End With
    End Sub
End Class
