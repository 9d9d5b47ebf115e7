<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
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
        Me.MenuPanel1 = New LorroVia.MenuPanel()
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnMenu5 = New LorroVia.RoundButton()
        Me.btnMenu4 = New LorroVia.RoundButton()
        Me.btnMenu7 = New LorroVia.RoundButton()
        Me.btnMenu8 = New LorroVia.RoundButton()
        Me.btnMenu6 = New LorroVia.RoundButton()
        Me.btnMenu3 = New LorroVia.RoundButton()
        Me.btnMenu9 = New LorroVia.RoundButton()
        Me.btnMenu10 = New LorroVia.RoundButton()
        Me.btnMenu2 = New LorroVia.RoundButton()
        Me.btnMenu1 = New LorroVia.RoundButton()
        Me.lblTitle = New LorroVia.GradationLabel()
        Me.MenuPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuPanel1
        '
        Me.MenuPanel1.BackColor1 = System.Drawing.Color.LightGray
        Me.MenuPanel1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MenuPanel1.Controls.Add(Me.Panel1)
        Me.MenuPanel1.Controls.Add(Me.Panel2)
        Me.MenuPanel1.Controls.Add(Me.lblTitle)
        Me.MenuPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MenuPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MenuPanel1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.MenuPanel1.Location = New System.Drawing.Point(0, 0)
        Me.MenuPanel1.Name = "MenuPanel1"
        Me.MenuPanel1.Size = New System.Drawing.Size(1042, 659)
        Me.MenuPanel1.TabIndex = 2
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
        Me.Panel1.TabIndex = 157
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
        Me.ButtonF4.Text = " "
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
        Me.ButtonF3.Text = " "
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
        Me.ButtonF2.Text = " "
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
        Me.ButtonF1.Text = " "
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
        Me.ButtonF11.Text = " "
        Me.ButtonF11.UseVisualStyleBackColor = False
        '
        'ButtonF12
        '
        Me.ButtonF12.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF12.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF12.Location = New System.Drawing.Point(241, 1)
        Me.ButtonF12.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF12.Name = "ButtonF12"
        Me.ButtonF12.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF12.TabIndex = 3
        Me.ButtonF12.TabStop = False
        Me.ButtonF12.Tag = "12"
        Me.ButtonF12.Text = "終 了(&E)"
        Me.ButtonF12.UseVisualStyleBackColor = False
        '
        'ButtonF9
        '
        Me.ButtonF9.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonF9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonF9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF9.Location = New System.Drawing.Point(1, 1)
        Me.ButtonF9.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF9.Name = "ButtonF9"
        Me.ButtonF9.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF9.TabIndex = 0
        Me.ButtonF9.TabStop = False
        Me.ButtonF9.Tag = "9"
        Me.ButtonF9.Text = "最小化(&S)"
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
        Me.ButtonF10.Text = " "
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
        Me.ButtonF8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.ButtonF8.Location = New System.Drawing.Point(241, 1)
        Me.ButtonF8.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonF8.Name = "ButtonF8"
        Me.ButtonF8.Size = New System.Drawing.Size(78, 43)
        Me.ButtonF8.TabIndex = 3
        Me.ButtonF8.TabStop = False
        Me.ButtonF8.Tag = "8"
        Me.ButtonF8.Text = " "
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
        Me.ButtonF5.Text = " "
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
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Location = New System.Drawing.Point(26, 66)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(991, 504)
        Me.Panel2.TabIndex = 156
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu5, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu4, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu7, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu8, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu6, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu9, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu10, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnMenu1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(64, 25)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.2!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.2!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.2!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.2!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.2!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(859, 450)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'btnMenu5
        '
        Me.btnMenu5.BackColor = System.Drawing.Color.White
        Me.btnMenu5.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu5.ButtonText = "5"
        Me.btnMenu5.CornerR = 5
        Me.btnMenu5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu5.FlameBorderWidth = 18
        Me.btnMenu5.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu5.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu5.Location = New System.Drawing.Point(3, 363)
        Me.btnMenu5.Name = "btnMenu5"
        Me.btnMenu5.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu5.ShadowSize = 1
        Me.btnMenu5.Size = New System.Drawing.Size(414, 84)
        Me.btnMenu5.StatusMessage = Nothing
        Me.btnMenu5.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu5.TabIndex = 11
        Me.btnMenu5.Tag = "5"
        Me.btnMenu5.Text = "5"
        Me.btnMenu5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenu4
        '
        Me.btnMenu4.BackColor = System.Drawing.Color.White
        Me.btnMenu4.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu4.ButtonText = "4"
        Me.btnMenu4.CornerR = 5
        Me.btnMenu4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu4.FlameBorderWidth = 18
        Me.btnMenu4.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu4.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu4.Location = New System.Drawing.Point(3, 273)
        Me.btnMenu4.Name = "btnMenu4"
        Me.btnMenu4.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu4.ShadowSize = 1
        Me.btnMenu4.Size = New System.Drawing.Size(414, 80)
        Me.btnMenu4.StatusMessage = Nothing
        Me.btnMenu4.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu4.TabIndex = 3
        Me.btnMenu4.Tag = "4"
        Me.btnMenu4.Text = "4"
        Me.btnMenu4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenu7
        '
        Me.btnMenu7.BackColor = System.Drawing.Color.White
        Me.btnMenu7.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu7.ButtonText = "7"
        Me.btnMenu7.CornerR = 5
        Me.btnMenu7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu7.FlameBorderWidth = 18
        Me.btnMenu7.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu7.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu7.Location = New System.Drawing.Point(440, 93)
        Me.btnMenu7.Name = "btnMenu7"
        Me.btnMenu7.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu7.ShadowSize = 1
        Me.btnMenu7.Size = New System.Drawing.Size(416, 80)
        Me.btnMenu7.StatusMessage = Nothing
        Me.btnMenu7.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu7.TabIndex = 5
        Me.btnMenu7.Tag = "7"
        Me.btnMenu7.Text = "7"
        Me.btnMenu7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenu8
        '
        Me.btnMenu8.BackColor = System.Drawing.Color.White
        Me.btnMenu8.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu8.ButtonText = "8"
        Me.btnMenu8.CornerR = 5
        Me.btnMenu8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu8.FlameBorderWidth = 18
        Me.btnMenu8.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu8.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu8.Location = New System.Drawing.Point(440, 183)
        Me.btnMenu8.Name = "btnMenu8"
        Me.btnMenu8.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu8.ShadowSize = 1
        Me.btnMenu8.Size = New System.Drawing.Size(416, 80)
        Me.btnMenu8.StatusMessage = Nothing
        Me.btnMenu8.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu8.TabIndex = 6
        Me.btnMenu8.Tag = "8"
        Me.btnMenu8.Text = "8"
        Me.btnMenu8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenu6
        '
        Me.btnMenu6.BackColor = System.Drawing.Color.White
        Me.btnMenu6.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu6.ButtonText = "6"
        Me.btnMenu6.CornerR = 5
        Me.btnMenu6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu6.FlameBorderWidth = 18
        Me.btnMenu6.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu6.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu6.Location = New System.Drawing.Point(440, 3)
        Me.btnMenu6.Name = "btnMenu6"
        Me.btnMenu6.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu6.ShadowSize = 1
        Me.btnMenu6.Size = New System.Drawing.Size(416, 80)
        Me.btnMenu6.StatusMessage = Nothing
        Me.btnMenu6.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu6.TabIndex = 9
        Me.btnMenu6.Tag = "6"
        Me.btnMenu6.Text = "6"
        Me.btnMenu6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenu3
        '
        Me.btnMenu3.BackColor = System.Drawing.Color.White
        Me.btnMenu3.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu3.ButtonText = "3"
        Me.btnMenu3.CornerR = 5
        Me.btnMenu3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu3.FlameBorderWidth = 18
        Me.btnMenu3.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu3.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu3.Location = New System.Drawing.Point(3, 183)
        Me.btnMenu3.Name = "btnMenu3"
        Me.btnMenu3.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu3.ShadowSize = 1
        Me.btnMenu3.Size = New System.Drawing.Size(414, 80)
        Me.btnMenu3.StatusMessage = Nothing
        Me.btnMenu3.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu3.TabIndex = 2
        Me.btnMenu3.Tag = "3"
        Me.btnMenu3.Text = "3"
        Me.btnMenu3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenu9
        '
        Me.btnMenu9.BackColor = System.Drawing.Color.White
        Me.btnMenu9.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu9.ButtonText = "9"
        Me.btnMenu9.CornerR = 5
        Me.btnMenu9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu9.FlameBorderWidth = 18
        Me.btnMenu9.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu9.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu9.Location = New System.Drawing.Point(440, 273)
        Me.btnMenu9.Name = "btnMenu9"
        Me.btnMenu9.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu9.ShadowSize = 1
        Me.btnMenu9.Size = New System.Drawing.Size(416, 80)
        Me.btnMenu9.StatusMessage = Nothing
        Me.btnMenu9.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu9.TabIndex = 4
        Me.btnMenu9.Tag = "9"
        Me.btnMenu9.Text = "9"
        Me.btnMenu9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenu10
        '
        Me.btnMenu10.BackColor = System.Drawing.Color.White
        Me.btnMenu10.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu10.ButtonText = "10"
        Me.btnMenu10.CornerR = 5
        Me.btnMenu10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu10.FlameBorderWidth = 18
        Me.btnMenu10.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu10.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu10.Location = New System.Drawing.Point(440, 363)
        Me.btnMenu10.Name = "btnMenu10"
        Me.btnMenu10.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu10.ShadowSize = 1
        Me.btnMenu10.Size = New System.Drawing.Size(416, 84)
        Me.btnMenu10.StatusMessage = Nothing
        Me.btnMenu10.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu10.TabIndex = 10
        Me.btnMenu10.Tag = "10"
        Me.btnMenu10.Text = "10"
        Me.btnMenu10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenu2
        '
        Me.btnMenu2.BackColor = System.Drawing.Color.White
        Me.btnMenu2.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu2.ButtonText = "2"
        Me.btnMenu2.CornerR = 5
        Me.btnMenu2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu2.FlameBorderWidth = 18
        Me.btnMenu2.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu2.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu2.Location = New System.Drawing.Point(3, 93)
        Me.btnMenu2.Name = "btnMenu2"
        Me.btnMenu2.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu2.ShadowSize = 1
        Me.btnMenu2.Size = New System.Drawing.Size(414, 80)
        Me.btnMenu2.StatusMessage = Nothing
        Me.btnMenu2.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu2.TabIndex = 1
        Me.btnMenu2.Tag = "2"
        Me.btnMenu2.Text = "2"
        Me.btnMenu2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMenu1
        '
        Me.btnMenu1.BackColor = System.Drawing.Color.White
        Me.btnMenu1.BorderColor = System.Drawing.Color.Blue
        Me.btnMenu1.ButtonText = "1"
        Me.btnMenu1.CornerR = 5
        Me.btnMenu1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMenu1.FlameBorderWidth = 18
        Me.btnMenu1.Font = New System.Drawing.Font("ＭＳ ゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMenu1.HighLightColor = System.Drawing.Color.WhiteSmoke
        Me.btnMenu1.Location = New System.Drawing.Point(3, 3)
        Me.btnMenu1.Name = "btnMenu1"
        Me.btnMenu1.Padding = New System.Windows.Forms.Padding(3)
        Me.btnMenu1.ShadowSize = 1
        Me.btnMenu1.Size = New System.Drawing.Size(414, 80)
        Me.btnMenu1.StatusMessage = Nothing
        Me.btnMenu1.SurfaceColor = System.Drawing.Color.LightGray
        Me.btnMenu1.TabIndex = 12
        Me.btnMenu1.Tag = "1"
        Me.btnMenu1.Text = "1"
        Me.btnMenu1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Lavender
        Me.lblTitle.BackColor2 = System.Drawing.Color.White
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.EdgeColor = System.Drawing.Color.Gainsboro
        Me.lblTitle.EdgeLineWidth = 3
        Me.lblTitle.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1042, 40)
        Me.lblTitle.TabIndex = 155
        Me.lblTitle.Text = "メインメニュー"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1042, 659)
        Me.Controls.Add(Me.MenuPanel1)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1050, 690)
        Me.Name = "frmMenu"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "メインメニュー"
        Me.MenuPanel1.ResumeLayout(False)
        Me.MenuPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuPanel1 As LorroVia.MenuPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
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
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnMenu5 As LorroVia.RoundButton
    Friend WithEvents btnMenu4 As LorroVia.RoundButton
    Friend WithEvents btnMenu7 As LorroVia.RoundButton
    Friend WithEvents btnMenu8 As LorroVia.RoundButton
    Friend WithEvents btnMenu6 As LorroVia.RoundButton
    Friend WithEvents btnMenu2 As LorroVia.RoundButton
    Friend WithEvents btnMenu3 As LorroVia.RoundButton
    Friend WithEvents btnMenu9 As LorroVia.RoundButton
    Friend WithEvents btnMenu10 As LorroVia.RoundButton
    Friend WithEvents btnMenu1 As LorroVia.RoundButton
    Friend WithEvents lblTitle As LorroVia.GradationLabel
End Class
