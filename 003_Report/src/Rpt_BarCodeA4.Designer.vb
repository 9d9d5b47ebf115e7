<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Rpt_BarCodeA4
    Inherits DataDynamics.ActiveReports.ActiveReport

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail

    'メモ: 以下のプロシージャは ActiveReports デザイナで必要です。
    'ActiveReports デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Rpt_BarCodeA4))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtHinmei = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.txtTanka = New DataDynamics.ActiveReports.TextBox
        Me.Barcode = New DataDynamics.ActiveReports.Barcode
        Me.txtBun1 = New DataDynamics.ActiveReports.TextBox
        Me.txtBun2 = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.riPageOf = New DataDynamics.ActiveReports.ReportInfo
        Me.CrossSectionLine1 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionBox1 = New DataDynamics.ActiveReports.CrossSectionBox
        Me.CrossSectionLine2 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.lblTanka = New DataDynamics.ActiveReports.Label
        Me.CrossSectionLine3 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.CrossSectionLine4 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.txtHinmei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBun1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBun2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTanka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.CanGrow = False
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtHinmei, Me.Line2, Me.Line3, Me.txtTanka, Me.Barcode, Me.txtBun1, Me.txtBun2})
        Me.Detail.Height = 0.6101379!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.RepeatToFill = True
        '
        'txtHinmei
        '
        Me.txtHinmei.CanGrow = False
        Me.txtHinmei.DataField = "名称1"
        Me.txtHinmei.Height = 0.531496!
        Me.txtHinmei.Left = 0.0!
        Me.txtHinmei.Name = "txtHinmei"
        Me.txtHinmei.OutputFormat = resources.GetString("txtHinmei.OutputFormat")
        Me.txtHinmei.Padding = New DataDynamics.ActiveReports.PaddingEx(3, 0, 3, 0)
        Me.txtHinmei.Style = "font-family: ＭＳ Ｐ明朝; font-size: 12pt; text-justify: auto; vertical-align: middle;" & _
            " white-space: inherit; ddo-font-vertical: none"
        Me.txtHinmei.Text = "１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０１２３４５６７８" & _
            "９０" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtHinmei.Top = 0.03779528!
        Me.txtHinmei.Width = 2.758268!
        '
        'Line2
        '
        Me.Line2.Height = 0.001181126!
        Me.Line2.Left = 0.0!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 7.792914!
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 7.792914!
        Me.Line2.Y1 = 0.001181126!
        Me.Line2.Y2 = 0.0!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.9791339!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.0!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 0.9791339!
        Me.Line3.X2 = 0.9791339!
        Me.Line3.Y1 = 0.0!
        Me.Line3.Y2 = 0.0!
        '
        'txtTanka
        '
        Me.txtTanka.CanGrow = False
        Me.txtTanka.DataField = "使用単価"
        Me.txtTanka.Height = 0.531496!
        Me.txtTanka.Left = 4.890552!
        Me.txtTanka.MultiLine = False
        Me.txtTanka.Name = "txtTanka"
        Me.txtTanka.OutputFormat = resources.GetString("txtTanka.OutputFormat")
        Me.txtTanka.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; text-align: right; vertical-align: middle;" & _
            " white-space: nowrap"
        Me.txtTanka.Text = Nothing
        Me.txtTanka.Top = 0.03779528!
        Me.txtTanka.Width = 0.6236219!
        '
        'Barcode
        '
        Me.Barcode.CaptionPosition = DataDynamics.ActiveReports.BarCodeCaptionPosition.Below
        Me.Barcode.CheckSumEnabled = False
        Me.Barcode.DataField = "コード"
        Me.Barcode.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode.Height = 0.531496!
        Me.Barcode.Left = 5.780709!
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
        Me.Barcode.Text = "0000000000000"
        Me.Barcode.Top = 0.03779528!
        Me.Barcode.Width = 1.818504!
        '
        'txtBun1
        '
        Me.txtBun1.CanGrow = False
        Me.txtBun1.DataField = "分類1"
        Me.txtBun1.Height = 0.531496!
        Me.txtBun1.Left = 2.758268!
        Me.txtBun1.Name = "txtBun1"
        Me.txtBun1.OutputFormat = resources.GetString("txtBun1.OutputFormat")
        Me.txtBun1.Padding = New DataDynamics.ActiveReports.PaddingEx(3, 0, 3, 0)
        Me.txtBun1.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; text-justify: auto; vertical-align: middle;" & _
            " white-space: inherit; ddo-font-vertical: none"
        Me.txtBun1.Text = Nothing
        Me.txtBun1.Top = 0.03779528!
        Me.txtBun1.Width = 1.040551!
        '
        'txtBun2
        '
        Me.txtBun2.CanGrow = False
        Me.txtBun2.DataField = "分類2"
        Me.txtBun2.Height = 0.531496!
        Me.txtBun2.Left = 3.798819!
        Me.txtBun2.Name = "txtBun2"
        Me.txtBun2.OutputFormat = resources.GetString("txtBun2.OutputFormat")
        Me.txtBun2.Padding = New DataDynamics.ActiveReports.PaddingEx(3, 0, 3, 0)
        Me.txtBun2.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; text-justify: auto; vertical-align: middle;" & _
            " white-space: inherit; ddo-font-vertical: none"
        Me.txtBun2.Text = Nothing
        Me.txtBun2.Top = 0.03779528!
        Me.txtBun2.Width = 1.040551!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label14, Me.riPageOf, Me.CrossSectionLine1, Me.CrossSectionBox1, Me.CrossSectionLine2, Me.lblTanka, Me.CrossSectionLine3, Me.Label3, Me.Label8, Me.Label2, Me.CrossSectionLine4})
        Me.PageHeader.Height = 0.5625!
        Me.PageHeader.Name = "PageHeader"
        '
        'Label14
        '
        Me.Label14.Height = 0.2917323!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 5.549607!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "background-color: LightGrey; font-size: 12pt; font-weight: bold; text-align: cente" & _
            "r; text-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label14.Text = "バーコード"
        Me.Label14.Top = 0.2637796!
        Me.Label14.Width = 2.243307!
        '
        'riPageOf
        '
        Me.riPageOf.FormatString = "Page{PageNumber} of {PageCount}"
        Me.riPageOf.Height = 0.2!
        Me.riPageOf.Left = 5.678347!
        Me.riPageOf.Name = "riPageOf"
        Me.riPageOf.Style = "text-align: right"
        Me.riPageOf.Top = 0!
        Me.riPageOf.Width = 2.114568!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0!
        Me.CrossSectionLine1.Left = 3.798819!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 0.2566929!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.0!
        Me.CrossSectionBox1.Left = 0.0!
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 7.792914!
        Me.CrossSectionBox1.Top = 0.2566929!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0!
        Me.CrossSectionLine2.Left = 5.549607!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.2566929!
        '
        'lblTanka
        '
        Me.lblTanka.Height = 0.2917323!
        Me.lblTanka.HyperLink = Nothing
        Me.lblTanka.Left = 4.83937!
        Me.lblTanka.Name = "lblTanka"
        Me.lblTanka.Style = "background-color: LightGrey; font-size: 12pt; font-weight: bold; text-align: cente" & _
            "r; text-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.lblTanka.Text = "単　価"
        Me.lblTanka.Top = 0.2637796!
        Me.lblTanka.Width = 0.7102361!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.0!
        Me.CrossSectionLine3.Left = 4.83937!
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 0.256693!
        '
        'Label3
        '
        Me.Label3.Height = 0.2917323!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.798819!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "background-color: LightGrey; font-size: 12pt; font-weight: bold; text-align: cente" & _
            "r; text-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label3.Text = "分 類２" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label3.Top = 0.2637796!
        Me.Label3.Width = 1.040551!
        '
        'Label8
        '
        Me.Label8.Height = 0.2917323!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.0!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "background-color: LightGrey; font-size: 12pt; font-weight: bold; text-align: cente" & _
            "r; text-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label8.Text = "名　称"
        Me.Label8.Top = 0.2637796!
        Me.Label8.Width = 2.758268!
        '
        'Label2
        '
        Me.Label2.Height = 0.2917323!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.758268!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "background-color: LightGrey; font-size: 12pt; font-weight: bold; text-align: cente" & _
            "r; text-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label2.Text = "分 類1"
        Me.Label2.Top = 0.2637796!
        Me.Label2.Width = 1.040551!
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0.0!
        Me.CrossSectionLine4.Left = 2.758268!
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        Me.CrossSectionLine4.Top = 0.256693!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.201389!
        Me.PageFooter.Name = "PageFooter"
        '
        'Rpt_BarCodeA4
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.5905512!
        Me.PageSettings.Margins.Left = 0.5905512!
        Me.PageSettings.Margins.Right = 0.5905512!
        Me.PageSettings.Margins.Top = 0.5905512!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.792915!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: " & _
                    "Black; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtHinmei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBun1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBun2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTanka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub


    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents Label14 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents riPageOf As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents txtTanka As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblTanka As DataDynamics.ActiveReports.Label
    Friend WithEvents Barcode As DataDynamics.ActiveReports.Barcode
    Private WithEvents txtBun1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtBun2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents CrossSectionLine1 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionBox1 As DataDynamics.ActiveReports.CrossSectionBox
    Private WithEvents CrossSectionLine2 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine3 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents CrossSectionLine4 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents txtHinmei As DataDynamics.ActiveReports.TextBox
End Class
