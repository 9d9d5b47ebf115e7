<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Rpt_ItakuNouhin
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    '注意: 以下のプロシージャは Rpt_ItakuNouhin のデザイナーに必要です。
    'このウィンドウを変更するには Win フォーム デザイナを使用してください。  
    'コード エディタを使って変更しないでください。

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Rpt_ItakuNouhin))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.txtSyoCode = New DataDynamics.ActiveReports.TextBox
        Me.txtKoubouNm = New DataDynamics.ActiveReports.TextBox
        Me.txtSize1 = New DataDynamics.ActiveReports.TextBox
        Me.txtSize2 = New DataDynamics.ActiveReports.TextBox
        Me.txtLineNo = New DataDynamics.ActiveReports.TextBox
        Me.txtKingaku = New DataDynamics.ActiveReports.TextBox
        Me.txtSyoNm = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.txtItakuNm = New DataDynamics.ActiveReports.TextBox
        Me.txtDateNow = New DataDynamics.ActiveReports.TextBox
        Me.txtCompany = New DataDynamics.ActiveReports.TextBox
        Me.txtAddress1 = New DataDynamics.ActiveReports.TextBox
        Me.txtTel = New DataDynamics.ActiveReports.TextBox
        Me.txtFax = New DataDynamics.ActiveReports.TextBox
        Me.txtTitle = New DataDynamics.ActiveReports.TextBox
        Me.txtAddress2 = New DataDynamics.ActiveReports.TextBox
        Me.txtHeaderMemo1 = New DataDynamics.ActiveReports.TextBox
        Me.txtHeaderMemo2 = New DataDynamics.ActiveReports.TextBox
        Me.txtDenNo = New DataDynamics.ActiveReports.TextBox
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.CrossSectionBox1 = New DataDynamics.ActiveReports.CrossSectionBox
        Me.CrossSectionLine1 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine2 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine3 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine4 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine5 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.CrossSectionLine6 = New DataDynamics.ActiveReports.CrossSectionLine
        Me.ReportInfo1 = New DataDynamics.ActiveReports.ReportInfo
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.txtBikou1 = New DataDynamics.ActiveReports.TextBox
        Me.rInfoCurrentPage = New DataDynamics.ActiveReports.ReportInfo
        Me.rInfoTotalPage = New DataDynamics.ActiveReports.ReportInfo
        Me.riPageOf = New DataDynamics.ActiveReports.ReportInfo
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.txtKingakuKei = New DataDynamics.ActiveReports.TextBox
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.txtFooterMemo1 = New DataDynamics.ActiveReports.TextBox
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        CType(Me.txtSyoCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKoubouNm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSize1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSize2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLineNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKingaku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSyoNm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItakuNm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateNow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeaderMemo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeaderMemo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDenNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBikou1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rInfoCurrentPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rInfoTotalPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKingakuKei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFooterMemo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line3, Me.txtSyoCode, Me.txtKoubouNm, Me.txtSize1, Me.txtSize2, Me.txtLineNo, Me.txtKingaku, Me.txtSyoNm})
        Me.Detail.Height = 0.2295276!
        Me.Detail.Name = "Detail"
        Me.Detail.RepeatToFill = True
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
        'txtSyoCode
        '
        Me.txtSyoCode.DataField = "商品コード"
        Me.txtSyoCode.Height = 0.2295276!
        Me.txtSyoCode.Left = 0.3212599!
        Me.txtSyoCode.MultiLine = False
        Me.txtSyoCode.Name = "txtSyoCode"
        Me.txtSyoCode.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtSyoCode.Style = "font-family: ＭＳ 明朝; font-size: 11.25pt; vertical-align: middle; white-space: no" & _
            "wrap"
        Me.txtSyoCode.Text = "ABCDEF012345678"
        Me.txtSyoCode.Top = 0.0!
        Me.txtSyoCode.Width = 1.343307!
        '
        'txtKoubouNm
        '
        Me.txtKoubouNm.DataField = "工房名"
        Me.txtKoubouNm.Height = 0.2295276!
        Me.txtKoubouNm.Left = 3.844882!
        Me.txtKoubouNm.MultiLine = False
        Me.txtKoubouNm.Name = "txtKoubouNm"
        Me.txtKoubouNm.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtKoubouNm.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; vertical-align: middle; white-space: no" & _
            "wrap"
        Me.txtKoubouNm.Text = "見本工房"
        Me.txtKoubouNm.Top = 0.0!
        Me.txtKoubouNm.Width = 1.266536!
        '
        'txtSize1
        '
        Me.txtSize1.DataField = "サイズ1"
        Me.txtSize1.Height = 0.2295276!
        Me.txtSize1.Left = 5.111418!
        Me.txtSize1.MultiLine = False
        Me.txtSize1.Name = "txtSize1"
        Me.txtSize1.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; text-align: center; vertical-align: middl" & _
            "e; white-space: nowrap"
        Me.txtSize1.Text = "9999"
        Me.txtSize1.Top = 0.0!
        Me.txtSize1.Width = 0.6602364!
        '
        'txtSize2
        '
        Me.txtSize2.DataField = "サイズ2"
        Me.txtSize2.Height = 0.2295276!
        Me.txtSize2.Left = 5.771654!
        Me.txtSize2.MultiLine = False
        Me.txtSize2.Name = "txtSize2"
        Me.txtSize2.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; text-align: center; vertical-align: middl" & _
            "e; white-space: nowrap"
        Me.txtSize2.Text = "9999"
        Me.txtSize2.Top = 0.0!
        Me.txtSize2.Width = 0.6602364!
        '
        'txtLineNo
        '
        Me.txtLineNo.DataField = "行"
        Me.txtLineNo.Height = 0.2295276!
        Me.txtLineNo.Left = 0.0!
        Me.txtLineNo.MultiLine = False
        Me.txtLineNo.Name = "txtLineNo"
        Me.txtLineNo.Style = "font-family: ＭＳ 明朝; font-size: 11.25pt; text-align: center; vertical-align: middle;" & _
            " white-space: nowrap"
        Me.txtLineNo.Text = "999"
        Me.txtLineNo.Top = 0.005118102!
        Me.txtLineNo.Width = 0.3212599!
        '
        'txtKingaku
        '
        Me.txtKingaku.DataField = "単価"
        Me.txtKingaku.Height = 0.2295276!
        Me.txtKingaku.Left = 6.43189!
        Me.txtKingaku.MultiLine = False
        Me.txtKingaku.Name = "txtKingaku"
        Me.txtKingaku.OutputFormat = resources.GetString("txtKingaku.OutputFormat")
        Me.txtKingaku.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 2, 0)
        Me.txtKingaku.Style = "font-family: ＭＳ Ｐ明朝; font-size: 12pt; text-align: right; vertical-align: middle; " & _
            "white-space: nowrap"
        Me.txtKingaku.Text = "999,999,999"
        Me.txtKingaku.Top = 0.006299213!
        Me.txtKingaku.Width = 1.012992!
        '
        'txtSyoNm
        '
        Me.txtSyoNm.DataField = "商品名"
        Me.txtSyoNm.Height = 0.2295276!
        Me.txtSyoNm.Left = 1.664567!
        Me.txtSyoNm.MultiLine = False
        Me.txtSyoNm.Name = "txtSyoNm"
        Me.txtSyoNm.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtSyoNm.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; vertical-align: middle; white-space: no" & _
            "wrap"
        Me.txtSyoNm.Text = "ABCDEF012345678"
        Me.txtSyoNm.Top = -5.587935E-09!
        Me.txtSyoNm.Width = 2.180315!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label8, Me.Label2, Me.txtItakuNm, Me.txtDateNow, Me.txtCompany, Me.txtAddress1, Me.txtTel, Me.txtFax, Me.txtTitle, Me.txtAddress2, Me.txtHeaderMemo1, Me.txtHeaderMemo2, Me.txtDenNo, Me.Label10, Me.Label9, Me.Label5, Me.Label4, Me.Label1, Me.Label6, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3, Me.CrossSectionLine4, Me.CrossSectionLine5, Me.CrossSectionLine6, Me.ReportInfo1, Me.Label11, Me.txtBikou1, Me.rInfoCurrentPage, Me.rInfoTotalPage})
        Me.PageHeader.Height = 2.266929!
        Me.PageHeader.Name = "PageHeader"
        '
        'Label8
        '
        Me.Label8.Height = 0.2492125!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.0!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "background-color: #8080FF; white-space: nowrap"
        Me.Label8.Text = ""
        Me.Label8.Top = 2.019685!
        Me.Label8.Width = 7.444882!
        '
        'Label2
        '
        Me.Label2.Height = 0.25!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.664567!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; font-weight: bold; text-align: center; te" & _
            "xt-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label2.Text = "商品名"
        Me.Label2.Top = 2.016929!
        Me.Label2.Width = 2.180315!
        '
        'txtItakuNm
        '
        Me.txtItakuNm.Height = 0.4165355!
        Me.txtItakuNm.Left = 0.03937008!
        Me.txtItakuNm.Name = "txtItakuNm"
        Me.txtItakuNm.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; vertical-align: middle; white-space: no" & _
            "wrap"
        Me.txtItakuNm.Text = "株式会社　サンプル商事　御中"
        Me.txtItakuNm.Top = 0.6456693!
        Me.txtItakuNm.Width = 4.682284!
        '
        'txtDateNow
        '
        Me.txtDateNow.Height = 0.2!
        Me.txtDateNow.Left = 5.954725!
        Me.txtDateNow.Name = "txtDateNow"
        Me.txtDateNow.OutputFormat = resources.GetString("txtDateNow.OutputFormat")
        Me.txtDateNow.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.txtDateNow.Style = "font-family: ＭＳ 明朝; font-size: 11.25pt; text-align: justify; text-justify: distri" & _
            "bute-all-lines; vertical-align: middle; ddo-char-set: 1; ddo-font-vertical: none" & _
            ""
        Me.txtDateNow.Text = "2011年11月11日"
        Me.txtDateNow.Top = 0.0!
        Me.txtDateNow.Width = 1.490158!
        '
        'txtCompany
        '
        Me.txtCompany.Height = 0.2!
        Me.txtCompany.Left = 5.095276!
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; white-space: nowrap"
        Me.txtCompany.Text = "株式会社　見本製作所"
        Me.txtCompany.Top = 0.9976379!
        Me.txtCompany.Width = 2.348425!
        '
        'txtAddress1
        '
        Me.txtAddress1.Height = 0.2!
        Me.txtAddress1.Left = 5.095276!
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; white-space: nowrap"
        Me.txtAddress1.Text = "東京都見本区"
        Me.txtAddress1.Top = 1.197638!
        Me.txtAddress1.Width = 2.348425!
        '
        'txtTel
        '
        Me.txtTel.Height = 0.2!
        Me.txtTel.Left = 5.095276!
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Style = "font-family: ＭＳ 明朝; font-size: 11.25pt; white-space: nowrap"
        Me.txtTel.Text = "TEL:000-000-0000"
        Me.txtTel.Top = 1.397638!
        Me.txtTel.Width = 2.348425!
        '
        'txtFax
        '
        Me.txtFax.Height = 0.2!
        Me.txtFax.Left = 5.095276!
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Style = "font-family: ＭＳ 明朝; font-size: 11.25pt; white-space: nowrap"
        Me.txtFax.Text = "TEL:000-000-0001"
        Me.txtFax.Top = 1.597638!
        Me.txtFax.Width = 2.348425!
        '
        'txtTitle
        '
        Me.txtTitle.Height = 0.4165354!
        Me.txtTitle.Left = 2.185827!
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Style = "font-family: ＭＳ Ｐ明朝; font-size: 14.25pt; font-weight: bold; text-align: center; v" & _
            "ertical-align: middle"
        Me.txtTitle.Text = "委託納品書 (C22-165)"
        Me.txtTitle.Top = 0.07952756!
        Me.txtTitle.Width = 3.073229!
        '
        'txtAddress2
        '
        Me.txtAddress2.Height = 0.2!
        Me.txtAddress2.Left = 4.992126!
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; white-space: nowrap"
        Me.txtAddress2.Text = "見本町1-2-3"
        Me.txtAddress2.Top = 0.6456693!
        Me.txtAddress2.Visible = False
        Me.txtAddress2.Width = 1.928347!
        '
        'txtHeaderMemo1
        '
        Me.txtHeaderMemo1.Height = 0.2!
        Me.txtHeaderMemo1.Left = 0.05826772!
        Me.txtHeaderMemo1.Name = "txtHeaderMemo1"
        Me.txtHeaderMemo1.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; vertical-align: middle; white-space: no" & _
            "wrap"
        Me.txtHeaderMemo1.Text = "毎度ありがとう御座います。下記の通り納品いたします。"
        Me.txtHeaderMemo1.Top = 1.262205!
        Me.txtHeaderMemo1.Width = 4.441339!
        '
        'txtHeaderMemo2
        '
        Me.txtHeaderMemo2.Height = 0.2!
        Me.txtHeaderMemo2.Left = 0.05826772!
        Me.txtHeaderMemo2.Name = "txtHeaderMemo2"
        Me.txtHeaderMemo2.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; vertical-align: middle; white-space: no" & _
            "wrap"
        Me.txtHeaderMemo2.Text = "今後ともよろしくお願い申し上げます。"
        Me.txtHeaderMemo2.Top = 1.462205!
        Me.txtHeaderMemo2.Width = 4.441339!
        '
        'txtDenNo
        '
        Me.txtDenNo.DataField = "伝票番号"
        Me.txtDenNo.Height = 0.2!
        Me.txtDenNo.Left = 6.527955!
        Me.txtDenNo.Name = "txtDenNo"
        Me.txtDenNo.OutputFormat = resources.GetString("txtDenNo.OutputFormat")
        Me.txtDenNo.Style = "font-family: ＭＳ 明朝; font-size: 11.25pt; text-align: right; text-justify: auto; v" & _
            "ertical-align: middle; ddo-font-vertical: none"
        Me.txtDenNo.Text = "0000000000"
        Me.txtDenNo.Top = 0.2!
        Me.txtDenNo.Width = 0.9169288!
        '
        'Label10
        '
        Me.Label10.Height = 0.2!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 5.954725!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; text-align: right; text-justify: auto; v" & _
            "ertical-align: middle; ddo-font-vertical: none"
        Me.Label10.Text = "伝票No."
        Me.Label10.Top = 0.2!
        Me.Label10.Width = 0.5732279!
        '
        'Label9
        '
        Me.Label9.Height = 0.2500001!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 0.3212599!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; font-weight: bold; text-align: center; te" & _
            "xt-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label9.Text = "製品番号"
        Me.Label9.Top = 2.016929!
        Me.Label9.Width = 1.343307!
        '
        'Label5
        '
        Me.Label5.Height = 0.25!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.771654!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; font-weight: bold; text-align: center; te" & _
            "xt-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label5.Text = "巾 (cm)"
        Me.Label5.Top = 2.016929!
        Me.Label5.Width = 0.6602357!
        '
        'Label4
        '
        Me.Label4.Height = 0.25!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.111418!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; font-weight: bold; text-align: center; te" & _
            "xt-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label4.Text = "長さ (cm)"
        Me.Label4.Top = 2.016929!
        Me.Label4.Width = 0.6602357!
        '
        'Label1
        '
        Me.Label1.Height = 0.25!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 3.844882!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; font-weight: bold; text-align: center; te" & _
            "xt-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label1.Text = "工房名"
        Me.Label1.Top = 2.016929!
        Me.Label1.Width = 1.266536!
        '
        'Label6
        '
        Me.Label6.Height = 0.25!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.43189!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; font-weight: bold; text-align: center; te" & _
            "xt-justify: auto; vertical-align: middle; white-space: nowrap"
        Me.Label6.Text = "商品価格"
        Me.Label6.Top = 2.016929!
        Me.Label6.Width = 1.012992!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.0003609657!
        Me.CrossSectionBox1.Left = 0.0!
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 7.443701!
        Me.CrossSectionBox1.Top = 2.016929!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.002756476!
        Me.CrossSectionLine1.Left = 0.3212599!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 2.019685!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 1.072884E-06!
        Me.CrossSectionLine2.Left = 1.664567!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 2.01693!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 3.576279E-07!
        Me.CrossSectionLine3.Left = 5.111418!
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 2.016929!
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 3.576278E-07!
        Me.CrossSectionLine4.Left = 3.844882!
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        Me.CrossSectionLine4.Top = 2.016929!
        '
        'CrossSectionLine5
        '
        Me.CrossSectionLine5.Bottom = 3.576278E-07!
        Me.CrossSectionLine5.Left = 5.771654!
        Me.CrossSectionLine5.LineWeight = 1.0!
        Me.CrossSectionLine5.Name = "CrossSectionLine5"
        Me.CrossSectionLine5.Top = 2.016929!
        '
        'CrossSectionLine6
        '
        Me.CrossSectionLine6.Bottom = 5.960464E-07!
        Me.CrossSectionLine6.Left = 6.43189!
        Me.CrossSectionLine6.LineWeight = 1.0!
        Me.CrossSectionLine6.Name = "CrossSectionLine6"
        Me.CrossSectionLine6.Top = 2.016929!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "{PageNumber} / {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 6.527953!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; text-align: right; vertical-align: midd" & _
            "le"
        Me.ReportInfo1.Top = 0.4!
        Me.ReportInfo1.Width = 0.9169292!
        '
        'Label11
        '
        Me.Label11.Height = 0.2!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 5.954725!
        Me.Label11.Name = "Label11"
        Me.Label11.Padding = New DataDynamics.ActiveReports.PaddingEx(3, 0, 0, 0)
        Me.Label11.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; text-align: left; text-justify: auto; ve" & _
            "rtical-align: middle; ddo-font-vertical: none"
        Me.Label11.Text = "PAGE"
        Me.Label11.Top = 0.4!
        Me.Label11.Width = 0.5732279!
        '
        'txtBikou1
        '
        Me.txtBikou1.DataField = "備考1"
        Me.txtBikou1.Height = 0.2295281!
        Me.txtBikou1.Left = 0.05826772!
        Me.txtBikou1.Name = "txtBikou1"
        Me.txtBikou1.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; vertical-align: middle; white-space: no" & _
            "wrap"
        Me.txtBikou1.Text = "備考を表示"
        Me.txtBikou1.Top = 1.718504!
        Me.txtBikou1.Width = 4.933859!
        '
        'rInfoCurrentPage
        '
        Me.rInfoCurrentPage.FormatString = " {PageNumber}"
        Me.rInfoCurrentPage.Height = 0.2!
        Me.rInfoCurrentPage.Left = 0.9165354!
        Me.rInfoCurrentPage.Name = "rInfoCurrentPage"
        Me.rInfoCurrentPage.Style = "text-align: right; white-space: inherit"
        Me.rInfoCurrentPage.Top = 0.0!
        Me.rInfoCurrentPage.Visible = False
        Me.rInfoCurrentPage.Width = 0.9165361!
        '
        'rInfoTotalPage
        '
        Me.rInfoTotalPage.FormatString = "{PageCount}"
        Me.rInfoTotalPage.Height = 0.2!
        Me.rInfoTotalPage.Left = 0.0!
        Me.rInfoTotalPage.Name = "rInfoTotalPage"
        Me.rInfoTotalPage.Style = "text-align: right; white-space: inherit"
        Me.rInfoTotalPage.Top = 0.0!
        Me.rInfoTotalPage.Visible = False
        Me.rInfoTotalPage.Width = 0.9165361!
        '
        'riPageOf
        '
        Me.riPageOf.FormatString = "{PageNumber} / {PageCount}"
        Me.riPageOf.Height = 0.2!
        Me.riPageOf.Left = 2.944882!
        Me.riPageOf.Name = "riPageOf"
        Me.riPageOf.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; text-align: center"
        Me.riPageOf.Top = 0.0!
        Me.riPageOf.Visible = False
        Me.riPageOf.Width = 2.114568!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.riPageOf, Me.txtKingakuKei, Me.Label7, Me.txtFooterMemo1})
        Me.PageFooter.Height = 0.8346456!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtKingakuKei
        '
        Me.txtKingakuKei.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtKingakuKei.DataField = "単価"
        Me.txtKingakuKei.Height = 0.2295276!
        Me.txtKingakuKei.Left = 6.43189!
        Me.txtKingakuKei.MultiLine = False
        Me.txtKingakuKei.Name = "txtKingakuKei"
        Me.txtKingakuKei.OutputFormat = resources.GetString("txtKingakuKei.OutputFormat")
        Me.txtKingakuKei.Padding = New DataDynamics.ActiveReports.PaddingEx(2, 0, 2, 0)
        Me.txtKingakuKei.Style = "font-family: ＭＳ Ｐ明朝; font-size: 12pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: bottom; white-space: nowrap"
        Me.txtKingakuKei.SummaryGroup = "GroupHeader1"
        Me.txtKingakuKei.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.Group
        Me.txtKingakuKei.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.txtKingakuKei.Text = "\999,999,999"
        Me.txtKingakuKei.Top = 0.2!
        Me.txtKingakuKei.Width = 1.012992!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.2295276!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 4.809449!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: ＭＳ Ｐ明朝; font-size: 12pt; font-weight: bold; text-align: center; text-" & _
            "justify: auto; vertical-align: bottom"
        Me.Label7.Text = "商品合計金額"
        Me.Label7.Top = 0.2!
        Me.Label7.Width = 1.320473!
        '
        'txtFooterMemo1
        '
        Me.txtFooterMemo1.DataField = "備考"
        Me.txtFooterMemo1.Height = 0.2295281!
        Me.txtFooterMemo1.Left = 0.05826772!
        Me.txtFooterMemo1.Name = "txtFooterMemo1"
        Me.txtFooterMemo1.Style = "font-family: ＭＳ Ｐ明朝; font-size: 11.25pt; vertical-align: middle"
        Me.txtFooterMemo1.Text = "※早めの返却でお願いします。"
        Me.txtFooterMemo1.Top = 0.0!
        Me.txtFooterMemo1.Width = 4.629921!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Rpt_ItakuNouhin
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
        Me.PrintWidth = 7.444884!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color" & _
                    ": Black; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtSyoCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKoubouNm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSize1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSize2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLineNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKingaku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSyoNm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItakuNm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateNow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeaderMemo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeaderMemo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDenNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBikou1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rInfoCurrentPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rInfoTotalPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riPageOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKingakuKei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFooterMemo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Friend WithEvents riPageOf As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents txtItakuNm As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDateNow As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtCompany As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtAddress1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtTel As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtFax As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtTitle As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtAddress2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtHeaderMemo1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtHeaderMemo2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSyoCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents txtSyoNm As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtKoubouNm As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSize1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSize2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtKingaku As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents txtLineNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtKingakuKei As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents txtBikou1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents txtDenNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents CrossSectionBox1 As DataDynamics.ActiveReports.CrossSectionBox
    Private WithEvents CrossSectionLine1 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine2 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine3 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine4 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine5 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents CrossSectionLine6 As DataDynamics.ActiveReports.CrossSectionLine
    Private WithEvents ReportInfo1 As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents txtFooterMemo1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents rInfoCurrentPage As DataDynamics.ActiveReports.ReportInfo
    Private WithEvents rInfoTotalPage As DataDynamics.ActiveReports.ReportInfo
End Class
