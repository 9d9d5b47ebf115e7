<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchTanaNo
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelEx12 = New LorroVia.LabelEx
        Me.LabelEx16 = New LorroVia.LabelEx
        Me.lblSyohin4 = New LorroVia.LabelEx
        Me.lblSyohin2 = New LorroVia.LabelEx
        Me.txtYobiCode2 = New LorroVia.TextBoxEx
        Me.lblSyohin3 = New LorroVia.LabelEx
        Me.txtSyoCode2 = New LorroVia.TextBoxEx
        Me.txtYobiCode1 = New LorroVia.TextBoxEx
        Me.lblSyohin1 = New LorroVia.LabelEx
        Me.LabelEx9 = New LorroVia.LabelEx
        Me.txtSyoCode1 = New LorroVia.TextBoxEx
        Me.LabelEx22 = New LorroVia.LabelEx
        Me.cmbBun2 = New System.Windows.Forms.ComboBox
        Me.cmbBun1 = New System.Windows.Forms.ComboBox
        Me.cmbTekiyo = New System.Windows.Forms.ComboBox
        Me.cmbKensaku = New System.Windows.Forms.ComboBox
        Me.cmbSyohin3 = New System.Windows.Forms.ComboBox
        Me.cmbSyohin2 = New System.Windows.Forms.ComboBox
        Me.cmbTanaNo = New System.Windows.Forms.ComboBox
        Me.cmbSyohin1 = New System.Windows.Forms.ComboBox
        Me.txtSyoBun2 = New LorroVia.TextBoxEx
        Me.LabelEx7 = New LorroVia.LabelEx
        Me.txtSyoBun1 = New LorroVia.TextBoxEx
        Me.LabelEx5 = New LorroVia.LabelEx
        Me.txtTekiyo = New LorroVia.TextBoxEx
        Me.LabelEx4 = New LorroVia.LabelEx
        Me.txtKensaku = New LorroVia.TextBoxEx
        Me.LabelEx3 = New LorroVia.LabelEx
        Me.txtSyoName3 = New LorroVia.TextBoxEx
        Me.LabelEx2 = New LorroVia.LabelEx
        Me.txtSyoName2 = New LorroVia.TextBoxEx
        Me.LabelEx1 = New LorroVia.LabelEx
        Me.txtTanaNo = New LorroVia.TextBoxEx
        Me.LabelEx8 = New LorroVia.LabelEx
        Me.txtSyoName1 = New LorroVia.TextBoxEx
        Me.LabelEx6 = New LorroVia.LabelEx
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.mTxtEditDate1 = New LorroVia.MaskedTextBoxEx
        Me.LabelEx23 = New LorroVia.LabelEx
        Me.mTxtEditDate2 = New LorroVia.MaskedTextBoxEx
        Me.LabelEx10 = New LorroVia.LabelEx
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.mTxtEditDate1)
        Me.Panel1.Controls.Add(Me.LabelEx23)
        Me.Panel1.Controls.Add(Me.mTxtEditDate2)
        Me.Panel1.Controls.Add(Me.LabelEx10)
        Me.Panel1.Controls.Add(Me.LabelEx12)
        Me.Panel1.Controls.Add(Me.LabelEx16)
        Me.Panel1.Controls.Add(Me.lblSyohin4)
        Me.Panel1.Controls.Add(Me.lblSyohin2)
        Me.Panel1.Controls.Add(Me.txtYobiCode2)
        Me.Panel1.Controls.Add(Me.lblSyohin3)
        Me.Panel1.Controls.Add(Me.txtSyoCode2)
        Me.Panel1.Controls.Add(Me.txtYobiCode1)
        Me.Panel1.Controls.Add(Me.lblSyohin1)
        Me.Panel1.Controls.Add(Me.LabelEx9)
        Me.Panel1.Controls.Add(Me.txtSyoCode1)
        Me.Panel1.Controls.Add(Me.LabelEx22)
        Me.Panel1.Controls.Add(Me.cmbBun2)
        Me.Panel1.Controls.Add(Me.cmbBun1)
        Me.Panel1.Controls.Add(Me.cmbTekiyo)
        Me.Panel1.Controls.Add(Me.cmbKensaku)
        Me.Panel1.Controls.Add(Me.cmbSyohin3)
        Me.Panel1.Controls.Add(Me.cmbSyohin2)
        Me.Panel1.Controls.Add(Me.cmbTanaNo)
        Me.Panel1.Controls.Add(Me.cmbSyohin1)
        Me.Panel1.Controls.Add(Me.txtSyoBun2)
        Me.Panel1.Controls.Add(Me.LabelEx7)
        Me.Panel1.Controls.Add(Me.txtSyoBun1)
        Me.Panel1.Controls.Add(Me.LabelEx5)
        Me.Panel1.Controls.Add(Me.txtTekiyo)
        Me.Panel1.Controls.Add(Me.LabelEx4)
        Me.Panel1.Controls.Add(Me.txtKensaku)
        Me.Panel1.Controls.Add(Me.LabelEx3)
        Me.Panel1.Controls.Add(Me.txtSyoName3)
        Me.Panel1.Controls.Add(Me.LabelEx2)
        Me.Panel1.Controls.Add(Me.txtSyoName2)
        Me.Panel1.Controls.Add(Me.LabelEx1)
        Me.Panel1.Controls.Add(Me.txtTanaNo)
        Me.Panel1.Controls.Add(Me.LabelEx8)
        Me.Panel1.Controls.Add(Me.txtSyoName1)
        Me.Panel1.Controls.Add(Me.LabelEx6)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(620, 440)
        Me.Panel1.TabIndex = 190
        '
        'LabelEx12
        '
        Me.LabelEx12.AutoSize = True
        Me.LabelEx12.Location = New System.Drawing.Point(329, 80)
        Me.LabelEx12.Name = "LabelEx12"
        Me.LabelEx12.Size = New System.Drawing.Size(29, 12)
        Me.LabelEx12.TabIndex = 299
        Me.LabelEx12.Text = "--＞"
        Me.LabelEx12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx16
        '
        Me.LabelEx16.AutoSize = True
        Me.LabelEx16.Location = New System.Drawing.Point(329, 23)
        Me.LabelEx16.Name = "LabelEx16"
        Me.LabelEx16.Size = New System.Drawing.Size(29, 12)
        Me.LabelEx16.TabIndex = 299
        Me.LabelEx16.Text = "--＞"
        Me.LabelEx16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSyohin4
        '
        Me.lblSyohin4.AutoEllipsis = True
        Me.lblSyohin4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSyohin4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSyohin4.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblSyohin4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyohin4.Location = New System.Drawing.Point(383, 103)
        Me.lblSyohin4.Name = "lblSyohin4"
        Me.lblSyohin4.Size = New System.Drawing.Size(196, 22)
        Me.lblSyohin4.TabIndex = 298
        Me.lblSyohin4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSyohin2
        '
        Me.lblSyohin2.AutoEllipsis = True
        Me.lblSyohin2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSyohin2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSyohin2.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblSyohin2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyohin2.Location = New System.Drawing.Point(383, 46)
        Me.lblSyohin2.Name = "lblSyohin2"
        Me.lblSyohin2.Size = New System.Drawing.Size(196, 22)
        Me.lblSyohin2.TabIndex = 298
        Me.lblSyohin2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtYobiCode2
        '
        Me.txtYobiCode2.BorderWidth = 0
        Me.txtYobiCode2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtYobiCode2.FocusedMessage = "得意先コードを入力して下さい   [ダブルクリック・SPACEキー:検索]"
        Me.txtYobiCode2.FocusedMessageControl = Nothing
        Me.txtYobiCode2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtYobiCode2.Guide = ""
        Me.txtYobiCode2.Location = New System.Drawing.Point(383, 75)
        Me.txtYobiCode2.MaxLength = 10
        Me.txtYobiCode2.Name = "txtYobiCode2"
        Me.txtYobiCode2.Size = New System.Drawing.Size(132, 22)
        Me.txtYobiCode2.TabIndex = 3
        Me.txtYobiCode2.Text = "0123456789012345"
        '
        'lblSyohin3
        '
        Me.lblSyohin3.AutoEllipsis = True
        Me.lblSyohin3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSyohin3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSyohin3.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblSyohin3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyohin3.Location = New System.Drawing.Point(113, 103)
        Me.lblSyohin3.Name = "lblSyohin3"
        Me.lblSyohin3.Size = New System.Drawing.Size(196, 22)
        Me.lblSyohin3.TabIndex = 297
        Me.lblSyohin3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSyoCode2
        '
        Me.txtSyoCode2.BorderWidth = 0
        Me.txtSyoCode2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyoCode2.FocusedMessage = "得意先コードを入力して下さい   [ダブルクリック・SPACEキー:検索]"
        Me.txtSyoCode2.FocusedMessageControl = Nothing
        Me.txtSyoCode2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyoCode2.Guide = ""
        Me.txtSyoCode2.Location = New System.Drawing.Point(383, 18)
        Me.txtSyoCode2.MaxLength = 10
        Me.txtSyoCode2.Name = "txtSyoCode2"
        Me.txtSyoCode2.Size = New System.Drawing.Size(132, 22)
        Me.txtSyoCode2.TabIndex = 1
        Me.txtSyoCode2.Text = "0123456789012345"
        '
        'txtYobiCode1
        '
        Me.txtYobiCode1.BorderWidth = 0
        Me.txtYobiCode1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtYobiCode1.FocusedMessage = "仕入先コードを入力して下さい   [ダブルクリック・SPACEキー:検索]"
        Me.txtYobiCode1.FocusedMessageControl = Nothing
        Me.txtYobiCode1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtYobiCode1.Guide = ""
        Me.txtYobiCode1.Location = New System.Drawing.Point(113, 75)
        Me.txtYobiCode1.MaxLength = 10
        Me.txtYobiCode1.Name = "txtYobiCode1"
        Me.txtYobiCode1.Size = New System.Drawing.Size(132, 22)
        Me.txtYobiCode1.TabIndex = 2
        Me.txtYobiCode1.Text = "0123456789012345"
        '
        'lblSyohin1
        '
        Me.lblSyohin1.AutoEllipsis = True
        Me.lblSyohin1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSyohin1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSyohin1.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblSyohin1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSyohin1.Location = New System.Drawing.Point(113, 46)
        Me.lblSyohin1.Name = "lblSyohin1"
        Me.lblSyohin1.Size = New System.Drawing.Size(196, 22)
        Me.lblSyohin1.TabIndex = 297
        Me.lblSyohin1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelEx9
        '
        Me.LabelEx9.AutoSize = True
        Me.LabelEx9.Location = New System.Drawing.Point(27, 80)
        Me.LabelEx9.Name = "LabelEx9"
        Me.LabelEx9.Size = New System.Drawing.Size(56, 12)
        Me.LabelEx9.TabIndex = 296
        Me.LabelEx9.Text = "予備コード"
        Me.LabelEx9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSyoCode1
        '
        Me.txtSyoCode1.BorderWidth = 0
        Me.txtSyoCode1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyoCode1.FocusedMessage = "仕入先コードを入力して下さい   [ダブルクリック・SPACEキー:検索]"
        Me.txtSyoCode1.FocusedMessageControl = Nothing
        Me.txtSyoCode1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyoCode1.Guide = ""
        Me.txtSyoCode1.Location = New System.Drawing.Point(113, 18)
        Me.txtSyoCode1.MaxLength = 10
        Me.txtSyoCode1.Name = "txtSyoCode1"
        Me.txtSyoCode1.Size = New System.Drawing.Size(132, 22)
        Me.txtSyoCode1.TabIndex = 0
        Me.txtSyoCode1.Text = "0123456789012345"
        '
        'LabelEx22
        '
        Me.LabelEx22.AutoSize = True
        Me.LabelEx22.Location = New System.Drawing.Point(27, 23)
        Me.LabelEx22.Name = "LabelEx22"
        Me.LabelEx22.Size = New System.Drawing.Size(56, 12)
        Me.LabelEx22.TabIndex = 296
        Me.LabelEx22.Text = "商品コード"
        Me.LabelEx22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBun2
        '
        Me.cmbBun2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBun2.Enabled = False
        Me.cmbBun2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBun2.FormattingEnabled = True
        Me.cmbBun2.Location = New System.Drawing.Point(519, 328)
        Me.cmbBun2.Name = "cmbBun2"
        Me.cmbBun2.Size = New System.Drawing.Size(73, 23)
        Me.cmbBun2.TabIndex = 17
        Me.cmbBun2.TabStop = False
        '
        'cmbBun1
        '
        Me.cmbBun1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBun1.Enabled = False
        Me.cmbBun1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBun1.FormattingEnabled = True
        Me.cmbBun1.Location = New System.Drawing.Point(519, 300)
        Me.cmbBun1.Name = "cmbBun1"
        Me.cmbBun1.Size = New System.Drawing.Size(73, 23)
        Me.cmbBun1.TabIndex = 15
        Me.cmbBun1.TabStop = False
        '
        'cmbTekiyo
        '
        Me.cmbTekiyo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTekiyo.Enabled = False
        Me.cmbTekiyo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTekiyo.FormattingEnabled = True
        Me.cmbTekiyo.Location = New System.Drawing.Point(519, 272)
        Me.cmbTekiyo.Name = "cmbTekiyo"
        Me.cmbTekiyo.Size = New System.Drawing.Size(73, 23)
        Me.cmbTekiyo.TabIndex = 13
        Me.cmbTekiyo.TabStop = False
        '
        'cmbKensaku
        '
        Me.cmbKensaku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKensaku.Enabled = False
        Me.cmbKensaku.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKensaku.FormattingEnabled = True
        Me.cmbKensaku.Location = New System.Drawing.Point(519, 244)
        Me.cmbKensaku.Name = "cmbKensaku"
        Me.cmbKensaku.Size = New System.Drawing.Size(73, 23)
        Me.cmbKensaku.TabIndex = 11
        Me.cmbKensaku.TabStop = False
        '
        'cmbSyohin3
        '
        Me.cmbSyohin3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyohin3.Enabled = False
        Me.cmbSyohin3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSyohin3.FormattingEnabled = True
        Me.cmbSyohin3.Location = New System.Drawing.Point(519, 216)
        Me.cmbSyohin3.Name = "cmbSyohin3"
        Me.cmbSyohin3.Size = New System.Drawing.Size(73, 23)
        Me.cmbSyohin3.TabIndex = 9
        Me.cmbSyohin3.TabStop = False
        '
        'cmbSyohin2
        '
        Me.cmbSyohin2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyohin2.Enabled = False
        Me.cmbSyohin2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSyohin2.FormattingEnabled = True
        Me.cmbSyohin2.Location = New System.Drawing.Point(519, 188)
        Me.cmbSyohin2.Name = "cmbSyohin2"
        Me.cmbSyohin2.Size = New System.Drawing.Size(73, 23)
        Me.cmbSyohin2.TabIndex = 7
        Me.cmbSyohin2.TabStop = False
        '
        'cmbTanaNo
        '
        Me.cmbTanaNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTanaNo.Enabled = False
        Me.cmbTanaNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTanaNo.FormattingEnabled = True
        Me.cmbTanaNo.Location = New System.Drawing.Point(519, 132)
        Me.cmbTanaNo.Name = "cmbTanaNo"
        Me.cmbTanaNo.Size = New System.Drawing.Size(73, 23)
        Me.cmbTanaNo.TabIndex = 3
        Me.cmbTanaNo.TabStop = False
        '
        'cmbSyohin1
        '
        Me.cmbSyohin1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyohin1.Enabled = False
        Me.cmbSyohin1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSyohin1.FormattingEnabled = True
        Me.cmbSyohin1.Location = New System.Drawing.Point(519, 160)
        Me.cmbSyohin1.Name = "cmbSyohin1"
        Me.cmbSyohin1.Size = New System.Drawing.Size(73, 23)
        Me.cmbSyohin1.TabIndex = 5
        Me.cmbSyohin1.TabStop = False
        '
        'txtSyoBun2
        '
        Me.txtSyoBun2.BorderWidth = 0
        Me.txtSyoBun2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyoBun2.FocusedMessage = Nothing
        Me.txtSyoBun2.FocusedMessageControl = Nothing
        Me.txtSyoBun2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyoBun2.Guide = ""
        Me.txtSyoBun2.Location = New System.Drawing.Point(113, 328)
        Me.txtSyoBun2.Name = "txtSyoBun2"
        Me.txtSyoBun2.Size = New System.Drawing.Size(402, 22)
        Me.txtSyoBun2.TabIndex = 11
        '
        'LabelEx7
        '
        Me.LabelEx7.AutoSize = True
        Me.LabelEx7.Location = New System.Drawing.Point(27, 333)
        Me.LabelEx7.Name = "LabelEx7"
        Me.LabelEx7.Size = New System.Drawing.Size(71, 12)
        Me.LabelEx7.TabIndex = 247
        Me.LabelEx7.Text = "商品分類名2"
        Me.LabelEx7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSyoBun1
        '
        Me.txtSyoBun1.BorderWidth = 0
        Me.txtSyoBun1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyoBun1.FocusedMessage = Nothing
        Me.txtSyoBun1.FocusedMessageControl = Nothing
        Me.txtSyoBun1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyoBun1.Guide = ""
        Me.txtSyoBun1.Location = New System.Drawing.Point(113, 300)
        Me.txtSyoBun1.Name = "txtSyoBun1"
        Me.txtSyoBun1.Size = New System.Drawing.Size(402, 22)
        Me.txtSyoBun1.TabIndex = 10
        '
        'LabelEx5
        '
        Me.LabelEx5.AutoSize = True
        Me.LabelEx5.Location = New System.Drawing.Point(27, 305)
        Me.LabelEx5.Name = "LabelEx5"
        Me.LabelEx5.Size = New System.Drawing.Size(71, 12)
        Me.LabelEx5.TabIndex = 247
        Me.LabelEx5.Text = "商品分類名1"
        Me.LabelEx5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTekiyo
        '
        Me.txtTekiyo.BorderWidth = 0
        Me.txtTekiyo.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTekiyo.FocusedMessage = Nothing
        Me.txtTekiyo.FocusedMessageControl = Nothing
        Me.txtTekiyo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTekiyo.Guide = ""
        Me.txtTekiyo.Location = New System.Drawing.Point(113, 272)
        Me.txtTekiyo.Name = "txtTekiyo"
        Me.txtTekiyo.Size = New System.Drawing.Size(402, 22)
        Me.txtTekiyo.TabIndex = 9
        '
        'LabelEx4
        '
        Me.LabelEx4.AutoSize = True
        Me.LabelEx4.Location = New System.Drawing.Point(27, 277)
        Me.LabelEx4.Name = "LabelEx4"
        Me.LabelEx4.Size = New System.Drawing.Size(29, 12)
        Me.LabelEx4.TabIndex = 247
        Me.LabelEx4.Text = "摘要"
        Me.LabelEx4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKensaku
        '
        Me.txtKensaku.BorderWidth = 0
        Me.txtKensaku.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKensaku.FocusedMessage = Nothing
        Me.txtKensaku.FocusedMessageControl = Nothing
        Me.txtKensaku.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKensaku.Guide = ""
        Me.txtKensaku.Location = New System.Drawing.Point(113, 244)
        Me.txtKensaku.Name = "txtKensaku"
        Me.txtKensaku.Size = New System.Drawing.Size(402, 22)
        Me.txtKensaku.TabIndex = 8
        '
        'LabelEx3
        '
        Me.LabelEx3.AutoSize = True
        Me.LabelEx3.Location = New System.Drawing.Point(27, 249)
        Me.LabelEx3.Name = "LabelEx3"
        Me.LabelEx3.Size = New System.Drawing.Size(56, 12)
        Me.LabelEx3.TabIndex = 247
        Me.LabelEx3.Text = "検索コード"
        Me.LabelEx3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSyoName3
        '
        Me.txtSyoName3.BorderWidth = 0
        Me.txtSyoName3.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyoName3.FocusedMessage = Nothing
        Me.txtSyoName3.FocusedMessageControl = Nothing
        Me.txtSyoName3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyoName3.Guide = ""
        Me.txtSyoName3.Location = New System.Drawing.Point(113, 216)
        Me.txtSyoName3.Name = "txtSyoName3"
        Me.txtSyoName3.Size = New System.Drawing.Size(402, 22)
        Me.txtSyoName3.TabIndex = 7
        '
        'LabelEx2
        '
        Me.LabelEx2.AutoSize = True
        Me.LabelEx2.Location = New System.Drawing.Point(27, 221)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(47, 12)
        Me.LabelEx2.TabIndex = 247
        Me.LabelEx2.Text = "商品名3"
        Me.LabelEx2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSyoName2
        '
        Me.txtSyoName2.BorderWidth = 0
        Me.txtSyoName2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyoName2.FocusedMessage = Nothing
        Me.txtSyoName2.FocusedMessageControl = Nothing
        Me.txtSyoName2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyoName2.Guide = ""
        Me.txtSyoName2.Location = New System.Drawing.Point(113, 188)
        Me.txtSyoName2.Name = "txtSyoName2"
        Me.txtSyoName2.Size = New System.Drawing.Size(402, 22)
        Me.txtSyoName2.TabIndex = 6
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Location = New System.Drawing.Point(27, 193)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(47, 12)
        Me.LabelEx1.TabIndex = 247
        Me.LabelEx1.Text = "商品名2"
        Me.LabelEx1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTanaNo
        '
        Me.txtTanaNo.BorderWidth = 0
        Me.txtTanaNo.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTanaNo.FocusedMessage = Nothing
        Me.txtTanaNo.FocusedMessageControl = Nothing
        Me.txtTanaNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTanaNo.Guide = ""
        Me.txtTanaNo.Location = New System.Drawing.Point(113, 132)
        Me.txtTanaNo.Name = "txtTanaNo"
        Me.txtTanaNo.Size = New System.Drawing.Size(402, 22)
        Me.txtTanaNo.TabIndex = 4
        '
        'LabelEx8
        '
        Me.LabelEx8.AutoSize = True
        Me.LabelEx8.Location = New System.Drawing.Point(27, 137)
        Me.LabelEx8.Name = "LabelEx8"
        Me.LabelEx8.Size = New System.Drawing.Size(41, 12)
        Me.LabelEx8.TabIndex = 247
        Me.LabelEx8.Text = "棚番号"
        Me.LabelEx8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSyoName1
        '
        Me.txtSyoName1.BorderWidth = 0
        Me.txtSyoName1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSyoName1.FocusedMessage = Nothing
        Me.txtSyoName1.FocusedMessageControl = Nothing
        Me.txtSyoName1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSyoName1.Guide = ""
        Me.txtSyoName1.Location = New System.Drawing.Point(113, 160)
        Me.txtSyoName1.Name = "txtSyoName1"
        Me.txtSyoName1.Size = New System.Drawing.Size(402, 22)
        Me.txtSyoName1.TabIndex = 5
        '
        'LabelEx6
        '
        Me.LabelEx6.AutoSize = True
        Me.LabelEx6.Location = New System.Drawing.Point(27, 165)
        Me.LabelEx6.Name = "LabelEx6"
        Me.LabelEx6.Size = New System.Drawing.Size(47, 12)
        Me.LabelEx6.TabIndex = 247
        Me.LabelEx6.Text = "商品名1"
        Me.LabelEx6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'mTxtEditDate1
        '
        Me.mTxtEditDate1.CalenderFormat = Nothing
        Me.mTxtEditDate1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mTxtEditDate1.FocusedMessage = Nothing
        Me.mTxtEditDate1.FocusedMessageControl = Nothing
        Me.mTxtEditDate1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mTxtEditDate1.HidePromptOnLeave = True
        Me.mTxtEditDate1.Location = New System.Drawing.Point(113, 356)
        Me.mTxtEditDate1.Mask = "0000年00月00日"
        Me.mTxtEditDate1.Name = "mTxtEditDate1"
        Me.mTxtEditDate1.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mTxtEditDate1.Size = New System.Drawing.Size(132, 22)
        Me.mTxtEditDate1.TabIndex = 12
        Me.mTxtEditDate1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mTxtEditDate1.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'LabelEx23
        '
        Me.LabelEx23.AutoSize = True
        Me.LabelEx23.Location = New System.Drawing.Point(329, 361)
        Me.LabelEx23.Name = "LabelEx23"
        Me.LabelEx23.Size = New System.Drawing.Size(29, 12)
        Me.LabelEx23.TabIndex = 303
        Me.LabelEx23.Text = "--＞"
        Me.LabelEx23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mTxtEditDate2
        '
        Me.mTxtEditDate2.CalenderFormat = Nothing
        Me.mTxtEditDate2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mTxtEditDate2.FocusedMessage = Nothing
        Me.mTxtEditDate2.FocusedMessageControl = Nothing
        Me.mTxtEditDate2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mTxtEditDate2.HidePromptOnLeave = True
        Me.mTxtEditDate2.Location = New System.Drawing.Point(383, 356)
        Me.mTxtEditDate2.Mask = "0000年00月00日"
        Me.mTxtEditDate2.Name = "mTxtEditDate2"
        Me.mTxtEditDate2.PromptChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mTxtEditDate2.Size = New System.Drawing.Size(132, 22)
        Me.mTxtEditDate2.TabIndex = 13
        Me.mTxtEditDate2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mTxtEditDate2.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'LabelEx10
        '
        Me.LabelEx10.AutoSize = True
        Me.LabelEx10.Location = New System.Drawing.Point(27, 361)
        Me.LabelEx10.Name = "LabelEx10"
        Me.LabelEx10.Size = New System.Drawing.Size(41, 12)
        Me.LabelEx10.TabIndex = 302
        Me.LabelEx10.Text = "更新日"
        Me.LabelEx10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSearchTanaNo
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
        Me.Name = "frmSearchTanaNo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "抽出条件"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtSyoName1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx6 As LorroVia.LabelEx
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents LabelEx16 As LorroVia.LabelEx
    Friend WithEvents lblSyohin2 As LorroVia.LabelEx
    Friend WithEvents txtSyoCode2 As LorroVia.TextBoxEx
    Friend WithEvents lblSyohin1 As LorroVia.LabelEx
    Friend WithEvents txtSyoCode1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx22 As LorroVia.LabelEx
    Friend WithEvents cmbSyohin1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBun1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTekiyo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbKensaku As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSyohin3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSyohin2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtSyoBun1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx5 As LorroVia.LabelEx
    Friend WithEvents txtTekiyo As LorroVia.TextBoxEx
    Friend WithEvents LabelEx4 As LorroVia.LabelEx
    Friend WithEvents txtKensaku As LorroVia.TextBoxEx
    Friend WithEvents LabelEx3 As LorroVia.LabelEx
    Friend WithEvents txtSyoName3 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx2 As LorroVia.LabelEx
    Friend WithEvents txtSyoName2 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx1 As LorroVia.LabelEx
    Friend WithEvents cmbBun2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtSyoBun2 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx7 As LorroVia.LabelEx
    Friend WithEvents cmbTanaNo As System.Windows.Forms.ComboBox
    Friend WithEvents txtTanaNo As LorroVia.TextBoxEx
    Friend WithEvents LabelEx8 As LorroVia.LabelEx
    Friend WithEvents LabelEx12 As LorroVia.LabelEx
    Friend WithEvents lblSyohin4 As LorroVia.LabelEx
    Friend WithEvents txtYobiCode2 As LorroVia.TextBoxEx
    Friend WithEvents lblSyohin3 As LorroVia.LabelEx
    Friend WithEvents txtYobiCode1 As LorroVia.TextBoxEx
    Friend WithEvents LabelEx9 As LorroVia.LabelEx
    Friend WithEvents mTxtEditDate1 As LorroVia.MaskedTextBoxEx
    Friend WithEvents LabelEx23 As LorroVia.LabelEx
    Friend WithEvents mTxtEditDate2 As LorroVia.MaskedTextBoxEx
    Friend WithEvents LabelEx10 As LorroVia.LabelEx
End Class
