<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUriMotocyou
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
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GridMoto = New System.Windows.Forms.DataGridView()
        Me.clmCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmSeikyuusaki = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmZenkai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmNyuukin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmKurikosi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmUriage = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmZei = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClmSeikyuugaku = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TxtMonth = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtYear = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LblName2 = New System.Windows.Forms.Label()
        Me.LblName1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtCode2 = New System.Windows.Forms.TextBox()
        Me.TxtCode1 = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.GridMoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 647)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1044, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'GridMoto
        '
        Me.GridMoto.AllowUserToAddRows = False
        Me.GridMoto.AllowUserToDeleteRows = False
        Me.GridMoto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridMoto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmCode, Me.ClmSeikyuusaki, Me.ClmZenkai, Me.ClmNyuukin, Me.ClmKurikosi, Me.ClmUriage, Me.ClmZei, Me.ClmSeikyuugaku})
        Me.GridMoto.Location = New System.Drawing.Point(12, 97)
        Me.GridMoto.MultiSelect = False
        Me.GridMoto.Name = "GridMoto"
        Me.GridMoto.ReadOnly = True
        Me.GridMoto.RowTemplate.Height = 21
        Me.GridMoto.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridMoto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridMoto.Size = New System.Drawing.Size(1020, 484)
        Me.GridMoto.TabIndex = 1
        '
        'clmCode
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clmCode.DefaultCellStyle = DataGridViewCellStyle13
        Me.clmCode.FillWeight = 130.0!
        Me.clmCode.HeaderText = "コード"
        Me.clmCode.Name = "clmCode"
        Me.clmCode.ReadOnly = True
        Me.clmCode.Width = 130
        '
        'ClmSeikyuusaki
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ClmSeikyuusaki.DefaultCellStyle = DataGridViewCellStyle1
        Me.ClmSeikyuusaki.HeaderText = "請求先名"
        Me.ClmSeikyuusaki.Name = "ClmSeikyuusaki"
        Me.ClmSeikyuusaki.ReadOnly = True
        Me.ClmSeikyuusaki.Width = 250
        '
        'ClmZenkai
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.Format = "C0"
        DataGridViewCellStyle2.NullValue = "0"
        Me.ClmZenkai.DefaultCellStyle = DataGridViewCellStyle2
        Me.ClmZenkai.HeaderText = "前回請求額"
        Me.ClmZenkai.Name = "ClmZenkai"
        Me.ClmZenkai.ReadOnly = True
        '
        'ClmNyuukin
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.Format = "C0"
        DataGridViewCellStyle3.NullValue = "0"
        Me.ClmNyuukin.DefaultCellStyle = DataGridViewCellStyle3
        Me.ClmNyuukin.HeaderText = "入金額"
        Me.ClmNyuukin.Name = "ClmNyuukin"
        Me.ClmNyuukin.ReadOnly = True
        '
        'ClmKurikosi
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.Format = "C0"
        DataGridViewCellStyle4.NullValue = "0"
        Me.ClmKurikosi.DefaultCellStyle = DataGridViewCellStyle4
        Me.ClmKurikosi.HeaderText = "繰越金額"
        Me.ClmKurikosi.Name = "ClmKurikosi"
        Me.ClmKurikosi.ReadOnly = True
        '
        'ClmUriage
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.Format = "C0"
        DataGridViewCellStyle5.NullValue = "0"
        Me.ClmUriage.DefaultCellStyle = DataGridViewCellStyle5
        Me.ClmUriage.HeaderText = "売上額"
        Me.ClmUriage.Name = "ClmUriage"
        Me.ClmUriage.ReadOnly = True
        '
        'ClmZei
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.Format = "C0"
        DataGridViewCellStyle6.NullValue = "0"
        Me.ClmZei.DefaultCellStyle = DataGridViewCellStyle6
        Me.ClmZei.FillWeight = 90.0!
        Me.ClmZei.HeaderText = "消費税額"
        Me.ClmZei.Name = "ClmZei"
        Me.ClmZei.ReadOnly = True
        Me.ClmZei.Width = 90
        '
        'ClmSeikyuugaku
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.Format = "C0"
        DataGridViewCellStyle7.NullValue = "0"
        Me.ClmSeikyuugaku.DefaultCellStyle = DataGridViewCellStyle7
        Me.ClmSeikyuugaku.HeaderText = "今回請求額"
        Me.ClmSeikyuugaku.Name = "ClmSeikyuugaku"
        Me.ClmSeikyuugaku.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TxtMonth)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TxtYear)
        Me.Panel1.Location = New System.Drawing.Point(31, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(315, 41)
        Me.Panel1.TabIndex = 2
        '
        'TxtMonth
        '
        Me.TxtMonth.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtMonth.Location = New System.Drawing.Point(202, 7)
        Me.TxtMonth.Name = "TxtMonth"
        Me.TxtMonth.Size = New System.Drawing.Size(75, 28)
        Me.TxtMonth.TabIndex = 1
        Me.TxtMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Blue
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(2, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "日付"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(278, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 21)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "月"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(155, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "年"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtYear
        '
        Me.TxtYear.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtYear.Location = New System.Drawing.Point(60, 7)
        Me.TxtYear.Name = "TxtYear"
        Me.TxtYear.Size = New System.Drawing.Size(93, 28)
        Me.TxtYear.TabIndex = 0
        Me.TxtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LblName2)
        Me.Panel3.Controls.Add(Me.LblName1)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Controls.Add(Me.TxtCode2)
        Me.Panel3.Controls.Add(Me.TxtCode1)
        Me.Panel3.Location = New System.Drawing.Point(31, 50)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1001, 41)
        Me.Panel3.TabIndex = 6
        '
        'LblName2
        '
        Me.LblName2.BackColor = System.Drawing.Color.White
        Me.LblName2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblName2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblName2.Location = New System.Drawing.Point(614, 9)
        Me.LblName2.Name = "LblName2"
        Me.LblName2.Size = New System.Drawing.Size(300, 22)
        Me.LblName2.TabIndex = 12
        Me.LblName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblName1
        '
        Me.LblName1.BackColor = System.Drawing.Color.White
        Me.LblName1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblName1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblName1.Location = New System.Drawing.Point(138, 9)
        Me.LblName1.Name = "LblName1"
        Me.LblName1.Size = New System.Drawing.Size(300, 22)
        Me.LblName1.TabIndex = 11
        Me.LblName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(444, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 21)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "～"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtCode2
        '
        Me.TxtCode2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtCode2.Location = New System.Drawing.Point(482, 9)
        Me.TxtCode2.Name = "TxtCode2"
        Me.TxtCode2.Size = New System.Drawing.Size(128, 22)
        Me.TxtCode2.TabIndex = 3
        Me.TxtCode2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCode1
        '
        Me.TxtCode1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtCode1.Location = New System.Drawing.Point(7, 9)
        Me.TxtCode1.Name = "TxtCode1"
        Me.TxtCode1.Size = New System.Drawing.Size(128, 22)
        Me.TxtCode1.TabIndex = 2
        Me.TxtCode1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.Panel2.Location = New System.Drawing.Point(0, 587)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1044, 60)
        Me.Panel2.TabIndex = 288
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
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(24, 6)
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
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(696, 6)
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
        Me.ButtonF10.Text = "集 計(&K)"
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
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(360, 6)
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
        Me.ButtonF8.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.ButtonF6.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(360, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(246, 13)
        Me.Label4.TabIndex = 289
        Me.Label4.Text = "各得意先をダブルクリックで明細表示します"
        '
        'FormUriMotocyou
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1044, 669)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GridMoto)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormUriMotocyou"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "売掛元帳"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.GridMoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents GridMoto As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtYear As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtCode2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtCode1 As System.Windows.Forms.TextBox
    Friend WithEvents LblName2 As System.Windows.Forms.Label
    Friend WithEvents LblName1 As System.Windows.Forms.Label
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
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents clmCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmSeikyuusaki As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmZenkai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmNyuukin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmKurikosi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmUriage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmZei As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmSeikyuugaku As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtMonth As System.Windows.Forms.TextBox
End Class
