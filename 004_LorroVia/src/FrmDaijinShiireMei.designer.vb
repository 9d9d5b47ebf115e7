<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDaijinShiireMei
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDaijinShiireMei))
        Me.gridMeisai = New LorroVia.DataGridViewEx
        Me.clmLineNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmMeiKbn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmSyoNm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmSuryo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmUnit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmTanka = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmKingaku = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmMeiBikou = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmBcPrt = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ClmUnitId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BtnClose = New System.Windows.Forms.Button
        Me.BtnBc = New System.Windows.Forms.Button
        CType(Me.gridMeisai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.gridMeisai.Location = New System.Drawing.Point(1, 21)
        Me.gridMeisai.MultiSelect = False
        Me.gridMeisai.Name = "gridMeisai"
        Me.gridMeisai.RowHeadersVisible = False
        Me.gridMeisai.RowHeadersWidth = 55
        Me.gridMeisai.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridMeisai.RowSelecterVisible = False
        Me.gridMeisai.RowTemplate.Height = 25
        Me.gridMeisai.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridMeisai.Size = New System.Drawing.Size(1039, 384)
        Me.gridMeisai.TabIndex = 21
        '
        'clmLineNo
        '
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
        Me.clmMeiKbn.Frozen = True
        Me.clmMeiKbn.HeaderText = "種"
        Me.clmMeiKbn.MaxInputLength = 1
        Me.clmMeiKbn.Name = "clmMeiKbn"
        Me.clmMeiKbn.ReadOnly = True
        Me.clmMeiKbn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmMeiKbn.Width = 30
        '
        'clmCode
        '
        Me.clmCode.Frozen = True
        Me.clmCode.HeaderText = "商品コード"
        Me.clmCode.MaxInputLength = 13
        Me.clmCode.Name = "clmCode"
        Me.clmCode.ReadOnly = True
        Me.clmCode.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmCode.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmCode.Width = 120
        '
        'clmSyoNm
        '
        Me.clmSyoNm.Frozen = True
        Me.clmSyoNm.HeaderText = "商品名"
        Me.clmSyoNm.Name = "clmSyoNm"
        Me.clmSyoNm.ReadOnly = True
        Me.clmSyoNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmSyoNm.Width = 260
        '
        'clmSuryo
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.clmSuryo.DefaultCellStyle = DataGridViewCellStyle5
        Me.clmSuryo.Frozen = True
        Me.clmSuryo.HeaderText = "数量"
        Me.clmSuryo.MaxInputLength = 9
        Me.clmSuryo.Name = "clmSuryo"
        Me.clmSuryo.ReadOnly = True
        Me.clmSuryo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmSuryo.Width = 60
        '
        'clmUnit
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N0"
        Me.clmUnit.DefaultCellStyle = DataGridViewCellStyle6
        Me.clmUnit.Frozen = True
        Me.clmUnit.HeaderText = "単位"
        Me.clmUnit.Name = "clmUnit"
        Me.clmUnit.ReadOnly = True
        Me.clmUnit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmUnit.Width = 50
        '
        'clmTanka
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.clmTanka.DefaultCellStyle = DataGridViewCellStyle7
        Me.clmTanka.Frozen = True
        Me.clmTanka.HeaderText = "単 価"
        Me.clmTanka.Name = "clmTanka"
        Me.clmTanka.ReadOnly = True
        Me.clmTanka.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmTanka.Width = 80
        '
        'clmKingaku
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N0"
        Me.clmKingaku.DefaultCellStyle = DataGridViewCellStyle8
        Me.clmKingaku.Frozen = True
        Me.clmKingaku.HeaderText = "金 額"
        Me.clmKingaku.MaxInputLength = 9
        Me.clmKingaku.Name = "clmKingaku"
        Me.clmKingaku.ReadOnly = True
        Me.clmKingaku.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmKingaku.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmKingaku.Width = 80
        '
        'clmMeiBikou
        '
        Me.clmMeiBikou.Frozen = True
        Me.clmMeiBikou.HeaderText = "備　考"
        Me.clmMeiBikou.Name = "clmMeiBikou"
        Me.clmMeiBikou.ReadOnly = True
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
        Me.ClmUnitId.FillWeight = 60.0!
        Me.ClmUnitId.Frozen = True
        Me.ClmUnitId.HeaderText = "単位ID"
        Me.ClmUnitId.Name = "ClmUnitId"
        Me.ClmUnitId.ReadOnly = True
        Me.ClmUnitId.Width = 65
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnClose.Location = New System.Drawing.Point(893, 435)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(107, 34)
        Me.BtnClose.TabIndex = 22
        Me.BtnClose.Text = "戻る"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'BtnBc
        '
        Me.BtnBc.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnBc.Location = New System.Drawing.Point(732, 435)
        Me.BtnBc.Name = "BtnBc"
        Me.BtnBc.Size = New System.Drawing.Size(131, 33)
        Me.BtnBc.TabIndex = 23
        Me.BtnBc.Text = "バーコード発行"
        Me.BtnBc.UseVisualStyleBackColor = True
        '
        'FrmDaijinHatcyuuMei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1041, 501)
        Me.Controls.Add(Me.BtnBc)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.gridMeisai)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDaijinHatcyuuMei"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "大臣発注伝票明細表示"
        CType(Me.gridMeisai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridMeisai As LorroVia.DataGridViewEx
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
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents BtnBc As System.Windows.Forms.Button
End Class
