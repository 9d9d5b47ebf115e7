<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAppMode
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnNormal = New LorroVia.RoundButton()
        Me.btnDemo = New LorroVia.RoundButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnNormal)
        Me.Panel1.Controls.Add(Me.btnDemo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(333, 162)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(62, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(207, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "初期設定をどちらで行うか選択して下さい。"
        '
        'btnNormal
        '
        Me.btnNormal.BackColor = System.Drawing.Color.Transparent
        Me.btnNormal.BorderColor = System.Drawing.Color.GreenYellow
        Me.btnNormal.ButtonText = "通　常"
        Me.btnNormal.CornerR = 5
        Me.btnNormal.FlameBorderWidth = 5
        Me.btnNormal.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNormal.HighLightColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnNormal.Location = New System.Drawing.Point(40, 38)
        Me.btnNormal.Name = "btnNormal"
        Me.btnNormal.Padding = New System.Windows.Forms.Padding(2)
        Me.btnNormal.ShadowSize = 0
        Me.btnNormal.Size = New System.Drawing.Size(108, 37)
        Me.btnNormal.StatusMessage = Nothing
        Me.btnNormal.SurfaceColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnNormal.TabIndex = 2
        Me.btnNormal.Text = "通　常"
        Me.btnNormal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDemo
        '
        Me.btnDemo.BackColor = System.Drawing.Color.Transparent
        Me.btnDemo.BorderColor = System.Drawing.Color.GreenYellow
        Me.btnDemo.ButtonText = "デモ試用"
        Me.btnDemo.CornerR = 5
        Me.btnDemo.FlameBorderWidth = 5
        Me.btnDemo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDemo.HighLightColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnDemo.Location = New System.Drawing.Point(183, 38)
        Me.btnDemo.Name = "btnDemo"
        Me.btnDemo.Padding = New System.Windows.Forms.Padding(2)
        Me.btnDemo.ShadowSize = 0
        Me.btnDemo.Size = New System.Drawing.Size(108, 37)
        Me.btnDemo.StatusMessage = Nothing
        Me.btnDemo.SurfaceColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnDemo.TabIndex = 3
        Me.btnDemo.Text = "デモ試用"
        Me.btnDemo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAppMode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(333, 162)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAppMode"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAppMode"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnNormal As LorroVia.RoundButton
    Friend WithEvents btnDemo As LorroVia.RoundButton
End Class
