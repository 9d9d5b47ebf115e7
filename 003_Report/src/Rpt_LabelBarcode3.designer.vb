<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Rpt_LabelBarcode3
    Inherits DataDynamics.ActiveReports.ActiveReport

        'Clean up any resources being used.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#Region "ActiveReports Designer generated code"
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents txtSyoName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Barcode As DataDynamics.ActiveReports.Barcode
    Private WithEvents txtMeisyo As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtTelNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblTanka As DataDynamics.ActiveReports.Label
    Private WithEvents txtTanka As DataDynamics.ActiveReports.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Rpt_LabelBarcode3))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtSyoName = New DataDynamics.ActiveReports.TextBox
        Me.Barcode = New DataDynamics.ActiveReports.Barcode
        Me.txtMeisyo = New DataDynamics.ActiveReports.TextBox
        Me.txtTelNo = New DataDynamics.ActiveReports.TextBox
        Me.lblTanka = New DataDynamics.ActiveReports.Label
        Me.txtTanka = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtSyoName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeisyo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTelNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTanka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnCount = 3
        Me.Detail.ColumnDirection = DataDynamics.ActiveReports.ColumnDirection.AcrossDown
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtSyoName, Me.Barcode, Me.txtMeisyo, Me.txtTelNo, Me.lblTanka, Me.txtTanka})
        Me.Detail.Height = 1.0!
        Me.Detail.Name = "Detail"
        '
        'txtSyoName
        '
        Me.txtSyoName.DataField = "名称1"
        Me.txtSyoName.Height = 0.2448819!
        Me.txtSyoName.Left = 0.1771654!
        Me.txtSyoName.Name = "txtSyoName"
        Me.txtSyoName.Style = "text-align: left; vertical-align: middle; white-space: nowrap"
        Me.txtSyoName.Text = "＊＊＊＊＊＊＊＊＊＊＊＊"
        Me.txtSyoName.Top = 0.0496063!
        Me.txtSyoName.Width = 1.695276!
        '
        'Barcode
        '
        Me.Barcode.CaptionPosition = DataDynamics.ActiveReports.BarCodeCaptionPosition.Below
        Me.Barcode.CheckSumEnabled = False
        Me.Barcode.DataField = "コード"
        Me.Barcode.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode.Height = 0.3094488!
        Me.Barcode.Left = 0.1877954!
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
        Me.Barcode.Text = "0000000000000"
        Me.Barcode.Top = 0.2944883!
        Me.Barcode.Width = 1.684646!
        '
        'txtMeisyo
        '
        Me.txtMeisyo.Height = 0.1456693!
        Me.txtMeisyo.Left = 0.1877953!
        Me.txtMeisyo.Name = "txtMeisyo"
        Me.txtMeisyo.Style = "font-family: ＭＳ Ｐゴシック; font-size: 8.25pt; font-weight: normal; vertical-align: middle; whi" & _
            "te-space: nowrap"
        Me.txtMeisyo.Text = "名称"
        Me.txtMeisyo.Top = 0.7984253!
        Me.txtMeisyo.Width = 0.9480314!
        '
        'txtTelNo
        '
        Me.txtTelNo.Height = 0.1456693!
        Me.txtTelNo.Left = 1.135827!
        Me.txtTelNo.Name = "txtTelNo"
        Me.txtTelNo.Style = "font-family: ＭＳ Ｐゴシック; font-size: 8.25pt; text-align: right; vertical-align: middl" & _
            "e; white-space: nowrap"
        Me.txtTelNo.Text = "000-000-0000"
        Me.txtTelNo.Top = 0.7984253!
        Me.txtTelNo.Width = 0.7366146!
        '
        'lblTanka
        '
        Me.lblTanka.Height = 0.1937008!
        Me.lblTanka.HyperLink = Nothing
        Me.lblTanka.Left = 0.1889765!
        Me.lblTanka.Name = "lblTanka"
        Me.lblTanka.Style = "background-color: Black; color: White; font-size: 11.25pt; font-weight: bold; text-" & _
            "align: center; vertical-align: middle"
        Me.lblTanka.Text = "単 価"
        Me.lblTanka.Top = 0.5984252!
        Me.lblTanka.Width = 0.6771654!
        '
        'txtTanka
        '
        Me.txtTanka.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTanka.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTanka.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTanka.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTanka.CountNullValues = True
        Me.txtTanka.Height = 0.1854331!
        Me.txtTanka.Left = 0.8649607!
        Me.txtTanka.Name = "txtTanka"
        Me.txtTanka.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; vertical-align: middle; whi" & _
            "te-space: nowrap"
        Me.txtTanka.Text = "\1,234"
        Me.txtTanka.Top = 0.6023622!
        Me.txtTanka.Width = 1.00748!
        '
        'Rpt_LabelBarcode3
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.9055118!
        Me.PageSettings.Margins.Left = 0.7480315!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.8464568!
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 6.808431!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: B" & _
                    "lack; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtSyoName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeisyo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTelNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTanka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

#End Region
End Class
