<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKanrenSelect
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
        Me.BtnTokuisaki = New System.Windows.Forms.Button
        Me.BtnShiire = New System.Windows.Forms.Button
        Me.BtnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'BtnTokuisaki
        '
        Me.BtnTokuisaki.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnTokuisaki.Location = New System.Drawing.Point(24, 12)
        Me.BtnTokuisaki.Name = "BtnTokuisaki"
        Me.BtnTokuisaki.Size = New System.Drawing.Size(192, 53)
        Me.BtnTokuisaki.TabIndex = 0
        Me.BtnTokuisaki.Text = "得意先と関連付け"
        Me.BtnTokuisaki.UseVisualStyleBackColor = True
        '
        'BtnShiire
        '
        Me.BtnShiire.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnShiire.Location = New System.Drawing.Point(24, 88)
        Me.BtnShiire.Name = "BtnShiire"
        Me.BtnShiire.Size = New System.Drawing.Size(192, 53)
        Me.BtnShiire.TabIndex = 1
        Me.BtnShiire.Text = "仕入先と関連付け"
        Me.BtnShiire.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnClose.Location = New System.Drawing.Point(64, 151)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(117, 30)
        Me.BtnClose.TabIndex = 2
        Me.BtnClose.Text = "戻る"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'FormKanrenSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(240, 193)
        Me.ControlBox = False
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnShiire)
        Me.Controls.Add(Me.BtnTokuisaki)
        Me.Name = "FormKanrenSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "関連付け先選択"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnTokuisaki As System.Windows.Forms.Button
    Friend WithEvents BtnShiire As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
End Class
