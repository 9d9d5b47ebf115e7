<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRireki2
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRireki2))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtTelNo4 = New System.Windows.Forms.TextBox
        Me.TxtTelNo3 = New System.Windows.Forms.TextBox
        Me.TxtTelNo2 = New System.Windows.Forms.TextBox
        Me.TxtTelNo1 = New System.Windows.Forms.TextBox
        Me.TxtName4 = New System.Windows.Forms.TextBox
        Me.TxtName3 = New System.Windows.Forms.TextBox
        Me.TxtName2 = New System.Windows.Forms.TextBox
        Me.TxtName1 = New System.Windows.Forms.TextBox
        Me.TxtLine1Status = New System.Windows.Forms.TextBox
        Me.TxtLine2Status = New System.Windows.Forms.TextBox
        Me.TxtLine3Status = New System.Windows.Forms.TextBox
        Me.TxtLine4Status = New System.Windows.Forms.TextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.通信事務次官の終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TopMostToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LblLine1 = New System.Windows.Forms.Label
        Me.LblLine2 = New System.Windows.Forms.Label
        Me.LblLine3 = New System.Windows.Forms.Label
        Me.LblLine4 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmPostCd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClmAddr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 21)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "１"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 21)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 21)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 21)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtTelNo4
        '
        Me.TxtTelNo4.BackColor = System.Drawing.Color.White
        Me.TxtTelNo4.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTelNo4.Location = New System.Drawing.Point(113, 124)
        Me.TxtTelNo4.Name = "TxtTelNo4"
        Me.TxtTelNo4.ReadOnly = True
        Me.TxtTelNo4.Size = New System.Drawing.Size(124, 26)
        Me.TxtTelNo4.TabIndex = 11
        Me.TxtTelNo4.TabStop = False
        '
        'TxtTelNo3
        '
        Me.TxtTelNo3.BackColor = System.Drawing.Color.White
        Me.TxtTelNo3.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTelNo3.Location = New System.Drawing.Point(113, 93)
        Me.TxtTelNo3.Name = "TxtTelNo3"
        Me.TxtTelNo3.ReadOnly = True
        Me.TxtTelNo3.Size = New System.Drawing.Size(124, 26)
        Me.TxtTelNo3.TabIndex = 10
        Me.TxtTelNo3.TabStop = False
        '
        'TxtTelNo2
        '
        Me.TxtTelNo2.BackColor = System.Drawing.Color.White
        Me.TxtTelNo2.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTelNo2.Location = New System.Drawing.Point(113, 62)
        Me.TxtTelNo2.Name = "TxtTelNo2"
        Me.TxtTelNo2.ReadOnly = True
        Me.TxtTelNo2.Size = New System.Drawing.Size(123, 26)
        Me.TxtTelNo2.TabIndex = 9
        Me.TxtTelNo2.TabStop = False
        '
        'TxtTelNo1
        '
        Me.TxtTelNo1.BackColor = System.Drawing.Color.White
        Me.TxtTelNo1.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTelNo1.Location = New System.Drawing.Point(113, 31)
        Me.TxtTelNo1.Name = "TxtTelNo1"
        Me.TxtTelNo1.ReadOnly = True
        Me.TxtTelNo1.Size = New System.Drawing.Size(124, 26)
        Me.TxtTelNo1.TabIndex = 8
        Me.TxtTelNo1.TabStop = False
        '
        'TxtName4
        '
        Me.TxtName4.BackColor = System.Drawing.Color.White
        Me.TxtName4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtName4.Location = New System.Drawing.Point(245, 124)
        Me.TxtName4.Name = "TxtName4"
        Me.TxtName4.ReadOnly = True
        Me.TxtName4.Size = New System.Drawing.Size(254, 26)
        Me.TxtName4.TabIndex = 15
        Me.TxtName4.TabStop = False
        '
        'TxtName3
        '
        Me.TxtName3.BackColor = System.Drawing.Color.White
        Me.TxtName3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtName3.Location = New System.Drawing.Point(245, 93)
        Me.TxtName3.Name = "TxtName3"
        Me.TxtName3.ReadOnly = True
        Me.TxtName3.Size = New System.Drawing.Size(254, 26)
        Me.TxtName3.TabIndex = 14
        Me.TxtName3.TabStop = False
        '
        'TxtName2
        '
        Me.TxtName2.BackColor = System.Drawing.Color.White
        Me.TxtName2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtName2.Location = New System.Drawing.Point(245, 62)
        Me.TxtName2.Name = "TxtName2"
        Me.TxtName2.ReadOnly = True
        Me.TxtName2.Size = New System.Drawing.Size(254, 26)
        Me.TxtName2.TabIndex = 13
        Me.TxtName2.TabStop = False
        '
        'TxtName1
        '
        Me.TxtName1.BackColor = System.Drawing.Color.White
        Me.TxtName1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtName1.Location = New System.Drawing.Point(245, 31)
        Me.TxtName1.Name = "TxtName1"
        Me.TxtName1.ReadOnly = True
        Me.TxtName1.Size = New System.Drawing.Size(254, 26)
        Me.TxtName1.TabIndex = 12
        Me.TxtName1.TabStop = False
        '
        'TxtLine1Status
        '
        Me.TxtLine1Status.BackColor = System.Drawing.Color.White
        Me.TxtLine1Status.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtLine1Status.Location = New System.Drawing.Point(30, 31)
        Me.TxtLine1Status.Name = "TxtLine1Status"
        Me.TxtLine1Status.ReadOnly = True
        Me.TxtLine1Status.Size = New System.Drawing.Size(77, 26)
        Me.TxtLine1Status.TabIndex = 0
        Me.TxtLine1Status.TabStop = False
        '
        'TxtLine2Status
        '
        Me.TxtLine2Status.BackColor = System.Drawing.Color.White
        Me.TxtLine2Status.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtLine2Status.Location = New System.Drawing.Point(30, 62)
        Me.TxtLine2Status.Name = "TxtLine2Status"
        Me.TxtLine2Status.ReadOnly = True
        Me.TxtLine2Status.Size = New System.Drawing.Size(77, 26)
        Me.TxtLine2Status.TabIndex = 1
        Me.TxtLine2Status.TabStop = False
        '
        'TxtLine3Status
        '
        Me.TxtLine3Status.BackColor = System.Drawing.Color.White
        Me.TxtLine3Status.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtLine3Status.Location = New System.Drawing.Point(30, 93)
        Me.TxtLine3Status.Name = "TxtLine3Status"
        Me.TxtLine3Status.ReadOnly = True
        Me.TxtLine3Status.Size = New System.Drawing.Size(77, 26)
        Me.TxtLine3Status.TabIndex = 2
        Me.TxtLine3Status.TabStop = False
        '
        'TxtLine4Status
        '
        Me.TxtLine4Status.BackColor = System.Drawing.Color.White
        Me.TxtLine4Status.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtLine4Status.Location = New System.Drawing.Point(30, 124)
        Me.TxtLine4Status.Name = "TxtLine4Status"
        Me.TxtLine4Status.ReadOnly = True
        Me.TxtLine4Status.Size = New System.Drawing.Size(77, 26)
        Me.TxtLine4Status.TabIndex = 3
        Me.TxtLine4Status.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 370)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(937, 22)
        Me.StatusStrip1.TabIndex = 20
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.終了ToolStripMenuItem, Me.表示ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(937, 26)
        Me.MenuStrip1.TabIndex = 21
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.通信事務次官の終了ToolStripMenuItem})
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        '通信事務次官の終了ToolStripMenuItem
        '
        Me.通信事務次官の終了ToolStripMenuItem.Name = "通信事務次官の終了ToolStripMenuItem"
        Me.通信事務次官の終了ToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.通信事務次官の終了ToolStripMenuItem.Text = "通信事務次官の終了"
        '
        '表示ToolStripMenuItem
        '
        Me.表示ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TopMostToolStripMenuItem})
        Me.表示ToolStripMenuItem.Name = "表示ToolStripMenuItem"
        Me.表示ToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        Me.表示ToolStripMenuItem.Text = "表示"
        '
        'TopMostToolStripMenuItem
        '
        Me.TopMostToolStripMenuItem.Name = "TopMostToolStripMenuItem"
        Me.TopMostToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.TopMostToolStripMenuItem.Text = "最前面に表示"
        '
        'LblLine1
        '
        Me.LblLine1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLine1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblLine1.Location = New System.Drawing.Point(506, 31)
        Me.LblLine1.Name = "LblLine1"
        Me.LblLine1.Size = New System.Drawing.Size(36, 24)
        Me.LblLine1.TabIndex = 22
        Me.LblLine1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLine2
        '
        Me.LblLine2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLine2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblLine2.Location = New System.Drawing.Point(506, 62)
        Me.LblLine2.Name = "LblLine2"
        Me.LblLine2.Size = New System.Drawing.Size(36, 24)
        Me.LblLine2.TabIndex = 23
        Me.LblLine2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLine3
        '
        Me.LblLine3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLine3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblLine3.Location = New System.Drawing.Point(506, 93)
        Me.LblLine3.Name = "LblLine3"
        Me.LblLine3.Size = New System.Drawing.Size(36, 24)
        Me.LblLine3.TabIndex = 24
        Me.LblLine3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLine4
        '
        Me.LblLine4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLine4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblLine4.Location = New System.Drawing.Point(506, 124)
        Me.LblLine4.Name = "LblLine4"
        Me.LblLine4.Size = New System.Drawing.Size(36, 24)
        Me.LblLine4.TabIndex = 25
        Me.LblLine4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column6, Me.Column4, Me.ClmPostCd, Me.ClmAddr, Me.Column7})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 156)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(889, 208)
        Me.DataGridView1.TabIndex = 26
        '
        'Column1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.Format = "d"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column1.HeaderText = "日付"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 90
        '
        'Column2
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.Format = "t"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column2.HeaderText = "時刻"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column3.HeaderText = "着信番号"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column6
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column6.HeaderText = "区分"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 70
        '
        'Column4
        '
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column4.HeaderText = "氏名"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 200
        '
        'ClmPostCd
        '
        Me.ClmPostCd.HeaderText = "郵便番号"
        Me.ClmPostCd.Name = "ClmPostCd"
        Me.ClmPostCd.ReadOnly = True
        '
        'ClmAddr
        '
        Me.ClmAddr.FillWeight = 200.0!
        Me.ClmAddr.HeaderText = "住所"
        Me.ClmAddr.Name = "ClmAddr"
        Me.ClmAddr.ReadOnly = True
        Me.ClmAddr.Width = 200
        '
        'Column7
        '
        Me.Column7.HeaderText = "kubun"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 40
        '
        'FormRireki2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(937, 392)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.LblLine4)
        Me.Controls.Add(Me.LblLine3)
        Me.Controls.Add(Me.LblLine2)
        Me.Controls.Add(Me.LblLine1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.TxtName4)
        Me.Controls.Add(Me.TxtName3)
        Me.Controls.Add(Me.TxtName2)
        Me.Controls.Add(Me.TxtName1)
        Me.Controls.Add(Me.TxtTelNo4)
        Me.Controls.Add(Me.TxtTelNo3)
        Me.Controls.Add(Me.TxtTelNo2)
        Me.Controls.Add(Me.TxtTelNo1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtLine4Status)
        Me.Controls.Add(Me.TxtLine3Status)
        Me.Controls.Add(Me.TxtLine2Status)
        Me.Controls.Add(Me.TxtLine1Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormRireki2"
        Me.Text = "着信履歴"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtTelNo4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtTelNo3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtTelNo2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtTelNo1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtName4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtName3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtName2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtName1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtLine1Status As System.Windows.Forms.TextBox
    Friend WithEvents TxtLine2Status As System.Windows.Forms.TextBox
    Friend WithEvents TxtLine3Status As System.Windows.Forms.TextBox
    Friend WithEvents TxtLine4Status As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TopMostToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblLine1 As System.Windows.Forms.Label
    Friend WithEvents LblLine2 As System.Windows.Forms.Label
    Friend WithEvents LblLine3 As System.Windows.Forms.Label
    Friend WithEvents LblLine4 As System.Windows.Forms.Label
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通信事務次官の終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmPostCd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClmAddr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
