<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class Rpt_Itaku
    Inherits DataDynamics.ActiveReports.ActiveReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'メモ: 以下のプロシージャはレポート デザイナで必要です。
    'レポート デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Rpt_Itaku))
        Me.txtSyohinName = New DataDynamics.ActiveReports.TextBox
        Me.txtSyoCode = New DataDynamics.ActiveReports.TextBox
        Me.txtTantoName = New DataDynamics.ActiveReports.TextBox
        Me.txtSuryo = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.txtNyuSoukoName = New DataDynamics.ActiveReports.TextBox
        Me.txtDate = New DataDynamics.ActiveReports.TextBox
        Me.txtTanka = New DataDynamics.ActiveReports.TextBox
        Me.CrossSectionLine3 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.riPageOf = New DataDynamics.ActiveReports.ReportInfo
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.lblNow = New DataDynamics.ActiveReports.Label
        Me.rInfoCurrentPage = New DataDynamics.ActiveReports.ReportInfo
        Me.rInfoTotalPage = New DataDynamics.ActiveReports.ReportInfo
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.lblKoumoku = New DataDynamics.ActiveReports.Label
        Me.CrossSectionBox1 = New DataDynamics.ActiveReports.CrossSectionBox
        Me.CrossSectionLine1 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine2 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine5 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine6 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.CrossSectionLine7 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.txtSuryoKei = New DataDynamics.ActiveReports.TextBox
        Me.TextBox4 = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.CrossSectionLine8 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.txtSyuSoukoName = New DataDynamics.ActiveReports.TextBox
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.txtSyohinName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyoCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTantoName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSuryo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNyuSoukoName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rInfoCurrentPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rInfoTotalPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKoumoku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSuryoKei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyuSoukoName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'txtSyohinName
        '
        Me.txtSyohinName.DataField = "商品名"
        resources.ApplyResources(Me.txtSyohinName, "txtSyohinName")
        Me.txtSyohinName.MultiLine = False
        Me.txtSyohinName.Name = "txtSyohinName"
        Me.txtSyohinName.Padding = New DataDynamics.ActiveReports.PaddingEx(3, 0, 0, 0)
        '
        'txtSyoCode
        '
        Me.txtSyoCode.DataField = "商品コード"
        resources.ApplyResources(Me.txtSyoCode, "txtSyoCode")
        Me.txtSyoCode.MultiLine = False
        Me.txtSyoCode.Name = "txtSyoCode"
        '
        'txtTantoName
        '
        Me.txtTantoName.DataField = "担当者名"
        resources.ApplyResources(Me.txtTantoName, "txtTantoName")
        Me.txtTantoName.MultiLine = False
        Me.txtTantoName.Name = "txtTantoName"
        Me.txtTantoName.Padding = New DataDynamics.ActiveReports.PaddingEx(3, 0, 0, 0)
        '
        'txtSuryo
        '
        Me.txtSuryo.DataField = "数量"
        resources.ApplyResources(Me.txtSuryo, "txtSuryo")
        Me.txtSuryo.MultiLine = False
        Me.txtSuryo.Name = "txtSuryo"
        Me.txtSuryo.Padding = New DataDynamics.ActiveReports.PaddingEx(0, 0, 3, 0)
        '
        'Line3
        '
        resources.ApplyResources(Me.Line3, "Line3")
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.9791339!
        Me.Line3.X2 = 0.9791339!
        Me.Line3.Y1 = 0!
        Me.Line3.Y2 = 0!
        '
        'txtNyuSoukoName
        '
        Me.txtNyuSoukoName.DataField = "委託元名"
        resources.ApplyResources(Me.txtNyuSoukoName, "txtNyuSoukoName")
        Me.txtNyuSoukoName.MultiLine = False
        Me.txtNyuSoukoName.Name = "txtNyuSoukoName"
        Me.txtNyuSoukoName.Padding = New DataDynamics.ActiveReports.PaddingEx(3, 0, 0, 0)
        '
        'txtDate
        '
        Me.txtDate.DataField = "日付"
        resources.ApplyResources(Me.txtDate, "txtDate")
        Me.txtDate.MultiLine = False
        Me.txtDate.Name = "txtDate"
        '
        'txtTanka
        '
        Me.txtTanka.DataField = "単価"
        resources.ApplyResources(Me.txtTanka, "txtTanka")
        Me.txtTanka.MultiLine = False
        Me.txtTanka.Name = "txtTanka"
        Me.txtTanka.Padding = New DataDynamics.ActiveReports.PaddingEx(0, 0, 3, 0)
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0!
        resources.ApplyResources(Me.CrossSectionLine3, "CrossSectionLine3")
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        resources.ApplyResources(Me.Shape1, "Shape1")
        Me.Shape1.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 15.0!
        Me.Shape1.Style = DataDynamics.ActiveReports.ShapeType.RoundRect
        '
        'Label13
        '
        Me.Label13.CharacterSpacing = 2.0!
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Hyperlink = Nothing
        Me.Label13.Name = "Label13"
        '
        'riPageOf
        '
        Me.riPageOf.FormatString = "Page {PageNumber} of {PageCount}"
        resources.ApplyResources(Me.riPageOf, "riPageOf")
        Me.riPageOf.Name = "riPageOf"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Hyperlink = Nothing
        Me.Label14.Name = "Label14"
        Me.Label14.Visible = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Hyperlink = Nothing
        Me.Label1.Name = "Label1"
        '
        'lblNow
        '
        resources.ApplyResources(Me.lblNow, "lblNow")
        Me.lblNow.Hyperlink = Nothing
        Me.lblNow.MultiLine = False
        Me.lblNow.Name = "lblNow"
        '
        'rInfoCurrentPage
        '
        Me.rInfoCurrentPage.FormatString = " {PageNumber}"
        resources.ApplyResources(Me.rInfoCurrentPage, "rInfoCurrentPage")
        Me.rInfoCurrentPage.Name = "rInfoCurrentPage"
        Me.rInfoCurrentPage.Visible = False
        '
        'rInfoTotalPage
        '
        Me.rInfoTotalPage.FormatString = "{PageCount}"
        resources.ApplyResources(Me.rInfoTotalPage, "rInfoTotalPage")
        Me.rInfoTotalPage.Name = "rInfoTotalPage"
        Me.rInfoTotalPage.Visible = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Hyperlink = Nothing
        Me.Label4.MultiLine = False
        Me.Label4.Name = "Label4"
        Me.Label4.Visible = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Hyperlink = Nothing
        Me.Label12.Name = "Label12"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Hyperlink = Nothing
        Me.Label9.Name = "Label9"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Hyperlink = Nothing
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Hyperlink = Nothing
        Me.Label17.Name = "Label17"
        '
        'lblKoumoku
        '
        resources.ApplyResources(Me.lblKoumoku, "lblKoumoku")
        Me.lblKoumoku.Hyperlink = Nothing
        Me.lblKoumoku.Name = "lblKoumoku"
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CrossSectionBox1.Bottom = 0.2484253!
        resources.ApplyResources(Me.CrossSectionBox1, "CrossSectionBox1")
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 10.61221!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.0001313686!
        resources.ApplyResources(Me.CrossSectionLine1, "CrossSectionLine1")
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0!
        resources.ApplyResources(Me.CrossSectionLine2, "CrossSectionLine2")
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        '
        'CrossSectionLine5
        '
        Me.CrossSectionLine5.Bottom = 0.001183867!
        resources.ApplyResources(Me.CrossSectionLine5, "CrossSectionLine5")
        Me.CrossSectionLine5.LineWeight = 1.0!
        Me.CrossSectionLine5.Name = "CrossSectionLine5"
        '
        'CrossSectionLine6
        '
        Me.CrossSectionLine6.Bottom = 0!
        resources.ApplyResources(Me.CrossSectionLine6, "CrossSectionLine6")
        Me.CrossSectionLine6.LineWeight = 1.0!
        Me.CrossSectionLine6.Name = "CrossSectionLine6"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Hyperlink = Nothing
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Hyperlink = Nothing
        Me.Label19.Name = "Label19"
        '
        'CrossSectionLine7
        '
        Me.CrossSectionLine7.Bottom = 0.2511817!
        resources.ApplyResources(Me.CrossSectionLine7, "CrossSectionLine7")
        Me.CrossSectionLine7.LineWeight = 1.0!
        Me.CrossSectionLine7.Name = "CrossSectionLine7"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Hyperlink = Nothing
        Me.Label7.Name = "Label7"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Hyperlink = Nothing
        Me.Label23.Name = "Label23"
        '
        'txtSuryoKei
        '
        Me.txtSuryoKei.DataField = "数量"
        resources.ApplyResources(Me.txtSuryoKei, "txtSuryoKei")
        Me.txtSuryoKei.MultiLine = False
        Me.txtSuryoKei.Name = "txtSuryoKei"
        Me.txtSuryoKei.Padding = New DataDynamics.ActiveReports.PaddingEx(0, 0, 3, 0)
        Me.txtSuryoKei.SummaryType = DataDynamics.ActiveReports.SummaryType.PageTotal
        '
        'TextBox4
        '
        resources.ApplyResources(Me.TextBox4, "TextBox4")
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.TextBox4.Tag = "ReportInfoのページカウントに使用"
        Me.TextBox4.Visible = False
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 10.61457!
        Me.Line1.Y1 = 0.001181102!
        Me.Line1.Y2 = 0.001181102!
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Hyperlink = Nothing
        Me.Label8.Name = "Label8"
        '
        'CrossSectionLine8
        '
        Me.CrossSectionLine8.Bottom = 0.001000762!
        resources.ApplyResources(Me.CrossSectionLine8, "CrossSectionLine8")
        Me.CrossSectionLine8.LineWeight = 1.0!
        Me.CrossSectionLine8.Name = "CrossSectionLine8"
        '
        'txtSyuSoukoName
        '
        Me.txtSyuSoukoName.DataField = "委託先名"
        resources.ApplyResources(Me.txtSyuSoukoName, "txtSyuSoukoName")
        Me.txtSyuSoukoName.MultiLine = False
        Me.txtSyuSoukoName.Name = "txtSyuSoukoName"
        Me.txtSyuSoukoName.Padding = New DataDynamics.ActiveReports.PaddingEx(3, 0, 0, 0)
        '
        'Detail
        '
        Me.Detail.CanGrow = False
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtTantoName, Me.Line3, Me.txtDate, Me.txtTanka, Me.txtNyuSoukoName, Me.txtSyuSoukoName, Me.txtSyohinName, Me.txtSyoCode, Me.txtSuryo})
        Me.Detail.Height = 0.2110236!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.RepeatToFill = True
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.CrossSectionLine3, Me.Shape1, Me.Label13, Me.riPageOf, Me.Label14, Me.Label1, Me.lblNow, Me.rInfoCurrentPage, Me.rInfoTotalPage, Me.Label4, Me.Label12, Me.Label9, Me.Label16, Me.Label17, Me.lblKoumoku, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine5, Me.CrossSectionLine6, Me.Label18, Me.Label19, Me.CrossSectionLine7, Me.Label8, Me.CrossSectionLine8})
        Me.PageHeader.Height = 1.10748!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label7, Me.Label23, Me.txtSuryoKei, Me.TextBox4, Me.Line1})
        Me.PageFooter.Height = 0.4317368!
        Me.PageFooter.Name = "PageFooter"
        '
        'Rpt_Itaku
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
        Me.PrintWidth = 10.61457!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: B" & _
                    "lack; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtSyohinName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyoCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTantoName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSuryo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNyuSoukoName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rInfoCurrentPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rInfoTotalPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKoumoku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSuryoKei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyuSoukoName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents txtSyoCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTantoName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtSuryo As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents txtSyohinName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtNyuSoukoName As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents riPageOf As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents lblNow As DataDynamics.ActiveReports.Label
    Private WithEvents rInfoCurrentPage As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents rInfoTotalPage As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Label16 As DataDynamics.ActiveReports.Label
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents lblKoumoku As DataDynamics.ActiveReports.Label
    Private WithEvents CrossSectionBox1 As DataDynamics.ActiveReports.CrossSectionBox
    Private WithEvents CrossSectionLine1 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine2 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine5 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine6 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine3 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents txtDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents CrossSectionLine7 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents txtTanka As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label23 As DataDynamics.ActiveReports.Label
    Private WithEvents txtSuryoKei As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents CrossSectionLine8 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents txtSyuSoukoName As DataDynamics.ActiveReports.TextBox
End Class
