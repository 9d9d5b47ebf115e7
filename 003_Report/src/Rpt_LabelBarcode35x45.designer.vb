<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Rpt_LabelBarcode35x45
    Inherits DataDynamics.ActiveReports.ActiveReport

        'Clean up any resources being used.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#Region "ActiveReports Designer generated code"
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents Barcode As DataDynamics.ActiveReports.Barcode
    Private WithEvents txtSyoNm As DataDynamics.ActiveReports.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim oleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Rpt_LabelBarcode35x45))
        oleDBDataSource1 = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Barcode = New DataDynamics.ActiveReports.Barcode
        Me.txtSyoNm = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtSyoNm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Barcode, Me.txtSyoNm})
        Me.Detail.Height = 1.271883!
        Me.Detail.Name = "Detail"
        '
        'Barcode
        '
        Me.Barcode.CaptionPosition = DataDynamics.ActiveReports.BarCodeCaptionPosition.Below
        Me.Barcode.CheckSumEnabled = False
        Me.Barcode.DataField = "コード"
        Me.Barcode.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode.Height = 0.3704726!
        Me.Barcode.Left = 0.07519685!
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
        Me.Barcode.Text = "0123456789123"
        Me.Barcode.Top = 0.838189!
        Me.Barcode.Width = 1.481102!
        '
        'txtSyoNm
        '
        Me.txtSyoNm.Height = 0.7519686!
        Me.txtSyoNm.Left = 0.03346457!
        Me.txtSyoNm.Name = "txtSyoNm"
        Me.txtSyoNm.Style = "font-family: ＭＳ Ｐゴシック; font-size: 12pt; font-weight: normal; text-align: left; text-" & _
            "justify: auto; vertical-align: middle; white-space: inherit"
        Me.txtSyoNm.Text = Nothing
        Me.txtSyoNm.Top = 0.01023622!
        Me.txtSyoNm.Width = 1.585433!
        '
        'Rpt_LabelBarcode35x45
        '
        Me.MasterReport = False
        oleDBDataSource1.ConnectionString = ""
        oleDBDataSource1.SQL = "Select * from"
        Me.DataSource = oleDBDataSource1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.Custom
        Me.PageSettings.PaperName = "ユーザー定義のサイズ"
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 1.648573!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: B" & _
                    "lack; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtSyoNm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
#End Region

End Class
