<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShiireHattyu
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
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
        Me.gridMeisai = New LorroVia.DataGridViewEx
        Me.clmLineNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmMeiKbn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmSyoNm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmKoubou = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmSize1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmSize2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmTanka = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmMeiBikou = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PanelEx3 = New LorroVia.PanelEx
        Me.LabelEx37 = New LorroVia.LabelEx
        Me.LabelEx36 = New LorroVia.LabelEx
        Me.lblAddDate = New LorroVia.LabelEx
        Me.lblEditDate = New LorroVia.LabelEx
        Me.PanelEx4 = New LorroVia.PanelEx
        Me.LabelEx4 = New LorroVia.LabelEx
        Me.LabelEx2 = New LorroVia.LabelEx
        Me.txtItakumotoCode = New LorroVia.TextBoxEx
        Me.lblStatus = New LorroVia.LabelEx
        Me.LabelEx3 = New LorroVia.LabelEx
        Me.txtSlipNum = New LorroVia.TextBoxEx
        Me.LabelEx14 = New LorroVia.LabelEx
        Me.mtxtSlipDate = New LorroVia.MaskedTextBoxEx
        Me.txtBikou2 = New LorroVia.TextBoxEx
        Me.txtBikou1 = New LorroVia.TextBoxEx
        Me.LabelEx10 = New LorroVia.LabelEx
        Me.LabelEx5 = New LorroVia.LabelEx
        Me.ComboboxEx1 = New LorroVia.ComboboxEx
        Me.LabelEx6 = New LorroVia.LabelEx
        Me.TextBoxEx1 = New LorroVia.TextBoxEx
        Me.TextBoxEx2 = New LorroVia.TextBoxEx
        Me.TextBoxEx3 = New LorroVia.TextBoxEx
        Me.ComboboxEx2 = New LorroVia.ComboboxEx
        Me.TextBoxEx4 = New LorroVia.TextBoxEx
        Me.TextBoxEx5 = New LorroVia.TextBoxEx
        Me.LabelEx7 = New LorroVia.LabelEx
        Me.TextBoxEx6 = New LorroVia.TextBoxEx
        Me.TextBoxEx7 = New LorroVia.TextBoxEx
        Me.LabelEx8 = New LorroVia.LabelEx
        Me.TextBoxEx8 = New LorroVia.TextBoxEx
        Me.TextBoxEx9 = New LorroVia.TextBoxEx
        Me.LabelEx9 = New LorroVia.LabelEx
        Me.TextBoxEx10 = New LorroVia.TextBoxEx
        Me.TextBoxEx11 = New LorroVia.TextBoxEx
        Me.LabelEx1 = New LorroVia.LabelEx
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.gridMeisai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEx3.SuspendLayout()
        Me.PanelEx4.SuspendLayout()
        Me.SuspendLayout()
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
        Me.Panel2.Location = New System.Drawing.Point(0, 596)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1042, 60)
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
        Me.ButtonF1.Text = "印 刷(&P)"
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
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Navy
        DataGridViewCellStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.gridMeisai.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.gridMeisai.ColumnHeadersHeight = 25
        Me.gridMeisai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridMeisai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLineNo, Me.clmMeiKbn, Me.clmCode, Me.clmSyoNm, Me.clmKoubou, Me.clmSize1, Me.clmSize2, Me.clmTanka, Me.clmMeiBikou})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridMeisai.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridMeisai.DoubleBuffered = True
        Me.gridMeisai.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridMeisai.EnableHeadersVisualStyles = False
        Me.gridMeisai.Location = New System.Drawing.Point(10, 285)
        Me.gridMeisai.MultiSelect = False
        Me.gridMeisai.Name = "gridMeisai"
        Me.gridMeisai.RowHeadersWidth = 55
        Me.gridMeisai.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridMeisai.RowSelecterVisible = False
        Me.gridMeisai.RowTemplate.Height = 25
        Me.gridMeisai.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridMeisai.Size = New System.Drawing.Size(1020, 249)
        Me.gridMeisai.TabIndex = 289
        '
        'clmLineNo
        '
        Me.clmLineNo.Frozen = True
        Me.clmLineNo.HeaderText = "行"
        Me.clmLineNo.Name = "clmLineNo"
        Me.clmLineNo.ReadOnly = True
        Me.clmLineNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLineNo.Visible = False
        '
        'clmMeiKbn
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.clmMeiKbn.DefaultCellStyle = DataGridViewCellStyle4
        Me.clmMeiKbn.Frozen = True
        Me.clmMeiKbn.HeaderText = "種"
        Me.clmMeiKbn.MaxInputLength = 1
        Me.clmMeiKbn.Name = "clmMeiKbn"
        Me.clmMeiKbn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmMeiKbn.Width = 30
        '
        'clmCode
        '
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
        Me.clmSyoNm.Frozen = True
        Me.clmSyoNm.HeaderText = "商品名"
        Me.clmSyoNm.Name = "clmSyoNm"
        Me.clmSyoNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmSyoNm.Width = 250
        '
        'clmKoubou
        '
        Me.clmKoubou.Frozen = True
        Me.clmKoubou.HeaderText = "工房名"
        Me.clmKoubou.Name = "clmKoubou"
        Me.clmKoubou.ReadOnly = True
        Me.clmKoubou.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmKoubou.Width = 140
        '
        'clmSize1
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N0"
        Me.clmSize1.DefaultCellStyle = DataGridViewCellStyle5
        Me.clmSize1.Frozen = True
        Me.clmSize1.HeaderText = "長さ"
        Me.clmSize1.Name = "clmSize1"
        Me.clmSize1.ReadOnly = True
        Me.clmSize1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmSize1.Width = 60
        '
        'clmSize2
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.clmSize2.DefaultCellStyle = DataGridViewCellStyle6
        Me.clmSize2.Frozen = True
        Me.clmSize2.HeaderText = "巾"
        Me.clmSize2.Name = "clmSize2"
        Me.clmSize2.ReadOnly = True
        Me.clmSize2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmSize2.Width = 60
        '
        'clmTanka
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N0"
        Me.clmTanka.DefaultCellStyle = DataGridViewCellStyle7
        Me.clmTanka.Frozen = True
        Me.clmTanka.HeaderText = "単　価"
        Me.clmTanka.MaxInputLength = 9
        Me.clmTanka.Name = "clmTanka"
        Me.clmTanka.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmTanka.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmTanka.Width = 80
        '
        'clmMeiBikou
        '
        Me.clmMeiBikou.Frozen = True
        Me.clmMeiBikou.HeaderText = "備　考"
        Me.clmMeiBikou.Name = "clmMeiBikou"
        Me.clmMeiBikou.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmMeiBikou.Width = 220
        '
        'PanelEx3
        '
        Me.PanelEx3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelEx3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PanelEx3.Controls.Add(Me.LabelEx37)
        Me.PanelEx3.Controls.Add(Me.LabelEx36)
        Me.PanelEx3.Controls.Add(Me.lblAddDate)
        Me.PanelEx3.Controls.Add(Me.lblEditDate)
        Me.PanelEx3.Location = New System.Drawing.Point(10, 540)
        Me.PanelEx3.Name = "PanelEx3"
        Me.PanelEx3.Size = New System.Drawing.Size(1020, 51)
        Me.PanelEx3.TabIndex = 291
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
        Me.PanelEx4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PanelEx4.BorderColor = System.Drawing.Color.Blue
        Me.PanelEx4.Controls.Add(Me.TextBoxEx10)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx11)
        Me.PanelEx4.Controls.Add(Me.LabelEx1)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx8)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx9)
        Me.PanelEx4.Controls.Add(Me.LabelEx9)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx6)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx7)
        Me.PanelEx4.Controls.Add(Me.LabelEx8)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx4)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx5)
        Me.PanelEx4.Controls.Add(Me.LabelEx7)
        Me.PanelEx4.Controls.Add(Me.ComboboxEx2)
        Me.PanelEx4.Controls.Add(Me.ComboboxEx1)
        Me.PanelEx4.Controls.Add(Me.LabelEx4)
        Me.PanelEx4.Controls.Add(Me.LabelEx2)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx1)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx3)
        Me.PanelEx4.Controls.Add(Me.TextBoxEx2)
        Me.PanelEx4.Controls.Add(Me.txtItakumotoCode)
        Me.PanelEx4.Controls.Add(Me.lblStatus)
        Me.PanelEx4.Controls.Add(Me.LabelEx3)
        Me.PanelEx4.Controls.Add(Me.LabelEx6)
        Me.PanelEx4.Controls.Add(Me.txtSlipNum)
        Me.PanelEx4.Controls.Add(Me.LabelEx14)
        Me.PanelEx4.Controls.Add(Me.mtxtSlipDate)
        Me.PanelEx4.Controls.Add(Me.txtBikou2)
        Me.PanelEx4.Controls.Add(Me.txtBikou1)
        Me.PanelEx4.Controls.Add(Me.LabelEx5)
        Me.PanelEx4.Controls.Add(Me.LabelEx10)
        Me.PanelEx4.Location = New System.Drawing.Point(10, 10)
        Me.PanelEx4.Name = "PanelEx4"
        Me.PanelEx4.Size = New System.Drawing.Size(1020, 237)
        Me.PanelEx4.TabIndex = 290
        '
        'LabelEx4
        '
        Me.LabelEx4.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx4.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx4.ForeColor = System.Drawing.Color.White
        Me.LabelEx4.Location = New System.Drawing.Point(12, 190)
        Me.LabelEx4.Name = "LabelEx4"
        Me.LabelEx4.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx4.TabIndex = 273
        Me.LabelEx4.Text = "備　考2"
        Me.LabelEx4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx2
        '
        Me.LabelEx2.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx2.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx2.ForeColor = System.Drawing.Color.White
        Me.LabelEx2.Location = New System.Drawing.Point(12, 166)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx2.TabIndex = 273
        Me.LabelEx2.Text = "備　考1"
        Me.LabelEx2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtItakumotoCode
        '
        Me.txtItakumotoCode.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtItakumotoCode.BorderWidth = 0
        Me.txtItakumotoCode.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtItakumotoCode.FocusedMessage = Nothing
        Me.txtItakumotoCode.FocusedMessageControl = Nothing
        Me.txtItakumotoCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtItakumotoCode.Guide = ""
        Me.txtItakumotoCode.Location = New System.Drawing.Point(116, 59)
        Me.txtItakumotoCode.MaxLength = 15
        Me.txtItakumotoCode.Name = "txtItakumotoCode"
        Me.txtItakumotoCode.Size = New System.Drawing.Size(89, 22)
        Me.txtItakumotoCode.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStatus.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblStatus.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblStatus.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Black
        Me.lblStatus.Location = New System.Drawing.Point(207, 13)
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
        Me.LabelEx3.Location = New System.Drawing.Point(13, 59)
        Me.LabelEx3.Name = "LabelEx3"
        Me.LabelEx3.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx3.TabIndex = 263
        Me.LabelEx3.Text = "仕入先"
        Me.LabelEx3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSlipNum
        '
        Me.txtSlipNum.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtSlipNum.BorderWidth = 0
        Me.txtSlipNum.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSlipNum.FocusedMessage = Nothing
        Me.txtSlipNum.FocusedMessageControl = Nothing
        Me.txtSlipNum.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSlipNum.Guide = ""
        Me.txtSlipNum.Location = New System.Drawing.Point(116, 13)
        Me.txtSlipNum.MaxLength = 10
        Me.txtSlipNum.Name = "txtSlipNum"
        Me.txtSlipNum.Size = New System.Drawing.Size(89, 22)
        Me.txtSlipNum.TabIndex = 0
        Me.txtSlipNum.Text = "1234567890"
        Me.txtSlipNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelEx14
        '
        Me.LabelEx14.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx14.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx14.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx14.ForeColor = System.Drawing.Color.White
        Me.LabelEx14.Location = New System.Drawing.Point(206, 36)
        Me.LabelEx14.Name = "LabelEx14"
        Me.LabelEx14.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx14.TabIndex = 131
        Me.LabelEx14.Text = "伝票日付"
        Me.LabelEx14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mtxtSlipDate
        '
        Me.mtxtSlipDate.CalenderFormat = Nothing
        Me.mtxtSlipDate.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mtxtSlipDate.FocusedMessage = Nothing
        Me.mtxtSlipDate.FocusedMessageControl = Nothing
        Me.mtxtSlipDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mtxtSlipDate.HidePromptOnLeave = True
        Me.mtxtSlipDate.Location = New System.Drawing.Point(309, 36)
        Me.mtxtSlipDate.Mask = "0000年00月00日"
        Me.mtxtSlipDate.Name = "mtxtSlipDate"
        Me.mtxtSlipDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mtxtSlipDate.Size = New System.Drawing.Size(131, 22)
        Me.mtxtSlipDate.TabIndex = 1
        Me.mtxtSlipDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.mtxtSlipDate.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'txtBikou2
        '
        Me.txtBikou2.BorderWidth = 0
        Me.txtBikou2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBikou2.FocusedMessage = Nothing
        Me.txtBikou2.FocusedMessageControl = Nothing
        Me.txtBikou2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou2.Guide = ""
        Me.txtBikou2.Location = New System.Drawing.Point(117, 190)
        Me.txtBikou2.MaxLength = 500
        Me.txtBikou2.Name = "txtBikou2"
        Me.txtBikou2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBikou2.Size = New System.Drawing.Size(630, 22)
        Me.txtBikou2.TabIndex = 6
        '
        'txtBikou1
        '
        Me.txtBikou1.BorderWidth = 0
        Me.txtBikou1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBikou1.FocusedMessage = Nothing
        Me.txtBikou1.FocusedMessageControl = Nothing
        Me.txtBikou1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou1.Guide = ""
        Me.txtBikou1.Location = New System.Drawing.Point(117, 166)
        Me.txtBikou1.MaxLength = 500
        Me.txtBikou1.Name = "txtBikou1"
        Me.txtBikou1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBikou1.Size = New System.Drawing.Size(630, 22)
        Me.txtBikou1.TabIndex = 5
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
        'LabelEx5
        '
        Me.LabelEx5.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx5.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx5.ForeColor = System.Drawing.Color.White
        Me.LabelEx5.Location = New System.Drawing.Point(13, 36)
        Me.LabelEx5.Name = "LabelEx5"
        Me.LabelEx5.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx5.TabIndex = 122
        Me.LabelEx5.Text = "伝票種"
        Me.LabelEx5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboboxEx1
        '
        Me.ComboboxEx1.FocusedBackColor = System.Drawing.Color.Empty
        Me.ComboboxEx1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboboxEx1.FormattingEnabled = True
        Me.ComboboxEx1.Location = New System.Drawing.Point(116, 37)
        Me.ComboboxEx1.Name = "ComboboxEx1"
        Me.ComboboxEx1.Size = New System.Drawing.Size(89, 21)
        Me.ComboboxEx1.TabIndex = 276
        '
        'LabelEx6
        '
        Me.LabelEx6.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx6.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx6.ForeColor = System.Drawing.Color.White
        Me.LabelEx6.Location = New System.Drawing.Point(441, 36)
        Me.LabelEx6.Name = "LabelEx6"
        Me.LabelEx6.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx6.TabIndex = 263
        Me.LabelEx6.Text = "発注番号"
        Me.LabelEx6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxEx1
        '
        Me.TextBoxEx1.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx1.BorderWidth = 0
        Me.TextBoxEx1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx1.FocusedMessage = "得意先コードを入力して下さい   [ダブルクリック・SPACEキー:検索]"
        Me.TextBoxEx1.FocusedMessageControl = Nothing
        Me.TextBoxEx1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx1.Guide = ""
        Me.TextBoxEx1.Location = New System.Drawing.Point(544, 36)
        Me.TextBoxEx1.MaxLength = 10
        Me.TextBoxEx1.Name = "TextBoxEx1"
        Me.TextBoxEx1.Size = New System.Drawing.Size(91, 22)
        Me.TextBoxEx1.TabIndex = 2
        Me.TextBoxEx1.Text = "AAAAAAAAAA"
        '
        'TextBoxEx2
        '
        Me.TextBoxEx2.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx2.BorderWidth = 0
        Me.TextBoxEx2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx2.FocusedMessage = Nothing
        Me.TextBoxEx2.FocusedMessageControl = Nothing
        Me.TextBoxEx2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx2.Guide = ""
        Me.TextBoxEx2.Location = New System.Drawing.Point(206, 59)
        Me.TextBoxEx2.MaxLength = 15
        Me.TextBoxEx2.Name = "TextBoxEx2"
        Me.TextBoxEx2.Size = New System.Drawing.Size(234, 22)
        Me.TextBoxEx2.TabIndex = 3
        '
        'TextBoxEx3
        '
        Me.TextBoxEx3.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx3.BorderWidth = 0
        Me.TextBoxEx3.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx3.FocusedMessage = Nothing
        Me.TextBoxEx3.FocusedMessageControl = Nothing
        Me.TextBoxEx3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx3.Guide = ""
        Me.TextBoxEx3.Location = New System.Drawing.Point(441, 59)
        Me.TextBoxEx3.MaxLength = 15
        Me.TextBoxEx3.Name = "TextBoxEx3"
        Me.TextBoxEx3.Size = New System.Drawing.Size(264, 22)
        Me.TextBoxEx3.TabIndex = 3
        '
        'ComboboxEx2
        '
        Me.ComboboxEx2.FocusedBackColor = System.Drawing.Color.Empty
        Me.ComboboxEx2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboboxEx2.FormattingEnabled = True
        Me.ComboboxEx2.Location = New System.Drawing.Point(706, 60)
        Me.ComboboxEx2.Name = "ComboboxEx2"
        Me.ComboboxEx2.Size = New System.Drawing.Size(67, 21)
        Me.ComboboxEx2.TabIndex = 276
        '
        'TextBoxEx4
        '
        Me.TextBoxEx4.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx4.BorderWidth = 0
        Me.TextBoxEx4.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx4.FocusedMessage = Nothing
        Me.TextBoxEx4.FocusedMessageControl = Nothing
        Me.TextBoxEx4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx4.Guide = ""
        Me.TextBoxEx4.Location = New System.Drawing.Point(206, 82)
        Me.TextBoxEx4.MaxLength = 15
        Me.TextBoxEx4.Name = "TextBoxEx4"
        Me.TextBoxEx4.Size = New System.Drawing.Size(234, 22)
        Me.TextBoxEx4.TabIndex = 278
        '
        'TextBoxEx5
        '
        Me.TextBoxEx5.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx5.BorderWidth = 0
        Me.TextBoxEx5.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx5.FocusedMessage = Nothing
        Me.TextBoxEx5.FocusedMessageControl = Nothing
        Me.TextBoxEx5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx5.Guide = ""
        Me.TextBoxEx5.Location = New System.Drawing.Point(116, 82)
        Me.TextBoxEx5.MaxLength = 15
        Me.TextBoxEx5.Name = "TextBoxEx5"
        Me.TextBoxEx5.Size = New System.Drawing.Size(89, 22)
        Me.TextBoxEx5.TabIndex = 277
        '
        'LabelEx7
        '
        Me.LabelEx7.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx7.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx7.ForeColor = System.Drawing.Color.White
        Me.LabelEx7.Location = New System.Drawing.Point(13, 82)
        Me.LabelEx7.Name = "LabelEx7"
        Me.LabelEx7.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx7.TabIndex = 279
        Me.LabelEx7.Text = "担当者"
        Me.LabelEx7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxEx6
        '
        Me.TextBoxEx6.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx6.BorderWidth = 0
        Me.TextBoxEx6.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx6.FocusedMessage = Nothing
        Me.TextBoxEx6.FocusedMessageControl = Nothing
        Me.TextBoxEx6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx6.Guide = ""
        Me.TextBoxEx6.Location = New System.Drawing.Point(206, 105)
        Me.TextBoxEx6.MaxLength = 15
        Me.TextBoxEx6.Name = "TextBoxEx6"
        Me.TextBoxEx6.Size = New System.Drawing.Size(234, 22)
        Me.TextBoxEx6.TabIndex = 281
        '
        'TextBoxEx7
        '
        Me.TextBoxEx7.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx7.BorderWidth = 0
        Me.TextBoxEx7.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx7.FocusedMessage = Nothing
        Me.TextBoxEx7.FocusedMessageControl = Nothing
        Me.TextBoxEx7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx7.Guide = ""
        Me.TextBoxEx7.Location = New System.Drawing.Point(116, 105)
        Me.TextBoxEx7.MaxLength = 15
        Me.TextBoxEx7.Name = "TextBoxEx7"
        Me.TextBoxEx7.Size = New System.Drawing.Size(89, 22)
        Me.TextBoxEx7.TabIndex = 280
        '
        'LabelEx8
        '
        Me.LabelEx8.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx8.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx8.ForeColor = System.Drawing.Color.White
        Me.LabelEx8.Location = New System.Drawing.Point(13, 105)
        Me.LabelEx8.Name = "LabelEx8"
        Me.LabelEx8.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx8.TabIndex = 282
        Me.LabelEx8.Text = "部門１"
        Me.LabelEx8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxEx8
        '
        Me.TextBoxEx8.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx8.BorderWidth = 0
        Me.TextBoxEx8.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx8.FocusedMessage = Nothing
        Me.TextBoxEx8.FocusedMessageControl = Nothing
        Me.TextBoxEx8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx8.Guide = ""
        Me.TextBoxEx8.Location = New System.Drawing.Point(634, 105)
        Me.TextBoxEx8.MaxLength = 15
        Me.TextBoxEx8.Name = "TextBoxEx8"
        Me.TextBoxEx8.Size = New System.Drawing.Size(264, 22)
        Me.TextBoxEx8.TabIndex = 284
        '
        'TextBoxEx9
        '
        Me.TextBoxEx9.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx9.BorderWidth = 0
        Me.TextBoxEx9.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx9.FocusedMessage = Nothing
        Me.TextBoxEx9.FocusedMessageControl = Nothing
        Me.TextBoxEx9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx9.Guide = ""
        Me.TextBoxEx9.Location = New System.Drawing.Point(544, 105)
        Me.TextBoxEx9.MaxLength = 15
        Me.TextBoxEx9.Name = "TextBoxEx9"
        Me.TextBoxEx9.Size = New System.Drawing.Size(89, 22)
        Me.TextBoxEx9.TabIndex = 283
        '
        'LabelEx9
        '
        Me.LabelEx9.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx9.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx9.ForeColor = System.Drawing.Color.White
        Me.LabelEx9.Location = New System.Drawing.Point(441, 105)
        Me.LabelEx9.Name = "LabelEx9"
        Me.LabelEx9.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx9.TabIndex = 285
        Me.LabelEx9.Text = "部門２"
        Me.LabelEx9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxEx10
        '
        Me.TextBoxEx10.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx10.BorderWidth = 0
        Me.TextBoxEx10.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx10.FocusedMessage = Nothing
        Me.TextBoxEx10.FocusedMessageControl = Nothing
        Me.TextBoxEx10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx10.Guide = ""
        Me.TextBoxEx10.Location = New System.Drawing.Point(206, 128)
        Me.TextBoxEx10.MaxLength = 15
        Me.TextBoxEx10.Name = "TextBoxEx10"
        Me.TextBoxEx10.Size = New System.Drawing.Size(234, 22)
        Me.TextBoxEx10.TabIndex = 287
        '
        'TextBoxEx11
        '
        Me.TextBoxEx11.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.TextBoxEx11.BorderWidth = 0
        Me.TextBoxEx11.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBoxEx11.FocusedMessage = Nothing
        Me.TextBoxEx11.FocusedMessageControl = Nothing
        Me.TextBoxEx11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxEx11.Guide = ""
        Me.TextBoxEx11.Location = New System.Drawing.Point(116, 128)
        Me.TextBoxEx11.MaxLength = 15
        Me.TextBoxEx11.Name = "TextBoxEx11"
        Me.TextBoxEx11.Size = New System.Drawing.Size(89, 22)
        Me.TextBoxEx11.TabIndex = 286
        '
        'LabelEx1
        '
        Me.LabelEx1.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx1.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.ForeColor = System.Drawing.Color.White
        Me.LabelEx1.Location = New System.Drawing.Point(13, 128)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx1.TabIndex = 288
        Me.LabelEx1.Text = "担当者"
        Me.LabelEx1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmShiireHattyu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1042, 656)
        Me.Controls.Add(Me.gridMeisai)
        Me.Controls.Add(Me.PanelEx3)
        Me.Controls.Add(Me.PanelEx4)
        Me.Controls.Add(Me.Panel2)
        Me.MinimumSize = New System.Drawing.Size(1050, 690)
        Me.Name = "frmShiireHattyu"
        Me.Text = "仕入・発注登録"
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.gridMeisai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEx3.ResumeLayout(False)
        Me.PanelEx4.ResumeLayout(False)
        Me.PanelEx4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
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
    Friend WithEvents gridMeisai As LorroVia.DataGridViewEx
    Friend WithEvents clmLineNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmMeiKbn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmSyoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmKoubou As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmSize1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmSize2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmMeiBikou As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PanelEx3 As LorroVia.PanelEx
    Friend WithEvents LabelEx37 As LorroVia.LabelEx
    Friend WithEvents LabelEx36 As LorroVia.LabelEx
    Friend WithEvents lblAddDate As LorroVia.LabelEx
    Friend WithEvents lblEditDate As LorroVia.LabelEx
    Friend WithEvents PanelEx4 As LorroVia.PanelEx
    Friend WithEvents LabelEx4 As LorroVia.LabelEx
    Friend WithEvents LabelEx2 As LorroVia.LabelEx
    Friend WithEvents txtItakumotoCode As LorroVia.TextBoxEx
    Friend WithEvents lblStatus As LorroVia.LabelEx
    Friend WithEvents LabelEx3 As LorroVia.LabelEx
    Friend WithEvents txtSlipNum As LorroVia.TextBoxEx
    Friend WithEvents LabelEx14 As LorroVia.LabelEx
    Friend WithEvents mtxtSlipDate As LorroVia.MaskedTextBoxEx
    Friend WithEvents txtBikou2 As LorroVia.TextBoxEx
    Friend WithEvents txtBikou1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx10 As LorroVia.LabelEx
    Friend WithEvents ComboboxEx1 As LorroVia.ComboboxEx
    Friend WithEvents TextBoxEx1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx6 As LorroVia.LabelEx
    Friend WithEvents LabelEx5 As LorroVia.LabelEx
    Friend WithEvents TextBoxEx4 As LorroVia.TextBoxEx
    Friend WithEvents TextBoxEx5 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx7 As LorroVia.LabelEx
    Friend WithEvents ComboboxEx2 As LorroVia.ComboboxEx
    Friend WithEvents TextBoxEx3 As LorroVia.TextBoxEx
    Friend WithEvents TextBoxEx2 As LorroVia.TextBoxEx
    Friend WithEvents TextBoxEx10 As LorroVia.TextBoxEx
    Friend WithEvents TextBoxEx11 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx1 As LorroVia.LabelEx
    Friend WithEvents TextBoxEx8 As LorroVia.TextBoxEx
    Friend WithEvents TextBoxEx9 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx9 As LorroVia.LabelEx
    Friend WithEvents TextBoxEx6 As LorroVia.TextBoxEx
    Friend WithEvents TextBoxEx7 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx8 As LorroVia.LabelEx
End Class
