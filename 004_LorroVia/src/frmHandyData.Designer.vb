Partial Class frmHandyData
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonF4 = New System.Windows.Forms.Button()
        Me.ButtonF3 = New System.Windows.Forms.Button()
        Me.ButtonF2 = New System.Windows.Forms.Button()
        Me.ButtonF1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonF11 = New System.Windows.Forms.Button()
        Me.ButtonF12 = New System.Windows.Forms.Button()
        Me.ButtonF9 = New System.Windows.Forms.Button()
        Me.ButtonF10 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonF8 = New System.Windows.Forms.Button()
        Me.ButtonF5 = New System.Windows.Forms.Button()
        Me.ButtonF7 = New System.Windows.Forms.Button()
        Me.ButtonF6 = New System.Windows.Forms.Button()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.gridUri = New LorroVia.DataGridViewEx()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.gridShi = New LorroVia.DataGridViewEx()
        Me.clmShiId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiInputDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiTerminalId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiDenNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiDenDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiTantoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiTantoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiSoukoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiSoukoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiShiireCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiShiireNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiUseCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiSyoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiSyoNm1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiSu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiTank = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmShiKin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.gridFuri = New LorroVia.DataGridViewEx()
        Me.clmFuriId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriInputDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriTerminalId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriDenDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriTantoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriTantoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriSyuSoukoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriSyuSoukoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriNyuSoukoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriNyuSoukoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriUseCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriSyoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriSyoNm1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmFuriSu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.gridTana = New LorroVia.DataGridViewEx()
        Me.clmTanaId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaInputDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaTerminalId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaDenDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaTantoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaTantoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaSoukoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaSoukoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaUseCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaSyoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaSyoNm1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmTanaSu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.gridItaku = New LorroVia.DataGridViewEx()
        Me.clmItakuId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuInputDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuTerminalId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuDenDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuTantoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuTantoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuSyuSoukoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuSyuSoukoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuNyuSoukoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuNyuSoukoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuUseCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuSyoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuSyoNm1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuSyoNm2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuSyoNm3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuSyoNm4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuSyoNm5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuSu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmItakuTank = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelEx1 = New LorroVia.PanelEx()
        Me.pnlTorihiki = New System.Windows.Forms.Panel()
        Me.lblTorihiki = New LorroVia.LabelEx()
        Me.lblTorihikiNm = New LorroVia.LabelEx()
        Me.txtTorihikiCode = New LorroVia.TextBoxEx()
        Me.LabelEx1 = New LorroVia.LabelEx()
        Me.LabelEx2 = New LorroVia.LabelEx()
        Me.cmbTanto = New LorroVia.ComboboxEx()
        Me.mtxtDate = New LorroVia.MaskedTextBoxEx()
        Me.clmUriId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriInputDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriTerminalId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriDenNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriDenDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriTantoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriTantoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriSoukoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriSoukoNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriTokuiCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriTokuiNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriUseCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriSyoCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriSyoNm1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriSyoNm2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriSyoNm3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriSyoNm4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriSyoNm5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriSu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriTank = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmUriKin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.tabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.gridUri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.gridShi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.gridFuri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.gridTana, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.gridItaku, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEx1.SuspendLayout()
        Me.pnlTorihiki.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 599)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1042, 60)
        Me.Panel1.TabIndex = 158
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
        Me.ButtonF4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF4.Location = New System.Drawing.Point(241, 1)
        Me.ButtonF4.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF4.Name = "ButtonF4"
        Me.ButtonF4.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF4.TabIndex = 3
        Me.ButtonF4.TabStop = False
        Me.ButtonF4.Tag = "4"
        Me.ButtonF4.Text = "ﾌﾟﾚﾋﾞｭｰ"
        Me.ButtonF4.UseVisualStyleBackColor = False
        '
        'ButtonF3
        '
        Me.ButtonF3.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF3.Location = New System.Drawing.Point(161, 1)
        Me.ButtonF3.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF3.Name = "ButtonF3"
        Me.ButtonF3.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF3.TabIndex = 2
        Me.ButtonF3.TabStop = False
        Me.ButtonF3.Tag = "3"
        Me.ButtonF3.Text = "印 刷(&P)"
        Me.ButtonF3.UseVisualStyleBackColor = False
        '
        'ButtonF2
        '
        Me.ButtonF2.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF2.Location = New System.Drawing.Point(81, 1)
        Me.ButtonF2.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF2.Name = "ButtonF2"
        Me.ButtonF2.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF2.TabIndex = 1
        Me.ButtonF2.TabStop = False
        Me.ButtonF2.Tag = "2"
        Me.ButtonF2.UseVisualStyleBackColor = False
        '
        'ButtonF1
        '
        Me.ButtonF1.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF1.Location = New System.Drawing.Point(1, 1)
        Me.ButtonF1.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF1.Name = "ButtonF1"
        Me.ButtonF1.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF1.TabIndex = 0
        Me.ButtonF1.TabStop = False
        Me.ButtonF1.Tag = "1"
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
        Me.ButtonF11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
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
        Me.ButtonF9.Text = "行削除(&D)"
        Me.ButtonF9.UseVisualStyleBackColor = False
        '
        'ButtonF10
        '
        Me.ButtonF10.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF10.Location = New System.Drawing.Point(81, 1)
        Me.ButtonF10.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF10.Name = "ButtonF10"
        Me.ButtonF10.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF10.TabIndex = 1
        Me.ButtonF10.TabStop = False
        Me.ButtonF10.Tag = "10"
        Me.ButtonF10.Text = "変 更(&E)"
        Me.ButtonF10.UseVisualStyleBackColor = False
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
        Me.ButtonF8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonF8.Location = New System.Drawing.Point(241, 1)
        Me.ButtonF8.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF8.Name = "ButtonF8"
        Me.ButtonF8.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF8.TabIndex = 3
        Me.ButtonF8.TabStop = False
        Me.ButtonF8.Tag = "8"
        Me.ButtonF8.Text = "表 示(&S)"
        Me.ButtonF8.UseVisualStyleBackColor = False
        '
        'ButtonF5
        '
        Me.ButtonF5.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF5.Location = New System.Drawing.Point(1, 1)
        Me.ButtonF5.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF5.Name = "ButtonF5"
        Me.ButtonF5.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF5.TabIndex = 0
        Me.ButtonF5.TabStop = False
        Me.ButtonF5.Tag = "5"
        Me.ButtonF5.UseVisualStyleBackColor = False
        '
        'ButtonF7
        '
        Me.ButtonF7.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF7.Location = New System.Drawing.Point(161, 1)
        Me.ButtonF7.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF7.Name = "ButtonF7"
        Me.ButtonF7.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF7.TabIndex = 2
        Me.ButtonF7.TabStop = False
        Me.ButtonF7.Tag = "7"
        Me.ButtonF7.Text = " "
        Me.ButtonF7.UseVisualStyleBackColor = False
        '
        'ButtonF6
        '
        Me.ButtonF6.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF6.Location = New System.Drawing.Point(81, 1)
        Me.ButtonF6.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF6.Name = "ButtonF6"
        Me.ButtonF6.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF6.TabIndex = 1
        Me.ButtonF6.TabStop = False
        Me.ButtonF6.Tag = "6"
        Me.ButtonF6.Text = " "
        Me.ButtonF6.UseVisualStyleBackColor = False
        '
        'tabControl1
        '
        Me.tabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabControl1.Controls.Add(Me.TabPage1)
        Me.tabControl1.Controls.Add(Me.TabPage2)
        Me.tabControl1.Controls.Add(Me.TabPage3)
        Me.tabControl1.Controls.Add(Me.TabPage4)
        Me.tabControl1.Controls.Add(Me.TabPage5)
        Me.tabControl1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabControl1.ItemSize = New System.Drawing.Size(150, 25)
        Me.tabControl1.Location = New System.Drawing.Point(25, 93)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(992, 498)
        Me.tabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabControl1.TabIndex = 166
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gridUri)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(984, 465)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "売上"
        Me.TabPage1.Text = " 売　　　上 "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'gridUri
        '
        Me.gridUri.AllowDrop = True
        Me.gridUri.AllowUserToAddRows = False
        Me.gridUri.AllowUserToDeleteRows = False
        Me.gridUri.AllowUserToOrderColumns = True
        Me.gridUri.AllowUserToResizeRows = False
        Me.gridUri.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridUri.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.gridUri.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridUri.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmUriId, Me.clmUriInputDate, Me.clmUriTerminalId, Me.clmUriDenNo, Me.clmUriDenDate, Me.clmUriTantoCode, Me.clmUriTantoNm, Me.clmUriSoukoCode, Me.clmUriSoukoNm, Me.clmUriTokuiCode, Me.clmUriTokuiNm, Me.clmUriUseCode, Me.clmUriSyoCode, Me.clmUriSyoNm1, Me.clmUriSyoNm2, Me.clmUriSyoNm3, Me.clmUriSyoNm4, Me.clmUriSyoNm5, Me.clmUriSu, Me.clmUriTank, Me.clmUriKin})
        Me.gridUri.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridUri.DoubleBuffered = True
        Me.gridUri.Location = New System.Drawing.Point(3, 3)
        Me.gridUri.Name = "gridUri"
        Me.gridUri.ReadOnly = True
        Me.gridUri.RowHeadersWidth = 55
        Me.gridUri.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridUri.RowSelecterVisible = False
        Me.gridUri.RowTemplate.Height = 21
        Me.gridUri.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridUri.Size = New System.Drawing.Size(978, 459)
        Me.gridUri.TabIndex = 165
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gridShi)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(984, 465)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "仕入"
        Me.TabPage2.Text = " 仕　　　入 "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'gridShi
        '
        Me.gridShi.AllowDrop = True
        Me.gridShi.AllowUserToAddRows = False
        Me.gridShi.AllowUserToDeleteRows = False
        Me.gridShi.AllowUserToOrderColumns = True
        Me.gridShi.AllowUserToResizeRows = False
        Me.gridShi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle25.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridShi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.gridShi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridShi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmShiId, Me.clmShiInputDate, Me.clmShiTerminalId, Me.clmShiDenNo, Me.clmShiDenDate, Me.clmShiTantoCode, Me.clmShiTantoNm, Me.clmShiSoukoCode, Me.clmShiSoukoNm, Me.clmShiShiireCode, Me.clmShiShiireNm, Me.clmShiUseCode, Me.clmShiSyoCode, Me.clmShiSyoNm1, Me.clmShiSu, Me.clmShiTank, Me.clmShiKin})
        Me.gridShi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridShi.DoubleBuffered = True
        Me.gridShi.Location = New System.Drawing.Point(3, 3)
        Me.gridShi.Name = "gridShi"
        Me.gridShi.ReadOnly = True
        Me.gridShi.RowHeadersWidth = 55
        Me.gridShi.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridShi.RowSelecterVisible = False
        Me.gridShi.RowTemplate.Height = 21
        Me.gridShi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridShi.Size = New System.Drawing.Size(978, 459)
        Me.gridShi.TabIndex = 164
        '
        'clmShiId
        '
        Me.clmShiId.HeaderText = "ID"
        Me.clmShiId.Name = "clmShiId"
        Me.clmShiId.ReadOnly = True
        Me.clmShiId.Visible = False
        Me.clmShiId.Width = 47
        '
        'clmShiInputDate
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Format = "G"
        Me.clmShiInputDate.DefaultCellStyle = DataGridViewCellStyle24
        Me.clmShiInputDate.HeaderText = "入力日付"
        Me.clmShiInputDate.Name = "clmShiInputDate"
        Me.clmShiInputDate.ReadOnly = True
        Me.clmShiInputDate.Width = 130
        '
        'clmShiTerminalId
        '
        Me.clmShiTerminalId.HeaderText = "端末ID"
        Me.clmShiTerminalId.Name = "clmShiTerminalId"
        Me.clmShiTerminalId.ReadOnly = True
        Me.clmShiTerminalId.Visible = False
        '
        'clmShiDenNo
        '
        Me.clmShiDenNo.HeaderText = "伝票番号"
        Me.clmShiDenNo.Name = "clmShiDenNo"
        Me.clmShiDenNo.ReadOnly = True
        Me.clmShiDenNo.Visible = False
        Me.clmShiDenNo.Width = 90
        '
        'clmShiDenDate
        '
        Me.clmShiDenDate.HeaderText = "日　付"
        Me.clmShiDenDate.Name = "clmShiDenDate"
        Me.clmShiDenDate.ReadOnly = True
        Me.clmShiDenDate.Width = 90
        '
        'clmShiTantoCode
        '
        Me.clmShiTantoCode.HeaderText = "担当者コード"
        Me.clmShiTantoCode.Name = "clmShiTantoCode"
        Me.clmShiTantoCode.ReadOnly = True
        Me.clmShiTantoCode.Visible = False
        '
        'clmShiTantoNm
        '
        Me.clmShiTantoNm.HeaderText = "担当者名"
        Me.clmShiTantoNm.Name = "clmShiTantoNm"
        Me.clmShiTantoNm.ReadOnly = True
        '
        'clmShiSoukoCode
        '
        Me.clmShiSoukoCode.HeaderText = "倉庫コード"
        Me.clmShiSoukoCode.Name = "clmShiSoukoCode"
        Me.clmShiSoukoCode.ReadOnly = True
        Me.clmShiSoukoCode.Visible = False
        '
        'clmShiSoukoNm
        '
        Me.clmShiSoukoNm.HeaderText = "倉庫名"
        Me.clmShiSoukoNm.Name = "clmShiSoukoNm"
        Me.clmShiSoukoNm.ReadOnly = True
        '
        'clmShiShiireCode
        '
        Me.clmShiShiireCode.HeaderText = "仕入先コード"
        Me.clmShiShiireCode.Name = "clmShiShiireCode"
        Me.clmShiShiireCode.ReadOnly = True
        Me.clmShiShiireCode.Visible = False
        '
        'clmShiShiireNm
        '
        Me.clmShiShiireNm.HeaderText = "仕入先名"
        Me.clmShiShiireNm.Name = "clmShiShiireNm"
        Me.clmShiShiireNm.ReadOnly = True
        Me.clmShiShiireNm.Width = 120
        '
        'clmShiUseCode
        '
        Me.clmShiUseCode.HeaderText = "使用コード"
        Me.clmShiUseCode.Name = "clmShiUseCode"
        Me.clmShiUseCode.ReadOnly = True
        Me.clmShiUseCode.Width = 120
        '
        'clmShiSyoCode
        '
        Me.clmShiSyoCode.HeaderText = "商品コード"
        Me.clmShiSyoCode.Name = "clmShiSyoCode"
        Me.clmShiSyoCode.ReadOnly = True
        Me.clmShiSyoCode.Width = 120
        '
        'clmShiSyoNm1
        '
        Me.clmShiSyoNm1.HeaderText = "商品名"
        Me.clmShiSyoNm1.Name = "clmShiSyoNm1"
        Me.clmShiSyoNm1.ReadOnly = True
        Me.clmShiSyoNm1.Width = 160
        '
        'clmShiSu
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "N0"
        DataGridViewCellStyle1.NullValue = "0"
        Me.clmShiSu.DefaultCellStyle = DataGridViewCellStyle1
        Me.clmShiSu.HeaderText = "数　量"
        Me.clmShiSu.Name = "clmShiSu"
        Me.clmShiSu.ReadOnly = True
        Me.clmShiSu.Width = 80
        '
        'clmShiTank
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N0"
        DataGridViewCellStyle2.NullValue = "0"
        Me.clmShiTank.DefaultCellStyle = DataGridViewCellStyle2
        Me.clmShiTank.HeaderText = "単　価"
        Me.clmShiTank.Name = "clmShiTank"
        Me.clmShiTank.ReadOnly = True
        Me.clmShiTank.Width = 80
        '
        'clmShiKin
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C0"
        DataGridViewCellStyle3.NullValue = "0"
        Me.clmShiKin.DefaultCellStyle = DataGridViewCellStyle3
        Me.clmShiKin.HeaderText = "金　額"
        Me.clmShiKin.Name = "clmShiKin"
        Me.clmShiKin.ReadOnly = True
        Me.clmShiKin.Visible = False
        Me.clmShiKin.Width = 120
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.gridFuri)
        Me.TabPage3.Location = New System.Drawing.Point(4, 29)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(984, 465)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "振替"
        Me.TabPage3.Text = "振　　　替"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'gridFuri
        '
        Me.gridFuri.AllowDrop = True
        Me.gridFuri.AllowUserToAddRows = False
        Me.gridFuri.AllowUserToDeleteRows = False
        Me.gridFuri.AllowUserToOrderColumns = True
        Me.gridFuri.AllowUserToResizeRows = False
        Me.gridFuri.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridFuri.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gridFuri.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridFuri.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmFuriId, Me.clmFuriInputDate, Me.clmFuriTerminalId, Me.clmFuriDenDate, Me.clmFuriTantoCode, Me.clmFuriTantoNm, Me.clmFuriSyuSoukoCode, Me.clmFuriSyuSoukoNm, Me.clmFuriNyuSoukoCode, Me.clmFuriNyuSoukoNm, Me.clmFuriUseCode, Me.clmFuriSyoCode, Me.clmFuriSyoNm1, Me.clmFuriSu})
        Me.gridFuri.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridFuri.DoubleBuffered = True
        Me.gridFuri.Location = New System.Drawing.Point(3, 3)
        Me.gridFuri.Name = "gridFuri"
        Me.gridFuri.ReadOnly = True
        Me.gridFuri.RowHeadersWidth = 55
        Me.gridFuri.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridFuri.RowSelecterVisible = False
        Me.gridFuri.RowTemplate.Height = 21
        Me.gridFuri.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridFuri.Size = New System.Drawing.Size(978, 459)
        Me.gridFuri.TabIndex = 167
        '
        'clmFuriId
        '
        Me.clmFuriId.HeaderText = "ID"
        Me.clmFuriId.Name = "clmFuriId"
        Me.clmFuriId.ReadOnly = True
        Me.clmFuriId.Visible = False
        Me.clmFuriId.Width = 47
        '
        'clmFuriInputDate
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Format = "G"
        Me.clmFuriInputDate.DefaultCellStyle = DataGridViewCellStyle5
        Me.clmFuriInputDate.HeaderText = "入力日付"
        Me.clmFuriInputDate.Name = "clmFuriInputDate"
        Me.clmFuriInputDate.ReadOnly = True
        Me.clmFuriInputDate.Width = 130
        '
        'clmFuriTerminalId
        '
        Me.clmFuriTerminalId.HeaderText = "端末ID"
        Me.clmFuriTerminalId.Name = "clmFuriTerminalId"
        Me.clmFuriTerminalId.ReadOnly = True
        Me.clmFuriTerminalId.Visible = False
        '
        'clmFuriDenDate
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.clmFuriDenDate.DefaultCellStyle = DataGridViewCellStyle6
        Me.clmFuriDenDate.HeaderText = "日　付"
        Me.clmFuriDenDate.Name = "clmFuriDenDate"
        Me.clmFuriDenDate.ReadOnly = True
        Me.clmFuriDenDate.Width = 90
        '
        'clmFuriTantoCode
        '
        Me.clmFuriTantoCode.HeaderText = "担当者コード"
        Me.clmFuriTantoCode.Name = "clmFuriTantoCode"
        Me.clmFuriTantoCode.ReadOnly = True
        Me.clmFuriTantoCode.Visible = False
        Me.clmFuriTantoCode.Width = 117
        '
        'clmFuriTantoNm
        '
        Me.clmFuriTantoNm.HeaderText = "担当者名"
        Me.clmFuriTantoNm.Name = "clmFuriTantoNm"
        Me.clmFuriTantoNm.ReadOnly = True
        '
        'clmFuriSyuSoukoCode
        '
        Me.clmFuriSyuSoukoCode.HeaderText = "出庫倉庫コード"
        Me.clmFuriSyuSoukoCode.Name = "clmFuriSyuSoukoCode"
        Me.clmFuriSyuSoukoCode.ReadOnly = True
        Me.clmFuriSyuSoukoCode.Visible = False
        Me.clmFuriSyuSoukoCode.Width = 133
        '
        'clmFuriSyuSoukoNm
        '
        Me.clmFuriSyuSoukoNm.HeaderText = "出庫倉庫名"
        Me.clmFuriSyuSoukoNm.Name = "clmFuriSyuSoukoNm"
        Me.clmFuriSyuSoukoNm.ReadOnly = True
        '
        'clmFuriNyuSoukoCode
        '
        Me.clmFuriNyuSoukoCode.HeaderText = "入庫倉庫コード"
        Me.clmFuriNyuSoukoCode.Name = "clmFuriNyuSoukoCode"
        Me.clmFuriNyuSoukoCode.ReadOnly = True
        Me.clmFuriNyuSoukoCode.Visible = False
        Me.clmFuriNyuSoukoCode.Width = 133
        '
        'clmFuriNyuSoukoNm
        '
        Me.clmFuriNyuSoukoNm.HeaderText = "入庫倉庫名"
        Me.clmFuriNyuSoukoNm.Name = "clmFuriNyuSoukoNm"
        Me.clmFuriNyuSoukoNm.ReadOnly = True
        '
        'clmFuriUseCode
        '
        Me.clmFuriUseCode.HeaderText = "使用コード"
        Me.clmFuriUseCode.Name = "clmFuriUseCode"
        Me.clmFuriUseCode.ReadOnly = True
        Me.clmFuriUseCode.Width = 120
        '
        'clmFuriSyoCode
        '
        Me.clmFuriSyoCode.HeaderText = "商品コード"
        Me.clmFuriSyoCode.Name = "clmFuriSyoCode"
        Me.clmFuriSyoCode.ReadOnly = True
        Me.clmFuriSyoCode.Width = 120
        '
        'clmFuriSyoNm1
        '
        Me.clmFuriSyoNm1.HeaderText = "商品名"
        Me.clmFuriSyoNm1.Name = "clmFuriSyoNm1"
        Me.clmFuriSyoNm1.ReadOnly = True
        Me.clmFuriSyoNm1.Width = 160
        '
        'clmFuriSu
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = "0"
        Me.clmFuriSu.DefaultCellStyle = DataGridViewCellStyle7
        Me.clmFuriSu.HeaderText = "数　量"
        Me.clmFuriSu.Name = "clmFuriSu"
        Me.clmFuriSu.ReadOnly = True
        Me.clmFuriSu.Width = 80
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.gridTana)
        Me.TabPage4.Location = New System.Drawing.Point(4, 29)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(984, 465)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "棚卸"
        Me.TabPage4.Text = "棚　　　卸"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'gridTana
        '
        Me.gridTana.AllowDrop = True
        Me.gridTana.AllowUserToAddRows = False
        Me.gridTana.AllowUserToDeleteRows = False
        Me.gridTana.AllowUserToOrderColumns = True
        Me.gridTana.AllowUserToResizeRows = False
        Me.gridTana.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridTana.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.gridTana.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridTana.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmTanaId, Me.clmTanaInputDate, Me.clmTanaTerminalId, Me.clmTanaDenDate, Me.clmTanaTantoCode, Me.clmTanaTantoNm, Me.clmTanaSoukoCode, Me.clmTanaSoukoNm, Me.clmTanaUseCode, Me.clmTanaSyoCode, Me.clmTanaSyoNm1, Me.clmTanaSu})
        Me.gridTana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridTana.DoubleBuffered = True
        Me.gridTana.Location = New System.Drawing.Point(3, 3)
        Me.gridTana.Name = "gridTana"
        Me.gridTana.ReadOnly = True
        Me.gridTana.RowHeadersWidth = 55
        Me.gridTana.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridTana.RowSelecterVisible = False
        Me.gridTana.RowTemplate.Height = 21
        Me.gridTana.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridTana.Size = New System.Drawing.Size(978, 459)
        Me.gridTana.TabIndex = 168
        '
        'clmTanaId
        '
        Me.clmTanaId.HeaderText = "ID"
        Me.clmTanaId.Name = "clmTanaId"
        Me.clmTanaId.ReadOnly = True
        Me.clmTanaId.Visible = False
        Me.clmTanaId.Width = 47
        '
        'clmTanaInputDate
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Format = "G"
        Me.clmTanaInputDate.DefaultCellStyle = DataGridViewCellStyle10
        Me.clmTanaInputDate.HeaderText = "入力日付"
        Me.clmTanaInputDate.Name = "clmTanaInputDate"
        Me.clmTanaInputDate.ReadOnly = True
        Me.clmTanaInputDate.Width = 130
        '
        'clmTanaTerminalId
        '
        Me.clmTanaTerminalId.HeaderText = "端末ID"
        Me.clmTanaTerminalId.Name = "clmTanaTerminalId"
        Me.clmTanaTerminalId.ReadOnly = True
        Me.clmTanaTerminalId.Visible = False
        '
        'clmTanaDenDate
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.clmTanaDenDate.DefaultCellStyle = DataGridViewCellStyle11
        Me.clmTanaDenDate.HeaderText = "日　付"
        Me.clmTanaDenDate.Name = "clmTanaDenDate"
        Me.clmTanaDenDate.ReadOnly = True
        Me.clmTanaDenDate.Width = 90
        '
        'clmTanaTantoCode
        '
        Me.clmTanaTantoCode.HeaderText = "担当者コード"
        Me.clmTanaTantoCode.Name = "clmTanaTantoCode"
        Me.clmTanaTantoCode.ReadOnly = True
        Me.clmTanaTantoCode.Visible = False
        Me.clmTanaTantoCode.Width = 117
        '
        'clmTanaTantoNm
        '
        Me.clmTanaTantoNm.HeaderText = "担当者名"
        Me.clmTanaTantoNm.Name = "clmTanaTantoNm"
        Me.clmTanaTantoNm.ReadOnly = True
        '
        'clmTanaSoukoCode
        '
        Me.clmTanaSoukoCode.HeaderText = "倉庫コード"
        Me.clmTanaSoukoCode.Name = "clmTanaSoukoCode"
        Me.clmTanaSoukoCode.ReadOnly = True
        Me.clmTanaSoukoCode.Visible = False
        Me.clmTanaSoukoCode.Width = 101
        '
        'clmTanaSoukoNm
        '
        Me.clmTanaSoukoNm.HeaderText = "倉庫名"
        Me.clmTanaSoukoNm.Name = "clmTanaSoukoNm"
        Me.clmTanaSoukoNm.ReadOnly = True
        '
        'clmTanaUseCode
        '
        Me.clmTanaUseCode.HeaderText = "使用コード"
        Me.clmTanaUseCode.Name = "clmTanaUseCode"
        Me.clmTanaUseCode.ReadOnly = True
        Me.clmTanaUseCode.Width = 120
        '
        'clmTanaSyoCode
        '
        Me.clmTanaSyoCode.HeaderText = "商品コード"
        Me.clmTanaSyoCode.Name = "clmTanaSyoCode"
        Me.clmTanaSyoCode.ReadOnly = True
        Me.clmTanaSyoCode.Width = 120
        '
        'clmTanaSyoNm1
        '
        Me.clmTanaSyoNm1.HeaderText = "商品名"
        Me.clmTanaSyoNm1.Name = "clmTanaSyoNm1"
        Me.clmTanaSyoNm1.ReadOnly = True
        Me.clmTanaSyoNm1.Width = 160
        '
        'clmTanaSu
        '
        DataGridViewCellStyle12.Format = "N0"
        DataGridViewCellStyle12.NullValue = "0"
        Me.clmTanaSu.DefaultCellStyle = DataGridViewCellStyle12
        Me.clmTanaSu.HeaderText = "数　量"
        Me.clmTanaSu.Name = "clmTanaSu"
        Me.clmTanaSu.ReadOnly = True
        Me.clmTanaSu.Width = 80
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.gridItaku)
        Me.TabPage5.Location = New System.Drawing.Point(4, 29)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(984, 465)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Tag = "委託"
        Me.TabPage5.Text = "委　　　託"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'gridItaku
        '
        Me.gridItaku.AllowDrop = True
        Me.gridItaku.AllowUserToAddRows = False
        Me.gridItaku.AllowUserToDeleteRows = False
        Me.gridItaku.AllowUserToOrderColumns = True
        Me.gridItaku.AllowUserToResizeRows = False
        Me.gridItaku.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridItaku.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.gridItaku.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridItaku.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmItakuId, Me.clmItakuInputDate, Me.clmItakuTerminalId, Me.clmItakuDenDate, Me.clmItakuTantoCode, Me.clmItakuTantoNm, Me.clmItakuSyuSoukoCode, Me.clmItakuSyuSoukoNm, Me.clmItakuNyuSoukoCode, Me.clmItakuNyuSoukoNm, Me.clmItakuUseCode, Me.clmItakuSyoCode, Me.clmItakuSyoNm1, Me.clmItakuSyoNm2, Me.clmItakuSyoNm3, Me.clmItakuSyoNm4, Me.clmItakuSyoNm5, Me.clmItakuSu, Me.clmItakuTank})
        Me.gridItaku.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridItaku.DoubleBuffered = True
        Me.gridItaku.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridItaku.Location = New System.Drawing.Point(3, 3)
        Me.gridItaku.Name = "gridItaku"
        Me.gridItaku.RowHeadersWidth = 55
        Me.gridItaku.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridItaku.RowSelecterVisible = False
        Me.gridItaku.RowTemplate.Height = 21
        Me.gridItaku.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridItaku.Size = New System.Drawing.Size(978, 459)
        Me.gridItaku.TabIndex = 168
        '
        'clmItakuId
        '
        Me.clmItakuId.HeaderText = "ID"
        Me.clmItakuId.Name = "clmItakuId"
        Me.clmItakuId.ReadOnly = True
        Me.clmItakuId.Visible = False
        Me.clmItakuId.Width = 47
        '
        'clmItakuInputDate
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Format = "G"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.clmItakuInputDate.DefaultCellStyle = DataGridViewCellStyle14
        Me.clmItakuInputDate.HeaderText = "入力日付"
        Me.clmItakuInputDate.Name = "clmItakuInputDate"
        Me.clmItakuInputDate.ReadOnly = True
        Me.clmItakuInputDate.Width = 130
        '
        'clmItakuTerminalId
        '
        Me.clmItakuTerminalId.HeaderText = "端末ID"
        Me.clmItakuTerminalId.Name = "clmItakuTerminalId"
        Me.clmItakuTerminalId.ReadOnly = True
        Me.clmItakuTerminalId.Visible = False
        '
        'clmItakuDenDate
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.clmItakuDenDate.DefaultCellStyle = DataGridViewCellStyle15
        Me.clmItakuDenDate.HeaderText = "日　付"
        Me.clmItakuDenDate.Name = "clmItakuDenDate"
        Me.clmItakuDenDate.ReadOnly = True
        Me.clmItakuDenDate.Width = 90
        '
        'clmItakuTantoCode
        '
        Me.clmItakuTantoCode.HeaderText = "担当者コード"
        Me.clmItakuTantoCode.Name = "clmItakuTantoCode"
        Me.clmItakuTantoCode.ReadOnly = True
        Me.clmItakuTantoCode.Visible = False
        Me.clmItakuTantoCode.Width = 117
        '
        'clmItakuTantoNm
        '
        Me.clmItakuTantoNm.HeaderText = "担当者名"
        Me.clmItakuTantoNm.Name = "clmItakuTantoNm"
        Me.clmItakuTantoNm.ReadOnly = True
        '
        'clmItakuSyuSoukoCode
        '
        Me.clmItakuSyuSoukoCode.HeaderText = "出庫倉庫コード"
        Me.clmItakuSyuSoukoCode.Name = "clmItakuSyuSoukoCode"
        Me.clmItakuSyuSoukoCode.ReadOnly = True
        Me.clmItakuSyuSoukoCode.Visible = False
        Me.clmItakuSyuSoukoCode.Width = 133
        '
        'clmItakuSyuSoukoNm
        '
        Me.clmItakuSyuSoukoNm.HeaderText = "委託元名"
        Me.clmItakuSyuSoukoNm.Name = "clmItakuSyuSoukoNm"
        Me.clmItakuSyuSoukoNm.ReadOnly = True
        '
        'clmItakuNyuSoukoCode
        '
        Me.clmItakuNyuSoukoCode.HeaderText = "入庫倉庫コード"
        Me.clmItakuNyuSoukoCode.Name = "clmItakuNyuSoukoCode"
        Me.clmItakuNyuSoukoCode.ReadOnly = True
        Me.clmItakuNyuSoukoCode.Visible = False
        Me.clmItakuNyuSoukoCode.Width = 133
        '
        'clmItakuNyuSoukoNm
        '
        Me.clmItakuNyuSoukoNm.HeaderText = "委託先名"
        Me.clmItakuNyuSoukoNm.Name = "clmItakuNyuSoukoNm"
        Me.clmItakuNyuSoukoNm.ReadOnly = True
        '
        'clmItakuUseCode
        '
        Me.clmItakuUseCode.HeaderText = "使用コード"
        Me.clmItakuUseCode.Name = "clmItakuUseCode"
        Me.clmItakuUseCode.ReadOnly = True
        Me.clmItakuUseCode.Width = 120
        '
        'clmItakuSyoCode
        '
        Me.clmItakuSyoCode.HeaderText = "商品コード"
        Me.clmItakuSyoCode.Name = "clmItakuSyoCode"
        Me.clmItakuSyoCode.ReadOnly = True
        Me.clmItakuSyoCode.Width = 120
        '
        'clmItakuSyoNm1
        '
        Me.clmItakuSyoNm1.HeaderText = "商品名1"
        Me.clmItakuSyoNm1.Name = "clmItakuSyoNm1"
        Me.clmItakuSyoNm1.ReadOnly = True
        Me.clmItakuSyoNm1.Width = 160
        '
        'clmItakuSyoNm2
        '
        Me.clmItakuSyoNm2.HeaderText = "商品名2"
        Me.clmItakuSyoNm2.Name = "clmItakuSyoNm2"
        Me.clmItakuSyoNm2.ReadOnly = True
        Me.clmItakuSyoNm2.Width = 160
        '
        'clmItakuSyoNm3
        '
        Me.clmItakuSyoNm3.HeaderText = "商品名3"
        Me.clmItakuSyoNm3.Name = "clmItakuSyoNm3"
        Me.clmItakuSyoNm3.ReadOnly = True
        Me.clmItakuSyoNm3.Width = 160
        '
        'clmItakuSyoNm4
        '
        Me.clmItakuSyoNm4.HeaderText = "商品名4"
        Me.clmItakuSyoNm4.Name = "clmItakuSyoNm4"
        Me.clmItakuSyoNm4.ReadOnly = True
        Me.clmItakuSyoNm4.Width = 160
        '
        'clmItakuSyoNm5
        '
        Me.clmItakuSyoNm5.HeaderText = "商品名5"
        Me.clmItakuSyoNm5.Name = "clmItakuSyoNm5"
        Me.clmItakuSyoNm5.ReadOnly = True
        Me.clmItakuSyoNm5.Width = 160
        '
        'clmItakuSu
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N0"
        DataGridViewCellStyle16.NullValue = "0"
        Me.clmItakuSu.DefaultCellStyle = DataGridViewCellStyle16
        Me.clmItakuSu.HeaderText = "数　量"
        Me.clmItakuSu.Name = "clmItakuSu"
        Me.clmItakuSu.ReadOnly = True
        Me.clmItakuSu.Width = 80
        '
        'clmItakuTank
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "C0"
        DataGridViewCellStyle17.NullValue = "0"
        Me.clmItakuTank.DefaultCellStyle = DataGridViewCellStyle17
        Me.clmItakuTank.HeaderText = "単　価"
        Me.clmItakuTank.Name = "clmItakuTank"
        '
        'PanelEx1
        '
        Me.PanelEx1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelEx1.BorderColor = System.Drawing.Color.Gray
        Me.PanelEx1.BorderStyle = LorroVia.BorderStyle.Solid
        Me.PanelEx1.Controls.Add(Me.pnlTorihiki)
        Me.PanelEx1.Controls.Add(Me.LabelEx1)
        Me.PanelEx1.Controls.Add(Me.LabelEx2)
        Me.PanelEx1.Controls.Add(Me.cmbTanto)
        Me.PanelEx1.Controls.Add(Me.mtxtDate)
        Me.PanelEx1.Curvature = 5
        Me.PanelEx1.Location = New System.Drawing.Point(25, 12)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(991, 75)
        Me.PanelEx1.TabIndex = 170
        '
        'pnlTorihiki
        '
        Me.pnlTorihiki.Controls.Add(Me.lblTorihiki)
        Me.pnlTorihiki.Controls.Add(Me.lblTorihikiNm)
        Me.pnlTorihiki.Controls.Add(Me.txtTorihikiCode)
        Me.pnlTorihiki.Location = New System.Drawing.Point(284, 6)
        Me.pnlTorihiki.Name = "pnlTorihiki"
        Me.pnlTorihiki.Size = New System.Drawing.Size(550, 34)
        Me.pnlTorihiki.TabIndex = 1
        Me.pnlTorihiki.TabStop = True
        '
        'lblTorihiki
        '
        Me.lblTorihiki.BackColor = System.Drawing.Color.Blue
        Me.lblTorihiki.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTorihiki.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblTorihiki.BorderWidth = 2
        Me.lblTorihiki.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTorihiki.ForeColor = System.Drawing.Color.White
        Me.lblTorihiki.Location = New System.Drawing.Point(4, 4)
        Me.lblTorihiki.Name = "lblTorihiki"
        Me.lblTorihiki.Size = New System.Drawing.Size(100, 27)
        Me.lblTorihiki.TabIndex = 167
        Me.lblTorihiki.Text = "得意先名"
        Me.lblTorihiki.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTorihikiNm
        '
        Me.lblTorihikiNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTorihikiNm.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblTorihikiNm.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTorihikiNm.ForeColor = System.Drawing.Color.Black
        Me.lblTorihikiNm.Location = New System.Drawing.Point(265, 4)
        Me.lblTorihikiNm.Name = "lblTorihikiNm"
        Me.lblTorihikiNm.Size = New System.Drawing.Size(281, 26)
        Me.lblTorihikiNm.TabIndex = 167
        Me.lblTorihikiNm.Text = "得意先名"
        Me.lblTorihikiNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTorihikiCode
        '
        Me.txtTorihikiCode.BorderWidth = 0
        Me.txtTorihikiCode.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTorihikiCode.FocusedMessage = Nothing
        Me.txtTorihikiCode.FocusedMessageControl = Nothing
        Me.txtTorihikiCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTorihikiCode.Guide = ""
        Me.txtTorihikiCode.Location = New System.Drawing.Point(106, 4)
        Me.txtTorihikiCode.Name = "txtTorihikiCode"
        Me.txtTorihikiCode.Size = New System.Drawing.Size(157, 26)
        Me.txtTorihikiCode.TabIndex = 0
        Me.txtTorihikiCode.Text = "012345678901234"
        '
        'LabelEx1
        '
        Me.LabelEx1.BackColor = System.Drawing.Color.Blue
        Me.LabelEx1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx1.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx1.BorderWidth = 2
        Me.LabelEx1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.ForeColor = System.Drawing.Color.White
        Me.LabelEx1.Location = New System.Drawing.Point(16, 10)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(100, 27)
        Me.LabelEx1.TabIndex = 167
        Me.LabelEx1.Text = "日　付"
        Me.LabelEx1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx2
        '
        Me.LabelEx2.BackColor = System.Drawing.Color.Blue
        Me.LabelEx2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx2.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx2.BorderWidth = 2
        Me.LabelEx2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx2.ForeColor = System.Drawing.Color.White
        Me.LabelEx2.Location = New System.Drawing.Point(16, 39)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(100, 27)
        Me.LabelEx2.TabIndex = 167
        Me.LabelEx2.Text = "担当者"
        Me.LabelEx2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbTanto
        '
        Me.cmbTanto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTanto.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTanto.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTanto.FormattingEnabled = True
        Me.cmbTanto.Location = New System.Drawing.Point(118, 39)
        Me.cmbTanto.Name = "cmbTanto"
        Me.cmbTanto.Size = New System.Drawing.Size(148, 27)
        Me.cmbTanto.TabIndex = 2
        '
        'mtxtDate
        '
        Me.mtxtDate.CalenderFormat = Nothing
        Me.mtxtDate.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mtxtDate.FocusedMessage = Nothing
        Me.mtxtDate.FocusedMessageControl = Nothing
        Me.mtxtDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mtxtDate.HidePromptOnLeave = True
        Me.mtxtDate.Location = New System.Drawing.Point(118, 10)
        Me.mtxtDate.Mask = "0000年00月00日"
        Me.mtxtDate.Name = "mtxtDate"
        Me.mtxtDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mtxtDate.Size = New System.Drawing.Size(148, 26)
        Me.mtxtDate.TabIndex = 0
        Me.mtxtDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.mtxtDate.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'clmUriId
        '
        Me.clmUriId.HeaderText = "ID"
        Me.clmUriId.Name = "clmUriId"
        Me.clmUriId.ReadOnly = True
        Me.clmUriId.Visible = False
        Me.clmUriId.Width = 47
        '
        'clmUriInputDate
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.Format = "G"
        Me.clmUriInputDate.DefaultCellStyle = DataGridViewCellStyle18
        Me.clmUriInputDate.HeaderText = "入力日付"
        Me.clmUriInputDate.Name = "clmUriInputDate"
        Me.clmUriInputDate.ReadOnly = True
        Me.clmUriInputDate.Width = 130
        '
        'clmUriTerminalId
        '
        Me.clmUriTerminalId.HeaderText = "端末ID"
        Me.clmUriTerminalId.Name = "clmUriTerminalId"
        Me.clmUriTerminalId.ReadOnly = True
        Me.clmUriTerminalId.Visible = False
        '
        'clmUriDenNo
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.clmUriDenNo.DefaultCellStyle = DataGridViewCellStyle19
        Me.clmUriDenNo.HeaderText = "伝票番号"
        Me.clmUriDenNo.Name = "clmUriDenNo"
        Me.clmUriDenNo.ReadOnly = True
        Me.clmUriDenNo.Visible = False
        Me.clmUriDenNo.Width = 90
        '
        'clmUriDenDate
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.clmUriDenDate.DefaultCellStyle = DataGridViewCellStyle20
        Me.clmUriDenDate.HeaderText = "日　付"
        Me.clmUriDenDate.Name = "clmUriDenDate"
        Me.clmUriDenDate.ReadOnly = True
        Me.clmUriDenDate.Width = 90
        '
        'clmUriTantoCode
        '
        Me.clmUriTantoCode.HeaderText = "担当者コード"
        Me.clmUriTantoCode.Name = "clmUriTantoCode"
        Me.clmUriTantoCode.ReadOnly = True
        Me.clmUriTantoCode.Visible = False
        '
        'clmUriTantoNm
        '
        Me.clmUriTantoNm.HeaderText = "担当者名"
        Me.clmUriTantoNm.Name = "clmUriTantoNm"
        Me.clmUriTantoNm.ReadOnly = True
        '
        'clmUriSoukoCode
        '
        Me.clmUriSoukoCode.HeaderText = "倉庫コード"
        Me.clmUriSoukoCode.Name = "clmUriSoukoCode"
        Me.clmUriSoukoCode.ReadOnly = True
        Me.clmUriSoukoCode.Visible = False
        '
        'clmUriSoukoNm
        '
        Me.clmUriSoukoNm.HeaderText = "倉庫名"
        Me.clmUriSoukoNm.Name = "clmUriSoukoNm"
        Me.clmUriSoukoNm.ReadOnly = True
        '
        'clmUriTokuiCode
        '
        Me.clmUriTokuiCode.HeaderText = "得意先コード"
        Me.clmUriTokuiCode.Name = "clmUriTokuiCode"
        Me.clmUriTokuiCode.ReadOnly = True
        Me.clmUriTokuiCode.Visible = False
        '
        'clmUriTokuiNm
        '
        Me.clmUriTokuiNm.HeaderText = "得意先名"
        Me.clmUriTokuiNm.Name = "clmUriTokuiNm"
        Me.clmUriTokuiNm.ReadOnly = True
        Me.clmUriTokuiNm.Width = 120
        '
        'clmUriUseCode
        '
        Me.clmUriUseCode.HeaderText = "使用コード"
        Me.clmUriUseCode.Name = "clmUriUseCode"
        Me.clmUriUseCode.ReadOnly = True
        Me.clmUriUseCode.Width = 120
        '
        'clmUriSyoCode
        '
        Me.clmUriSyoCode.HeaderText = "商品コード"
        Me.clmUriSyoCode.Name = "clmUriSyoCode"
        Me.clmUriSyoCode.ReadOnly = True
        Me.clmUriSyoCode.Width = 120
        '
        'clmUriSyoNm1
        '
        Me.clmUriSyoNm1.HeaderText = "商品名1"
        Me.clmUriSyoNm1.Name = "clmUriSyoNm1"
        Me.clmUriSyoNm1.ReadOnly = True
        Me.clmUriSyoNm1.Width = 160
        '
        'clmUriSyoNm2
        '
        Me.clmUriSyoNm2.HeaderText = "商品名2"
        Me.clmUriSyoNm2.Name = "clmUriSyoNm2"
        Me.clmUriSyoNm2.ReadOnly = True
        '
        'clmUriSyoNm3
        '
        Me.clmUriSyoNm3.HeaderText = "商品名3"
        Me.clmUriSyoNm3.Name = "clmUriSyoNm3"
        Me.clmUriSyoNm3.ReadOnly = True
        '
        'clmUriSyoNm4
        '
        Me.clmUriSyoNm4.HeaderText = "商品名4"
        Me.clmUriSyoNm4.Name = "clmUriSyoNm4"
        Me.clmUriSyoNm4.ReadOnly = True
        '
        'clmUriSyoNm5
        '
        Me.clmUriSyoNm5.HeaderText = "商品名5"
        Me.clmUriSyoNm5.Name = "clmUriSyoNm5"
        Me.clmUriSyoNm5.ReadOnly = True
        '
        'clmUriSu
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N0"
        DataGridViewCellStyle21.NullValue = "0"
        Me.clmUriSu.DefaultCellStyle = DataGridViewCellStyle21
        Me.clmUriSu.HeaderText = "数　量"
        Me.clmUriSu.Name = "clmUriSu"
        Me.clmUriSu.ReadOnly = True
        Me.clmUriSu.Width = 80
        '
        'clmUriTank
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "N0"
        DataGridViewCellStyle22.NullValue = "0"
        Me.clmUriTank.DefaultCellStyle = DataGridViewCellStyle22
        Me.clmUriTank.HeaderText = "単　価"
        Me.clmUriTank.Name = "clmUriTank"
        Me.clmUriTank.ReadOnly = True
        Me.clmUriTank.Width = 80
        '
        'clmUriKin
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "C0"
        DataGridViewCellStyle23.NullValue = "0"
        Me.clmUriKin.DefaultCellStyle = DataGridViewCellStyle23
        Me.clmUriKin.HeaderText = "金　額"
        Me.clmUriKin.Name = "clmUriKin"
        Me.clmUriKin.ReadOnly = True
        Me.clmUriKin.Visible = False
        Me.clmUriKin.Width = 120
        '
        'frmHandyData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1042, 659)
        Me.Controls.Add(Me.PanelEx1)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1050, 690)
        Me.Name = "frmHandyData"
        Me.ShowIcon = False
        Me.Text = "ハンディデータ編集"
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.tabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.gridUri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.gridShi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.gridFuri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.gridTana, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.gridItaku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEx1.ResumeLayout(False)
        Me.PanelEx1.PerformLayout()
        Me.pnlTorihiki.ResumeLayout(False)
        Me.pnlTorihiki.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
