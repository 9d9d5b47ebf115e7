<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmbarcodeprt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmbarcodeprt))
        Me.DGBc = New System.Windows.Forms.DataGridView
        Me.BtnClose = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.GrpBrother = New System.Windows.Forms.GroupBox
        Me.BtnPrtBr2 = New System.Windows.Forms.Button
        Me.BtnPrtBr1 = New System.Windows.Forms.Button
        Me.GrpSato = New System.Windows.Forms.GroupBox
        Me.BtnPrt2 = New System.Windows.Forms.Button
        Me.BtnPrt1 = New System.Windows.Forms.Button
        CType(Me.DGBc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBrother.SuspendLayout()
        Me.GrpSato.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGBc
        '
        Me.DGBc.AllowUserToAddRows = False
        Me.DGBc.AllowUserToDeleteRows = False
        Me.DGBc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGBc.Location = New System.Drawing.Point(7, 12)
        Me.DGBc.Name = "DGBc"
        Me.DGBc.RowTemplate.Height = 21
        Me.DGBc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGBc.Size = New System.Drawing.Size(1021, 323)
        Me.DGBc.TabIndex = 0
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(892, 355)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(130, 39)
        Me.BtnClose.TabIndex = 1
        Me.BtnClose.Text = "閉じる"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 417)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1034, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'GrpBrother
        '
        Me.GrpBrother.Controls.Add(Me.BtnPrtBr2)
        Me.GrpBrother.Controls.Add(Me.BtnPrtBr1)
        Me.GrpBrother.Location = New System.Drawing.Point(295, 341)
        Me.GrpBrother.Name = "GrpBrother"
        Me.GrpBrother.Size = New System.Drawing.Size(277, 62)
        Me.GrpBrother.TabIndex = 7
        Me.GrpBrother.TabStop = False
        Me.GrpBrother.Text = "Brother P-touch"
        '
        'BtnPrtBr2
        '
        Me.BtnPrtBr2.Location = New System.Drawing.Point(142, 17)
        Me.BtnPrtBr2.Name = "BtnPrtBr2"
        Me.BtnPrtBr2.Size = New System.Drawing.Size(130, 39)
        Me.BtnPrtBr2.TabIndex = 8
        Me.BtnPrtBr2.Text = "パターン:定価&&JAN"
        Me.BtnPrtBr2.UseVisualStyleBackColor = True
        '
        'BtnPrtBr1
        '
        Me.BtnPrtBr1.Location = New System.Drawing.Point(6, 17)
        Me.BtnPrtBr1.Name = "BtnPrtBr1"
        Me.BtnPrtBr1.Size = New System.Drawing.Size(130, 39)
        Me.BtnPrtBr1.TabIndex = 7
        Me.BtnPrtBr1.Text = "パターン:定価&&売価"
        Me.BtnPrtBr1.UseVisualStyleBackColor = True
        '
        'GrpSato
        '
        Me.GrpSato.Controls.Add(Me.BtnPrt2)
        Me.GrpSato.Controls.Add(Me.BtnPrt1)
        Me.GrpSato.Location = New System.Drawing.Point(12, 341)
        Me.GrpSato.Name = "GrpSato"
        Me.GrpSato.Size = New System.Drawing.Size(277, 62)
        Me.GrpSato.TabIndex = 8
        Me.GrpSato.TabStop = False
        Me.GrpSato.Text = "SATO Lesprit"
        '
        'BtnPrt2
        '
        Me.BtnPrt2.Location = New System.Drawing.Point(142, 14)
        Me.BtnPrt2.Name = "BtnPrt2"
        Me.BtnPrt2.Size = New System.Drawing.Size(130, 39)
        Me.BtnPrt2.TabIndex = 6
        Me.BtnPrt2.Text = "パターン:定価&&JAN"
        Me.BtnPrt2.UseVisualStyleBackColor = True
        '
        'BtnPrt1
        '
        Me.BtnPrt1.Location = New System.Drawing.Point(6, 14)
        Me.BtnPrt1.Name = "BtnPrt1"
        Me.BtnPrt1.Size = New System.Drawing.Size(130, 39)
        Me.BtnPrt1.TabIndex = 5
        Me.BtnPrt1.Text = "パターン:定価&&売価"
        Me.BtnPrt1.UseVisualStyleBackColor = True
        '
        'frmbarcodeprt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1034, 439)
        Me.Controls.Add(Me.GrpSato)
        Me.Controls.Add(Me.GrpBrother)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.DGBc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmbarcodeprt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バーコード印字"
        CType(Me.DGBc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBrother.ResumeLayout(False)
        Me.GrpSato.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGBc As System.Windows.Forms.DataGridView
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents GrpBrother As System.Windows.Forms.GroupBox
    Friend WithEvents BtnPrtBr2 As System.Windows.Forms.Button
    Friend WithEvents BtnPrtBr1 As System.Windows.Forms.Button
    Friend WithEvents GrpSato As System.Windows.Forms.GroupBox
    Friend WithEvents BtnPrt2 As System.Windows.Forms.Button
    Friend WithEvents BtnPrt1 As System.Windows.Forms.Button
End Class
