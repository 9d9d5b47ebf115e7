<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchItakuMei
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
        Me.LabelEx1 = New LorroVia.LabelEx()
        Me.LabelEx2 = New LorroVia.LabelEx()
        Me.LabelEx16 = New LorroVia.LabelEx()
        Me.lblSyohin2 = New LorroVia.LabelEx()
        Me.txtSyohin2 = New LorroVia.TextBoxEx()
        Me.lblSyohin1 = New LorroVia.LabelEx()
        Me.txtSyohin1 = New LorroVia.TextBoxEx()
        Me.LabelEx22 = New LorroVia.LabelEx()
        Me.cmbJoken = New System.Windows.Forms.ComboBox()
        Me.txtSlipNo2 = New LorroVia.TextBoxEx()
        Me.txtSlipNo1 = New LorroVia.TextBoxEx()
        Me.LabelEx15 = New LorroVia.LabelEx()
        Me.mTxtEditDate1 = New LorroVia.MaskedTextBoxEx()
        Me.LabelEx24 = New LorroVia.LabelEx()
        Me.LabelEx23 = New LorroVia.LabelEx()
        Me.mTxtAddDate2 = New LorroVia.MaskedTextBoxEx()
        Me.mTxtEditDate2 = New LorroVia.MaskedTextBoxEx()
        Me.mTxtAddDate1 = New LorroVia.MaskedTextBoxEx()
        Me.LabelEx13 = New LorroVia.LabelEx()
        Me.LabelEx12 = New LorroVia.LabelEx()
        Me.txtBikou = New LorroVia.TextBoxEx()
        Me.txtKingaku2 = New LorroVia.TextBoxEx()
        Me.txtKingaku1 = New LorroVia.TextBoxEx()
        Me.LabelEx6 = New LorroVia.LabelEx()
        Me.LabelEx7 = New LorroVia.LabelEx()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.LabelEx1)
        Me.Panel1.Controls.Add(Me.LabelEx2)
        Me.Panel1.Controls.Add(Me.LabelEx16)
        Me.Panel1.Controls.Add(Me.lblSyohin2)
        Me.Panel1.Controls.Add(Me.txtSyohin2)
        Me.Panel1.Controls.Add(Me.lblSyohin1)
        Me.Panel1.Controls.Add(Me.txtSyohin1)
        Me.Panel1.Controls.Add(Me.LabelEx22)
        Me.Panel1.Controls.Add(Me.cmbJoken)
        Me.Panel1.Controls.Add(Me.txtSlipNo2)
        Me.Panel1.Controls.Add(Me.txtSlipNo1)
        Me.Panel1.Controls.Add(Me.LabelEx15)
        Me.Panel1.Controls.Add(Me.mTxtEditDate1)
        Me.Panel1.Controls.Add(Me.LabelEx24)
        Me.Panel1.Controls.Add(Me.LabelEx23)
        Me.Panel1.Controls.Add(Me.mTxtAddDate2)
        Me.Panel1.Controls.Add(Me.mTxtEditDate2)
        Me.Panel1.Controls.Add(Me.mTxtAddDate1)
        Me.Panel1.Controls.Add(Me.LabelEx13)
        Me.Panel1.Controls.Add(Me.LabelEx12)
        Me.Panel1.Controls.Add(Me.txtBikou)
        Me.Panel1.Controls.Add(Me.txtKingaku2)
        Me.Panel1.Controls.Add(Me.txtKingaku1)
        Me.Panel1.Controls.Add(Me.LabelEx6)
        Me.Panel1.Controls.Add(Me.LabelEx7)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(620, 440)
        Me.Panel1.TabIndex = 190
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Location = New System.Drawing.Point(329, 112)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(29, 12)
        Me.LabelEx1.TabIndex = 299
        Me.LabelEx1.Text = "--＞"
        Me.LabelEx1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx2
        '
        Me.LabelEx2.AutoSize = True
        Me.LabelEx2.Location = New System.Drawing.Point(329, 28)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(29, 12)
        Me.LabelEx2.TabIndex = 299
        Me.LabelEx2.Text = "--＞"
        Me.LabelEx2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx16
        '
        Me.LabelEx16.AutoSize = True
        Me.LabelEx16.Location = New System.Drawing.Point(329, 56)
        Me.LabelEx16.Name = "LabelEx16"
        Me.LabelEx16.Size = New System.Drawing.Size(29, 12)
        Me.LabelEx16.TabIndex = 299
        Me.LabelEx16.Text = "--＞"
        Me.LabelEx16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSyohin2
        '
        Me.lblSyohin2.AutoEllipsis = True
        Me.lblSyohin2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSyohin2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSyohin2.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblSyohin2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyohin2.Location = New System.Drawing.Point(383, 79)
        Me.lblSyohin2.Name = "lblSyohin2"
        Me.lblSyohin2.Size = New System.Drawing.Size(196, 22)
        Me.lblSyohin2.TabIndex = 298
        Me.lblSyohin2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSyohin2
        '
        Me.txtSyohin2.BorderWidth = 0
        Me.txtSyohin2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyohin2.FocusedMessage = "得意先コードを入力して下さい   [ダブルクリック・SPACEキー:検索]"
        Me.txtSyohin2.FocusedMessageControl = Nothing
        Me.txtSyohin2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyohin2.Guide = ""
        Me.txtSyohin2.Location = New System.Drawing.Point(383, 51)
        Me.txtSyohin2.MaxLength = 10
        Me.txtSyohin2.Name = "txtSyohin2"
        Me.txtSyohin2.Size = New System.Drawing.Size(132, 22)
        Me.txtSyohin2.TabIndex = 4
        Me.txtSyohin2.Text = "0123456789012345"
        '
        'lblSyohin1
        '
        Me.lblSyohin1.AutoEllipsis = True
        Me.lblSyohin1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSyohin1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSyohin1.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblSyohin1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyohin1.Location = New System.Drawing.Point(113, 79)
        Me.lblSyohin1.Name = "lblSyohin1"
        Me.lblSyohin1.Size = New System.Drawing.Size(196, 22)
        Me.lblSyohin1.TabIndex = 297
        Me.lblSyohin1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSyohin1
        '
        Me.txtSyohin1.BorderWidth = 0
        Me.txtSyohin1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyohin1.FocusedMessage = "仕入先コードを入力して下さい   [ダブルクリック・SPACEキー:検索]"
        Me.txtSyohin1.FocusedMessageControl = Nothing
        Me.txtSyohin1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyohin1.Guide = ""
        Me.txtSyohin1.Location = New System.Drawing.Point(113, 51)
        Me.txtSyohin1.MaxLength = 10
        Me.txtSyohin1.Name = "txtSyohin1"
        Me.txtSyohin1.Size = New System.Drawing.Size(132, 22)
        Me.txtSyohin1.TabIndex = 3
        Me.txtSyohin1.Text = "0123456789012345"
        '
        'LabelEx22
        '
        Me.LabelEx22.AutoSize = True
        Me.LabelEx22.Location = New System.Drawing.Point(27, 56)
        Me.LabelEx22.Name = "LabelEx22"
        Me.LabelEx22.Size = New System.Drawing.Size(56, 12)
        Me.LabelEx22.TabIndex = 296
        Me.LabelEx22.Text = "商品コード"
        Me.LabelEx22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbJoken
        '
        Me.cmbJoken.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJoken.Enabled = False
        Me.cmbJoken.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbJoken.FormattingEnabled = True
        Me.cmbJoken.Location = New System.Drawing.Point(519, 135)
        Me.cmbJoken.Name = "cmbJoken"
        Me.cmbJoken.Size = New System.Drawing.Size(73, 23)
        Me.cmbJoken.TabIndex = 8
        '
        'txtSlipNo2
        '
        Me.txtSlipNo2.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtSlipNo2.BorderWidth = 0
        Me.txtSlipNo2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSlipNo2.FocusedMessage = Nothing
        Me.txtSlipNo2.FocusedMessageControl = Nothing
        Me.txtSlipNo2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSlipNo2.Guide = ""
        Me.txtSlipNo2.Location = New System.Drawing.Point(383, 22)
        Me.txtSlipNo2.Name = "txtSlipNo2"
        Me.txtSlipNo2.Size = New System.Drawing.Size(93, 22)
        Me.txtSlipNo2.TabIndex = 0
        Me.txtSlipNo2.Text = "0123456789"
        '
        'txtSlipNo1
        '
        Me.txtSlipNo1.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtSlipNo1.BorderWidth = 0
        Me.txtSlipNo1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSlipNo1.FocusedMessage = Nothing
        Me.txtSlipNo1.FocusedMessageControl = Nothing
        Me.txtSlipNo1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSlipNo1.Guide = ""
        Me.txtSlipNo1.Location = New System.Drawing.Point(113, 23)
        Me.txtSlipNo1.Name = "txtSlipNo1"
        Me.txtSlipNo1.Size = New System.Drawing.Size(93, 22)
        Me.txtSlipNo1.TabIndex = 0
        Me.txtSlipNo1.Text = "0123456789"
        '
        'LabelEx15
        '
        Me.LabelEx15.AutoSize = True
        Me.LabelEx15.Location = New System.Drawing.Point(27, 28)
        Me.LabelEx15.Name = "LabelEx15"
        Me.LabelEx15.Size = New System.Drawing.Size(53, 12)
        Me.LabelEx15.TabIndex = 292
        Me.LabelEx15.Text = "伝票番号"
        Me.LabelEx15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mTxtEditDate1
        '
        Me.mTxtEditDate1.CalenderFormat = Nothing
        Me.mTxtEditDate1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mTxtEditDate1.FocusedMessage = Nothing
        Me.mTxtEditDate1.FocusedMessageControl = Nothing
        Me.mTxtEditDate1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mTxtEditDate1.HidePromptOnLeave = True
        Me.mTxtEditDate1.Location = New System.Drawing.Point(113, 163)
        Me.mTxtEditDate1.Mask = "0000年00月00日"
        Me.mTxtEditDate1.Name = "mTxtEditDate1"
        Me.mTxtEditDate1.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mTxtEditDate1.Size = New System.Drawing.Size(132, 22)
        Me.mTxtEditDate1.TabIndex = 9
        Me.mTxtEditDate1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mTxtEditDate1.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'LabelEx24
        '
        Me.LabelEx24.AutoSize = True
        Me.LabelEx24.Location = New System.Drawing.Point(329, 196)
        Me.LabelEx24.Name = "LabelEx24"
        Me.LabelEx24.Size = New System.Drawing.Size(29, 12)
        Me.LabelEx24.TabIndex = 281
        Me.LabelEx24.Text = "--＞"
        Me.LabelEx24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx23
        '
        Me.LabelEx23.AutoSize = True
        Me.LabelEx23.Location = New System.Drawing.Point(329, 168)
        Me.LabelEx23.Name = "LabelEx23"
        Me.LabelEx23.Size = New System.Drawing.Size(29, 12)
        Me.LabelEx23.TabIndex = 280
        Me.LabelEx23.Text = "--＞"
        Me.LabelEx23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mTxtAddDate2
        '
        Me.mTxtAddDate2.CalenderFormat = Nothing
        Me.mTxtAddDate2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mTxtAddDate2.FocusedMessage = Nothing
        Me.mTxtAddDate2.FocusedMessageControl = Nothing
        Me.mTxtAddDate2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mTxtAddDate2.HidePromptOnLeave = True
        Me.mTxtAddDate2.Location = New System.Drawing.Point(383, 191)
        Me.mTxtAddDate2.Mask = "0000年00月00日"
        Me.mTxtAddDate2.Name = "mTxtAddDate2"
        Me.mTxtAddDate2.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mTxtAddDate2.Size = New System.Drawing.Size(132, 22)
        Me.mTxtAddDate2.TabIndex = 12
        Me.mTxtAddDate2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mTxtAddDate2.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'mTxtEditDate2
        '
        Me.mTxtEditDate2.CalenderFormat = Nothing
        Me.mTxtEditDate2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mTxtEditDate2.FocusedMessage = Nothing
        Me.mTxtEditDate2.FocusedMessageControl = Nothing
        Me.mTxtEditDate2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mTxtEditDate2.HidePromptOnLeave = True
        Me.mTxtEditDate2.Location = New System.Drawing.Point(383, 163)
        Me.mTxtEditDate2.Mask = "0000年00月00日"
        Me.mTxtEditDate2.Name = "mTxtEditDate2"
        Me.mTxtEditDate2.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mTxtEditDate2.Size = New System.Drawing.Size(132, 22)
        Me.mTxtEditDate2.TabIndex = 10
        Me.mTxtEditDate2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mTxtEditDate2.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'mTxtAddDate1
        '
        Me.mTxtAddDate1.CalenderFormat = Nothing
        Me.mTxtAddDate1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mTxtAddDate1.FocusedMessage = Nothing
        Me.mTxtAddDate1.FocusedMessageControl = Nothing
        Me.mTxtAddDate1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mTxtAddDate1.HidePromptOnLeave = True
        Me.mTxtAddDate1.Location = New System.Drawing.Point(113, 191)
        Me.mTxtAddDate1.Mask = "0000年00月00日"
        Me.mTxtAddDate1.Name = "mTxtAddDate1"
        Me.mTxtAddDate1.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mTxtAddDate1.Size = New System.Drawing.Size(132, 22)
        Me.mTxtAddDate1.TabIndex = 11
        Me.mTxtAddDate1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mTxtAddDate1.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'LabelEx13
        '
        Me.LabelEx13.AutoSize = True
        Me.LabelEx13.Location = New System.Drawing.Point(27, 196)
        Me.LabelEx13.Name = "LabelEx13"
        Me.LabelEx13.Size = New System.Drawing.Size(41, 12)
        Me.LabelEx13.TabIndex = 255
        Me.LabelEx13.Text = "作成日"
        Me.LabelEx13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx12
        '
        Me.LabelEx12.AutoSize = True
        Me.LabelEx12.Location = New System.Drawing.Point(27, 168)
        Me.LabelEx12.Name = "LabelEx12"
        Me.LabelEx12.Size = New System.Drawing.Size(41, 12)
        Me.LabelEx12.TabIndex = 254
        Me.LabelEx12.Text = "更新日"
        Me.LabelEx12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBikou
        '
        Me.txtBikou.BorderWidth = 0
        Me.txtBikou.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBikou.FocusedMessage = Nothing
        Me.txtBikou.FocusedMessageControl = Nothing
        Me.txtBikou.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou.Guide = ""
        Me.txtBikou.Location = New System.Drawing.Point(113, 135)
        Me.txtBikou.Name = "txtBikou"
        Me.txtBikou.Size = New System.Drawing.Size(402, 22)
        Me.txtBikou.TabIndex = 7
        '
        'txtKingaku2
        '
        Me.txtKingaku2.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtKingaku2.BorderWidth = 0
        Me.txtKingaku2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKingaku2.FocusedMessage = Nothing
        Me.txtKingaku2.FocusedMessageControl = Nothing
        Me.txtKingaku2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKingaku2.Guide = ""
        Me.txtKingaku2.Location = New System.Drawing.Point(383, 107)
        Me.txtKingaku2.Name = "txtKingaku2"
        Me.txtKingaku2.Size = New System.Drawing.Size(132, 22)
        Me.txtKingaku2.TabIndex = 6
        Me.txtKingaku2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKingaku1
        '
        Me.txtKingaku1.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtKingaku1.BorderWidth = 0
        Me.txtKingaku1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKingaku1.FocusedMessage = Nothing
        Me.txtKingaku1.FocusedMessageControl = Nothing
        Me.txtKingaku1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKingaku1.Guide = ""
        Me.txtKingaku1.Location = New System.Drawing.Point(113, 107)
        Me.txtKingaku1.Name = "txtKingaku1"
        Me.txtKingaku1.Size = New System.Drawing.Size(132, 22)
        Me.txtKingaku1.TabIndex = 5
        Me.txtKingaku1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelEx6
        '
        Me.LabelEx6.AutoSize = True
        Me.LabelEx6.Location = New System.Drawing.Point(27, 140)
        Me.LabelEx6.Name = "LabelEx6"
        Me.LabelEx6.Size = New System.Drawing.Size(53, 12)
        Me.LabelEx6.TabIndex = 247
        Me.LabelEx6.Text = "明細備考"
        Me.LabelEx6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx7
        '
        Me.LabelEx7.AutoSize = True
        Me.LabelEx7.Location = New System.Drawing.Point(27, 112)
        Me.LabelEx7.Name = "LabelEx7"
        Me.LabelEx7.Size = New System.Drawing.Size(53, 12)
        Me.LabelEx7.TabIndex = 246
        Me.LabelEx7.Text = "委託金額"
        Me.LabelEx7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClear, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(364, 458)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(269, 31)
        Me.TableLayoutPanel1.TabIndex = 191
        Me.TableLayoutPanel1.TabStop = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(83, 25)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "O　K"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(181, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(85, 25)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "クリア(&C)"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(92, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(83, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSearchItakuMei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 498)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearchItakuMei"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "検索条件"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelEx24 As LorroVia.LabelEx
    Friend WithEvents LabelEx23 As LorroVia.LabelEx
    Friend WithEvents mTxtAddDate2 As LorroVia.MaskedTextBoxEx
    Friend WithEvents mTxtEditDate2 As LorroVia.MaskedTextBoxEx
    Friend WithEvents mTxtAddDate1 As LorroVia.MaskedTextBoxEx
    Friend WithEvents LabelEx13 As LorroVia.LabelEx
    Friend WithEvents LabelEx12 As LorroVia.LabelEx
    Friend WithEvents txtBikou As LorroVia.TextBoxEx
    Friend WithEvents txtKingaku1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx6 As LorroVia.LabelEx
    Friend WithEvents LabelEx7 As LorroVia.LabelEx
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents mTxtEditDate1 As LorroVia.MaskedTextBoxEx
    Friend WithEvents txtSlipNo1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx15 As LorroVia.LabelEx
    Friend WithEvents LabelEx16 As LorroVia.LabelEx
    Friend WithEvents lblSyohin2 As LorroVia.LabelEx
    Friend WithEvents txtSyohin2 As LorroVia.TextBoxEx
    Friend WithEvents lblSyohin1 As LorroVia.LabelEx
    Friend WithEvents txtSyohin1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx22 As LorroVia.LabelEx
    Friend WithEvents cmbJoken As System.Windows.Forms.ComboBox
    Friend WithEvents LabelEx1 As LorroVia.LabelEx
    Friend WithEvents txtKingaku2 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx2 As LorroVia.LabelEx
    Friend WithEvents txtSlipNo2 As LorroVia.TextBoxEx
End Class
