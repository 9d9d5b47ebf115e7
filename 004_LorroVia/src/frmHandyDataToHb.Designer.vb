<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHandyDataToHb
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
        Me.rbUriage = New System.Windows.Forms.RadioButton()
        Me.rbShiire = New System.Windows.Forms.RadioButton()
        Me.gridList = New LorroVia.DataGridViewEx()
        CType(Me.gridList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rbUriage
        '
        Me.rbUriage.AutoSize = True
        Me.rbUriage.Checked = True
        Me.rbUriage.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbUriage.Location = New System.Drawing.Point(16, 14)
        Me.rbUriage.Name = "rbUriage"
        Me.rbUriage.TabStop = True
        Me.rbUriage.Text = "売上データ"
        Me.rbUriage.UseVisualStyleBackColor = True
        Me.rbUriage.TabIndex = 0
        '
        'rbShiire
        '
        Me.rbShiire.AutoSize = True
        Me.rbShiire.Checked = False
        Me.rbShiire.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbShiire.Location = New System.Drawing.Point(140, 14)
        Me.rbShiire.Name = "rbShiire"
        Me.rbShiire.TabStop = True
        Me.rbShiire.Text = "仕入データ"
        Me.rbShiire.UseVisualStyleBackColor = True
        Me.rbShiire.TabIndex = 1
        '
        'gridList
        '
        Me.gridList.AllowUserToAddRows = False
        Me.gridList.AllowUserToDeleteRows = False
        Me.gridList.AllowUserToResizeRows = False
        Me.gridList.AlternatingRowsDefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(241, Byte), Integer))}
        Me.gridList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridList.BackgroundColor = System.Drawing.Color.LightGray
        Me.gridList.ColumnHeadersDefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.BackColor = System.Drawing.Color.Navy, .ForeColor = System.Drawing.Color.White, .Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!), .Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft}
        Me.gridList.ColumnHeadersHeight = 25
        Me.gridList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridList.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), .BackColor = System.Drawing.SystemColors.Window, .ForeColor = System.Drawing.SystemColors.ControlText, .SelectionBackColor = System.Drawing.SystemColors.Highlight, .SelectionForeColor = System.Drawing.SystemColors.HighlightText}
        Me.gridList.DoubleBuffered = True
        Me.gridList.EnableHeadersVisualStyles = False
        Me.gridList.LineNumber = True
        Me.gridList.Location = New System.Drawing.Point(12, 44)
        Me.gridList.MultiSelect = True
        Me.gridList.Name = "gridList"
        Me.gridList.ReadOnly = True
        Me.gridList.RowHeadersWidth = 65
        Me.gridList.RowSelecterVisible = True
        Me.gridList.RowTemplate.Height = 21
        Me.gridList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridList.Size = New System.Drawing.Size(984, 614)
        Me.gridList.TabIndex = 2
        '
        Me.ButtonF8.Text = "表 示(&V)"
        Me.ButtonF9.Text = "転 送(&T)"
        Me.ButtonF12.Text = "終 了(&E)"
        '
        'frmHandyDataToHb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.rbUriage)
        Me.Controls.Add(Me.rbShiire)
        Me.Controls.Add(Me.gridList)
        Me.Name = "frmHandyDataToHb"
        Me.Text = "ハンディデータ転送"
        CType(Me.gridList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbUriage As System.Windows.Forms.RadioButton
    Friend WithEvents rbShiire As System.Windows.Forms.RadioButton
    Friend WithEvents gridList As LorroVia.DataGridViewEx
End Class
