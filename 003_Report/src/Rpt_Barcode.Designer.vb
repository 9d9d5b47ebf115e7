<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Rpt_Barcode
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Rpt_Barcode))
        Dim oleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource()
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.Shape1 = New DataDynamics.ActiveReports.Shape()
        Me.txtSyohin = New DataDynamics.ActiveReports.TextBox()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Barcode = New DataDynamics.ActiveReports.Barcode()
        CType(Me.txtSyohin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape1, Me.txtSyohin, Me.Label1, Me.Barcode})
        Me.Detail.Height = 1.155775!
        Me.Detail.Name = "Detail"
        '
        'Shape1
        '
        Me.Shape1.Height = 0.4606299!
        Me.Shape1.Left = 0.08267716!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 0.6228347!
        Me.Shape1.Width = 1.59567!
        '
        'txtSyohin
        '
        Me.txtSyohin.Height = 0.4606299!
        Me.txtSyohin.Left = 0.1177165!
        Me.txtSyohin.Name = "txtSyohin"
        Me.txtSyohin.Style = "text-align: left; vertical-align: middle"
        Me.txtSyohin.Text = "＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊"
        Me.txtSyohin.Top = 0.6456693!
        Me.txtSyohin.Width = 1.56063!
        '
        'Label1
        '
        Me.Label1.Height = 0.1788384!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0869996!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "background-color: Black; color: White; font-family: ＭＳ ゴシック; font-size: 9.75pt;" & _
            " font-weight: bold; text-align: center; text-justify: auto; vertical-align: middle"
        Me.Label1.Text = "名　　称"
        Me.Label1.Top = 0.4543307!
        Me.Label1.Width = 1.591347!
        '
        'Barcode
        '
        Me.Barcode.CaptionPosition = DataDynamics.ActiveReports.BarCodeCaptionPosition.Below
        Me.Barcode.CheckSumEnabled = False
        Me.Barcode.DataField = "コード"
        Me.Barcode.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode.Height = 0.4094489!
        Me.Barcode.Left = 0.08267717!
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
        Me.Barcode.Text = "0000000000000"
        Me.Barcode.Top = 0.05511811!
        Me.Barcode.Width = 1.59567!
        '
        'Rpt_Barcode
        '
        Me.MasterReport = False
        oleDBDataSource1.ConnectionString = ""
        oleDBDataSource1.SQL = "Select * from"
        Me.DataSource = oleDBDataSource1
        Me.PageSettings.Margins.Bottom = 0.07874016!
        Me.PageSettings.Margins.Left = 0.03937008!
        Me.PageSettings.Margins.Right = 0.03937008!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 1.764551!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; c" & _
                    "olor: Black; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtSyohin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents txtSyohin As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents Barcode As DataDynamics.ActiveReports.Barcode
End Class
