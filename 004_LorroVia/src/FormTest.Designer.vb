<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTest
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTest))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.BtnDisconn1 = New System.Windows.Forms.Button
        Me.BtnConnect1 = New System.Windows.Forms.Button
        Me.BtnRing1 = New System.Windows.Forms.Button
        Me.TxtTel1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtTel2 = New System.Windows.Forms.TextBox
        Me.BtnDisconn2 = New System.Windows.Forms.Button
        Me.BtnConnect2 = New System.Windows.Forms.Button
        Me.BtnRing2 = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtTel3 = New System.Windows.Forms.TextBox
        Me.BtnDisconn3 = New System.Windows.Forms.Button
        Me.BtnConnect3 = New System.Windows.Forms.Button
        Me.BtnRing3 = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtTel4 = New System.Windows.Forms.TextBox
        Me.BtnDisconn4 = New System.Windows.Forms.Button
        Me.BtnConnect4 = New System.Windows.Forms.Button
        Me.BtnRing4 = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnPreset1 = New System.Windows.Forms.Button
        Me.BtnPreset2 = New System.Windows.Forms.Button
        Me.BtnPreset3 = New System.Windows.Forms.Button
        Me.BtnPreset4 = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.BtnPreset1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TxtTel1)
        Me.Panel1.Controls.Add(Me.BtnDisconn1)
        Me.Panel1.Controls.Add(Me.BtnConnect1)
        Me.Panel1.Controls.Add(Me.BtnRing1)
        Me.Panel1.Location = New System.Drawing.Point(1, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(476, 76)
        Me.Panel1.TabIndex = 3
        '
        'BtnDisconn1
        '
        Me.BtnDisconn1.Location = New System.Drawing.Point(344, 6)
        Me.BtnDisconn1.Name = "BtnDisconn1"
        Me.BtnDisconn1.Size = New System.Drawing.Size(98, 29)
        Me.BtnDisconn1.TabIndex = 5
        Me.BtnDisconn1.Text = "電話を切る"
        Me.ToolTip1.SetToolTip(Me.BtnDisconn1, "通話が終わったと想定してボタンを押します")
        Me.BtnDisconn1.UseVisualStyleBackColor = True
        '
        'BtnConnect1
        '
        Me.BtnConnect1.Location = New System.Drawing.Point(230, 6)
        Me.BtnConnect1.Name = "BtnConnect1"
        Me.BtnConnect1.Size = New System.Drawing.Size(108, 29)
        Me.BtnConnect1.TabIndex = 4
        Me.BtnConnect1.Text = "受話器を取る"
        Me.ToolTip1.SetToolTip(Me.BtnConnect1, "連動する電話機の受話器を取ったと想定してボタンを押します")
        Me.BtnConnect1.UseVisualStyleBackColor = True
        '
        'BtnRing1
        '
        Me.BtnRing1.Location = New System.Drawing.Point(85, 6)
        Me.BtnRing1.Name = "BtnRing1"
        Me.BtnRing1.Size = New System.Drawing.Size(139, 29)
        Me.BtnRing1.TabIndex = 3
        Me.BtnRing1.Text = "相手より電話がかかる"
        Me.ToolTip1.SetToolTip(Me.BtnRing1, "相手から電話が掛かってきたと想定してボタンを押します")
        Me.BtnRing1.UseVisualStyleBackColor = True
        '
        'TxtTel1
        '
        Me.TxtTel1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTel1.Location = New System.Drawing.Point(87, 45)
        Me.TxtTel1.Name = "TxtTel1"
        Me.TxtTel1.Size = New System.Drawing.Size(136, 23)
        Me.TxtTel1.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TxtTel1, "電話番号を入力します")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "回線１"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.Controls.Add(Me.BtnPreset2)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TxtTel2)
        Me.Panel2.Controls.Add(Me.BtnDisconn2)
        Me.Panel2.Controls.Add(Me.BtnConnect2)
        Me.Panel2.Controls.Add(Me.BtnRing2)
        Me.Panel2.Location = New System.Drawing.Point(1, 76)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(476, 76)
        Me.Panel2.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "回線２"
        '
        'TxtTel2
        '
        Me.TxtTel2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTel2.Location = New System.Drawing.Point(87, 45)
        Me.TxtTel2.Name = "TxtTel2"
        Me.TxtTel2.Size = New System.Drawing.Size(136, 23)
        Me.TxtTel2.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TxtTel2, "電話番号を入力します")
        '
        'BtnDisconn2
        '
        Me.BtnDisconn2.Location = New System.Drawing.Point(344, 6)
        Me.BtnDisconn2.Name = "BtnDisconn2"
        Me.BtnDisconn2.Size = New System.Drawing.Size(98, 29)
        Me.BtnDisconn2.TabIndex = 5
        Me.BtnDisconn2.Text = "電話を切る"
        Me.ToolTip1.SetToolTip(Me.BtnDisconn2, "通話が終わったと想定してボタンを押します")
        Me.BtnDisconn2.UseVisualStyleBackColor = True
        '
        'BtnConnect2
        '
        Me.BtnConnect2.Location = New System.Drawing.Point(230, 6)
        Me.BtnConnect2.Name = "BtnConnect2"
        Me.BtnConnect2.Size = New System.Drawing.Size(108, 29)
        Me.BtnConnect2.TabIndex = 4
        Me.BtnConnect2.Text = "受話器を取る"
        Me.ToolTip1.SetToolTip(Me.BtnConnect2, "連動する電話機の受話器を取ったと想定してボタンを押します")
        Me.BtnConnect2.UseVisualStyleBackColor = True
        '
        'BtnRing2
        '
        Me.BtnRing2.Location = New System.Drawing.Point(85, 6)
        Me.BtnRing2.Name = "BtnRing2"
        Me.BtnRing2.Size = New System.Drawing.Size(139, 29)
        Me.BtnRing2.TabIndex = 3
        Me.BtnRing2.Text = "相手より電話がかかる"
        Me.ToolTip1.SetToolTip(Me.BtnRing2, "相手から電話が掛かってきたと想定してボタンを押します")
        Me.BtnRing2.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.BtnPreset3)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.TxtTel3)
        Me.Panel3.Controls.Add(Me.BtnDisconn3)
        Me.Panel3.Controls.Add(Me.BtnConnect3)
        Me.Panel3.Controls.Add(Me.BtnRing3)
        Me.Panel3.Location = New System.Drawing.Point(1, 152)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(476, 76)
        Me.Panel3.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "回線３"
        '
        'TxtTel3
        '
        Me.TxtTel3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTel3.Location = New System.Drawing.Point(87, 45)
        Me.TxtTel3.Name = "TxtTel3"
        Me.TxtTel3.Size = New System.Drawing.Size(136, 23)
        Me.TxtTel3.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TxtTel3, "電話番号を入力します")
        '
        'BtnDisconn3
        '
        Me.BtnDisconn3.Location = New System.Drawing.Point(344, 6)
        Me.BtnDisconn3.Name = "BtnDisconn3"
        Me.BtnDisconn3.Size = New System.Drawing.Size(98, 29)
        Me.BtnDisconn3.TabIndex = 5
        Me.BtnDisconn3.Text = "電話を切る"
        Me.ToolTip1.SetToolTip(Me.BtnDisconn3, "通話が終わったと想定してボタンを押します")
        Me.BtnDisconn3.UseVisualStyleBackColor = True
        '
        'BtnConnect3
        '
        Me.BtnConnect3.Location = New System.Drawing.Point(230, 6)
        Me.BtnConnect3.Name = "BtnConnect3"
        Me.BtnConnect3.Size = New System.Drawing.Size(108, 29)
        Me.BtnConnect3.TabIndex = 4
        Me.BtnConnect3.Text = "受話器を取る"
        Me.ToolTip1.SetToolTip(Me.BtnConnect3, "連動する電話機の受話器を取ったと想定してボタンを押します")
        Me.BtnConnect3.UseVisualStyleBackColor = True
        '
        'BtnRing3
        '
        Me.BtnRing3.Location = New System.Drawing.Point(85, 6)
        Me.BtnRing3.Name = "BtnRing3"
        Me.BtnRing3.Size = New System.Drawing.Size(139, 29)
        Me.BtnRing3.TabIndex = 3
        Me.BtnRing3.Text = "相手より電話がかかる"
        Me.ToolTip1.SetToolTip(Me.BtnRing3, "相手から電話が掛かってきたと想定してボタンを押します")
        Me.BtnRing3.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel4.Controls.Add(Me.BtnPreset4)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.TxtTel4)
        Me.Panel4.Controls.Add(Me.BtnDisconn4)
        Me.Panel4.Controls.Add(Me.BtnConnect4)
        Me.Panel4.Controls.Add(Me.BtnRing4)
        Me.Panel4.Location = New System.Drawing.Point(1, 228)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(476, 76)
        Me.Panel4.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "回線４"
        '
        'TxtTel4
        '
        Me.TxtTel4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtTel4.Location = New System.Drawing.Point(87, 45)
        Me.TxtTel4.Name = "TxtTel4"
        Me.TxtTel4.Size = New System.Drawing.Size(136, 23)
        Me.TxtTel4.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TxtTel4, "電話番号を入力します")
        '
        'BtnDisconn4
        '
        Me.BtnDisconn4.Location = New System.Drawing.Point(344, 6)
        Me.BtnDisconn4.Name = "BtnDisconn4"
        Me.BtnDisconn4.Size = New System.Drawing.Size(98, 29)
        Me.BtnDisconn4.TabIndex = 5
        Me.BtnDisconn4.Text = "電話を切る"
        Me.ToolTip1.SetToolTip(Me.BtnDisconn4, "通話が終わったと想定してボタンを押します")
        Me.BtnDisconn4.UseVisualStyleBackColor = True
        '
        'BtnConnect4
        '
        Me.BtnConnect4.Location = New System.Drawing.Point(230, 6)
        Me.BtnConnect4.Name = "BtnConnect4"
        Me.BtnConnect4.Size = New System.Drawing.Size(108, 29)
        Me.BtnConnect4.TabIndex = 4
        Me.BtnConnect4.Text = "受話器を取る"
        Me.ToolTip1.SetToolTip(Me.BtnConnect4, "連動する電話機の受話器を取ったと想定してボタンを押します")
        Me.BtnConnect4.UseVisualStyleBackColor = True
        '
        'BtnRing4
        '
        Me.BtnRing4.Location = New System.Drawing.Point(85, 6)
        Me.BtnRing4.Name = "BtnRing4"
        Me.BtnRing4.Size = New System.Drawing.Size(139, 29)
        Me.BtnRing4.TabIndex = 3
        Me.BtnRing4.Text = "相手より電話がかかる"
        Me.ToolTip1.SetToolTip(Me.BtnRing4, "相手から電話が掛かってきたと想定してボタンを押します")
        Me.BtnRing4.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.Location = New System.Drawing.Point(151, 312)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(176, 32)
        Me.BtnExit.TabIndex = 7
        Me.BtnExit.Text = "通信事務次官の終了"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'BtnPreset1
        '
        Me.BtnPreset1.Location = New System.Drawing.Point(230, 45)
        Me.BtnPreset1.Name = "BtnPreset1"
        Me.BtnPreset1.Size = New System.Drawing.Size(108, 25)
        Me.BtnPreset1.TabIndex = 8
        Me.BtnPreset1.Text = "プリセット番号選択"
        Me.BtnPreset1.UseVisualStyleBackColor = True
        '
        'BtnPreset2
        '
        Me.BtnPreset2.Location = New System.Drawing.Point(230, 45)
        Me.BtnPreset2.Name = "BtnPreset2"
        Me.BtnPreset2.Size = New System.Drawing.Size(108, 25)
        Me.BtnPreset2.TabIndex = 9
        Me.BtnPreset2.Text = "プリセット番号選択"
        Me.BtnPreset2.UseVisualStyleBackColor = True
        '
        'BtnPreset3
        '
        Me.BtnPreset3.Location = New System.Drawing.Point(230, 45)
        Me.BtnPreset3.Name = "BtnPreset3"
        Me.BtnPreset3.Size = New System.Drawing.Size(108, 25)
        Me.BtnPreset3.TabIndex = 10
        Me.BtnPreset3.Text = "プリセット番号選択"
        Me.BtnPreset3.UseVisualStyleBackColor = True
        '
        'BtnPreset4
        '
        Me.BtnPreset4.Location = New System.Drawing.Point(230, 45)
        Me.BtnPreset4.Name = "BtnPreset4"
        Me.BtnPreset4.Size = New System.Drawing.Size(108, 25)
        Me.BtnPreset4.TabIndex = 11
        Me.BtnPreset4.Text = "プリセット番号選択"
        Me.BtnPreset4.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 351)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(479, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'FormTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(479, 373)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormTest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "通信事務次官テスト"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TxtTel1 As System.Windows.Forms.TextBox
    Friend WithEvents BtnDisconn1 As System.Windows.Forms.Button
    Friend WithEvents BtnConnect1 As System.Windows.Forms.Button
    Friend WithEvents BtnRing1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtTel2 As System.Windows.Forms.TextBox
    Friend WithEvents BtnDisconn2 As System.Windows.Forms.Button
    Friend WithEvents BtnConnect2 As System.Windows.Forms.Button
    Friend WithEvents BtnRing2 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtTel3 As System.Windows.Forms.TextBox
    Friend WithEvents BtnDisconn3 As System.Windows.Forms.Button
    Friend WithEvents BtnConnect3 As System.Windows.Forms.Button
    Friend WithEvents BtnRing3 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtTel4 As System.Windows.Forms.TextBox
    Friend WithEvents BtnDisconn4 As System.Windows.Forms.Button
    Friend WithEvents BtnConnect4 As System.Windows.Forms.Button
    Friend WithEvents BtnRing4 As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BtnPreset1 As System.Windows.Forms.Button
    Friend WithEvents BtnPreset2 As System.Windows.Forms.Button
    Friend WithEvents BtnPreset3 As System.Windows.Forms.Button
    Friend WithEvents BtnPreset4 As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
End Class
