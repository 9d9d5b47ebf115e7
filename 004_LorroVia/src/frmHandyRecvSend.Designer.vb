<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHandyRecvSend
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
        Me.lblRecv = New LorroVia.LabelEx()
        Me.clbRecv = New System.Windows.Forms.CheckedListBox()
        Me.lblSend = New LorroVia.LabelEx()
        Me.clbSend = New System.Windows.Forms.CheckedListBox()
        Me.lblResult = New LorroVia.LabelEx()
        Me.gridResult = New LorroVia.DataGridViewEx()
        CType(Me.gridResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblRecv
        '
        Me.lblRecv.AutoEllipsis = True
        Me.lblRecv.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRecv.Location = New System.Drawing.Point(12, 12)
        Me.lblRecv.Name = "lblRecv"
        Me.lblRecv.Size = New System.Drawing.Size(300, 22)
        Me.lblRecv.Text = "受信データ [F5]"
        Me.lblRecv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRecv.TabIndex = 0
        '
        'clbRecv
        '
        Me.clbRecv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clbRecv.CheckOnClick = True
        Me.clbRecv.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clbRecv.FormattingEnabled = True
        Me.clbRecv.IntegralHeight = False
        Me.clbRecv.Location = New System.Drawing.Point(12, 38)
        Me.clbRecv.Name = "clbRecv"
        Me.clbRecv.Size = New System.Drawing.Size(300, 200)
        Me.clbRecv.TabIndex = 1
        '
        'lblSend
        '
        Me.lblSend.AutoEllipsis = True
        Me.lblSend.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSend.Location = New System.Drawing.Point(12, 256)
        Me.lblSend.Name = "lblSend"
        Me.lblSend.Size = New System.Drawing.Size(300, 22)
        Me.lblSend.Text = "送信マスタ [F9]"
        Me.lblSend.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSend.TabIndex = 2
        '
        'clbSend
        '
        Me.clbSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clbSend.CheckOnClick = True
        Me.clbSend.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clbSend.FormattingEnabled = True
        Me.clbSend.IntegralHeight = False
        Me.clbSend.Location = New System.Drawing.Point(12, 282)
        Me.clbSend.Name = "clbSend"
        Me.clbSend.Size = New System.Drawing.Size(300, 200)
        Me.clbSend.TabIndex = 3
        '
        'lblResult
        '
        Me.lblResult.AutoEllipsis = True
        Me.lblResult.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult.Location = New System.Drawing.Point(324, 12)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(240, 22)
        Me.lblResult.Text = "処理結果"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblResult.TabIndex = 4
        '
        'gridResult
        '
        Me.gridResult.AllowUserToAddRows = False
        Me.gridResult.AllowUserToDeleteRows = False
        Me.gridResult.AllowUserToResizeRows = False
        Me.gridResult.AlternatingRowsDefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(241, Byte), Integer))}
        Me.gridResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridResult.BackgroundColor = System.Drawing.Color.LightGray
        Me.gridResult.ColumnHeadersDefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.BackColor = System.Drawing.Color.Navy, .ForeColor = System.Drawing.Color.White, .Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!), .Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft}
        Me.gridResult.ColumnHeadersHeight = 25
        Me.gridResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridResult.DefaultCellStyle = New System.Windows.Forms.DataGridViewCellStyle() With {.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), .BackColor = System.Drawing.SystemColors.Window, .ForeColor = System.Drawing.SystemColors.ControlText, .SelectionBackColor = System.Drawing.SystemColors.Highlight, .SelectionForeColor = System.Drawing.SystemColors.HighlightText}
        Me.gridResult.DoubleBuffered = True
        Me.gridResult.EnableHeadersVisualStyles = False
        Me.gridResult.LineNumber = True
        Me.gridResult.Location = New System.Drawing.Point(324, 38)
        Me.gridResult.MultiSelect = True
        Me.gridResult.Name = "gridResult"
        Me.gridResult.ReadOnly = True
        Me.gridResult.RowHeadersWidth = 65
        Me.gridResult.RowSelecterVisible = True
        Me.gridResult.RowTemplate.Height = 21
        Me.gridResult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridResult.Size = New System.Drawing.Size(672, 620)
        Me.gridResult.TabIndex = 5
        '
        Me.ButtonF5.Text = "受 信(&R)"
        Me.ButtonF9.Text = "送 信(&T)"
        Me.ButtonF11.Text = "クリア(&C)"
        Me.ButtonF12.Text = "終 了(&E)"
        '
        'frmHandyRecvSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.lblRecv)
        Me.Controls.Add(Me.clbRecv)
        Me.Controls.Add(Me.lblSend)
        Me.Controls.Add(Me.clbSend)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.gridResult)
        Me.Name = "frmHandyRecvSend"
        Me.Text = "ハンディデータ送受信"
        CType(Me.gridResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRecv As LorroVia.LabelEx
    Friend WithEvents clbRecv As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblSend As LorroVia.LabelEx
    Friend WithEvents clbSend As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblResult As LorroVia.LabelEx
    Friend WithEvents gridResult As LorroVia.DataGridViewEx
End Class
