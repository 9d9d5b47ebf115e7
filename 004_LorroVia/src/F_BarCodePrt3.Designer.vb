<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_BarCodePrt3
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
        Me.lblPrintStart1 = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnPreview = New System.Windows.Forms.Button
        Me.lblPrintStart4 = New System.Windows.Forms.Label
        Me.lblPrintStart7 = New System.Windows.Forms.Label
        Me.lblPrintStart16 = New System.Windows.Forms.Label
        Me.lblPrintStart13 = New System.Windows.Forms.Label
        Me.lblPrintStart10 = New System.Windows.Forms.Label
        Me.lblPrintStart28 = New System.Windows.Forms.Label
        Me.lblPrintStart25 = New System.Windows.Forms.Label
        Me.lblPrintStart22 = New System.Windows.Forms.Label
        Me.lblPrintStart19 = New System.Windows.Forms.Label
        Me.lblPrintStart29 = New System.Windows.Forms.Label
        Me.lblPrintStart26 = New System.Windows.Forms.Label
        Me.lblPrintStart23 = New System.Windows.Forms.Label
        Me.lblPrintStart20 = New System.Windows.Forms.Label
        Me.lblPrintStart17 = New System.Windows.Forms.Label
        Me.lblPrintStart14 = New System.Windows.Forms.Label
        Me.lblPrintStart11 = New System.Windows.Forms.Label
        Me.lblPrintStart8 = New System.Windows.Forms.Label
        Me.lblPrintStart5 = New System.Windows.Forms.Label
        Me.lblPrintStart2 = New System.Windows.Forms.Label
        Me.lblPrintStart30 = New System.Windows.Forms.Label
        Me.lblPrintStart27 = New System.Windows.Forms.Label
        Me.lblPrintStart24 = New System.Windows.Forms.Label
        Me.lblPrintStart21 = New System.Windows.Forms.Label
        Me.lblPrintStart18 = New System.Windows.Forms.Label
        Me.lblPrintStart15 = New System.Windows.Forms.Label
        Me.lblPrintStart12 = New System.Windows.Forms.Label
        Me.lblPrintStart9 = New System.Windows.Forms.Label
        Me.lblPrintStart6 = New System.Windows.Forms.Label
        Me.lblPrintStart3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblPrintStart1
        '
        Me.lblPrintStart1.BackColor = System.Drawing.Color.White
        Me.lblPrintStart1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart1.Location = New System.Drawing.Point(23, 16)
        Me.lblPrintStart1.Name = "lblPrintStart1"
        Me.lblPrintStart1.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart1.TabIndex = 0
        Me.lblPrintStart1.Tag = "1"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(12, 481)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(84, 31)
        Me.btnPrint.TabIndex = 65
        Me.btnPrint.Text = "印刷(&P)"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(287, 481)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(84, 31)
        Me.btnClose.TabIndex = 66
        Me.btnClose.Text = "閉じる(ESC)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(102, 481)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(84, 31)
        Me.btnPreview.TabIndex = 67
        Me.btnPreview.Text = "プレビュー(&V)"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'lblPrintStart4
        '
        Me.lblPrintStart4.BackColor = System.Drawing.Color.White
        Me.lblPrintStart4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart4.Location = New System.Drawing.Point(23, 62)
        Me.lblPrintStart4.Name = "lblPrintStart4"
        Me.lblPrintStart4.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart4.TabIndex = 70
        Me.lblPrintStart4.Tag = "4"
        '
        'lblPrintStart7
        '
        Me.lblPrintStart7.BackColor = System.Drawing.Color.White
        Me.lblPrintStart7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart7.Location = New System.Drawing.Point(23, 108)
        Me.lblPrintStart7.Name = "lblPrintStart7"
        Me.lblPrintStart7.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart7.TabIndex = 73
        Me.lblPrintStart7.Tag = "7"
        '
        'lblPrintStart16
        '
        Me.lblPrintStart16.BackColor = System.Drawing.Color.White
        Me.lblPrintStart16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart16.Location = New System.Drawing.Point(23, 246)
        Me.lblPrintStart16.Name = "lblPrintStart16"
        Me.lblPrintStart16.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart16.TabIndex = 82
        Me.lblPrintStart16.Tag = "16"
        '
        'lblPrintStart13
        '
        Me.lblPrintStart13.BackColor = System.Drawing.Color.White
        Me.lblPrintStart13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart13.Location = New System.Drawing.Point(23, 200)
        Me.lblPrintStart13.Name = "lblPrintStart13"
        Me.lblPrintStart13.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart13.TabIndex = 79
        Me.lblPrintStart13.Tag = "13"
        '
        'lblPrintStart10
        '
        Me.lblPrintStart10.BackColor = System.Drawing.Color.White
        Me.lblPrintStart10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart10.Location = New System.Drawing.Point(23, 154)
        Me.lblPrintStart10.Name = "lblPrintStart10"
        Me.lblPrintStart10.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart10.TabIndex = 76
        Me.lblPrintStart10.Tag = "10"
        '
        'lblPrintStart28
        '
        Me.lblPrintStart28.BackColor = System.Drawing.Color.White
        Me.lblPrintStart28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart28.Location = New System.Drawing.Point(23, 430)
        Me.lblPrintStart28.Name = "lblPrintStart28"
        Me.lblPrintStart28.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart28.TabIndex = 86
        Me.lblPrintStart28.Tag = "28"
        '
        'lblPrintStart25
        '
        Me.lblPrintStart25.BackColor = System.Drawing.Color.White
        Me.lblPrintStart25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart25.Location = New System.Drawing.Point(23, 384)
        Me.lblPrintStart25.Name = "lblPrintStart25"
        Me.lblPrintStart25.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart25.TabIndex = 85
        Me.lblPrintStart25.Tag = "25"
        '
        'lblPrintStart22
        '
        Me.lblPrintStart22.BackColor = System.Drawing.Color.White
        Me.lblPrintStart22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart22.Location = New System.Drawing.Point(23, 338)
        Me.lblPrintStart22.Name = "lblPrintStart22"
        Me.lblPrintStart22.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart22.TabIndex = 84
        Me.lblPrintStart22.Tag = "22"
        '
        'lblPrintStart19
        '
        Me.lblPrintStart19.BackColor = System.Drawing.Color.White
        Me.lblPrintStart19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart19.Location = New System.Drawing.Point(23, 292)
        Me.lblPrintStart19.Name = "lblPrintStart19"
        Me.lblPrintStart19.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart19.TabIndex = 83
        Me.lblPrintStart19.Tag = "19"
        '
        'lblPrintStart29
        '
        Me.lblPrintStart29.BackColor = System.Drawing.Color.White
        Me.lblPrintStart29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart29.Location = New System.Drawing.Point(145, 430)
        Me.lblPrintStart29.Name = "lblPrintStart29"
        Me.lblPrintStart29.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart29.TabIndex = 97
        Me.lblPrintStart29.Tag = "29"
        '
        'lblPrintStart26
        '
        Me.lblPrintStart26.BackColor = System.Drawing.Color.White
        Me.lblPrintStart26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart26.Location = New System.Drawing.Point(145, 384)
        Me.lblPrintStart26.Name = "lblPrintStart26"
        Me.lblPrintStart26.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart26.TabIndex = 96
        Me.lblPrintStart26.Tag = "26"
        '
        'lblPrintStart23
        '
        Me.lblPrintStart23.BackColor = System.Drawing.Color.White
        Me.lblPrintStart23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart23.Location = New System.Drawing.Point(145, 338)
        Me.lblPrintStart23.Name = "lblPrintStart23"
        Me.lblPrintStart23.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart23.TabIndex = 95
        Me.lblPrintStart23.Tag = "23"
        '
        'lblPrintStart20
        '
        Me.lblPrintStart20.BackColor = System.Drawing.Color.White
        Me.lblPrintStart20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart20.Location = New System.Drawing.Point(145, 292)
        Me.lblPrintStart20.Name = "lblPrintStart20"
        Me.lblPrintStart20.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart20.TabIndex = 94
        Me.lblPrintStart20.Tag = "20"
        '
        'lblPrintStart17
        '
        Me.lblPrintStart17.BackColor = System.Drawing.Color.White
        Me.lblPrintStart17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart17.Location = New System.Drawing.Point(145, 246)
        Me.lblPrintStart17.Name = "lblPrintStart17"
        Me.lblPrintStart17.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart17.TabIndex = 93
        Me.lblPrintStart17.Tag = "17"
        '
        'lblPrintStart14
        '
        Me.lblPrintStart14.BackColor = System.Drawing.Color.White
        Me.lblPrintStart14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart14.Location = New System.Drawing.Point(145, 200)
        Me.lblPrintStart14.Name = "lblPrintStart14"
        Me.lblPrintStart14.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart14.TabIndex = 92
        Me.lblPrintStart14.Tag = "14"
        '
        'lblPrintStart11
        '
        Me.lblPrintStart11.BackColor = System.Drawing.Color.White
        Me.lblPrintStart11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart11.Location = New System.Drawing.Point(145, 154)
        Me.lblPrintStart11.Name = "lblPrintStart11"
        Me.lblPrintStart11.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart11.TabIndex = 91
        Me.lblPrintStart11.Tag = "11"
        '
        'lblPrintStart8
        '
        Me.lblPrintStart8.BackColor = System.Drawing.Color.White
        Me.lblPrintStart8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart8.Location = New System.Drawing.Point(145, 108)
        Me.lblPrintStart8.Name = "lblPrintStart8"
        Me.lblPrintStart8.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart8.TabIndex = 90
        Me.lblPrintStart8.Tag = "8"
        '
        'lblPrintStart5
        '
        Me.lblPrintStart5.BackColor = System.Drawing.Color.White
        Me.lblPrintStart5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart5.Location = New System.Drawing.Point(145, 62)
        Me.lblPrintStart5.Name = "lblPrintStart5"
        Me.lblPrintStart5.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart5.TabIndex = 89
        Me.lblPrintStart5.Tag = "5"
        '
        'lblPrintStart2
        '
        Me.lblPrintStart2.BackColor = System.Drawing.Color.White
        Me.lblPrintStart2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart2.Location = New System.Drawing.Point(145, 16)
        Me.lblPrintStart2.Name = "lblPrintStart2"
        Me.lblPrintStart2.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart2.TabIndex = 88
        Me.lblPrintStart2.Tag = "2"
        '
        'lblPrintStart30
        '
        Me.lblPrintStart30.BackColor = System.Drawing.Color.White
        Me.lblPrintStart30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart30.Location = New System.Drawing.Point(264, 430)
        Me.lblPrintStart30.Name = "lblPrintStart30"
        Me.lblPrintStart30.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart30.TabIndex = 108
        Me.lblPrintStart30.Tag = "30"
        '
        'lblPrintStart27
        '
        Me.lblPrintStart27.BackColor = System.Drawing.Color.White
        Me.lblPrintStart27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart27.Location = New System.Drawing.Point(264, 384)
        Me.lblPrintStart27.Name = "lblPrintStart27"
        Me.lblPrintStart27.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart27.TabIndex = 107
        Me.lblPrintStart27.Tag = "27"
        '
        'lblPrintStart24
        '
        Me.lblPrintStart24.BackColor = System.Drawing.Color.White
        Me.lblPrintStart24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart24.Location = New System.Drawing.Point(264, 338)
        Me.lblPrintStart24.Name = "lblPrintStart24"
        Me.lblPrintStart24.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart24.TabIndex = 106
        Me.lblPrintStart24.Tag = "24"
        '
        'lblPrintStart21
        '
        Me.lblPrintStart21.BackColor = System.Drawing.Color.White
        Me.lblPrintStart21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart21.Location = New System.Drawing.Point(264, 292)
        Me.lblPrintStart21.Name = "lblPrintStart21"
        Me.lblPrintStart21.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart21.TabIndex = 105
        Me.lblPrintStart21.Tag = "21"
        '
        'lblPrintStart18
        '
        Me.lblPrintStart18.BackColor = System.Drawing.Color.White
        Me.lblPrintStart18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart18.Location = New System.Drawing.Point(264, 246)
        Me.lblPrintStart18.Name = "lblPrintStart18"
        Me.lblPrintStart18.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart18.TabIndex = 104
        Me.lblPrintStart18.Tag = "18"
        '
        'lblPrintStart15
        '
        Me.lblPrintStart15.BackColor = System.Drawing.Color.White
        Me.lblPrintStart15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart15.Location = New System.Drawing.Point(264, 200)
        Me.lblPrintStart15.Name = "lblPrintStart15"
        Me.lblPrintStart15.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart15.TabIndex = 103
        Me.lblPrintStart15.Tag = "15"
        '
        'lblPrintStart12
        '
        Me.lblPrintStart12.BackColor = System.Drawing.Color.White
        Me.lblPrintStart12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart12.Location = New System.Drawing.Point(264, 154)
        Me.lblPrintStart12.Name = "lblPrintStart12"
        Me.lblPrintStart12.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart12.TabIndex = 102
        Me.lblPrintStart12.Tag = "12"
        '
        'lblPrintStart9
        '
        Me.lblPrintStart9.BackColor = System.Drawing.Color.White
        Me.lblPrintStart9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart9.Location = New System.Drawing.Point(264, 108)
        Me.lblPrintStart9.Name = "lblPrintStart9"
        Me.lblPrintStart9.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart9.TabIndex = 101
        Me.lblPrintStart9.Tag = "9"
        '
        'lblPrintStart6
        '
        Me.lblPrintStart6.BackColor = System.Drawing.Color.White
        Me.lblPrintStart6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart6.Location = New System.Drawing.Point(264, 62)
        Me.lblPrintStart6.Name = "lblPrintStart6"
        Me.lblPrintStart6.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart6.TabIndex = 100
        Me.lblPrintStart6.Tag = "6"
        '
        'lblPrintStart3
        '
        Me.lblPrintStart3.BackColor = System.Drawing.Color.White
        Me.lblPrintStart3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart3.Location = New System.Drawing.Point(264, 16)
        Me.lblPrintStart3.Name = "lblPrintStart3"
        Me.lblPrintStart3.Size = New System.Drawing.Size(97, 38)
        Me.lblPrintStart3.TabIndex = 99
        Me.lblPrintStart3.Tag = "3"
        '
        'F_BarCodePrt3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 524)
        Me.Controls.Add(Me.lblPrintStart30)
        Me.Controls.Add(Me.lblPrintStart27)
        Me.Controls.Add(Me.lblPrintStart24)
        Me.Controls.Add(Me.lblPrintStart21)
        Me.Controls.Add(Me.lblPrintStart18)
        Me.Controls.Add(Me.lblPrintStart15)
        Me.Controls.Add(Me.lblPrintStart12)
        Me.Controls.Add(Me.lblPrintStart9)
        Me.Controls.Add(Me.lblPrintStart6)
        Me.Controls.Add(Me.lblPrintStart3)
        Me.Controls.Add(Me.lblPrintStart29)
        Me.Controls.Add(Me.lblPrintStart26)
        Me.Controls.Add(Me.lblPrintStart23)
        Me.Controls.Add(Me.lblPrintStart20)
        Me.Controls.Add(Me.lblPrintStart17)
        Me.Controls.Add(Me.lblPrintStart14)
        Me.Controls.Add(Me.lblPrintStart11)
        Me.Controls.Add(Me.lblPrintStart8)
        Me.Controls.Add(Me.lblPrintStart5)
        Me.Controls.Add(Me.lblPrintStart2)
        Me.Controls.Add(Me.lblPrintStart28)
        Me.Controls.Add(Me.lblPrintStart25)
        Me.Controls.Add(Me.lblPrintStart22)
        Me.Controls.Add(Me.lblPrintStart19)
        Me.Controls.Add(Me.lblPrintStart16)
        Me.Controls.Add(Me.lblPrintStart13)
        Me.Controls.Add(Me.lblPrintStart10)
        Me.Controls.Add(Me.lblPrintStart7)
        Me.Controls.Add(Me.lblPrintStart4)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.lblPrintStart1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_BarCodePrt3"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "印字位置指定"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPrintStart1 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lblPrintStart4 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart7 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart16 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart13 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart10 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart28 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart25 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart22 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart19 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart29 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart26 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart23 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart20 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart17 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart14 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart11 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart8 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart5 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart2 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart30 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart27 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart24 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart21 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart18 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart15 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart12 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart9 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart6 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart3 As System.Windows.Forms.Label
End Class
