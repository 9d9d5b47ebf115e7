Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Rpt_Uriage
    Inherits DataDynamics.ActiveReports.ActiveReport

    'コンポーネント デザイナで必要です。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents txtSyoCode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTantoName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtSuryo As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents txtSyohinName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTokuiName As DataDynamics.ActiveReports.TextBox
    Private WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents riPageOf As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents lblNow As DataDynamics.ActiveReports.Label
    Private WithEvents rInfoCurrentPage As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents rInfoTotalPage As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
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
    Private WithEvents txtKin As DataDynamics.ActiveReports.TextBox
    Private WithEvents CrossSectionLine4 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents Label20 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents lblKei As DataDynamics.ActiveReports.Label
    Private WithEvents txtKingakuKei As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSuryoKei As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDenNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents CrossSectionLine8 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    'メモ: 以下のプロシージャは ActiveReport デザイナで必要です。
    'ActiveReport デザイナを使用して変更できます。
    'コード エディタを使用しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Rpt_Uriage))
        Me.txtSyohinName = New DataDynamics.ActiveReports.TextBox
        Me.txtSyoCode = New DataDynamics.ActiveReports.TextBox
        Me.txtTantoName = New DataDynamics.ActiveReports.TextBox
        Me.txtSuryo = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.txtTokuiName = New DataDynamics.ActiveReports.TextBox
        Me.txtDate = New DataDynamics.ActiveReports.TextBox
        Me.txtTanka = New DataDynamics.ActiveReports.TextBox
        Me.txtKin = New DataDynamics.ActiveReports.TextBox
        Me.CrossSectionLine3 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.riPageOf = New DataDynamics.ActiveReports.ReportInfo
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.lblNow = New DataDynamics.ActiveReports.Label
        Me.rInfoCurrentPage = New DataDynamics.ActiveReports.ReportInfo
        Me.rInfoTotalPage = New DataDynamics.ActiveReports.ReportInfo
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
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
        Me.CrossSectionLine4 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.lblKei = New DataDynamics.ActiveReports.Label
        Me.txtKingakuKei = New DataDynamics.ActiveReports.TextBox
        Me.txtSuryoKei = New DataDynamics.ActiveReports.TextBox
        Me.TextBox4 = New DataDynamics.ActiveReports.TextBox
        Me.txtDenNo = New DataDynamics.ActiveReports.TextBox
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.CrossSectionLine8 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.txtSyohinName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyoCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTantoName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSuryo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTokuiName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rInfoCurrentPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rInfoTotalPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKoumoku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKingakuKei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSuryoKei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDenNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Line3.Y1 = 0.0!
        Me.Line3.Y2 = 0.0!
        '
        'txtTokuiName
        '
        Me.txtTokuiName.DataField = "得意先名"
        resources.ApplyResources(Me.txtTokuiName, "txtTokuiName")
        Me.txtTokuiName.MultiLine = False
        Me.txtTokuiName.Name = "txtTokuiName"
        Me.txtTokuiName.Padding = New DataDynamics.ActiveReports.PaddingEx(3, 0, 0, 0)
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
        'txtKin
        '
        Me.txtKin.DataField = "金額"
        resources.ApplyResources(Me.txtKin, "txtKin")
        Me.txtKin.MultiLine = False
        Me.txtKin.Name = "txtKin"
        Me.txtKin.Padding = New DataDynamics.ActiveReports.PaddingEx(0, 0, 3, 0)
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.0!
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
        Me.Label13.HyperLink = Nothing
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
        Me.Label14.HyperLink = Nothing
        Me.Label14.Name = "Label14"
        Me.Label14.Visible = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.HyperLink = Nothing
        Me.Label1.Name = "Label1"
        '
        'lblNow
        '
        resources.ApplyResources(Me.lblNow, "lblNow")
        Me.lblNow.HyperLink = Nothing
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
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.HyperLink = Nothing
        Me.Label2.Name = "Label2"
        Me.Label2.Visible = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.HyperLink = Nothing
        Me.Label3.Name = "Label3"
        Me.Label3.Visible = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.HyperLink = Nothing
        Me.Label4.MultiLine = False
        Me.Label4.Name = "Label4"
        Me.Label4.Visible = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.HyperLink = Nothing
        Me.Label5.MultiLine = False
        Me.Label5.Name = "Label5"
        Me.Label5.Visible = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.HyperLink = Nothing
        Me.Label6.MultiLine = False
        Me.Label6.Name = "Label6"
        Me.Label6.Visible = False
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.HyperLink = Nothing
        Me.Label12.Name = "Label12"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.HyperLink = Nothing
        Me.Label9.Name = "Label9"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.HyperLink = Nothing
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.HyperLink = Nothing
        Me.Label17.Name = "Label17"
        '
        'lblKoumoku
        '
        resources.ApplyResources(Me.lblKoumoku, "lblKoumoku")
        Me.lblKoumoku.HyperLink = Nothing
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
        Me.CrossSectionLine1.Bottom = 0.0!
        resources.ApplyResources(Me.CrossSectionLine1, "CrossSectionLine1")
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.0!
        resources.ApplyResources(Me.CrossSectionLine2, "CrossSectionLine2")
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        '
        'CrossSectionLine5
        '
        Me.CrossSectionLine5.Bottom = 0.2511839!
        resources.ApplyResources(Me.CrossSectionLine5, "CrossSectionLine5")
        Me.CrossSectionLine5.LineWeight = 1.0!
        Me.CrossSectionLine5.Name = "CrossSectionLine5"
        '
        'CrossSectionLine6
        '
        Me.CrossSectionLine6.Bottom = 0.0!
        resources.ApplyResources(Me.CrossSectionLine6, "CrossSectionLine6")
        Me.CrossSectionLine6.LineWeight = 1.0!
        Me.CrossSectionLine6.Name = "CrossSectionLine6"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.HyperLink = Nothing
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.HyperLink = Nothing
        Me.Label19.Name = "Label19"
        '
        'CrossSectionLine7
        '
        Me.CrossSectionLine7.Bottom = 0.2511842!
        resources.ApplyResources(Me.CrossSectionLine7, "CrossSectionLine7")
        Me.CrossSectionLine7.LineWeight = 1.0!
        Me.CrossSectionLine7.Name = "CrossSectionLine7"
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0.2484277!
        resources.ApplyResources(Me.CrossSectionLine4, "CrossSectionLine4")
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.HyperLink = Nothing
        Me.Label20.Name = "Label20"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.HyperLink = Nothing
        Me.Label7.Name = "Label7"
        '
        'lblKei
        '
        resources.ApplyResources(Me.lblKei, "lblKei")
        Me.lblKei.HyperLink = Nothing
        Me.lblKei.Name = "lblKei"
        '
        'txtKingakuKei
        '
        Me.txtKingakuKei.DataField = "金額"
        resources.ApplyResources(Me.txtKingakuKei, "txtKingakuKei")
        Me.txtKingakuKei.MultiLine = False
        Me.txtKingakuKei.Name = "txtKingakuKei"
        Me.txtKingakuKei.Padding = New DataDynamics.ActiveReports.PaddingEx(0, 0, 3, 0)
        Me.txtKingakuKei.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.txtKingakuKei.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        '
        'txtSuryoKei
        '
        Me.txtSuryoKei.DataField = "数量"
        resources.ApplyResources(Me.txtSuryoKei, "txtSuryoKei")
        Me.txtSuryoKei.MultiLine = False
        Me.txtSuryoKei.Name = "txtSuryoKei"
        Me.txtSuryoKei.Padding = New DataDynamics.ActiveReports.PaddingEx(0, 0, 3, 0)
        Me.txtSuryoKei.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.txtSuryoKei.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        '
        'TextBox4
        '
        resources.ApplyResources(Me.TextBox4, "TextBox4")
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.TextBox4.Tag = "ReportInfoのページカウントに使用"
        Me.TextBox4.Visible = False
        '
        'txtDenNo
        '
        Me.txtDenNo.DataField = "伝票番号"
        resources.ApplyResources(Me.txtDenNo, "txtDenNo")
        Me.txtDenNo.MultiLine = False
        Me.txtDenNo.Name = "txtDenNo"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.HyperLink = Nothing
        Me.Label8.Name = "Label8"
        '
        'CrossSectionLine8
        '
        Me.CrossSectionLine8.Bottom = 0.0!
        resources.ApplyResources(Me.CrossSectionLine8, "CrossSectionLine8")
        Me.CrossSectionLine8.LineWeight = 1.0!
        Me.CrossSectionLine8.Name = "CrossSectionLine8"
        '
        'Line1
        '
        resources.ApplyResources(Me.Line1, "Line1")
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 10.61457!
        Me.Line1.Y1 = 0.0!
        Me.Line1.Y2 = 0.0!
        '
        'Detail
        '
        Me.Detail.CanGrow = False
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtSyohinName, Me.txtSyoCode, Me.txtTantoName, Me.txtSuryo, Me.Line3, Me.txtTokuiName, Me.txtDate, Me.txtTanka, Me.txtKin, Me.txtDenNo})
        Me.Detail.Height = 0.2110236!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.RepeatToFill = True
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.CrossSectionLine3, Me.Shape1, Me.Label13, Me.riPageOf, Me.Label14, Me.Label1, Me.lblNow, Me.rInfoCurrentPage, Me.rInfoTotalPage, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label12, Me.Label9, Me.Label16, Me.Label17, Me.lblKoumoku, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine5, Me.CrossSectionLine6, Me.Label18, Me.Label19, Me.CrossSectionLine7, Me.CrossSectionLine4, Me.Label20, Me.Label8, Me.CrossSectionLine8})
        Me.PageHeader.Height = 1.086648!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label7, Me.lblKei, Me.txtKingakuKei, Me.txtSuryoKei, Me.TextBox4, Me.Line1})
        Me.PageFooter.Height = 0.4317368!
        Me.PageFooter.Name = "PageFooter"
        '
        'Rpt_Uriage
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
        Me.PrintWidth = 10.61221!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt" & _
                    "; color: Black; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtSyohinName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyoCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTantoName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSuryo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTokuiName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rInfoCurrentPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rInfoTotalPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKoumoku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKingakuKei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSuryoKei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDenNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
