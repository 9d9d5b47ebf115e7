<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormUriMotocyouKakunin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.GridMoto = New System.Windows.Forms.DataGridView
        Me.clmDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmDenno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmSyubetu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmSuryo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmTanka = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmUriage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmNyukin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmZei = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmBikou = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TxtMonth = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtYear = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LblName1 = New System.Windows.Forms.Label
        Me.TxtCode1 = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonF4 = New System.Windows.Forms.Button
        Me.ButtonF3 = New System.Windows.Forms.Button
        Me.ButtonF2 = New System.Windows.Forms.Button
        Me.ButtonF1 = New System.Windows.Forms.Button
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonF11 = New System.Windows.Forms.Button
        Me.ButtonF12 = New System.Windows.Forms.Button
        Me.ButtonF9 = New System.Windows.Forms.Button
        Me.ButtonF10 = New System.Windows.Forms.Button
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonF8 = New System.Windows.Forms.Button
        Me.ButtonF5 = New System.Windows.Forms.Button
        Me.ButtonF7 = New System.Windows.Forms.Button
        Me.ButtonF6 = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.LblSeikyu = New System.Windows.Forms.Label
        Me.LblZei = New System.Windows.Forms.Label
        Me.LblUriage = New System.Windows.Forms.Label
        Me.LblKurikosi = New System.Windows.Forms.Label
        Me.LblNyuukin = New System.Windows.Forms.Label
        Me.LblZenkai = New System.Windows.Forms.Label
        Me.StatusStrip1.SuspendLayout()
        CType(Me.GridMoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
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
        Me.GridMoto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmDate, Me.ClmDenno, Me.ClmSyubetu, Me.ClmCode, Me.ClmName, Me.ClmSuryo, Me.ClmTanka, Me.ClmUriage, Me.ClmNyukin, Me.ClmZei, Me.ClmBikou})
        Me.GridMoto.Location = New System.Drawing.Point(12, 111)
        Me.GridMoto.MultiSelect = False
        Me.GridMoto.Name = "GridMoto"
        Me.GridMoto.ReadOnly = True
        Me.GridMoto.RowTemplate.Height = 21
        Me.GridMoto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridMoto.Size = New System.Drawing.Size(1020, 470)
        Me.GridMoto.TabIndex = 1
        '
        'clmDate
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.Format = "MM/dd"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.clmDate.DefaultCellStyle = DataGridViewCellStyle1
        Me.clmDate.FillWeight = 60.0!
        Me.clmDate.HeaderText = "日付"
        Me.clmDate.Name = "clmDate"
        Me.clmDate.ReadOnly = True
        Me.clmDate.Width = 60
        '
        'ClmDenno
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClmDenno.DefaultCellStyle = DataGridViewCellStyle9
        Me.ClmDenno.FillWeight = 80.0!
        Me.ClmDenno.HeaderText = "伝票番号"
        Me.ClmDenno.Name = "ClmDenno"
        Me.ClmDenno.ReadOnly = True
        Me.ClmDenno.Width = 80
        '
        'ClmSyubetu
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.ClmSyubetu.DefaultCellStyle = DataGridViewCellStyle3
        Me.ClmSyubetu.FillWeight = 30.0!
        Me.ClmSyubetu.HeaderText = "種"
        Me.ClmSyubetu.Name = "ClmSyubetu"
        Me.ClmSyubetu.ReadOnly = True
        Me.ClmSyubetu.Width = 30
        '
        'ClmCode
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.NullValue = Nothing
        Me.ClmCode.DefaultCellStyle = DataGridViewCellStyle4
        Me.ClmCode.HeaderText = "商品コード"
        Me.ClmCode.Name = "ClmCode"
        Me.ClmCode.ReadOnly = True
        '
        'ClmName
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClmName.DefaultCellStyle = DataGridViewCellStyle5
        Me.ClmName.FillWeight = 200.0!
        Me.ClmName.HeaderText = "商品名"
        Me.ClmName.Name = "ClmName"
        Me.ClmName.ReadOnly = True
        Me.ClmName.Width = 200
        '
        'ClmSuryo
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.ClmSuryo.DefaultCellStyle = DataGridViewCellStyle6
        Me.ClmSuryo.FillWeight = 60.0!
        Me.ClmSuryo.HeaderText = "数量"
        Me.ClmSuryo.Name = "ClmSuryo"
        Me.ClmSuryo.ReadOnly = True
        Me.ClmSuryo.Width = 60
        '
        'ClmTanka
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.Format = "C0"
        DataGridViewCellStyle7.NullValue = "0"
        Me.ClmTanka.DefaultCellStyle = DataGridViewCellStyle7
        Me.ClmTanka.FillWeight = 80.0!
        Me.ClmTanka.HeaderText = "単価"
        Me.ClmTanka.Name = "ClmTanka"
        Me.ClmTanka.ReadOnly = True
        Me.ClmTanka.Width = 80
        '
        'ClmUriage
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.Format = "C0"
        DataGridViewCellStyle8.NullValue = "0"
        Me.ClmUriage.DefaultCellStyle = DataGridViewCellStyle8
        Me.ClmUriage.HeaderText = "売上"
        Me.ClmUriage.Name = "ClmUriage"
        Me.ClmUriage.ReadOnly = True
        '
        'ClmNyukin
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.Format = "C0"
        DataGridViewCellStyle10.NullValue = "0"
        Me.ClmNyukin.DefaultCellStyle = DataGridViewCellStyle10
        Me.ClmNyukin.HeaderText = "入金"
        Me.ClmNyukin.Name = "ClmNyukin"
        Me.ClmNyukin.ReadOnly = True
        '
        'ClmZei
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.Format = "C0"
        DataGridViewCellStyle2.NullValue = "0"
        Me.ClmZei.DefaultCellStyle = DataGridViewCellStyle2
        Me.ClmZei.FillWeight = 90.0!
        Me.ClmZei.HeaderText = "消費税額"
        Me.ClmZei.Name = "ClmZei"
        Me.ClmZei.ReadOnly = True
        Me.ClmZei.Width = 90
        '
        'ClmBikou
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClmBikou.DefaultCellStyle = DataGridViewCellStyle11
        Me.ClmBikou.HeaderText = "備考"
        Me.ClmBikou.Name = "ClmBikou"
        Me.ClmBikou.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TxtMonth)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TxtYear)
        Me.Panel1.Location = New System.Drawing.Point(31, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(315, 41)
        Me.Panel1.TabIndex = 2
        '
        'TxtMonth
        '
        Me.TxtMonth.BackColor = System.Drawing.Color.White
        Me.TxtMonth.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtMonth.Location = New System.Drawing.Point(186, 7)
        Me.TxtMonth.Name = "TxtMonth"
        Me.TxtMonth.ReadOnly = True
        Me.TxtMonth.Size = New System.Drawing.Size(73, 28)
        Me.TxtMonth.TabIndex = 5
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
        Me.Label2.Location = New System.Drawing.Point(261, 11)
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
        Me.TxtYear.BackColor = System.Drawing.Color.White
        Me.TxtYear.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtYear.Location = New System.Drawing.Point(60, 7)
        Me.TxtYear.Name = "TxtYear"
        Me.TxtYear.ReadOnly = True
        Me.TxtYear.Size = New System.Drawing.Size(93, 28)
        Me.TxtYear.TabIndex = 0
        Me.TxtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LblName1)
        Me.Panel3.Controls.Add(Me.TxtCode1)
        Me.Panel3.Location = New System.Drawing.Point(362, 2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(473, 41)
        Me.Panel3.TabIndex = 6
        '
        'LblName1
        '
        Me.LblName1.BackColor = System.Drawing.Color.White
        Me.LblName1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblName1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblName1.Location = New System.Drawing.Point(139, 9)
        Me.LblName1.Name = "LblName1"
        Me.LblName1.Size = New System.Drawing.Size(331, 22)
        Me.LblName1.TabIndex = 11
        Me.LblName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtCode1
        '
        Me.TxtCode1.BackColor = System.Drawing.Color.White
        Me.TxtCode1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtCode1.Location = New System.Drawing.Point(7, 9)
        Me.TxtCode1.Name = "TxtCode1"
        Me.TxtCode1.ReadOnly = True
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
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.LblSeikyu)
        Me.Panel4.Controls.Add(Me.LblZei)
        Me.Panel4.Controls.Add(Me.LblUriage)
        Me.Panel4.Controls.Add(Me.LblKurikosi)
        Me.Panel4.Controls.Add(Me.LblNyuukin)
        Me.Panel4.Controls.Add(Me.LblZenkai)
        Me.Panel4.Location = New System.Drawing.Point(31, 44)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(666, 61)
        Me.Panel4.TabIndex = 289
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(552, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 26)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "今回請求額"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(442, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 26)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "消費税額"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(332, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 26)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "売上額"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(222, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 26)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "繰越金額"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(112, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 26)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "入金額"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(2, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 26)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "前回請求額"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblSeikyu
        '
        Me.LblSeikyu.BackColor = System.Drawing.Color.White
        Me.LblSeikyu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblSeikyu.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblSeikyu.Location = New System.Drawing.Point(552, 31)
        Me.LblSeikyu.Name = "LblSeikyu"
        Me.LblSeikyu.Size = New System.Drawing.Size(104, 26)
        Me.LblSeikyu.TabIndex = 5
        Me.LblSeikyu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblZei
        '
        Me.LblZei.BackColor = System.Drawing.Color.White
        Me.LblZei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblZei.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblZei.Location = New System.Drawing.Point(442, 31)
        Me.LblZei.Name = "LblZei"
        Me.LblZei.Size = New System.Drawing.Size(104, 26)
        Me.LblZei.TabIndex = 4
        Me.LblZei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUriage
        '
        Me.LblUriage.BackColor = System.Drawing.Color.White
        Me.LblUriage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblUriage.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblUriage.Location = New System.Drawing.Point(332, 31)
        Me.LblUriage.Name = "LblUriage"
        Me.LblUriage.Size = New System.Drawing.Size(104, 26)
        Me.LblUriage.TabIndex = 3
        Me.LblUriage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblKurikosi
        '
        Me.LblKurikosi.BackColor = System.Drawing.Color.White
        Me.LblKurikosi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblKurikosi.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblKurikosi.Location = New System.Drawing.Point(222, 31)
        Me.LblKurikosi.Name = "LblKurikosi"
        Me.LblKurikosi.Size = New System.Drawing.Size(104, 26)
        Me.LblKurikosi.TabIndex = 2
        Me.LblKurikosi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblNyuukin
        '
        Me.LblNyuukin.BackColor = System.Drawing.Color.White
        Me.LblNyuukin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblNyuukin.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblNyuukin.Location = New System.Drawing.Point(112, 31)
        Me.LblNyuukin.Name = "LblNyuukin"
        Me.LblNyuukin.Size = New System.Drawing.Size(104, 26)
        Me.LblNyuukin.TabIndex = 1
        Me.LblNyuukin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblZenkai
        '
        Me.LblZenkai.BackColor = System.Drawing.Color.White
        Me.LblZenkai.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblZenkai.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblZenkai.Location = New System.Drawing.Point(2, 31)
        Me.LblZenkai.Name = "LblZenkai"
        Me.LblZenkai.Size = New System.Drawing.Size(104, 26)
        Me.LblZenkai.TabIndex = 0
        Me.LblZenkai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FormUriMotocyouKakunin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1044, 669)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GridMoto)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormUriMotocyouKakunin"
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
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents GridMoto As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TxtCode1 As System.Windows.Forms.TextBox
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtYear As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LblSeikyu As System.Windows.Forms.Label
    Friend WithEvents LblZei As System.Windows.Forms.Label
    Friend WithEvents LblUriage As System.Windows.Forms.Label
    Friend WithEvents LblKurikosi As System.Windows.Forms.Label
    Friend WithEvents LblNyuukin As System.Windows.Forms.Label
    Friend WithEvents LblZenkai As System.Windows.Forms.Label
    Friend WithEvents TxtMonth As System.Windows.Forms.TextBox
    Friend WithEvents clmDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmDenno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmSyubetu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmSuryo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmTanka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmUriage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmNyukin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmZei As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmBikou As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
