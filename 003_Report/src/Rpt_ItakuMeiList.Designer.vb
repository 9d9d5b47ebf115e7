<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Rpt_ItakuMeiList
    Inherits DataDynamics.ActiveReports.ActiveReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail

    'メモ: 以下のプロシージャは ActiveReport デザイナで必要です。
    'ActiveReports デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Rpt_ItakuMeiList))
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.Line15 = New DataDynamics.ActiveReports.Line()
        Me.txtKingaku = New DataDynamics.ActiveReports.TextBox()
        Me.txtItakumoto = New DataDynamics.ActiveReports.TextBox()
        Me.txtTanto = New DataDynamics.ActiveReports.TextBox()
        Me.txtSlipDate = New DataDynamics.ActiveReports.TextBox()
        Me.Label14 = New DataDynamics.ActiveReports.Label()
        Me.Label15 = New DataDynamics.ActiveReports.Label()
        Me.Label10 = New DataDynamics.ActiveReports.Label()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.txtBikou = New DataDynamics.ActiveReports.TextBox()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.txtNote2 = New DataDynamics.ActiveReports.TextBox()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.Label6 = New DataDynamics.ActiveReports.Label()
        Me.Label8 = New DataDynamics.ActiveReports.Label()
        Me.Label9 = New DataDynamics.ActiveReports.Label()
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox()
        Me.TextBox3 = New DataDynamics.ActiveReports.TextBox()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Label7 = New DataDynamics.ActiveReports.Label()
        Me.txtItakusaki = New DataDynamics.ActiveReports.TextBox()
        Me.CrossSectionBox1 = New DataDynamics.ActiveReports.CrossSectionBox()
        Me.CrossSectionLine1 = New DataDynamics.ActiveReports.CrossSectionLine()
        Me.CrossSectionLine2 = New DataDynamics.ActiveReports.CrossSectionLine()
        Me.CrossSectionLine3 = New DataDynamics.ActiveReports.CrossSectionLine()
        Me.CrossSectionLine4 = New DataDynamics.ActiveReports.CrossSectionLine()
        Me.CrossSectionLine5 = New DataDynamics.ActiveReports.CrossSectionLine()
        Me.CrossSectionLine6 = New DataDynamics.ActiveReports.CrossSectionLine()
        Me.CrossSectionLine7 = New DataDynamics.ActiveReports.CrossSectionLine()
        Me.txtGroupCurrentPage = New DataDynamics.ActiveReports.TextBox()
        Me.txtGroupTotalPage = New DataDynamics.ActiveReports.TextBox()
        Me.lblPage = New DataDynamics.ActiveReports.Label()
        Me.txtDate = New DataDynamics.ActiveReports.TextBox()
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
        Me.GroupHeader2 = New DataDynamics.ActiveReports.GroupHeader()
        Me.GroupFooter2 = New DataDynamics.ActiveReports.GroupFooter()
        Me.txtDateCondition1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDateCondition2 = New DataDynamics.ActiveReports.TextBox()
        CType(Me.txtKingaku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItakumoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTanto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSlipDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBikou, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNote2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItakusaki, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGroupCurrentPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGroupTotalPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateCondition1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateCondition2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'Line15
        '
        resources.ApplyResources(Me.Line15, "Line15")
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.X1 = 0.003937008!
        Me.Line15.X2 = 0.003937008!
        Me.Line15.Y1 = 0.0!
        Me.Line15.Y2 = 0.2007874!
        '
        'txtKingaku
        '
        Me.txtKingaku.CanGrow = False
        Me.txtKingaku.DataField = "委託金額"
        resources.ApplyResources(Me.txtKingaku, "txtKingaku")
        Me.txtKingaku.MultiLine = False
        Me.txtKingaku.Name = "txtKingaku"
        '
        'txtItakumoto
        '
        Me.txtItakumoto.CanGrow = False
        Me.txtItakumoto.DataField = "工房名"
        resources.ApplyResources(Me.txtItakumoto, "txtItakumoto")
        Me.txtItakumoto.MultiLine = False
        Me.txtItakumoto.Name = "txtItakumoto"
        Me.txtItakumoto.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'txtTanto
        '
        Me.txtTanto.CanGrow = False
        Me.txtTanto.DataField = "商品名"
        resources.ApplyResources(Me.txtTanto, "txtTanto")
        Me.txtTanto.MultiLine = False
        Me.txtTanto.Name = "txtTanto"
        Me.txtTanto.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'txtSlipDate
        '
        Me.txtSlipDate.CanGrow = False
        Me.txtSlipDate.DataField = "伝票日付"
        resources.ApplyResources(Me.txtSlipDate, "txtSlipDate")
        Me.txtSlipDate.MultiLine = False
        Me.txtSlipDate.Name = "txtSlipDate"
        Me.txtSlipDate.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.HyperLink = Nothing
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.HyperLink = Nothing
        Me.Label15.Name = "Label15"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.HyperLink = Nothing
        Me.Label10.Name = "Label10"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.HyperLink = Nothing
        Me.Label5.Name = "Label5"
        '
        'txtBikou
        '
        Me.txtBikou.CanGrow = False
        Me.txtBikou.DataField = "明細備考"
        resources.ApplyResources(Me.txtBikou, "txtBikou")
        Me.txtBikou.MultiLine = False
        Me.txtBikou.Name = "txtBikou"
        Me.txtBikou.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.HyperLink = Nothing
        Me.Label1.Name = "Label1"
        '
        'txtNote2
        '
        Me.txtNote2.CanGrow = False
        Me.txtNote2.DataField = "長さ"
        resources.ApplyResources(Me.txtNote2, "txtNote2")
        Me.txtNote2.MultiLine = False
        Me.txtNote2.Name = "txtNote2"
        Me.txtNote2.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.HyperLink = Nothing
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.HyperLink = Nothing
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.HyperLink = Nothing
        Me.Label6.Name = "Label6"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.HyperLink = Nothing
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.HyperLink = Nothing
        Me.Label9.Name = "Label9"
        '
        'TextBox2
        '
        Me.TextBox2.CanGrow = False
        Me.TextBox2.DataField = "商品コード"
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.MultiLine = False
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'TextBox3
        '
        Me.TextBox3.CanGrow = False
        Me.TextBox3.DataField = "巾"
        resources.ApplyResources(Me.TextBox3, "TextBox3")
        Me.TextBox3.MultiLine = False
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.HyperLink = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.HyperLink = Nothing
        Me.Label7.Name = "Label7"
        '
        'txtItakusaki
        '
        Me.txtItakusaki.DataField = "委託先名"
        resources.ApplyResources(Me.txtItakusaki, "txtItakusaki")
        Me.txtItakusaki.Name = "txtItakusaki"
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CrossSectionBox1.Bottom = 0.0!
        resources.ApplyResources(Me.CrossSectionBox1, "CrossSectionBox1")
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 7.323229!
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
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.0!
        resources.ApplyResources(Me.CrossSectionLine3, "CrossSectionLine3")
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0.0!
        resources.ApplyResources(Me.CrossSectionLine4, "CrossSectionLine4")
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        '
        'CrossSectionLine5
        '
        Me.CrossSectionLine5.Bottom = 0.0!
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
        'CrossSectionLine7
        '
        Me.CrossSectionLine7.Bottom = 0.0!
        resources.ApplyResources(Me.CrossSectionLine7, "CrossSectionLine7")
        Me.CrossSectionLine7.LineWeight = 1.0!
        Me.CrossSectionLine7.Name = "CrossSectionLine7"
        '
        'txtGroupCurrentPage
        '
        Me.txtGroupCurrentPage.DataField = "Counter2"
        resources.ApplyResources(Me.txtGroupCurrentPage, "txtGroupCurrentPage")
        Me.txtGroupCurrentPage.Name = "txtGroupCurrentPage"
        Me.txtGroupCurrentPage.Visible = False
        '
        'txtGroupTotalPage
        '
        Me.txtGroupTotalPage.DataField = "Counter2"
        resources.ApplyResources(Me.txtGroupTotalPage, "txtGroupTotalPage")
        Me.txtGroupTotalPage.Name = "txtGroupTotalPage"
        Me.txtGroupTotalPage.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.DCount
        Me.txtGroupTotalPage.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.txtGroupTotalPage.Visible = False
        '
        'lblPage
        '
        resources.ApplyResources(Me.lblPage, "lblPage")
        Me.lblPage.HyperLink = Nothing
        Me.lblPage.Name = "lblPage"
        '
        'txtDate
        '
        Me.txtDate.DataField = "=System.DateTime.Now"
        resources.ApplyResources(Me.txtDate, "txtDate")
        Me.txtDate.Name = "txtDate"
        '
        'Detail
        '
        Me.Detail.CanGrow = False
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line3, Me.Line15, Me.txtKingaku, Me.txtTanto, Me.txtSlipDate, Me.txtBikou, Me.txtNote2, Me.txtItakumoto, Me.TextBox2, Me.TextBox3})
        Me.Detail.Height = 0.1981791!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.RepeatToFill = True
        '
        'GroupHeader1
        '
        Me.GroupHeader1.DataField = "委託先コード"
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.Visible = False
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.Visible = False
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label4, Me.Label8, Me.Label6, Me.Label3, Me.Label9, Me.Label1, Me.Label10, Me.Label5, Me.CrossSectionBox1, Me.Label15, Me.Label14, Me.Label2, Me.Label7, Me.txtItakusaki, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3, Me.CrossSectionLine4, Me.CrossSectionLine5, Me.CrossSectionLine6, Me.CrossSectionLine7, Me.txtGroupCurrentPage, Me.txtGroupTotalPage, Me.lblPage, Me.txtDate, Me.txtDateCondition1, Me.txtDateCondition2})
        Me.GroupHeader2.DataField = "=Counter/49"
        Me.GroupHeader2.Height = 0.9480317!
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Height = 0.2083333!
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'txtDateCondition1
        '
        resources.ApplyResources(Me.txtDateCondition1, "txtDateCondition1")
        Me.txtDateCondition1.Name = "txtDateCondition1"
        '
        'txtDateCondition2
        '
        resources.ApplyResources(Me.txtDateCondition2, "txtDateCondition2")
        Me.txtDateCondition2.Name = "txtDateCondition2"
        '
        'Rpt_ItakuMeiList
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
        Me.PrintWidth = 7.323229!
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.GroupFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; colo" & _
                    "r: Black; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtKingaku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItakumoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTanto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSlipDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBikou, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNote2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItakusaki, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGroupCurrentPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGroupTotalPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateCondition1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateCondition2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtSlipDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtTanto As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtItakumoto As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtKingaku As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label15 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents txtBikou As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtNote2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents txtItakusaki As DataDynamics.ActiveReports.TextBox
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents GroupHeader2 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents CrossSectionBox1 As DataDynamics.ActiveReports.CrossSectionBox
    Private WithEvents CrossSectionLine1 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine2 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine3 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine4 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine5 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine6 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine7 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents GroupFooter2 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents txtGroupCurrentPage As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtGroupTotalPage As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblPage As DataDynamics.ActiveReports.Label
    Private WithEvents txtDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDateCondition1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDateCondition2 As DataDynamics.ActiveReports.TextBox
End Class
