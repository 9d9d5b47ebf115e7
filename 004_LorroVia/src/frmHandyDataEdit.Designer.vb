<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHandyDataEdit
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
        Me.lblDenDate = New LorroVia.LabelEx()
        Me.mTxtDenDate = New LorroVia.MaskedTextBoxEx()
        Me.lblTanto = New LorroVia.LabelEx()
        Me.txtTanto = New LorroVia.TextBoxEx()
        Me.lblTantoName = New LorroVia.LabelEx()
        Me.lblKoumoku1 = New LorroVia.LabelEx()
        Me.txtKoumoku1 = New LorroVia.TextBoxEx()
        Me.lblKoumoku1Name = New LorroVia.LabelEx()
        Me.lblKoumoku2 = New LorroVia.LabelEx()
        Me.txtKoumoku2 = New LorroVia.TextBoxEx()
        Me.lblKoumoku2Name = New LorroVia.LabelEx()
        Me.lblSyohin = New LorroVia.LabelEx()
        Me.txtSyohin = New LorroVia.TextBoxEx()
        Me.lblSyohinName = New LorroVia.LabelEx()
        Me.lblSuryo = New LorroVia.LabelEx()
        Me.txtSuryo = New LorroVia.TextBoxEx()
        Me.lblTanka = New LorroVia.LabelEx()
        Me.txtTanka = New LorroVia.TextBoxEx()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDenDate
        '
        Me.lblDenDate.Location = New System.Drawing.Point(20, 24)
        Me.lblDenDate.Name = "lblDenDate"
        Me.lblDenDate.Size = New System.Drawing.Size(80, 16)
        Me.lblDenDate.Text = "日付"
        Me.lblDenDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mTxtDenDate
        '
        Me.mTxtDenDate.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mTxtDenDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mTxtDenDate.HidePromptOnLeave = True
        Me.mTxtDenDate.Location = New System.Drawing.Point(106, 20)
        Me.mTxtDenDate.Mask = "0000年00月00日"
        Me.mTxtDenDate.Name = "mTxtDenDate"
        Me.mTxtDenDate.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mTxtDenDate.Size = New System.Drawing.Size(132, 22)
        Me.mTxtDenDate.TabIndex = 0
        Me.mTxtDenDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mTxtDenDate.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'lblTanto
        '
        Me.lblTanto.Location = New System.Drawing.Point(20, 58)
        Me.lblTanto.Name = "lblTanto"
        Me.lblTanto.Size = New System.Drawing.Size(80, 16)
        Me.lblTanto.Text = "担当者"
        Me.lblTanto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTanto
        '
        Me.txtTanto.BorderWidth = 0
        Me.txtTanto.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTanto.FocusedMessage = Nothing
        Me.txtTanto.FocusedMessageControl = Nothing
        Me.txtTanto.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTanto.Guide = ""
        Me.txtTanto.Location = New System.Drawing.Point(106, 54)
        Me.txtTanto.MaxLength = 13
        Me.txtTanto.Name = "txtTanto"
        Me.txtTanto.Size = New System.Drawing.Size(132, 22)
        Me.txtTanto.TabIndex = 1
        '
        'lblTantoName
        '
        Me.lblTantoName.AutoEllipsis = True
        Me.lblTantoName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTantoName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTantoName.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblTantoName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTantoName.Location = New System.Drawing.Point(244, 54)
        Me.lblTantoName.Name = "lblTantoName"
        Me.lblTantoName.Size = New System.Drawing.Size(220, 22)
        Me.lblTantoName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKoumoku1
        '
        Me.lblKoumoku1.Location = New System.Drawing.Point(20, 92)
        Me.lblKoumoku1.Name = "lblKoumoku1"
        Me.lblKoumoku1.Size = New System.Drawing.Size(80, 16)
        Me.lblKoumoku1.Text = "倉庫"
        Me.lblKoumoku1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKoumoku1
        '
        Me.txtKoumoku1.BorderWidth = 0
        Me.txtKoumoku1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKoumoku1.FocusedMessage = Nothing
        Me.txtKoumoku1.FocusedMessageControl = Nothing
        Me.txtKoumoku1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKoumoku1.Guide = ""
        Me.txtKoumoku1.Location = New System.Drawing.Point(106, 88)
        Me.txtKoumoku1.MaxLength = 13
        Me.txtKoumoku1.Name = "txtKoumoku1"
        Me.txtKoumoku1.Size = New System.Drawing.Size(132, 22)
        Me.txtKoumoku1.TabIndex = 2
        '
        'lblKoumoku1Name
        '
        Me.lblKoumoku1Name.AutoEllipsis = True
        Me.lblKoumoku1Name.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblKoumoku1Name.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblKoumoku1Name.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblKoumoku1Name.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKoumoku1Name.Location = New System.Drawing.Point(244, 88)
        Me.lblKoumoku1Name.Name = "lblKoumoku1Name"
        Me.lblKoumoku1Name.Size = New System.Drawing.Size(220, 22)
        Me.lblKoumoku1Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKoumoku2
        '
        Me.lblKoumoku2.Location = New System.Drawing.Point(20, 126)
        Me.lblKoumoku2.Name = "lblKoumoku2"
        Me.lblKoumoku2.Size = New System.Drawing.Size(80, 16)
        Me.lblKoumoku2.Text = "得意先"
        Me.lblKoumoku2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKoumoku2
        '
        Me.txtKoumoku2.BorderWidth = 0
        Me.txtKoumoku2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKoumoku2.FocusedMessage = Nothing
        Me.txtKoumoku2.FocusedMessageControl = Nothing
        Me.txtKoumoku2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKoumoku2.Guide = ""
        Me.txtKoumoku2.Location = New System.Drawing.Point(106, 122)
        Me.txtKoumoku2.MaxLength = 13
        Me.txtKoumoku2.Name = "txtKoumoku2"
        Me.txtKoumoku2.Size = New System.Drawing.Size(132, 22)
        Me.txtKoumoku2.TabIndex = 3
        '
        'lblKoumoku2Name
        '
        Me.lblKoumoku2Name.AutoEllipsis = True
        Me.lblKoumoku2Name.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblKoumoku2Name.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblKoumoku2Name.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblKoumoku2Name.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKoumoku2Name.Location = New System.Drawing.Point(244, 122)
        Me.lblKoumoku2Name.Name = "lblKoumoku2Name"
        Me.lblKoumoku2Name.Size = New System.Drawing.Size(220, 22)
        Me.lblKoumoku2Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSyohin
        '
        Me.lblSyohin.Location = New System.Drawing.Point(20, 160)
        Me.lblSyohin.Name = "lblSyohin"
        Me.lblSyohin.Size = New System.Drawing.Size(80, 16)
        Me.lblSyohin.Text = "商品"
        Me.lblSyohin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSyohin
        '
        Me.txtSyohin.BorderWidth = 0
        Me.txtSyohin.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyohin.FocusedMessage = Nothing
        Me.txtSyohin.FocusedMessageControl = Nothing
        Me.txtSyohin.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyohin.Guide = ""
        Me.txtSyohin.Location = New System.Drawing.Point(106, 156)
        Me.txtSyohin.MaxLength = 13
        Me.txtSyohin.Name = "txtSyohin"
        Me.txtSyohin.Size = New System.Drawing.Size(132, 22)
        Me.txtSyohin.TabIndex = 4
        '
        'lblSyohinName
        '
        Me.lblSyohinName.AutoEllipsis = True
        Me.lblSyohinName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSyohinName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSyohinName.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblSyohinName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyohinName.Location = New System.Drawing.Point(244, 156)
        Me.lblSyohinName.Name = "lblSyohinName"
        Me.lblSyohinName.Size = New System.Drawing.Size(220, 22)
        Me.lblSyohinName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSuryo
        '
        Me.lblSuryo.Location = New System.Drawing.Point(20, 194)
        Me.lblSuryo.Name = "lblSuryo"
        Me.lblSuryo.Size = New System.Drawing.Size(80, 16)
        Me.lblSuryo.Text = "数量"
        Me.lblSuryo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSuryo
        '
        Me.txtSuryo.BorderWidth = 0
        Me.txtSuryo.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSuryo.FocusedMessage = Nothing
        Me.txtSuryo.FocusedMessageControl = Nothing
        Me.txtSuryo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSuryo.Guide = ""
        Me.txtSuryo.Location = New System.Drawing.Point(106, 190)
        Me.txtSuryo.MaxLength = 13
        Me.txtSuryo.Name = "txtSuryo"
        Me.txtSuryo.Size = New System.Drawing.Size(132, 22)
        Me.txtSuryo.TabIndex = 5
        Me.txtSuryo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTanka
        '
        Me.lblTanka.Location = New System.Drawing.Point(20, 228)
        Me.lblTanka.Name = "lblTanka"
        Me.lblTanka.Size = New System.Drawing.Size(80, 16)
        Me.lblTanka.Text = "単価"
        Me.lblTanka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTanka
        '
        Me.txtTanka.BorderWidth = 0
        Me.txtTanka.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTanka.FocusedMessage = Nothing
        Me.txtTanka.FocusedMessageControl = Nothing
        Me.txtTanka.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTanka.Guide = ""
        Me.txtTanka.Location = New System.Drawing.Point(106, 224)
        Me.txtTanka.MaxLength = 13
        Me.txtTanka.Name = "txtTanka"
        Me.txtTanka.Size = New System.Drawing.Size(132, 22)
        Me.txtTanka.TabIndex = 6
        Me.txtTanka.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(292, 268)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(83, 25)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "O　K"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(381, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(83, 25)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmHandyDataEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(484, 308)
        Me.Controls.Add(Me.lblDenDate)
        Me.Controls.Add(Me.mTxtDenDate)
        Me.Controls.Add(Me.lblTanto)
        Me.Controls.Add(Me.txtTanto)
        Me.Controls.Add(Me.lblTantoName)
        Me.Controls.Add(Me.lblKoumoku1)
        Me.Controls.Add(Me.txtKoumoku1)
        Me.Controls.Add(Me.lblKoumoku1Name)
        Me.Controls.Add(Me.lblKoumoku2)
        Me.Controls.Add(Me.txtKoumoku2)
        Me.Controls.Add(Me.lblKoumoku2Name)
        Me.Controls.Add(Me.lblSyohin)
        Me.Controls.Add(Me.txtSyohin)
        Me.Controls.Add(Me.lblSyohinName)
        Me.Controls.Add(Me.lblSuryo)
        Me.Controls.Add(Me.txtSuryo)
        Me.Controls.Add(Me.lblTanka)
        Me.Controls.Add(Me.txtTanka)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHandyDataEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ハンディデータ変更"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDenDate As LorroVia.LabelEx
    Friend WithEvents mTxtDenDate As LorroVia.MaskedTextBoxEx
    Friend WithEvents lblTanto As LorroVia.LabelEx
    Friend WithEvents txtTanto As LorroVia.TextBoxEx
    Friend WithEvents lblTantoName As LorroVia.LabelEx
    Friend WithEvents lblKoumoku1 As LorroVia.LabelEx
    Friend WithEvents txtKoumoku1 As LorroVia.TextBoxEx
    Friend WithEvents lblKoumoku1Name As LorroVia.LabelEx
    Friend WithEvents lblKoumoku2 As LorroVia.LabelEx
    Friend WithEvents txtKoumoku2 As LorroVia.TextBoxEx
    Friend WithEvents lblKoumoku2Name As LorroVia.LabelEx
    Friend WithEvents lblSyohin As LorroVia.LabelEx
    Friend WithEvents txtSyohin As LorroVia.TextBoxEx
    Friend WithEvents lblSyohinName As LorroVia.LabelEx
    Friend WithEvents lblSuryo As LorroVia.LabelEx
    Friend WithEvents txtSuryo As LorroVia.TextBoxEx
    Friend WithEvents lblTanka As LorroVia.LabelEx
    Friend WithEvents txtTanka As LorroVia.TextBoxEx
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
