<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputHatcyuu
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
            instance = Nothing
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlFunction = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonF9 = New System.Windows.Forms.Button()
        Me.ButtonF10 = New System.Windows.Forms.Button()
        Me.TxtShiireCode = New LorroVia.TextBoxEx()
        Me.MtxtNouki = New LorroVia.MaskedTextBoxEx()
        Me.txtTantoCode = New LorroVia.TextBoxEx()
        Me.txtSoukoCode = New LorroVia.TextBoxEx()
        Me.mtxtDenDate = New LorroVia.MaskedTextBoxEx()
        Me.txtBikou2 = New LorroVia.TextBoxEx()
        Me.txtBikou1 = New LorroVia.TextBoxEx()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonF4 = New System.Windows.Forms.Button()
        Me.ButtonF3 = New System.Windows.Forms.Button()
        Me.ButtonF2 = New System.Windows.Forms.Button()
        Me.ButtonF1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonF11 = New System.Windows.Forms.Button()
        Me.ButtonF12 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonF8 = New System.Windows.Forms.Button()
        Me.ButtonF5 = New System.Windows.Forms.Button()
        Me.ButtonF7 = New System.Windows.Forms.Button()
        Me.ButtonF6 = New System.Windows.Forms.Button()
        Me.gridMeisai = New LorroVia.DataGridViewEx()
        Me.PanelEx3 = New LorroVia.PanelEx()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelEx37 = New LorroVia.LabelEx()
        Me.LabelEx36 = New LorroVia.LabelEx()
        Me.lblAddDate = New LorroVia.LabelEx()
        Me.lblEditDate = New LorroVia.LabelEx()
        Me.PanelEx4 = New LorroVia.PanelEx()
        Me.LblShiireName = New LorroVia.LabelEx()
        Me.LabelEx6 = New LorroVia.LabelEx()
        Me.LabelEx5 = New LorroVia.LabelEx()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rBtnHbSend = New System.Windows.Forms.RadioButton()
        Me.rBtnHbUnSend = New System.Windows.Forms.RadioButton()
        Me.LabelEx4 = New LorroVia.LabelEx()
        Me.LabelEx2 = New LorroVia.LabelEx()
        Me.lblTantoName = New LorroVia.LabelEx()
        Me.lblSoukoName = New LorroVia.LabelEx()
        Me.lblStatus = New LorroVia.LabelEx()
        Me.LabelEx3 = New LorroVia.LabelEx()
        Me.LabelEx1 = New LorroVia.LabelEx()
        Me.txtDenNum = New LorroVia.TextBoxEx()
        Me.LabelEx14 = New LorroVia.LabelEx()
        Me.LabelEx10 = New LorroVia.LabelEx()
        Me.LabelEx38 = New LorroVia.LabelEx()
        Me.LabelEx39 = New LorroVia.LabelEx()
        Me.LabelEx40 = New LorroVia.LabelEx()
        Me.clmLineNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmMeiKbn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmSyoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmSuryo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmKingaku = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmMeiBikou = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmBcPrt = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ClmUnitId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.gridMeisai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEx3.SuspendLayout()
        Me.PanelEx4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'pnlFunction
        '
        Me.pnlFunction.Location = New System.Drawing.Point(0, 0)
        Me.pnlFunction.Name = "pnlFunction"
        Me.pnlFunction.Size = New System.Drawing.Size(200, 100)
        Me.pnlFunction.TabIndex = 0
        '
        'ButtonF9
        '
        Me.ButtonF9.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF9.Location = New System.Drawing.Point(1, 1)
        Me.ButtonF9.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF9.Name = "ButtonF9"
        Me.ButtonF9.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF9.TabIndex = 0
        Me.ButtonF9.TabStop = False
        Me.ButtonF9.Tag = "9"
        Me.ButtonF9.Text = "登 録(&A)"
        Me.ToolTip1.SetToolTip(Me.ButtonF9, "選択したデータを販売大臣へ転送します。")
        Me.ButtonF9.UseVisualStyleBackColor = False
        '
        'ButtonF10
        '
        Me.ButtonF10.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF10.Location = New System.Drawing.Point(81, 1)
        Me.ButtonF10.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF10.Name = "ButtonF10"
        Me.ButtonF10.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF10.TabIndex = 1
        Me.ButtonF10.TabStop = False
        Me.ButtonF10.Tag = "10"
        Me.ButtonF10.Text = "削 除(&D)"
        Me.ToolTip1.SetToolTip(Me.ButtonF10, "ハンディからデータを受信します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "受信するデータは選択できません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "既存のファイルは上書きされま" & _
                "す。")
        Me.ButtonF10.UseVisualStyleBackColor = False
        '
        'TxtShiireCode
        '
        Me.TxtShiireCode.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TxtShiireCode.BorderWidth = 0
        Me.TxtShiireCode.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtShiireCode.FocusedMessage = "得意先コードを入力して下さい   [ダブルクリック・SPACEキー:検索]"
        Me.TxtShiireCode.FocusedMessageControl = Nothing
        Me.TxtShiireCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtShiireCode.Guide = ""
        Me.TxtShiireCode.Location = New System.Drawing.Point(487, 35)
        Me.TxtShiireCode.MaxLength = 15
        Me.TxtShiireCode.Name = "TxtShiireCode"
        Me.TxtShiireCode.Size = New System.Drawing.Size(163, 22)
        Me.TxtShiireCode.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TxtShiireCode, "仕入先コードを入力して下さい   [ダブルクリック:検索]")
        '
        'MtxtNouki
        '
        Me.MtxtNouki.CalenderFormat = Nothing
        Me.MtxtNouki.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MtxtNouki.FocusedMessage = Nothing
        Me.MtxtNouki.FocusedMessageControl = Nothing
        Me.MtxtNouki.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MtxtNouki.HidePromptOnLeave = True
        Me.MtxtNouki.Location = New System.Drawing.Point(487, 58)
        Me.MtxtNouki.Mask = "0000年00月00日"
        Me.MtxtNouki.Name = "MtxtNouki"
        Me.MtxtNouki.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.MtxtNouki.Size = New System.Drawing.Size(148, 22)
        Me.MtxtNouki.TabIndex = 4
        Me.MtxtNouki.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MtxtNouki.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.MtxtNouki, "納期を入力して下さい")
        '
        'txtTantoCode
        '
        Me.txtTantoCode.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtTantoCode.BorderWidth = 0
        Me.txtTantoCode.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTantoCode.FocusedMessage = "得意先コードを入力して下さい   [ダブルクリック・SPACEキー:検索]"
        Me.txtTantoCode.FocusedMessageControl = Nothing
        Me.txtTantoCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTantoCode.Guide = ""
        Me.txtTantoCode.Location = New System.Drawing.Point(118, 59)
        Me.txtTantoCode.MaxLength = 15
        Me.txtTantoCode.Name = "txtTantoCode"
        Me.txtTantoCode.Size = New System.Drawing.Size(89, 22)
        Me.txtTantoCode.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtTantoCode, "担当者コードを入力して下さい   [ダブルクリック:検索]")
        '
        'txtSoukoCode
        '
        Me.txtSoukoCode.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtSoukoCode.BorderWidth = 0
        Me.txtSoukoCode.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSoukoCode.FocusedMessage = Nothing
        Me.txtSoukoCode.FocusedMessageControl = Nothing
        Me.txtSoukoCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSoukoCode.Guide = ""
        Me.txtSoukoCode.Location = New System.Drawing.Point(118, 82)
        Me.txtSoukoCode.MaxLength = 15
        Me.txtSoukoCode.Name = "txtSoukoCode"
        Me.txtSoukoCode.Size = New System.Drawing.Size(89, 22)
        Me.txtSoukoCode.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtSoukoCode, "倉庫コードを入力して下さい   [ダブルクリック:検索]")
        '
        'mtxtDenDate
        '
        Me.mtxtDenDate.CalenderFormat = Nothing
        Me.mtxtDenDate.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mtxtDenDate.FocusedMessage = Nothing
        Me.mtxtDenDate.FocusedMessageControl = Nothing
        Me.mtxtDenDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mtxtDenDate.HidePromptOnLeave = True
        Me.mtxtDenDate.Location = New System.Drawing.Point(118, 36)
        Me.mtxtDenDate.Mask = "0000年00月00日"
        Me.mtxtDenDate.Name = "mtxtDenDate"
        Me.mtxtDenDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mtxtDenDate.Size = New System.Drawing.Size(148, 22)
        Me.mtxtDenDate.TabIndex = 1
        Me.mtxtDenDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.mtxtDenDate.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.ToolTip1.SetToolTip(Me.mtxtDenDate, "伝票日付を入力して下さい")
        '
        'txtBikou2
        '
        Me.txtBikou2.BorderWidth = 0
        Me.txtBikou2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBikou2.FocusedMessage = Nothing
        Me.txtBikou2.FocusedMessageControl = Nothing
        Me.txtBikou2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou2.Guide = ""
        Me.txtBikou2.Location = New System.Drawing.Point(118, 129)
        Me.txtBikou2.MaxLength = 500
        Me.txtBikou2.Name = "txtBikou2"
        Me.txtBikou2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBikou2.Size = New System.Drawing.Size(630, 22)
        Me.txtBikou2.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtBikou2, "備考2を入力して下さい ")
        '
        'txtBikou1
        '
        Me.txtBikou1.BorderWidth = 0
        Me.txtBikou1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBikou1.FocusedMessage = Nothing
        Me.txtBikou1.FocusedMessageControl = Nothing
        Me.txtBikou1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou1.Guide = ""
        Me.txtBikou1.Location = New System.Drawing.Point(118, 105)
        Me.txtBikou1.MaxLength = 500
        Me.txtBikou1.Name = "txtBikou1"
        Me.txtBikou1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBikou1.Size = New System.Drawing.Size(630, 22)
        Me.txtBikou1.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtBikou1, "備考1を入力して下さい")
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 100)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 599)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1042, 60)
        Me.Panel2.TabIndex = 287
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonF4, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonF3, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonF2, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonF1, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(23, 6)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(320, 45)
        Me.TableLayoutPanel4.TabIndex = 86
        '
        'ButtonF4
        '
        Me.ButtonF4.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF4.Location = New System.Drawing.Point(241, 1)
        Me.ButtonF4.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF4.Name = "ButtonF4"
        Me.ButtonF4.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF4.TabIndex = 3
        Me.ButtonF4.TabStop = False
        Me.ButtonF4.Tag = "4"
        Me.ButtonF4.Text = "検 索(&S)"
        Me.ButtonF4.UseVisualStyleBackColor = False
        '
        'ButtonF3
        '
        Me.ButtonF3.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF3.Location = New System.Drawing.Point(161, 1)
        Me.ButtonF3.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF3.Name = "ButtonF3"
        Me.ButtonF3.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF3.TabIndex = 2
        Me.ButtonF3.TabStop = False
        Me.ButtonF3.Tag = "3"
        Me.ButtonF3.Text = "修 正(&E)"
        Me.ButtonF3.UseVisualStyleBackColor = False
        '
        'ButtonF2
        '
        Me.ButtonF2.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF2.Location = New System.Drawing.Point(81, 1)
        Me.ButtonF2.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF2.Name = "ButtonF2"
        Me.ButtonF2.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF2.TabIndex = 1
        Me.ButtonF2.TabStop = False
        Me.ButtonF2.Tag = "2"
        Me.ButtonF2.Text = "一括転送(&T)"
        Me.ButtonF2.UseVisualStyleBackColor = False
        '
        'ButtonF1
        '
        Me.ButtonF1.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF1.Location = New System.Drawing.Point(1, 1)
        Me.ButtonF1.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF1.Name = "ButtonF1"
        Me.ButtonF1.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF1.TabIndex = 0
        Me.ButtonF1.TabStop = False
        Me.ButtonF1.Tag = "1"
        Me.ButtonF1.Text = "バーコード発行"
        Me.ButtonF1.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonF11, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonF12, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonF9, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonF10, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(695, 6)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(320, 45)
        Me.TableLayoutPanel3.TabIndex = 92
        '
        'ButtonF11
        '
        Me.ButtonF11.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF11.Location = New System.Drawing.Point(161, 1)
        Me.ButtonF11.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF11.Name = "ButtonF11"
        Me.ButtonF11.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF11.TabIndex = 2
        Me.ButtonF11.TabStop = False
        Me.ButtonF11.Tag = "11"
        Me.ButtonF11.Text = "クリア(&C)"
        Me.ButtonF11.UseVisualStyleBackColor = False
        '
        'ButtonF12
        '
        Me.ButtonF12.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF12.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF12.Location = New System.Drawing.Point(241, 1)
        Me.ButtonF12.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF12.Name = "ButtonF12"
        Me.ButtonF12.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF12.TabIndex = 3
        Me.ButtonF12.TabStop = False
        Me.ButtonF12.Tag = "12"
        Me.ButtonF12.Text = "戻 る(&B)"
        Me.ButtonF12.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonF8, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonF5, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonF7, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonF6, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(359, 6)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(320, 45)
        Me.TableLayoutPanel5.TabIndex = 87
        '
        'ButtonF8
        '
        Me.ButtonF8.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF8.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF8.Location = New System.Drawing.Point(241, 1)
        Me.ButtonF8.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF8.Name = "ButtonF8"
        Me.ButtonF8.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF8.TabIndex = 3
        Me.ButtonF8.TabStop = False
        Me.ButtonF8.Tag = "8"
        Me.ButtonF8.Text = ">>"
        Me.ButtonF8.UseVisualStyleBackColor = False
        '
        'ButtonF5
        '
        Me.ButtonF5.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF5.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF5.Location = New System.Drawing.Point(1, 1)
        Me.ButtonF5.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF5.Name = "ButtonF5"
        Me.ButtonF5.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF5.TabIndex = 0
        Me.ButtonF5.TabStop = False
        Me.ButtonF5.Tag = "5"
        Me.ButtonF5.Text = "<<"
        Me.ButtonF5.UseVisualStyleBackColor = False
        '
        'ButtonF7
        '
        Me.ButtonF7.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF7.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF7.Location = New System.Drawing.Point(161, 1)
        Me.ButtonF7.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF7.Name = "ButtonF7"
        Me.ButtonF7.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF7.TabIndex = 2
        Me.ButtonF7.TabStop = False
        Me.ButtonF7.Tag = "7"
        Me.ButtonF7.Text = ">"
        Me.ButtonF7.UseVisualStyleBackColor = False
        '
        'ButtonF6
        '
        Me.ButtonF6.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF6.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF6.Location = New System.Drawing.Point(81, 1)
        Me.ButtonF6.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF6.Name = "ButtonF6"
        Me.ButtonF6.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF6.TabIndex = 1
        Me.ButtonF6.TabStop = False
        Me.ButtonF6.Tag = "6"
        Me.ButtonF6.Text = "<"
        Me.ButtonF6.UseVisualStyleBackColor = False
        '
        'gridMeisai
        '
        Me.gridMeisai.AllowUserToAddRows = False
        Me.gridMeisai.AllowUserToDeleteRows = False
        Me.gridMeisai.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(241, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(241, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.gridMeisai.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.gridMeisai.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridMeisai.BackgroundColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.gridMeisai.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.gridMeisai.ColumnHeadersHeight = 25
        Me.gridMeisai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridMeisai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLineNo, Me.clmMeiKbn, Me.clmCode, Me.clmSyoNm, Me.clmSuryo, Me.clmUnit, Me.clmTanka, Me.clmKingaku, Me.clmMeiBikou, Me.clmBcPrt, Me.ClmUnitId})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridMeisai.DefaultCellStyle = DataGridViewCellStyle3
        Me.gridMeisai.DoubleBuffered = True
        Me.gridMeisai.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridMeisai.EnableHeadersVisualStyles = False
        Me.gridMeisai.LineNumber = False
        Me.gridMeisai.Location = New System.Drawing.Point(53, 181)
        Me.gridMeisai.MultiSelect = False
        Me.gridMeisai.Name = "gridMeisai"
        Me.gridMeisai.RowHeadersWidth = 55
        Me.gridMeisai.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridMeisai.RowSelecterVisible = False
        Me.gridMeisai.RowTemplate.Height = 25
        Me.gridMeisai.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridMeisai.Size = New System.Drawing.Size(937, 355)
        Me.gridMeisai.TabIndex = 20
        '
        'PanelEx3
        '
        Me.PanelEx3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelEx3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelEx3.Controls.Add(Me.BtnAdd)
        Me.PanelEx3.Controls.Add(Me.Label1)
        Me.PanelEx3.Controls.Add(Me.LabelEx37)
        Me.PanelEx3.Controls.Add(Me.LabelEx36)
        Me.PanelEx3.Controls.Add(Me.lblAddDate)
        Me.PanelEx3.Controls.Add(Me.lblEditDate)
        Me.PanelEx3.Location = New System.Drawing.Point(53, 542)
        Me.PanelEx3.Name = "PanelEx3"
        Me.PanelEx3.Size = New System.Drawing.Size(937, 51)
        Me.PanelEx3.TabIndex = 286
        '
        'BtnAdd
        '
        Me.BtnAdd.Location = New System.Drawing.Point(351, 4)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(94, 35)
        Me.BtnAdd.TabIndex = 277
        Me.BtnAdd.Text = "商品登録"
        Me.BtnAdd.UseVisualStyleBackColor = True
        Me.BtnAdd.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(582, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(343, 12)
        Me.Label1.TabIndex = 276
        Me.Label1.Text = "※データ転送時は販売大臣上で該当商品の変更は行わないで下さい。"
        '
        'LabelEx37
        '
        Me.LabelEx37.BackColor = System.Drawing.Color.Teal
        Me.LabelEx37.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx37.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx37.ForeColor = System.Drawing.Color.White
        Me.LabelEx37.Location = New System.Drawing.Point(4, 4)
        Me.LabelEx37.Name = "LabelEx37"
        Me.LabelEx37.Size = New System.Drawing.Size(164, 22)
        Me.LabelEx37.TabIndex = 175
        Me.LabelEx37.Text = "作成日"
        Me.LabelEx37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx36
        '
        Me.LabelEx36.BackColor = System.Drawing.Color.Teal
        Me.LabelEx36.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx36.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx36.ForeColor = System.Drawing.Color.White
        Me.LabelEx36.Location = New System.Drawing.Point(172, 4)
        Me.LabelEx36.Name = "LabelEx36"
        Me.LabelEx36.Size = New System.Drawing.Size(164, 22)
        Me.LabelEx36.TabIndex = 174
        Me.LabelEx36.Text = "更新日"
        Me.LabelEx36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAddDate
        '
        Me.lblAddDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAddDate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblAddDate.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblAddDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddDate.Location = New System.Drawing.Point(4, 26)
        Me.lblAddDate.Name = "lblAddDate"
        Me.lblAddDate.Size = New System.Drawing.Size(164, 22)
        Me.lblAddDate.TabIndex = 177
        Me.lblAddDate.Text = "2010/10/10 10:10:10"
        Me.lblAddDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEditDate
        '
        Me.lblEditDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblEditDate.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblEditDate.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblEditDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblEditDate.Location = New System.Drawing.Point(172, 26)
        Me.lblEditDate.Name = "lblEditDate"
        Me.lblEditDate.Size = New System.Drawing.Size(164, 22)
        Me.lblEditDate.TabIndex = 176
        Me.lblEditDate.Text = "2010/10/10 10:10:10"
        Me.lblEditDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelEx4
        '
        Me.PanelEx4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelEx4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelEx4.BorderColor = System.Drawing.Color.Blue
        Me.PanelEx4.Controls.Add(Me.LblShiireName)
        Me.PanelEx4.Controls.Add(Me.TxtShiireCode)
        Me.PanelEx4.Controls.Add(Me.LabelEx6)
        Me.PanelEx4.Controls.Add(Me.MtxtNouki)
        Me.PanelEx4.Controls.Add(Me.LabelEx5)
        Me.PanelEx4.Controls.Add(Me.GroupBox1)
        Me.PanelEx4.Controls.Add(Me.LabelEx4)
        Me.PanelEx4.Controls.Add(Me.LabelEx2)
        Me.PanelEx4.Controls.Add(Me.lblTantoName)
        Me.PanelEx4.Controls.Add(Me.lblSoukoName)
        Me.PanelEx4.Controls.Add(Me.txtTantoCode)
        Me.PanelEx4.Controls.Add(Me.txtSoukoCode)
        Me.PanelEx4.Controls.Add(Me.lblStatus)
        Me.PanelEx4.Controls.Add(Me.LabelEx3)
        Me.PanelEx4.Controls.Add(Me.LabelEx1)
        Me.PanelEx4.Controls.Add(Me.txtDenNum)
        Me.PanelEx4.Controls.Add(Me.LabelEx14)
        Me.PanelEx4.Controls.Add(Me.mtxtDenDate)
        Me.PanelEx4.Controls.Add(Me.txtBikou2)
        Me.PanelEx4.Controls.Add(Me.txtBikou1)
        Me.PanelEx4.Controls.Add(Me.LabelEx10)
        Me.PanelEx4.Location = New System.Drawing.Point(53, 12)
        Me.PanelEx4.Name = "PanelEx4"
        Me.PanelEx4.Size = New System.Drawing.Size(937, 163)
        Me.PanelEx4.TabIndex = 173
        '
        'LblShiireName
        '
        Me.LblShiireName.AutoEllipsis = True
        Me.LblShiireName.BackColor = System.Drawing.Color.White
        Me.LblShiireName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LblShiireName.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LblShiireName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblShiireName.Location = New System.Drawing.Point(654, 35)
        Me.LblShiireName.Name = "LblShiireName"
        Me.LblShiireName.Size = New System.Drawing.Size(268, 22)
        Me.LblShiireName.TabIndex = 280
        Me.LblShiireName.Text = "仕入先名"
        Me.LblShiireName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx6
        '
        Me.LabelEx6.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx6.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx6.ForeColor = System.Drawing.Color.White
        Me.LabelEx6.Location = New System.Drawing.Point(382, 35)
        Me.LabelEx6.Name = "LabelEx6"
        Me.LabelEx6.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx6.TabIndex = 278
        Me.LabelEx6.Text = "仕入先"
        Me.LabelEx6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx5
        '
        Me.LabelEx5.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx5.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx5.ForeColor = System.Drawing.Color.White
        Me.LabelEx5.Location = New System.Drawing.Point(382, 58)
        Me.LabelEx5.Name = "LabelEx5"
        Me.LabelEx5.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx5.TabIndex = 276
        Me.LabelEx5.Text = "納  期"
        Me.LabelEx5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rBtnHbSend)
        Me.GroupBox1.Controls.Add(Me.rBtnHbUnSend)
        Me.GroupBox1.Location = New System.Drawing.Point(756, 82)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(171, 69)
        Me.GroupBox1.TabIndex = 275
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "大臣転送"
        '
        'rBtnHbSend
        '
        Me.rBtnHbSend.AutoSize = True
        Me.rBtnHbSend.Location = New System.Drawing.Point(102, 31)
        Me.rBtnHbSend.Name = "rBtnHbSend"
        Me.rBtnHbSend.Size = New System.Drawing.Size(35, 16)
        Me.rBtnHbSend.TabIndex = 274
        Me.rBtnHbSend.Text = "済"
        Me.rBtnHbSend.UseVisualStyleBackColor = True
        '
        'rBtnHbUnSend
        '
        Me.rBtnHbUnSend.AutoSize = True
        Me.rBtnHbUnSend.Location = New System.Drawing.Point(33, 31)
        Me.rBtnHbUnSend.Name = "rBtnHbUnSend"
        Me.rBtnHbUnSend.Size = New System.Drawing.Size(35, 16)
        Me.rBtnHbUnSend.TabIndex = 274
        Me.rBtnHbUnSend.Text = "未"
        Me.rBtnHbUnSend.UseVisualStyleBackColor = True
        '
        'LabelEx4
        '
        Me.LabelEx4.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx4.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx4.ForeColor = System.Drawing.Color.White
        Me.LabelEx4.Location = New System.Drawing.Point(13, 129)
        Me.LabelEx4.Name = "LabelEx4"
        Me.LabelEx4.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx4.TabIndex = 273
        Me.LabelEx4.Text = "備" & Global.Microsoft.VisualBasic.ChrW(12288) & "考2"
        Me.LabelEx4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx2
        '
        Me.LabelEx2.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx2.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx2.ForeColor = System.Drawing.Color.White
        Me.LabelEx2.Location = New System.Drawing.Point(13, 105)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx2.TabIndex = 273
        Me.LabelEx2.Text = "備" & Global.Microsoft.VisualBasic.ChrW(12288) & "考1"
        Me.LabelEx2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTantoName
        '
        Me.lblTantoName.AutoEllipsis = True
        Me.lblTantoName.BackColor = System.Drawing.Color.White
        Me.lblTantoName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTantoName.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblTantoName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTantoName.Location = New System.Drawing.Point(209, 59)
        Me.lblTantoName.Name = "lblTantoName"
        Me.lblTantoName.Size = New System.Drawing.Size(170, 22)
        Me.lblTantoName.TabIndex = 272
        Me.lblTantoName.Text = "担当者名"
        Me.lblTantoName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSoukoName
        '
        Me.lblSoukoName.AutoEllipsis = True
        Me.lblSoukoName.BackColor = System.Drawing.Color.White
        Me.lblSoukoName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSoukoName.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblSoukoName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSoukoName.Location = New System.Drawing.Point(209, 82)
        Me.lblSoukoName.Name = "lblSoukoName"
        Me.lblSoukoName.Size = New System.Drawing.Size(170, 22)
        Me.lblSoukoName.TabIndex = 272
        Me.lblSoukoName.Text = "倉庫"
        Me.lblSoukoName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStatus.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblStatus.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblStatus.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Black
        Me.lblStatus.Location = New System.Drawing.Point(209, 13)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(57, 22)
        Me.lblStatus.TabIndex = 258
        Me.lblStatus.Text = "新 規"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx3
        '
        Me.LabelEx3.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx3.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx3.ForeColor = System.Drawing.Color.White
        Me.LabelEx3.Location = New System.Drawing.Point(13, 82)
        Me.LabelEx3.Name = "LabelEx3"
        Me.LabelEx3.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx3.TabIndex = 263
        Me.LabelEx3.Text = "倉   庫"
        Me.LabelEx3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx1
        '
        Me.LabelEx1.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx1.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.ForeColor = System.Drawing.Color.White
        Me.LabelEx1.Location = New System.Drawing.Point(13, 59)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx1.TabIndex = 263
        Me.LabelEx1.Text = "担当者"
        Me.LabelEx1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDenNum
        '
        Me.txtDenNum.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtDenNum.BorderWidth = 0
        Me.txtDenNum.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDenNum.FocusedMessage = Nothing
        Me.txtDenNum.FocusedMessageControl = Nothing
        Me.txtDenNum.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDenNum.Guide = ""
        Me.txtDenNum.Location = New System.Drawing.Point(118, 13)
        Me.txtDenNum.MaxLength = 10
        Me.txtDenNum.Name = "txtDenNum"
        Me.txtDenNum.Size = New System.Drawing.Size(89, 22)
        Me.txtDenNum.TabIndex = 0
        Me.txtDenNum.Text = "1234567890"
        Me.txtDenNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelEx14
        '
        Me.LabelEx14.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx14.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx14.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx14.ForeColor = System.Drawing.Color.White
        Me.LabelEx14.Location = New System.Drawing.Point(13, 36)
        Me.LabelEx14.Name = "LabelEx14"
        Me.LabelEx14.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx14.TabIndex = 131
        Me.LabelEx14.Text = "伝票日付"
        Me.LabelEx14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx10
        '
        Me.LabelEx10.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx10.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx10.ForeColor = System.Drawing.Color.White
        Me.LabelEx10.Location = New System.Drawing.Point(13, 13)
        Me.LabelEx10.Name = "LabelEx10"
        Me.LabelEx10.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx10.TabIndex = 122
        Me.LabelEx10.Text = "伝票番号"
        Me.LabelEx10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx38
        '
        Me.LabelEx38.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx38.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx38.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx38.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx38.ForeColor = System.Drawing.Color.White
        Me.LabelEx38.Location = New System.Drawing.Point(3, 100)
        Me.LabelEx38.Name = "LabelEx38"
        Me.LabelEx38.Size = New System.Drawing.Size(57, 20)
        Me.LabelEx38.TabIndex = 128
        Me.LabelEx38.Text = "項目18"
        Me.LabelEx38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx39
        '
        Me.LabelEx39.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx39.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx39.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx39.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx39.ForeColor = System.Drawing.Color.White
        Me.LabelEx39.Location = New System.Drawing.Point(3, 0)
        Me.LabelEx39.Name = "LabelEx39"
        Me.LabelEx39.Size = New System.Drawing.Size(57, 20)
        Me.LabelEx39.TabIndex = 114
        Me.LabelEx39.Text = "項目13"
        Me.LabelEx39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx40
        '
        Me.LabelEx40.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx40.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx40.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx40.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx40.ForeColor = System.Drawing.Color.White
        Me.LabelEx40.Location = New System.Drawing.Point(3, 330)
        Me.LabelEx40.Name = "LabelEx40"
        Me.LabelEx40.Size = New System.Drawing.Size(114, 29)
        Me.LabelEx40.TabIndex = 118
        Me.LabelEx40.Text = "項目24"
        Me.LabelEx40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'clmLineNo
        '
        Me.clmLineNo.FillWeight = 60.0!
        Me.clmLineNo.Frozen = True
        Me.clmLineNo.HeaderText = "行"
        Me.clmLineNo.Name = "clmLineNo"
        Me.clmLineNo.ReadOnly = True
        Me.clmLineNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLineNo.Visible = False
        Me.clmLineNo.Width = 60
        '
        'clmMeiKbn
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.clmMeiKbn.DefaultCellStyle = DataGridViewCellStyle4
        Me.clmMeiKbn.FillWeight = 30.0!
        Me.clmMeiKbn.Frozen = True
        Me.clmMeiKbn.HeaderText = "種"
        Me.clmMeiKbn.MaxInputLength = 1
        Me.clmMeiKbn.Name = "clmMeiKbn"
        Me.clmMeiKbn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmMeiKbn.Width = 30
        '
        'clmCode
        '
        Me.clmCode.FillWeight = 120.0!
        Me.clmCode.Frozen = True
        Me.clmCode.HeaderText = "商品コード"
        Me.clmCode.MaxInputLength = 13
        Me.clmCode.Name = "clmCode"
        Me.clmCode.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmCode.Width = 120
        '
        'clmSyoNm
        '
        Me.clmSyoNm.FillWeight = 260.0!
        Me.clmSyoNm.Frozen = True
        Me.clmSyoNm.HeaderText = "商品名"
        Me.clmSyoNm.Name = "clmSyoNm"
        Me.clmSyoNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmSyoNm.Width = 260
        '
        'clmSuryo
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.clmSuryo.DefaultCellStyle = DataGridViewCellStyle5
        Me.clmSuryo.FillWeight = 60.0!
        Me.clmSuryo.Frozen = True
        Me.clmSuryo.HeaderText = "数量"
        Me.clmSuryo.MaxInputLength = 9
        Me.clmSuryo.Name = "clmSuryo"
        Me.clmSuryo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmSuryo.Width = 60
        '
        'clmUnit
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N0"
        Me.clmUnit.DefaultCellStyle = DataGridViewCellStyle6
        Me.clmUnit.FillWeight = 50.0!
        Me.clmUnit.Frozen = True
        Me.clmUnit.HeaderText = "単位"
        Me.clmUnit.Name = "clmUnit"
        Me.clmUnit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmUnit.Width = 50
        '
        'clmTanka
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.clmTanka.DefaultCellStyle = DataGridViewCellStyle7
        Me.clmTanka.FillWeight = 80.0!
        Me.clmTanka.Frozen = True
        Me.clmTanka.HeaderText = "単 価"
        Me.clmTanka.Name = "clmTanka"
        Me.clmTanka.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmTanka.Width = 80
        '
        'clmKingaku
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N0"
        Me.clmKingaku.DefaultCellStyle = DataGridViewCellStyle8
        Me.clmKingaku.FillWeight = 80.0!
        Me.clmKingaku.Frozen = True
        Me.clmKingaku.HeaderText = "金 額"
        Me.clmKingaku.MaxInputLength = 9
        Me.clmKingaku.Name = "clmKingaku"
        Me.clmKingaku.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmKingaku.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmKingaku.Width = 80
        '
        'clmMeiBikou
        '
        Me.clmMeiBikou.FillWeight = 200.0!
        Me.clmMeiBikou.Frozen = True
        Me.clmMeiBikou.HeaderText = "備" & Global.Microsoft.VisualBasic.ChrW(12288) & "考"
        Me.clmMeiBikou.Name = "clmMeiBikou"
        Me.clmMeiBikou.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmMeiBikou.Width = 200
        '
        'clmBcPrt
        '
        Me.clmBcPrt.Frozen = True
        Me.clmBcPrt.HeaderText = "BC発行"
        Me.clmBcPrt.Name = "clmBcPrt"
        Me.clmBcPrt.Width = 65
        '
        'ClmUnitId
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N0"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.ClmUnitId.DefaultCellStyle = DataGridViewCellStyle9
        Me.ClmUnitId.FillWeight = 65.0!
        Me.ClmUnitId.Frozen = True
        Me.ClmUnitId.HeaderText = "単位ID"
        Me.ClmUnitId.Name = "clmUnitId"
        Me.ClmUnitId.ReadOnly = True
        Me.ClmUnitId.Width = 65
        '
        'frmInputHatcyuu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1042, 659)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.gridMeisai)
        Me.Controls.Add(Me.PanelEx3)
        Me.Controls.Add(Me.PanelEx4)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1050, 690)
        Me.Name = "frmInputHatcyuu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "発注伝票入力"
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.gridMeisai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEx3.ResumeLayout(False)
        Me.PanelEx3.PerformLayout()
        Me.PanelEx4.ResumeLayout(False)
        Me.PanelEx4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDenNum As LorroVia.TextBoxEx
    Friend WithEvents LabelEx10 As LorroVia.LabelEx
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelEx38 As LorroVia.LabelEx
    Friend WithEvents LabelEx39 As LorroVia.LabelEx
    Friend WithEvents LabelEx40 As LorroVia.LabelEx
    Friend WithEvents gridMeisai As LorroVia.DataGridViewEx
    Friend WithEvents txtBikou1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx14 As LorroVia.LabelEx
    Friend WithEvents mtxtDenDate As LorroVia.MaskedTextBoxEx
    Friend WithEvents pnlFunction As System.Windows.Forms.Panel
    Friend WithEvents PanelEx4 As LorroVia.PanelEx
    Friend WithEvents lblEditDate As LorroVia.LabelEx
    Friend WithEvents lblAddDate As LorroVia.LabelEx
    Friend WithEvents LabelEx36 As LorroVia.LabelEx
    Friend WithEvents LabelEx37 As LorroVia.LabelEx
    Friend WithEvents lblStatus As LorroVia.LabelEx
    Friend WithEvents LabelEx2 As LorroVia.LabelEx
    Friend WithEvents PanelEx3 As LorroVia.PanelEx
    Friend WithEvents lblTantoName As LorroVia.LabelEx
    Friend WithEvents txtTantoCode As LorroVia.TextBoxEx
    Friend WithEvents LabelEx1 As LorroVia.LabelEx
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rBtnHbSend As System.Windows.Forms.RadioButton
    Friend WithEvents rBtnHbUnSend As System.Windows.Forms.RadioButton
    Friend WithEvents lblSoukoName As LorroVia.LabelEx
    Friend WithEvents txtSoukoCode As LorroVia.TextBoxEx
    Friend WithEvents LabelEx3 As LorroVia.LabelEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonF4 As System.Windows.Forms.Button
    Friend WithEvents ButtonF3 As System.Windows.Forms.Button
    Friend WithEvents ButtonF2 As System.Windows.Forms.Button
    Friend WithEvents ButtonF1 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonF11 As System.Windows.Forms.Button
    Friend WithEvents ButtonF12 As System.Windows.Forms.Button
    Friend WithEvents ButtonF9 As System.Windows.Forms.Button
    Friend WithEvents ButtonF10 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonF8 As System.Windows.Forms.Button
    Friend WithEvents ButtonF5 As System.Windows.Forms.Button
    Friend WithEvents ButtonF7 As System.Windows.Forms.Button
    Friend WithEvents ButtonF6 As System.Windows.Forms.Button
    Friend WithEvents LabelEx4 As LorroVia.LabelEx
    Friend WithEvents txtBikou2 As LorroVia.TextBoxEx
    Friend WithEvents MtxtNouki As LorroVia.MaskedTextBoxEx
    Friend WithEvents LabelEx5 As LorroVia.LabelEx
    Friend WithEvents TxtShiireCode As LorroVia.TextBoxEx
    Friend WithEvents LabelEx6 As LorroVia.LabelEx
    Friend WithEvents LblShiireName As LorroVia.LabelEx
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents clmLineNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmMeiKbn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmSyoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmSuryo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmKingaku As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmMeiBikou As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmBcPrt As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ClmUnitId As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
