<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHbLogin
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.PanelEx1 = New LorroVia.PanelEx
        Me.txtPassword = New LorroVia.TextBoxEx
        Me.txtUserName = New LorroVia.TextBoxEx
        Me.LabelEx14 = New LorroVia.LabelEx
        Me.LabelEx10 = New LorroVia.LabelEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(226, 144)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(145, 144)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "O K"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'PanelEx1
        '
        Me.PanelEx1.BorderStyle = LorroVia.BorderStyle.Solid
        Me.PanelEx1.Controls.Add(Me.txtPassword)
        Me.PanelEx1.Controls.Add(Me.txtUserName)
        Me.PanelEx1.Controls.Add(Me.LabelEx14)
        Me.PanelEx1.Controls.Add(Me.LabelEx10)
        Me.PanelEx1.Controls.Add(Me.Label1)
        Me.PanelEx1.Curvature = 15
        Me.PanelEx1.Location = New System.Drawing.Point(12, 12)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(289, 124)
        Me.PanelEx1.TabIndex = 0
        '
        'txtPassword
        '
        Me.txtPassword.BorderWidth = 0
        Me.txtPassword.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPassword.FocusedMessage = Nothing
        Me.txtPassword.FocusedMessageControl = Nothing
        Me.txtPassword.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPassword.Guide = ""
        Me.txtPassword.Location = New System.Drawing.Point(122, 77)
        Me.txtPassword.MaxLength = 100
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(148, 22)
        Me.txtPassword.TabIndex = 1
        '
        'txtUserName
        '
        Me.txtUserName.BorderWidth = 0
        Me.txtUserName.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtUserName.FocusedMessage = Nothing
        Me.txtUserName.FocusedMessageControl = Nothing
        Me.txtUserName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtUserName.Guide = ""
        Me.txtUserName.Location = New System.Drawing.Point(122, 46)
        Me.txtUserName.MaxLength = 100
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(148, 22)
        Me.txtUserName.TabIndex = 0
        '
        'LabelEx14
        '
        Me.LabelEx14.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx14.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx14.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx14.ForeColor = System.Drawing.Color.White
        Me.LabelEx14.Location = New System.Drawing.Point(20, 77)
        Me.LabelEx14.Name = "LabelEx14"
        Me.LabelEx14.Size = New System.Drawing.Size(99, 22)
        Me.LabelEx14.TabIndex = 138
        Me.LabelEx14.Text = "パスワード"
        Me.LabelEx14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx10
        '
        Me.LabelEx10.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx10.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx10.ForeColor = System.Drawing.Color.White
        Me.LabelEx10.Location = New System.Drawing.Point(20, 46)
        Me.LabelEx10.Name = "LabelEx10"
        Me.LabelEx10.Size = New System.Drawing.Size(99, 22)
        Me.LabelEx10.TabIndex = 137
        Me.LabelEx10.Text = "ユーザー名"
        Me.LabelEx10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "販売大臣のログイン情報を入力して下さい。"
        '
        'frmHbLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(313, 177)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.PanelEx1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHbLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "販売大臣ログイン情報入力"
        Me.PanelEx1.ResumeLayout(False)
        Me.PanelEx1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelEx1 As LorroVia.PanelEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents LabelEx14 As LorroVia.LabelEx
    Friend WithEvents LabelEx10 As LorroVia.LabelEx
    Friend WithEvents txtPassword As LorroVia.TextBoxEx
    Friend WithEvents txtUserName As LorroVia.TextBoxEx
End Class
