<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Partial Class Rpt_TanaNoList
    Inherits DataDynamics.ActiveReports.ActiveReport

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'デザイナで必要です。
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Rpt_TanaNoList))
        Me.txtTekiyo = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.txtSyoName1 = New DataDynamics.ActiveReports.TextBox
        Me.txtSyoCode = New DataDynamics.ActiveReports.TextBox
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.riPageOf = New DataDynamics.ActiveReports.ReportInfo
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.lblNow = New DataDynamics.ActiveReports.Label
        Me.lblDateCondition1 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.CrossSectionBox1 = New DataDynamics.ActiveReports.CrossSectionBox
        Me.CrossSectionLine1 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine2 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine4 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine6 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.rInfoCurrentPage = New DataDynamics.ActiveReports.ReportInfo
        Me.rInfoTotalPage = New DataDynamics.ActiveReports.ReportInfo
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.CrossSectionLine3 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.lblKoumoku = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.txtSyoName2 = New DataDynamics.ActiveReports.TextBox
        Me.txtTanaNo = New DataDynamics.ActiveReports.TextBox
        Me.lblDateCondition2 = New DataDynamics.ActiveReports.Label
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.txtSyoName3 = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtTekiyo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyoCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateCondition1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rInfoCurrentPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rInfoTotalPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKoumoku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyoName2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTanaNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateCondition2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyoName3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'txtTekiyo
        '
        Me.txtTekiyo.CanGrow = False
        Me.txtTekiyo.DataField = "摘要"
        resources.ApplyResources(Me.txtTekiyo, "txtTekiyo")
        Me.txtTekiyo.MultiLine = False
        Me.txtTekiyo.Name = "txtTekiyo"
        Me.txtTekiyo.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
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
        'Line15
        '
        resources.ApplyResources(Me.Line15, "Line15")
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.X1 = 0.003937008!
        Me.Line15.X2 = 0.003937008!
        Me.Line15.Y1 = 0!
        Me.Line15.Y2 = 0.2007874!
        '
        'txtSyoName1
        '
        Me.txtSyoName1.CanGrow = False
        Me.txtSyoName1.DataField = "商品名1"
        resources.ApplyResources(Me.txtSyoName1, "txtSyoName1")
        Me.txtSyoName1.MultiLine = False
        Me.txtSyoName1.Name = "txtSyoName1"
        Me.txtSyoName1.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'txtSyoCode
        '
        Me.txtSyoCode.CanGrow = False
        Me.txtSyoCode.DataField = "商品コード"
        resources.ApplyResources(Me.txtSyoCode, "txtSyoCode")
        Me.txtSyoCode.MultiLine = False
        Me.txtSyoCode.Name = "txtSyoCode"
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
        Me.Label14.Name = "Label14"
        Me.Label14.Visible = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'lblNow
        '
        resources.ApplyResources(Me.lblNow, "lblNow")
        Me.lblNow.Name = "lblNow"
        '
        'lblDateCondition1
        '
        resources.ApplyResources(Me.lblDateCondition1, "lblDateCondition1")
        Me.lblDateCondition1.Name = "lblDateCondition1"
        Me.lblDateCondition1.Visible = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CrossSectionBox1.Bottom = 0.001181215!
        resources.ApplyResources(Me.CrossSectionBox1, "CrossSectionBox1")
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 7.327166!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0!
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
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0.001181301!
        resources.ApplyResources(Me.CrossSectionLine4, "CrossSectionLine4")
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        '
        'CrossSectionLine6
        '
        Me.CrossSectionLine6.Bottom = 1.192093E-07!
        resources.ApplyResources(Me.CrossSectionLine6, "CrossSectionLine6")
        Me.CrossSectionLine6.LineWeight = 1.0!
        Me.CrossSectionLine6.Name = "CrossSectionLine6"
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
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.005118072!
        resources.ApplyResources(Me.CrossSectionLine3, "CrossSectionLine3")
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'lblKoumoku
        '
        resources.ApplyResources(Me.lblKoumoku, "lblKoumoku")
        Me.lblKoumoku.Name = "lblKoumoku"
        '
        'Line2
        '
        resources.ApplyResources(Me.Line2, "Line2")
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Visible = False
        Me.Line2.X1 = 0!
        Me.Line2.X2 = 7.323229!
        Me.Line2.Y1 = 0.9240158!
        Me.Line2.Y2 = 0.9240159!
        '
        'Line4
        '
        resources.ApplyResources(Me.Line4, "Line4")
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0!
        Me.Line4.X2 = 7.323229!
        Me.Line4.Y1 = 0.002755906!
        Me.Line4.Y2 = 3.234018E-07!
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.TextBox1.Tag = "ReportInfoのページカウントに使用"
        Me.TextBox1.Visible = False
        '
        'txtSyoName2
        '
        Me.txtSyoName2.CanGrow = False
        Me.txtSyoName2.DataField = "商品名2"
        resources.ApplyResources(Me.txtSyoName2, "txtSyoName2")
        Me.txtSyoName2.MultiLine = False
        Me.txtSyoName2.Name = "txtSyoName2"
        Me.txtSyoName2.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'txtTanaNo
        '
        Me.txtTanaNo.CanGrow = False
        Me.txtTanaNo.DataField = "棚番号"
        resources.ApplyResources(Me.txtTanaNo, "txtTanaNo")
        Me.txtTanaNo.MultiLine = False
        Me.txtTanaNo.Name = "txtTanaNo"
        Me.txtTanaNo.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'lblDateCondition2
        '
        resources.ApplyResources(Me.lblDateCondition2, "lblDateCondition2")
        Me.lblDateCondition2.Name = "lblDateCondition2"
        Me.lblDateCondition2.Visible = False
        '
        'Detail
        '
        Me.Detail.CanGrow = False
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtTekiyo, Me.Line3, Me.Line15, Me.txtSyoName1, Me.txtSyoCode, Me.txtSyoName2, Me.txtTanaNo, Me.txtSyoName3})
        Me.Detail.Height = 0.2086614!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.RepeatToFill = True
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape1, Me.Label13, Me.riPageOf, Me.Label14, Me.Label15, Me.lblNow, Me.lblDateCondition1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine4, Me.CrossSectionLine6, Me.rInfoCurrentPage, Me.rInfoTotalPage, Me.CrossSectionLine3, Me.lblDateCondition2, Me.Label3, Me.Label1, Me.Label5, Me.lblKoumoku, Me.Label7, Me.Label11, Me.Line2, Me.CrossSectionBox1})
        Me.PageHeader.Height = 0.9179683!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line4, Me.TextBox1})
        Me.PageFooter.Height = 0.1770833!
        Me.PageFooter.Name = "PageFooter"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtSyoName3
        '
        Me.txtSyoName3.CanGrow = False
        Me.txtSyoName3.DataField = "商品名3"
        resources.ApplyResources(Me.txtSyoName3, "txtSyoName3")
        Me.txtSyoName3.MultiLine = False
        Me.txtSyoName3.Name = "txtSyoName3"
        Me.txtSyoName3.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'Rpt_TanaNoList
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
        Me.PrintWidth = 7.334647!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; colo" & _
                    "r: Black; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtTekiyo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyoCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateCondition1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rInfoCurrentPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rInfoTotalPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKoumoku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyoName2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTanaNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateCondition2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyoName3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtSyoCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtSyoName1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Friend WithEvents riPageOf As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label15 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblNow As DataDynamics.ActiveReports.Label
    Friend WithEvents lblDateCondition1 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents CrossSectionBox1 As DataDynamics.ActiveReports.CrossSectionBox
    Private WithEvents CrossSectionLine1 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine2 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine4 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine6 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents rInfoCurrentPage As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents rInfoTotalPage As DataDynamics.ActiveReports.ReportInfo
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents CrossSectionLine3 As DataDynamics.ActiveReports.CrossSectionLine
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblKoumoku As DataDynamics.ActiveReports.Label
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSyoName2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtTanaNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblDateCondition2 As DataDynamics.ActiveReports.Label
    Private WithEvents txtTekiyo As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents txtSyoName3 As DataDynamics.ActiveReports.TextBox
End Class
