<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Barcode
    Inherits frmFuncBase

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
        Me.lblCode = New LorroVia.LabelEx()
        Me.txtCode = New LorroVia.TextBoxEx()
        Me.gridBarcode = New LorroVia.DataGridViewEx()
        CType(Me.gridBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCode
        '
        Me.lblCode.AutoEllipsis = True
        Me.lblCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCode.Location = New System.Drawing.Point(12, 16)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(90, 22)
        Me.lblCode.Text = "商品コード"
        Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCode.TabIndex = 0
        '
        'txtCode
        '
        Me.txtCode.BorderWidth = 0
        Me.txtCode.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCode.FocusedMessage = "商品コードまたはJANを入力（読み取り）して下さい"
        Me.txtCode.FocusedMessageControl = Nothing
        Me.txtCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCode.Guide = ""
        Me.txtCode.Location = New System.Drawing.Point(108, 16)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(200, 22)
        Me.txtCode.TabIndex = 1
        '
        'gridBarcode
        '
        Me.gridBarcode.AllowUserToAddRows = False
        Me.gridBarcode.AllowUserToDeleteRows = False
        Me.gridBarcode.AllowUserToResizeRows = False
        Me.gridBarcode.AlternatingRowsDefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(241, Byte), Integer))}
        Me.gridBarcode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridBarcode.BackgroundColor = System.Drawing.Color.LightGray
        Me.gridBarcode.ColumnHeadersDefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.BackColor = System.Drawing.Color.Navy, .ForeColor = System.Drawing.Color.White, .Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!), .Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft}
        Me.gridBarcode.ColumnHeadersHeight = 25
        Me.gridBarcode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridBarcode.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), .BackColor = System.Drawing.SystemColors.Window, .ForeColor = System.Drawing.SystemColors.ControlText, .SelectionBackColor = System.Drawing.SystemColors.Highlight, .SelectionForeColor = System.Drawing.SystemColors.HighlightText}
        Me.gridBarcode.DoubleBuffered = True
        Me.gridBarcode.EnableHeadersVisualStyles = False
        Me.gridBarcode.LineNumber = True
        Me.gridBarcode.Location = New System.Drawing.Point(12, 48)
        Me.gridBarcode.MultiSelect = False
        Me.gridBarcode.Name = "gridBarcode"
        Me.gridBarcode.ReadOnly = False
        Me.gridBarcode.RowHeadersWidth = 65
        Me.gridBarcode.RowSelecterVisible = True
        Me.gridBarcode.RowTemplate.Height = 21
        Me.gridBarcode.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridBarcode.Size = New System.Drawing.Size(984, 610)
        Me.gridBarcode.TabIndex = 2
        '
        Me.ButtonF1.Text = "発 行(&P)"
        Me.ButtonF3.Text = "読 取(&R)"
        Me.ButtonF10.Text = "削 除(&D)"
        Me.ButtonF11.Text = "クリア(&C)"
        Me.ButtonF12.Text = "終 了(&E)"
        '
        'F_Barcode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.gridBarcode)
        Me.Name = "F_Barcode"
        Me.Text = "バーコード発行"
        CType(Me.gridBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCode As LorroVia.LabelEx
    Friend WithEvents txtCode As LorroVia.TextBoxEx
    Friend WithEvents gridBarcode As LorroVia.DataGridViewEx
End Class
