<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeleteCondition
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
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbDenKbn = New LorroVia.ComboboxEx
        Me.LabelEx3 = New LorroVia.LabelEx
        Me.LabelEx1 = New LorroVia.LabelEx
        Me.txtValue = New LorroVia.TextBoxEx
        Me.cmbDenItem = New LorroVia.ComboboxEx
        Me.LabelEx2 = New LorroVia.LabelEx
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbDenKbn)
        Me.GroupBox1.Controls.Add(Me.LabelEx3)
        Me.GroupBox1.Controls.Add(Me.LabelEx1)
        Me.GroupBox1.Controls.Add(Me.txtValue)
        Me.GroupBox1.Controls.Add(Me.cmbDenItem)
        Me.GroupBox1.Controls.Add(Me.LabelEx2)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(269, 152)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "値の入力には十分注意して下さい。"
        '
        'cmbDenKbn
        '
        Me.cmbDenKbn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDenKbn.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbDenKbn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDenKbn.FormattingEnabled = True
        Me.cmbDenKbn.Location = New System.Drawing.Point(106, 28)
        Me.cmbDenKbn.Name = "cmbDenKbn"
        Me.cmbDenKbn.Size = New System.Drawing.Size(135, 23)
        Me.cmbDenKbn.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbDenKbn, "ODDS伝票固定です。")
        '
        'LabelEx3
        '
        Me.LabelEx3.AutoSize = True
        Me.LabelEx3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx3.Location = New System.Drawing.Point(28, 32)
        Me.LabelEx3.Name = "LabelEx3"
        Me.LabelEx3.Size = New System.Drawing.Size(67, 15)
        Me.LabelEx3.TabIndex = 5
        Me.LabelEx3.Text = "伝票区分"
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.Location = New System.Drawing.Point(28, 75)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(67, 15)
        Me.LabelEx1.TabIndex = 2
        Me.LabelEx1.Text = "伝票項目"
        '
        'txtValue
        '
        Me.txtValue.BorderWidth = 0
        Me.txtValue.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtValue.FocusedMessage = Nothing
        Me.txtValue.FocusedMessageControl = Nothing
        Me.txtValue.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtValue.Guide = ""
        Me.txtValue.Location = New System.Drawing.Point(106, 114)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(135, 22)
        Me.txtValue.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtValue, "伝票は　51:掛売 52:現金売 59:仮売上" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "数値の場合は０で埋める" & _
                "必要はありません。")
        '
        'cmbDenItem
        '
        Me.cmbDenItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDenItem.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbDenItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDenItem.FormattingEnabled = True
        Me.cmbDenItem.Location = New System.Drawing.Point(106, 71)
        Me.cmbDenItem.Name = "cmbDenItem"
        Me.cmbDenItem.Size = New System.Drawing.Size(135, 23)
        Me.cmbDenItem.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbDenItem, "指定する項目を選択して下さい。")
        '
        'LabelEx2
        '
        Me.LabelEx2.AutoSize = True
        Me.LabelEx2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx2.Location = New System.Drawing.Point(28, 117)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(22, 15)
        Me.LabelEx2.TabIndex = 2
        Me.LabelEx2.Text = "値"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.Location = New System.Drawing.Point(209, 174)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "O K"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(126, 174)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmDeleteCondition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(296, 208)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDeleteCondition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "削除条件を入力"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbDenItem As LorroVia.ComboboxEx
    Friend WithEvents LabelEx1 As LorroVia.LabelEx
    Friend WithEvents LabelEx2 As LorroVia.LabelEx
    Friend WithEvents txtValue As LorroVia.TextBoxEx
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbDenKbn As LorroVia.ComboboxEx
    Friend WithEvents LabelEx3 As LorroVia.LabelEx
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
