Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TreeViewMenu = New System.Windows.Forms.TreeView()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnDelete = New System.Windows.Forms.RadioButton()
        Me.rbtnTrash = New System.Windows.Forms.RadioButton()
        Me.numBackUpDate = New System.Windows.Forms.NumericUpDown()
        Me.chkGetNumeric = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkListName5 = New System.Windows.Forms.CheckBox()
        Me.chkListName4 = New System.Windows.Forms.CheckBox()
        Me.chkListName3 = New System.Windows.Forms.CheckBox()
        Me.chkListName2 = New System.Windows.Forms.CheckBox()
        Me.chkListName1 = New System.Windows.Forms.CheckBox()
        Me.chkListKensaku = New System.Windows.Forms.CheckBox()
        Me.chkListShiire = New System.Windows.Forms.CheckBox()
        Me.chkListEditDate = New System.Windows.Forms.CheckBox()
        Me.chkListUseTanka = New System.Windows.Forms.CheckBox()
        Me.chkListUseCode = New System.Windows.Forms.CheckBox()
        Me.chkListSyoCode = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkShowSyoName5 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoName4 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoName3 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoName2 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoName1 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoBun2 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoBun1 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoKensaku = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoCode = New System.Windows.Forms.CheckBox()
        Me.chkShowTankaDigit = New System.Windows.Forms.CheckBox()
        Me.chkShowQuantityDigit = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoHasu = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoEditDate = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoIrisu = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoTani = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoZei = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoJisseki = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoGenka = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoBaika5 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoBaika4 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoBaika3 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoBaika2 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoBaika1 = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoTanka = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoUseTanka = New System.Windows.Forms.CheckBox()
        Me.chkShowSyoUseCode = New System.Windows.Forms.CheckBox()
        Me.chkEmptyLabelPrtName = New System.Windows.Forms.CheckBox()
        Me.chkEmptyReportPrtName = New System.Windows.Forms.CheckBox()
        Me.cmbSearch = New LorroVia.ComboboxEx()
        Me.txtRegiTextMaster1 = New LorroVia.TextBoxEx()
        Me.txtRegiTextData = New LorroVia.TextBoxEx()
        Me.txtRegiDb = New LorroVia.TextBoxEx()
        Me.txtHtBackup = New LorroVia.TextBoxEx()
        Me.txtHtSend = New LorroVia.TextBoxEx()
        Me.txtHtRecv = New LorroVia.TextBoxEx()
        Me.txtDbBkFolder = New LorroVia.TextBoxEx()
        Me.txtDbFolder = New LorroVia.TextBoxEx()
        Me.cmbUseTank = New LorroVia.ComboboxEx()
        Me.cmbTransaction = New LorroVia.ComboboxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.pagePrint = New System.Windows.Forms.TabPage()
        Me.lblBarCode = New System.Windows.Forms.Label()
        Me.chkPrtDialog = New System.Windows.Forms.CheckBox()
        Me.cmbLabel = New LorroVia.ComboboxEx()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.lbl71 = New System.Windows.Forms.Label()
        Me.lbl70 = New System.Windows.Forms.Label()
        Me.cmbLabelMeisyo = New LorroVia.ComboboxEx()
        Me.cmbBarCode = New LorroVia.ComboboxEx()
        Me.cmbReport = New LorroVia.ComboboxEx()
        Me.pageDir = New System.Windows.Forms.TabPage()
        Me.btnRegiTextMasterAdd = New System.Windows.Forms.Button()
        Me.btnRegiTextMasterDel = New System.Windows.Forms.Button()
        Me.btnRegiTextMaster2 = New System.Windows.Forms.Button()
        Me.btnRegiTextMaster1 = New System.Windows.Forms.Button()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.btnRegiTextData = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnRegiDb = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.btnHtBackUp = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnHtSend = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnHtRecv = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnOutPut = New System.Windows.Forms.Button()
        Me.btnDbBk = New System.Windows.Forms.Button()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.btnDb = New System.Windows.Forms.Button()
        Me.lbl81 = New System.Windows.Forms.Label()
        Me.lbl80 = New System.Windows.Forms.Label()
        Me.cmbRegiTextMaster = New LorroVia.ComboboxEx()
        Me.txtRegiTextMaster2 = New LorroVia.TextBoxEx()
        Me.txtOutPut = New LorroVia.TextBoxEx()
        Me.pageBackUp = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pageGetMaster = New System.Windows.Forms.TabPage()
        Me.ChkUnit = New System.Windows.Forms.CheckBox()
        Me.chkTokshiSho = New System.Windows.Forms.CheckBox()
        Me.chkTankaHyo = New System.Windows.Forms.CheckBox()
        Me.GBox10 = New System.Windows.Forms.GroupBox()
        Me.cmbTantoKeta = New LorroVia.ComboboxEx()
        Me.lbl36 = New System.Windows.Forms.Label()
        Me.NumTantoKeta = New System.Windows.Forms.NumericUpDown()
        Me.cmbSoukoKeta = New LorroVia.ComboboxEx()
        Me.lbl35 = New System.Windows.Forms.Label()
        Me.NumSoukoKeta = New System.Windows.Forms.NumericUpDown()
        Me.cmbTokuiKeta = New LorroVia.ComboboxEx()
        Me.lbl34 = New System.Windows.Forms.Label()
        Me.NumTokuiKeta = New System.Windows.Forms.NumericUpDown()
        Me.cmbShiireKeta = New LorroVia.ComboboxEx()
        Me.lbl33 = New System.Windows.Forms.Label()
        Me.NumShiireKeta = New System.Windows.Forms.NumericUpDown()
        Me.cmbSyohinKeta = New LorroVia.ComboboxEx()
        Me.lbl32 = New System.Windows.Forms.Label()
        Me.NumSyohinKeta = New System.Windows.Forms.NumericUpDown()
        Me.lbl30 = New System.Windows.Forms.Label()
        Me.lbl31 = New System.Windows.Forms.Label()
        Me.lbl29 = New System.Windows.Forms.Label()
        Me.lbl28 = New System.Windows.Forms.Label()
        Me.lbl27 = New System.Windows.Forms.Label()
        Me.chkSouko = New System.Windows.Forms.CheckBox()
        Me.chkSyohin = New System.Windows.Forms.CheckBox()
        Me.chkGenZaiko = New System.Windows.Forms.CheckBox()
        Me.chkSyoBun1 = New System.Windows.Forms.CheckBox()
        Me.chkTankaRireki = New System.Windows.Forms.CheckBox()
        Me.chkSyoBun2 = New System.Windows.Forms.CheckBox()
        Me.chkSyoBun3 = New System.Windows.Forms.CheckBox()
        Me.chkNounyu = New System.Windows.Forms.CheckBox()
        Me.chkSyoBun4 = New System.Windows.Forms.CheckBox()
        Me.chkSyoBun5 = New System.Windows.Forms.CheckBox()
        Me.chkBumon5 = New System.Windows.Forms.CheckBox()
        Me.chkTantoBun1 = New System.Windows.Forms.CheckBox()
        Me.chkBumon3 = New System.Windows.Forms.CheckBox()
        Me.chkTanto = New System.Windows.Forms.CheckBox()
        Me.chkBumon4 = New System.Windows.Forms.CheckBox()
        Me.chkTokui = New System.Windows.Forms.CheckBox()
        Me.chkTokuiBun1 = New System.Windows.Forms.CheckBox()
        Me.chkTokuiBun2 = New System.Windows.Forms.CheckBox()
        Me.chkShiireBun5 = New System.Windows.Forms.CheckBox()
        Me.chkTokuiBun3 = New System.Windows.Forms.CheckBox()
        Me.chkBumon2 = New System.Windows.Forms.CheckBox()
        Me.chkShiireBun4 = New System.Windows.Forms.CheckBox()
        Me.chkBumon1 = New System.Windows.Forms.CheckBox()
        Me.chkTokuiBun4 = New System.Windows.Forms.CheckBox()
        Me.chkShiireBun3 = New System.Windows.Forms.CheckBox()
        Me.chkTokuiBun5 = New System.Windows.Forms.CheckBox()
        Me.chkShiire = New System.Windows.Forms.CheckBox()
        Me.chkShiireBun1 = New System.Windows.Forms.CheckBox()
        Me.chkShiireBun2 = New System.Windows.Forms.CheckBox()
        Me.pageMasterList = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.pageRegiHb1 = New System.Windows.Forms.TabPage()
        Me.NumDenRirekiGetCnt = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtHbPassword = New LorroVia.TextBoxEx()
        Me.cmbStartupSelectData = New LorroVia.ComboboxEx()
        Me.cmbHbLogin = New LorroVia.ComboboxEx()
        Me.txtHbUserName = New LorroVia.TextBoxEx()
        Me.pageOther = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.BtnBackCol_S = New System.Windows.Forms.Button()
        Me.BtnMBackCol_S = New System.Windows.Forms.Button()
        Me.PnlSmplCol_S = New System.Windows.Forms.Panel()
        Me.TxtSmpCol_S = New System.Windows.Forms.TextBox()
        Me.BtnColMoji_S = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnBackCol = New System.Windows.Forms.Button()
        Me.BtnMBackCol = New System.Windows.Forms.Button()
        Me.PnlSmplCol = New System.Windows.Forms.Panel()
        Me.TxtSmpCol = New System.Windows.Forms.TextBox()
        Me.BtnColMoji = New System.Windows.Forms.Button()
        Me.ChkUnknownPopUp = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RB_BothMode = New System.Windows.Forms.RadioButton()
        Me.RB_PopUpOnly = New System.Windows.Forms.RadioButton()
        Me.RB_DaijinOnly = New System.Windows.Forms.RadioButton()
        Me.ChkAutoClose = New System.Windows.Forms.CheckBox()
        Me.pageHosyu = New System.Windows.Forms.TabPage()
        Me.btnShowData = New System.Windows.Forms.Button()
        Me.btnTableClear = New System.Windows.Forms.Button()
        Me.txtTableName = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.rbtnConfig6 = New System.Windows.Forms.RadioButton()
        Me.rbtnConfig5 = New System.Windows.Forms.RadioButton()
        Me.rbtnConfig4 = New System.Windows.Forms.RadioButton()
        Me.rbtnConfig3 = New System.Windows.Forms.RadioButton()
        Me.rbtnConfig2 = New System.Windows.Forms.RadioButton()
        Me.rbtnConfig1 = New System.Windows.Forms.RadioButton()
        Me.btnDelConfig = New System.Windows.Forms.Button()
        Me.btnConfigBackup = New System.Windows.Forms.Button()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.btnDbBackup = New System.Windows.Forms.Button()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.btnDbOptimize = New System.Windows.Forms.Button()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.btnDbEdit = New System.Windows.Forms.Button()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.btnDelData = New System.Windows.Forms.Button()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.btnLinkedTable = New System.Windows.Forms.Button()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.btnHbOddsKill = New System.Windows.Forms.Button()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.lblTitle = New LorroVia.GradationLabel()
        Me.TxtSyohinNo = New LorroVia.TextBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblPortSearch = New System.Windows.Forms.Label()
        Me.btnPortSearch = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.numBackUpDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.pagePrint.SuspendLayout()
        Me.pageDir.SuspendLayout()
        Me.pageBackUp.SuspendLayout()
        Me.pageGetMaster.SuspendLayout()
        Me.GBox10.SuspendLayout()
        CType(Me.NumTantoKeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSoukoKeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTokuiKeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumShiireKeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSyohinKeta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageMasterList.SuspendLayout()
        Me.pageRegiHb1.SuspendLayout()
        CType(Me.NumDenRirekiGetCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageOther.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.PnlSmplCol_S.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PnlSmplCol.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pageHosyu.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnApply, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(525, 454)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(269, 31)
        Me.TableLayoutPanel1.TabIndex = 137
        Me.TableLayoutPanel1.TabStop = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(83, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "O　K"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(181, 3)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(85, 25)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "適　用(&A)"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(92, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(83, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TreeViewMenu
        '
        Me.TreeViewMenu.Location = New System.Drawing.Point(12, 11)
        Me.TreeViewMenu.Name = "TreeViewMenu"
        Me.TreeViewMenu.Size = New System.Drawing.Size(211, 435)
        Me.TreeViewMenu.TabIndex = 138
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnDelete)
        Me.GroupBox2.Controls.Add(Me.rbtnTrash)
        Me.GroupBox2.Location = New System.Drawing.Point(234, 140)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(181, 67)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.ToolTip.SetToolTip(Me.GroupBox2, "設定値を超えた古いバックアップファイルを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "起動時に削除するかゴミ箱へ移動するかを選択します。")
        '
        'rbtnDelete
        '
        Me.rbtnDelete.AutoSize = True
        Me.rbtnDelete.Location = New System.Drawing.Point(21, 40)
        Me.rbtnDelete.Name = "rbtnDelete"
        Me.rbtnDelete.Size = New System.Drawing.Size(66, 16)
        Me.rbtnDelete.TabIndex = 1
        Me.rbtnDelete.TabStop = True
        Me.rbtnDelete.Text = "削除する"
        Me.rbtnDelete.UseVisualStyleBackColor = True
        '
        'rbtnTrash
        '
        Me.rbtnTrash.AutoSize = True
        Me.rbtnTrash.Location = New System.Drawing.Point(21, 18)
        Me.rbtnTrash.Name = "rbtnTrash"
        Me.rbtnTrash.Size = New System.Drawing.Size(103, 16)
        Me.rbtnTrash.TabIndex = 0
        Me.rbtnTrash.TabStop = True
        Me.rbtnTrash.Text = "ゴミ箱に移動する"
        Me.rbtnTrash.UseVisualStyleBackColor = True
        '
        'numBackUpDate
        '
        Me.numBackUpDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numBackUpDate.Location = New System.Drawing.Point(164, 53)
        Me.numBackUpDate.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numBackUpDate.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numBackUpDate.Name = "numBackUpDate"
        Me.numBackUpDate.Size = New System.Drawing.Size(46, 22)
        Me.numBackUpDate.TabIndex = 5
        Me.numBackUpDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.numBackUpDate, "起動時に古いファイルから設定した値にします。")
        Me.numBackUpDate.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkGetNumeric
        '
        Me.chkGetNumeric.AutoSize = True
        Me.chkGetNumeric.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGetNumeric.Location = New System.Drawing.Point(367, 75)
        Me.chkGetNumeric.Name = "chkGetNumeric"
        Me.chkGetNumeric.Size = New System.Drawing.Size(98, 16)
        Me.chkGetNumeric.TabIndex = 37
        Me.chkGetNumeric.Text = "数値として取得"
        Me.ToolTip.SetToolTip(Me.chkGetNumeric, "販売大臣のコード設定が「数値のみ」だった場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "頭の０を削除して数値として値を取得します。")
        Me.chkGetNumeric.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkListName5)
        Me.GroupBox6.Controls.Add(Me.chkListName4)
        Me.GroupBox6.Controls.Add(Me.chkListName3)
        Me.GroupBox6.Controls.Add(Me.chkListName2)
        Me.GroupBox6.Controls.Add(Me.chkListName1)
        Me.GroupBox6.Controls.Add(Me.chkListKensaku)
        Me.GroupBox6.Controls.Add(Me.chkListShiire)
        Me.GroupBox6.Controls.Add(Me.chkListEditDate)
        Me.GroupBox6.Controls.Add(Me.chkListUseTanka)
        Me.GroupBox6.Controls.Add(Me.chkListUseCode)
        Me.GroupBox6.Controls.Add(Me.chkListSyoCode)
        Me.GroupBox6.Enabled = False
        Me.GroupBox6.Location = New System.Drawing.Point(34, 234)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(433, 92)
        Me.GroupBox6.TabIndex = 15
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "商品リスト表示項目"
        Me.ToolTip.SetToolTip(Me.GroupBox6, "商品の選択リストに表示する項目を選択します。")
        '
        'chkListName5
        '
        Me.chkListName5.AutoSize = True
        Me.chkListName5.Location = New System.Drawing.Point(332, 42)
        Me.chkListName5.Name = "chkListName5"
        Me.chkListName5.Size = New System.Drawing.Size(66, 16)
        Me.chkListName5.TabIndex = 0
        Me.chkListName5.Text = "商品名5"
        Me.chkListName5.UseVisualStyleBackColor = True
        '
        'chkListName4
        '
        Me.chkListName4.AutoSize = True
        Me.chkListName4.Location = New System.Drawing.Point(253, 42)
        Me.chkListName4.Name = "chkListName4"
        Me.chkListName4.Size = New System.Drawing.Size(66, 16)
        Me.chkListName4.TabIndex = 0
        Me.chkListName4.Text = "商品名4"
        Me.chkListName4.UseVisualStyleBackColor = True
        '
        'chkListName3
        '
        Me.chkListName3.AutoSize = True
        Me.chkListName3.Location = New System.Drawing.Point(174, 42)
        Me.chkListName3.Name = "chkListName3"
        Me.chkListName3.Size = New System.Drawing.Size(66, 16)
        Me.chkListName3.TabIndex = 0
        Me.chkListName3.Text = "商品名3"
        Me.chkListName3.UseVisualStyleBackColor = True
        '
        'chkListName2
        '
        Me.chkListName2.AutoSize = True
        Me.chkListName2.Location = New System.Drawing.Point(95, 42)
        Me.chkListName2.Name = "chkListName2"
        Me.chkListName2.Size = New System.Drawing.Size(66, 16)
        Me.chkListName2.TabIndex = 0
        Me.chkListName2.Text = "商品名2"
        Me.chkListName2.UseVisualStyleBackColor = True
        '
        'chkListName1
        '
        Me.chkListName1.AutoSize = True
        Me.chkListName1.Location = New System.Drawing.Point(16, 42)
        Me.chkListName1.Name = "chkListName1"
        Me.chkListName1.Size = New System.Drawing.Size(66, 16)
        Me.chkListName1.TabIndex = 0
        Me.chkListName1.Text = "商品名1"
        Me.chkListName1.UseVisualStyleBackColor = True
        '
        'chkListKensaku
        '
        Me.chkListKensaku.AutoSize = True
        Me.chkListKensaku.Location = New System.Drawing.Point(174, 18)
        Me.chkListKensaku.Name = "chkListKensaku"
        Me.chkListKensaku.Size = New System.Drawing.Size(75, 16)
        Me.chkListKensaku.TabIndex = 0
        Me.chkListKensaku.Text = "検索コード"
        Me.chkListKensaku.UseVisualStyleBackColor = True
        '
        'chkListShiire
        '
        Me.chkListShiire.AutoSize = True
        Me.chkListShiire.Location = New System.Drawing.Point(16, 66)
        Me.chkListShiire.Name = "chkListShiire"
        Me.chkListShiire.Size = New System.Drawing.Size(60, 16)
        Me.chkListShiire.TabIndex = 0
        Me.chkListShiire.Text = "仕入先"
        Me.chkListShiire.UseVisualStyleBackColor = True
        '
        'chkListEditDate
        '
        Me.chkListEditDate.AutoSize = True
        Me.chkListEditDate.Location = New System.Drawing.Point(174, 66)
        Me.chkListEditDate.Name = "chkListEditDate"
        Me.chkListEditDate.Size = New System.Drawing.Size(60, 16)
        Me.chkListEditDate.TabIndex = 0
        Me.chkListEditDate.Text = "更新日"
        Me.chkListEditDate.UseVisualStyleBackColor = True
        '
        'chkListUseTanka
        '
        Me.chkListUseTanka.AutoSize = True
        Me.chkListUseTanka.Location = New System.Drawing.Point(95, 66)
        Me.chkListUseTanka.Name = "chkListUseTanka"
        Me.chkListUseTanka.Size = New System.Drawing.Size(72, 16)
        Me.chkListUseTanka.TabIndex = 0
        Me.chkListUseTanka.Text = "使用単価"
        Me.chkListUseTanka.UseVisualStyleBackColor = True
        '
        'chkListUseCode
        '
        Me.chkListUseCode.AutoSize = True
        Me.chkListUseCode.Enabled = False
        Me.chkListUseCode.Location = New System.Drawing.Point(16, 18)
        Me.chkListUseCode.Name = "chkListUseCode"
        Me.chkListUseCode.Size = New System.Drawing.Size(75, 16)
        Me.chkListUseCode.TabIndex = 0
        Me.chkListUseCode.Text = "使用コード"
        Me.chkListUseCode.UseVisualStyleBackColor = True
        '
        'chkListSyoCode
        '
        Me.chkListSyoCode.AutoSize = True
        Me.chkListSyoCode.Location = New System.Drawing.Point(95, 18)
        Me.chkListSyoCode.Name = "chkListSyoCode"
        Me.chkListSyoCode.Size = New System.Drawing.Size(75, 16)
        Me.chkListSyoCode.TabIndex = 0
        Me.chkListSyoCode.Text = "商品コード"
        Me.chkListSyoCode.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkShowSyoName5)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoName4)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoName3)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoName2)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoName1)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoBun2)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoBun1)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoKensaku)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoCode)
        Me.GroupBox7.Controls.Add(Me.chkShowTankaDigit)
        Me.GroupBox7.Controls.Add(Me.chkShowQuantityDigit)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoHasu)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoEditDate)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoIrisu)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoTani)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoZei)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoJisseki)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoGenka)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoBaika5)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoBaika4)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoBaika3)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoBaika2)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoBaika1)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoTanka)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoUseTanka)
        Me.GroupBox7.Controls.Add(Me.chkShowSyoUseCode)
        Me.GroupBox7.Location = New System.Drawing.Point(20, 17)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(471, 161)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "商品マスタ"
        Me.ToolTip.SetToolTip(Me.GroupBox7, "販売大臣から取得した商品マスタのリストを表示します。")
        '
        'chkShowSyoName5
        '
        Me.chkShowSyoName5.AutoSize = True
        Me.chkShowSyoName5.Location = New System.Drawing.Point(370, 44)
        Me.chkShowSyoName5.Name = "chkShowSyoName5"
        Me.chkShowSyoName5.Size = New System.Drawing.Size(66, 16)
        Me.chkShowSyoName5.TabIndex = 0
        Me.chkShowSyoName5.Text = "商品名5"
        Me.chkShowSyoName5.UseVisualStyleBackColor = True
        '
        'chkShowSyoName4
        '
        Me.chkShowSyoName4.AutoSize = True
        Me.chkShowSyoName4.Location = New System.Drawing.Point(279, 44)
        Me.chkShowSyoName4.Name = "chkShowSyoName4"
        Me.chkShowSyoName4.Size = New System.Drawing.Size(66, 16)
        Me.chkShowSyoName4.TabIndex = 0
        Me.chkShowSyoName4.Text = "商品名4"
        Me.chkShowSyoName4.UseVisualStyleBackColor = True
        '
        'chkShowSyoName3
        '
        Me.chkShowSyoName3.AutoSize = True
        Me.chkShowSyoName3.Location = New System.Drawing.Point(191, 44)
        Me.chkShowSyoName3.Name = "chkShowSyoName3"
        Me.chkShowSyoName3.Size = New System.Drawing.Size(66, 16)
        Me.chkShowSyoName3.TabIndex = 0
        Me.chkShowSyoName3.Text = "商品名3"
        Me.chkShowSyoName3.UseVisualStyleBackColor = True
        '
        'chkShowSyoName2
        '
        Me.chkShowSyoName2.AutoSize = True
        Me.chkShowSyoName2.Location = New System.Drawing.Point(103, 44)
        Me.chkShowSyoName2.Name = "chkShowSyoName2"
        Me.chkShowSyoName2.Size = New System.Drawing.Size(66, 16)
        Me.chkShowSyoName2.TabIndex = 0
        Me.chkShowSyoName2.Text = "商品名2"
        Me.chkShowSyoName2.UseVisualStyleBackColor = True
        '
        'chkShowSyoName1
        '
        Me.chkShowSyoName1.AutoSize = True
        Me.chkShowSyoName1.Location = New System.Drawing.Point(14, 44)
        Me.chkShowSyoName1.Name = "chkShowSyoName1"
        Me.chkShowSyoName1.Size = New System.Drawing.Size(66, 16)
        Me.chkShowSyoName1.TabIndex = 0
        Me.chkShowSyoName1.Text = "商品名1"
        Me.chkShowSyoName1.UseVisualStyleBackColor = True
        '
        'chkShowSyoBun2
        '
        Me.chkShowSyoBun2.AutoSize = True
        Me.chkShowSyoBun2.Location = New System.Drawing.Point(370, 22)
        Me.chkShowSyoBun2.Name = "chkShowSyoBun2"
        Me.chkShowSyoBun2.Size = New System.Drawing.Size(78, 16)
        Me.chkShowSyoBun2.TabIndex = 0
        Me.chkShowSyoBun2.Text = "商品分類2"
        Me.chkShowSyoBun2.UseVisualStyleBackColor = True
        '
        'chkShowSyoBun1
        '
        Me.chkShowSyoBun1.AutoSize = True
        Me.chkShowSyoBun1.Location = New System.Drawing.Point(279, 22)
        Me.chkShowSyoBun1.Name = "chkShowSyoBun1"
        Me.chkShowSyoBun1.Size = New System.Drawing.Size(78, 16)
        Me.chkShowSyoBun1.TabIndex = 0
        Me.chkShowSyoBun1.Text = "商品分類1"
        Me.chkShowSyoBun1.UseVisualStyleBackColor = True
        '
        'chkShowSyoKensaku
        '
        Me.chkShowSyoKensaku.AutoSize = True
        Me.chkShowSyoKensaku.Location = New System.Drawing.Point(191, 22)
        Me.chkShowSyoKensaku.Name = "chkShowSyoKensaku"
        Me.chkShowSyoKensaku.Size = New System.Drawing.Size(75, 16)
        Me.chkShowSyoKensaku.TabIndex = 0
        Me.chkShowSyoKensaku.Text = "検索コード"
        Me.chkShowSyoKensaku.UseVisualStyleBackColor = True
        '
        'chkShowSyoCode
        '
        Me.chkShowSyoCode.AutoSize = True
        Me.chkShowSyoCode.Location = New System.Drawing.Point(103, 22)
        Me.chkShowSyoCode.Name = "chkShowSyoCode"
        Me.chkShowSyoCode.Size = New System.Drawing.Size(75, 16)
        Me.chkShowSyoCode.TabIndex = 0
        Me.chkShowSyoCode.Text = "商品コード"
        Me.chkShowSyoCode.UseVisualStyleBackColor = True
        '
        'chkShowTankaDigit
        '
        Me.chkShowTankaDigit.AutoSize = True
        Me.chkShowTankaDigit.Location = New System.Drawing.Point(103, 132)
        Me.chkShowTankaDigit.Name = "chkShowTankaDigit"
        Me.chkShowTankaDigit.Size = New System.Drawing.Size(84, 16)
        Me.chkShowTankaDigit.TabIndex = 0
        Me.chkShowTankaDigit.Text = "単価小数桁"
        Me.chkShowTankaDigit.UseVisualStyleBackColor = True
        '
        'chkShowQuantityDigit
        '
        Me.chkShowQuantityDigit.AutoSize = True
        Me.chkShowQuantityDigit.Location = New System.Drawing.Point(191, 132)
        Me.chkShowQuantityDigit.Name = "chkShowQuantityDigit"
        Me.chkShowQuantityDigit.Size = New System.Drawing.Size(84, 16)
        Me.chkShowQuantityDigit.TabIndex = 0
        Me.chkShowQuantityDigit.Text = "数量小数桁"
        Me.chkShowQuantityDigit.UseVisualStyleBackColor = True
        '
        'chkShowSyoHasu
        '
        Me.chkShowSyoHasu.AutoSize = True
        Me.chkShowSyoHasu.Location = New System.Drawing.Point(14, 132)
        Me.chkShowSyoHasu.Name = "chkShowSyoHasu"
        Me.chkShowSyoHasu.Size = New System.Drawing.Size(72, 16)
        Me.chkShowSyoHasu.TabIndex = 0
        Me.chkShowSyoHasu.Text = "端数処理"
        Me.chkShowSyoHasu.UseVisualStyleBackColor = True
        '
        'chkShowSyoEditDate
        '
        Me.chkShowSyoEditDate.AutoSize = True
        Me.chkShowSyoEditDate.Location = New System.Drawing.Point(279, 132)
        Me.chkShowSyoEditDate.Name = "chkShowSyoEditDate"
        Me.chkShowSyoEditDate.Size = New System.Drawing.Size(60, 16)
        Me.chkShowSyoEditDate.TabIndex = 0
        Me.chkShowSyoEditDate.Text = "更新日"
        Me.chkShowSyoEditDate.UseVisualStyleBackColor = True
        '
        'chkShowSyoIrisu
        '
        Me.chkShowSyoIrisu.AutoSize = True
        Me.chkShowSyoIrisu.Location = New System.Drawing.Point(370, 110)
        Me.chkShowSyoIrisu.Name = "chkShowSyoIrisu"
        Me.chkShowSyoIrisu.Size = New System.Drawing.Size(48, 16)
        Me.chkShowSyoIrisu.TabIndex = 0
        Me.chkShowSyoIrisu.Text = "入数"
        Me.chkShowSyoIrisu.UseVisualStyleBackColor = True
        '
        'chkShowSyoTani
        '
        Me.chkShowSyoTani.AutoSize = True
        Me.chkShowSyoTani.Location = New System.Drawing.Point(279, 110)
        Me.chkShowSyoTani.Name = "chkShowSyoTani"
        Me.chkShowSyoTani.Size = New System.Drawing.Size(48, 16)
        Me.chkShowSyoTani.TabIndex = 0
        Me.chkShowSyoTani.Text = "単位"
        Me.chkShowSyoTani.UseVisualStyleBackColor = True
        '
        'chkShowSyoZei
        '
        Me.chkShowSyoZei.AutoSize = True
        Me.chkShowSyoZei.Location = New System.Drawing.Point(191, 110)
        Me.chkShowSyoZei.Name = "chkShowSyoZei"
        Me.chkShowSyoZei.Size = New System.Drawing.Size(60, 16)
        Me.chkShowSyoZei.TabIndex = 0
        Me.chkShowSyoZei.Text = "税区分"
        Me.chkShowSyoZei.UseVisualStyleBackColor = True
        '
        'chkShowSyoJisseki
        '
        Me.chkShowSyoJisseki.AutoSize = True
        Me.chkShowSyoJisseki.Location = New System.Drawing.Point(103, 110)
        Me.chkShowSyoJisseki.Name = "chkShowSyoJisseki"
        Me.chkShowSyoJisseki.Size = New System.Drawing.Size(72, 16)
        Me.chkShowSyoJisseki.TabIndex = 0
        Me.chkShowSyoJisseki.Text = "最新実績"
        Me.chkShowSyoJisseki.UseVisualStyleBackColor = True
        '
        'chkShowSyoGenka
        '
        Me.chkShowSyoGenka.AutoSize = True
        Me.chkShowSyoGenka.Location = New System.Drawing.Point(14, 110)
        Me.chkShowSyoGenka.Name = "chkShowSyoGenka"
        Me.chkShowSyoGenka.Size = New System.Drawing.Size(48, 16)
        Me.chkShowSyoGenka.TabIndex = 0
        Me.chkShowSyoGenka.Text = "原価"
        Me.chkShowSyoGenka.UseVisualStyleBackColor = True
        '
        'chkShowSyoBaika5
        '
        Me.chkShowSyoBaika5.AutoSize = True
        Me.chkShowSyoBaika5.Location = New System.Drawing.Point(370, 88)
        Me.chkShowSyoBaika5.Name = "chkShowSyoBaika5"
        Me.chkShowSyoBaika5.Size = New System.Drawing.Size(54, 16)
        Me.chkShowSyoBaika5.TabIndex = 0
        Me.chkShowSyoBaika5.Text = "売価5"
        Me.chkShowSyoBaika5.UseVisualStyleBackColor = True
        '
        'chkShowSyoBaika4
        '
        Me.chkShowSyoBaika4.AutoSize = True
        Me.chkShowSyoBaika4.Location = New System.Drawing.Point(279, 88)
        Me.chkShowSyoBaika4.Name = "chkShowSyoBaika4"
        Me.chkShowSyoBaika4.Size = New System.Drawing.Size(54, 16)
        Me.chkShowSyoBaika4.TabIndex = 0
        Me.chkShowSyoBaika4.Text = "売価4"
        Me.chkShowSyoBaika4.UseVisualStyleBackColor = True
        '
        'chkShowSyoBaika3
        '
        Me.chkShowSyoBaika3.AutoSize = True
        Me.chkShowSyoBaika3.Location = New System.Drawing.Point(191, 88)
        Me.chkShowSyoBaika3.Name = "chkShowSyoBaika3"
        Me.chkShowSyoBaika3.Size = New System.Drawing.Size(54, 16)
        Me.chkShowSyoBaika3.TabIndex = 0
        Me.chkShowSyoBaika3.Text = "売価3"
        Me.chkShowSyoBaika3.UseVisualStyleBackColor = True
        '
        'chkShowSyoBaika2
        '
        Me.chkShowSyoBaika2.AutoSize = True
        Me.chkShowSyoBaika2.Location = New System.Drawing.Point(103, 88)
        Me.chkShowSyoBaika2.Name = "chkShowSyoBaika2"
        Me.chkShowSyoBaika2.Size = New System.Drawing.Size(54, 16)
        Me.chkShowSyoBaika2.TabIndex = 0
        Me.chkShowSyoBaika2.Text = "売価2"
        Me.chkShowSyoBaika2.UseVisualStyleBackColor = True
        '
        'chkShowSyoBaika1
        '
        Me.chkShowSyoBaika1.AutoSize = True
        Me.chkShowSyoBaika1.Location = New System.Drawing.Point(14, 88)
        Me.chkShowSyoBaika1.Name = "chkShowSyoBaika1"
        Me.chkShowSyoBaika1.Size = New System.Drawing.Size(54, 16)
        Me.chkShowSyoBaika1.TabIndex = 0
        Me.chkShowSyoBaika1.Text = "売価1"
        Me.chkShowSyoBaika1.UseVisualStyleBackColor = True
        '
        'chkShowSyoTanka
        '
        Me.chkShowSyoTanka.AutoSize = True
        Me.chkShowSyoTanka.Location = New System.Drawing.Point(103, 66)
        Me.chkShowSyoTanka.Name = "chkShowSyoTanka"
        Me.chkShowSyoTanka.Size = New System.Drawing.Size(72, 16)
        Me.chkShowSyoTanka.TabIndex = 0
        Me.chkShowSyoTanka.Text = "標準単価"
        Me.chkShowSyoTanka.UseVisualStyleBackColor = True
        '
        'chkShowSyoUseTanka
        '
        Me.chkShowSyoUseTanka.AutoSize = True
        Me.chkShowSyoUseTanka.Location = New System.Drawing.Point(14, 66)
        Me.chkShowSyoUseTanka.Name = "chkShowSyoUseTanka"
        Me.chkShowSyoUseTanka.Size = New System.Drawing.Size(72, 16)
        Me.chkShowSyoUseTanka.TabIndex = 0
        Me.chkShowSyoUseTanka.Text = "使用単価"
        Me.chkShowSyoUseTanka.UseVisualStyleBackColor = True
        '
        'chkShowSyoUseCode
        '
        Me.chkShowSyoUseCode.AutoSize = True
        Me.chkShowSyoUseCode.Enabled = False
        Me.chkShowSyoUseCode.Location = New System.Drawing.Point(14, 22)
        Me.chkShowSyoUseCode.Name = "chkShowSyoUseCode"
        Me.chkShowSyoUseCode.Size = New System.Drawing.Size(75, 16)
        Me.chkShowSyoUseCode.TabIndex = 0
        Me.chkShowSyoUseCode.Text = "使用コード"
        Me.chkShowSyoUseCode.UseVisualStyleBackColor = True
        '
        'chkEmptyLabelPrtName
        '
        Me.chkEmptyLabelPrtName.AutoSize = True
        Me.chkEmptyLabelPrtName.Enabled = False
        Me.chkEmptyLabelPrtName.Location = New System.Drawing.Point(311, 33)
        Me.chkEmptyLabelPrtName.Name = "chkEmptyLabelPrtName"
        Me.chkEmptyLabelPrtName.Size = New System.Drawing.Size(77, 16)
        Me.chkEmptyLabelPrtName.TabIndex = 16
        Me.chkEmptyLabelPrtName.Text = "指定しない"
        Me.ToolTip.SetToolTip(Me.chkEmptyLabelPrtName, "仮想環境等でエラーがでる場合にチェックしてください。")
        Me.chkEmptyLabelPrtName.UseVisualStyleBackColor = True
        '
        'chkEmptyReportPrtName
        '
        Me.chkEmptyReportPrtName.AutoSize = True
        Me.chkEmptyReportPrtName.Enabled = False
        Me.chkEmptyReportPrtName.Location = New System.Drawing.Point(311, 77)
        Me.chkEmptyReportPrtName.Name = "chkEmptyReportPrtName"
        Me.chkEmptyReportPrtName.Size = New System.Drawing.Size(77, 16)
        Me.chkEmptyReportPrtName.TabIndex = 17
        Me.chkEmptyReportPrtName.Text = "指定しない"
        Me.ToolTip.SetToolTip(Me.chkEmptyReportPrtName, "仮想環境等でエラーがでる場合にチェックしてください。")
        Me.chkEmptyReportPrtName.UseVisualStyleBackColor = True
        Me.chkEmptyReportPrtName.Visible = False
        '
        'cmbSearch
        '
        Me.cmbSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearch.Enabled = False
        Me.cmbSearch.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbSearch.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSearch.FormattingEnabled = True
        Me.cmbSearch.Location = New System.Drawing.Point(92, 199)
        Me.cmbSearch.Name = "cmbSearch"
        Me.cmbSearch.Size = New System.Drawing.Size(87, 20)
        Me.cmbSearch.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.cmbSearch, "どの項目で検索するか指定します。")
        '
        'txtRegiTextMaster1
        '
        Me.txtRegiTextMaster1.BorderWidth = 0
        Me.txtRegiTextMaster1.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRegiTextMaster1.FocusedMessage = Nothing
        Me.txtRegiTextMaster1.FocusedMessageControl = Nothing
        Me.txtRegiTextMaster1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRegiTextMaster1.Guide = ""
        Me.txtRegiTextMaster1.Location = New System.Drawing.Point(96, 252)
        Me.txtRegiTextMaster1.Name = "txtRegiTextMaster1"
        Me.txtRegiTextMaster1.Size = New System.Drawing.Size(356, 22)
        Me.txtRegiTextMaster1.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.txtRegiTextMaster1, "レジのテキストマスタフォルダを指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.txtRegiTextMaster1.Visible = False
        '
        'txtRegiTextData
        '
        Me.txtRegiTextData.BorderWidth = 0
        Me.txtRegiTextData.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRegiTextData.FocusedMessage = Nothing
        Me.txtRegiTextData.FocusedMessageControl = Nothing
        Me.txtRegiTextData.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRegiTextData.Guide = ""
        Me.txtRegiTextData.Location = New System.Drawing.Point(96, 222)
        Me.txtRegiTextData.Name = "txtRegiTextData"
        Me.txtRegiTextData.Size = New System.Drawing.Size(356, 22)
        Me.txtRegiTextData.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.txtRegiTextData, "レジのデータ出力フォルダを指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.txtRegiTextData.Visible = False
        '
        'txtRegiDb
        '
        Me.txtRegiDb.BorderWidth = 0
        Me.txtRegiDb.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRegiDb.FocusedMessage = Nothing
        Me.txtRegiDb.FocusedMessageControl = Nothing
        Me.txtRegiDb.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRegiDb.Guide = ""
        Me.txtRegiDb.Location = New System.Drawing.Point(96, 194)
        Me.txtRegiDb.Name = "txtRegiDb"
        Me.txtRegiDb.Size = New System.Drawing.Size(356, 22)
        Me.txtRegiDb.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.txtRegiDb, "レジのデータベースフォルダを指定します。")
        Me.txtRegiDb.Visible = False
        '
        'txtHtBackup
        '
        Me.txtHtBackup.BorderWidth = 0
        Me.txtHtBackup.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtHtBackup.FocusedMessage = Nothing
        Me.txtHtBackup.FocusedMessageControl = Nothing
        Me.txtHtBackup.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHtBackup.Guide = ""
        Me.txtHtBackup.Location = New System.Drawing.Point(96, 164)
        Me.txtHtBackup.Name = "txtHtBackup"
        Me.txtHtBackup.Size = New System.Drawing.Size(356, 22)
        Me.txtHtBackup.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.txtHtBackup, "ハンディデータのバックアップフォルダを指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.txtHtBackup.Visible = False
        '
        'txtHtSend
        '
        Me.txtHtSend.BorderWidth = 0
        Me.txtHtSend.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtHtSend.FocusedMessage = Nothing
        Me.txtHtSend.FocusedMessageControl = Nothing
        Me.txtHtSend.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHtSend.Guide = ""
        Me.txtHtSend.Location = New System.Drawing.Point(96, 134)
        Me.txtHtSend.Name = "txtHtSend"
        Me.txtHtSend.Size = New System.Drawing.Size(356, 22)
        Me.txtHtSend.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.txtHtSend, "ハンディデータの送信フォルダを指定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.txtHtSend.Visible = False
        '
        'txtHtRecv
        '
        Me.txtHtRecv.BorderWidth = 0
        Me.txtHtRecv.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtHtRecv.FocusedMessage = Nothing
        Me.txtHtRecv.FocusedMessageControl = Nothing
        Me.txtHtRecv.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHtRecv.Guide = ""
        Me.txtHtRecv.Location = New System.Drawing.Point(96, 104)
        Me.txtHtRecv.Name = "txtHtRecv"
        Me.txtHtRecv.Size = New System.Drawing.Size(356, 22)
        Me.txtHtRecv.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.txtHtRecv, "ハンディデータの受信フォルダを指定します。")
        Me.txtHtRecv.Visible = False
        '
        'txtDbBkFolder
        '
        Me.txtDbBkFolder.BorderWidth = 0
        Me.txtDbBkFolder.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDbBkFolder.FocusedMessage = Nothing
        Me.txtDbBkFolder.FocusedMessageControl = Nothing
        Me.txtDbBkFolder.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDbBkFolder.Guide = ""
        Me.txtDbBkFolder.Location = New System.Drawing.Point(96, 46)
        Me.txtDbBkFolder.Name = "txtDbBkFolder"
        Me.txtDbBkFolder.Size = New System.Drawing.Size(356, 22)
        Me.txtDbBkFolder.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.txtDbBkFolder, "データベースのバックアップフォルダを指定します。")
        '
        'txtDbFolder
        '
        Me.txtDbFolder.BorderWidth = 0
        Me.txtDbFolder.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDbFolder.FocusedMessage = Nothing
        Me.txtDbFolder.FocusedMessageControl = Nothing
        Me.txtDbFolder.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDbFolder.Guide = ""
        Me.txtDbFolder.Location = New System.Drawing.Point(96, 16)
        Me.txtDbFolder.Name = "txtDbFolder"
        Me.txtDbFolder.Size = New System.Drawing.Size(356, 22)
        Me.txtDbFolder.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.txtDbFolder, "データベースを指定します。")
        '
        'cmbUseTank
        '
        Me.cmbUseTank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUseTank.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbUseTank.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbUseTank.FormattingEnabled = True
        Me.cmbUseTank.Location = New System.Drawing.Point(136, 187)
        Me.cmbUseTank.Name = "cmbUseTank"
        Me.cmbUseTank.Size = New System.Drawing.Size(121, 21)
        Me.cmbUseTank.TabIndex = 62
        Me.ToolTip.SetToolTip(Me.cmbUseTank, "使用する単価を選択します。")
        '
        'cmbTransaction
        '
        Me.cmbTransaction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransaction.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTransaction.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTransaction.FormattingEnabled = True
        Me.cmbTransaction.Location = New System.Drawing.Point(136, 131)
        Me.cmbTransaction.Name = "cmbTransaction"
        Me.cmbTransaction.Size = New System.Drawing.Size(121, 21)
        Me.cmbTransaction.TabIndex = 27
        Me.ToolTip.SetToolTip(Me.cmbTransaction, "大臣トランザクション機能を使用します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & """使用する""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "データ転送中は販売大臣の操作ができなくなりますが、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "処理途中でキャンセルしてもデータは書き込まれません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & """使用しない""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "データ転送中でも販売大臣の操作はできますが、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "キャンセルしても途中までのデータが書き込まれています。")
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(22, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 23)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "レジデータ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(22, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 23)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "レジCSV"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(22, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 23)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "レジDB"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(22, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 23)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "DBバックアップ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(22, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 23)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "データベース"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.pagePrint)
        Me.TabControl.Controls.Add(Me.pageDir)
        Me.TabControl.Controls.Add(Me.pageBackUp)
        Me.TabControl.Controls.Add(Me.pageGetMaster)
        Me.TabControl.Controls.Add(Me.pageMasterList)
        Me.TabControl.Controls.Add(Me.pageRegiHb1)
        Me.TabControl.Controls.Add(Me.pageOther)
        Me.TabControl.Controls.Add(Me.pageHosyu)
        Me.TabControl.ItemSize = New System.Drawing.Size(1, 18)
        Me.TabControl.Location = New System.Drawing.Point(229, 16)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(565, 432)
        Me.TabControl.TabIndex = 139
        '
        'pagePrint
        '
        Me.pagePrint.Controls.Add(Me.chkEmptyReportPrtName)
        Me.pagePrint.Controls.Add(Me.chkEmptyLabelPrtName)
        Me.pagePrint.Controls.Add(Me.GroupBox6)
        Me.pagePrint.Controls.Add(Me.lblBarCode)
        Me.pagePrint.Controls.Add(Me.chkPrtDialog)
        Me.pagePrint.Controls.Add(Me.cmbLabel)
        Me.pagePrint.Controls.Add(Me.Label69)
        Me.pagePrint.Controls.Add(Me.Label62)
        Me.pagePrint.Controls.Add(Me.Label52)
        Me.pagePrint.Controls.Add(Me.lbl71)
        Me.pagePrint.Controls.Add(Me.lbl70)
        Me.pagePrint.Controls.Add(Me.cmbSearch)
        Me.pagePrint.Controls.Add(Me.cmbLabelMeisyo)
        Me.pagePrint.Controls.Add(Me.cmbBarCode)
        Me.pagePrint.Controls.Add(Me.cmbReport)
        Me.pagePrint.Location = New System.Drawing.Point(4, 22)
        Me.pagePrint.Name = "pagePrint"
        Me.pagePrint.Padding = New System.Windows.Forms.Padding(3)
        Me.pagePrint.Size = New System.Drawing.Size(557, 406)
        Me.pagePrint.TabIndex = 1
        Me.pagePrint.Text = "印刷"
        Me.pagePrint.UseVisualStyleBackColor = True
        '
        'lblBarCode
        '
        Me.lblBarCode.AutoSize = True
        Me.lblBarCode.Enabled = False
        Me.lblBarCode.ForeColor = System.Drawing.Color.Red
        Me.lblBarCode.Location = New System.Drawing.Point(197, 150)
        Me.lblBarCode.Name = "lblBarCode"
        Me.lblBarCode.Size = New System.Drawing.Size(86, 12)
        Me.lblBarCode.TabIndex = 14
        Me.lblBarCode.Text = "バーコードの説明"
        '
        'chkPrtDialog
        '
        Me.chkPrtDialog.AutoSize = True
        Me.chkPrtDialog.Enabled = False
        Me.chkPrtDialog.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkPrtDialog.Location = New System.Drawing.Point(92, 114)
        Me.chkPrtDialog.Name = "chkPrtDialog"
        Me.chkPrtDialog.Size = New System.Drawing.Size(136, 17)
        Me.chkPrtDialog.TabIndex = 13
        Me.chkPrtDialog.Text = "印刷ダイアログの表示"
        Me.chkPrtDialog.UseVisualStyleBackColor = True
        '
        'cmbLabel
        '
        Me.cmbLabel.BackColor = System.Drawing.Color.White
        Me.cmbLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLabel.Enabled = False
        Me.cmbLabel.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbLabel.FormattingEnabled = True
        Me.cmbLabel.Location = New System.Drawing.Point(92, 31)
        Me.cmbLabel.Name = "cmbLabel"
        Me.cmbLabel.Size = New System.Drawing.Size(213, 20)
        Me.cmbLabel.TabIndex = 8
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Enabled = False
        Me.Label69.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label69.Location = New System.Drawing.Point(32, 202)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(53, 12)
        Me.Label69.TabIndex = 11
        Me.Label69.Text = "検索条件"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Enabled = False
        Me.Label62.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label62.Location = New System.Drawing.Point(32, 176)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(57, 12)
        Me.Label62.TabIndex = 11
        Me.Label62.Text = "ラベル名称"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Enabled = False
        Me.Label52.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label52.Location = New System.Drawing.Point(32, 150)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(52, 12)
        Me.Label52.TabIndex = 11
        Me.Label52.Text = "バーコード"
        '
        'lbl71
        '
        Me.lbl71.AutoSize = True
        Me.lbl71.Enabled = False
        Me.lbl71.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl71.Location = New System.Drawing.Point(32, 77)
        Me.lbl71.Name = "lbl71"
        Me.lbl71.Size = New System.Drawing.Size(45, 12)
        Me.lbl71.TabIndex = 11
        Me.lbl71.Text = "帳　　票"
        Me.lbl71.Visible = False
        '
        'lbl70
        '
        Me.lbl70.AutoSize = True
        Me.lbl70.Enabled = False
        Me.lbl70.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl70.Location = New System.Drawing.Point(32, 34)
        Me.lbl70.Name = "lbl70"
        Me.lbl70.Size = New System.Drawing.Size(46, 12)
        Me.lbl70.TabIndex = 9
        Me.lbl70.Text = "ロール紙"
        '
        'cmbLabelMeisyo
        '
        Me.cmbLabelMeisyo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLabelMeisyo.Enabled = False
        Me.cmbLabelMeisyo.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbLabelMeisyo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbLabelMeisyo.FormattingEnabled = True
        Me.cmbLabelMeisyo.Location = New System.Drawing.Point(92, 173)
        Me.cmbLabelMeisyo.Name = "cmbLabelMeisyo"
        Me.cmbLabelMeisyo.Size = New System.Drawing.Size(87, 20)
        Me.cmbLabelMeisyo.TabIndex = 10
        '
        'cmbBarCode
        '
        Me.cmbBarCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarCode.Enabled = False
        Me.cmbBarCode.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbBarCode.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBarCode.FormattingEnabled = True
        Me.cmbBarCode.Location = New System.Drawing.Point(92, 147)
        Me.cmbBarCode.Name = "cmbBarCode"
        Me.cmbBarCode.Size = New System.Drawing.Size(87, 20)
        Me.cmbBarCode.TabIndex = 10
        '
        'cmbReport
        '
        Me.cmbReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReport.Enabled = False
        Me.cmbReport.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbReport.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbReport.FormattingEnabled = True
        Me.cmbReport.Location = New System.Drawing.Point(92, 74)
        Me.cmbReport.Name = "cmbReport"
        Me.cmbReport.Size = New System.Drawing.Size(213, 20)
        Me.cmbReport.TabIndex = 10
        Me.cmbReport.Visible = False
        '
        'pageDir
        '
        Me.pageDir.Controls.Add(Me.btnRegiTextMasterAdd)
        Me.pageDir.Controls.Add(Me.btnRegiTextMasterDel)
        Me.pageDir.Controls.Add(Me.btnRegiTextMaster2)
        Me.pageDir.Controls.Add(Me.btnRegiTextMaster1)
        Me.pageDir.Controls.Add(Me.Label85)
        Me.pageDir.Controls.Add(Me.btnRegiTextData)
        Me.pageDir.Controls.Add(Me.Label25)
        Me.pageDir.Controls.Add(Me.btnRegiDb)
        Me.pageDir.Controls.Add(Me.Label40)
        Me.pageDir.Controls.Add(Me.btnHtBackUp)
        Me.pageDir.Controls.Add(Me.Label13)
        Me.pageDir.Controls.Add(Me.Label10)
        Me.pageDir.Controls.Add(Me.btnHtSend)
        Me.pageDir.Controls.Add(Me.Label9)
        Me.pageDir.Controls.Add(Me.btnHtRecv)
        Me.pageDir.Controls.Add(Me.Label3)
        Me.pageDir.Controls.Add(Me.btnOutPut)
        Me.pageDir.Controls.Add(Me.btnDbBk)
        Me.pageDir.Controls.Add(Me.Label87)
        Me.pageDir.Controls.Add(Me.btnDb)
        Me.pageDir.Controls.Add(Me.lbl81)
        Me.pageDir.Controls.Add(Me.lbl80)
        Me.pageDir.Controls.Add(Me.cmbRegiTextMaster)
        Me.pageDir.Controls.Add(Me.txtRegiTextMaster2)
        Me.pageDir.Controls.Add(Me.txtRegiTextMaster1)
        Me.pageDir.Controls.Add(Me.txtRegiTextData)
        Me.pageDir.Controls.Add(Me.txtRegiDb)
        Me.pageDir.Controls.Add(Me.txtHtBackup)
        Me.pageDir.Controls.Add(Me.txtHtSend)
        Me.pageDir.Controls.Add(Me.txtHtRecv)
        Me.pageDir.Controls.Add(Me.txtOutPut)
        Me.pageDir.Controls.Add(Me.txtDbBkFolder)
        Me.pageDir.Controls.Add(Me.txtDbFolder)
        Me.pageDir.Location = New System.Drawing.Point(4, 22)
        Me.pageDir.Name = "pageDir"
        Me.pageDir.Padding = New System.Windows.Forms.Padding(3)
        Me.pageDir.Size = New System.Drawing.Size(557, 406)
        Me.pageDir.TabIndex = 2
        Me.pageDir.Text = "フォルダー"
        Me.pageDir.UseVisualStyleBackColor = True
        '
        'btnRegiTextMasterAdd
        '
        Me.btnRegiTextMasterAdd.Location = New System.Drawing.Point(345, 346)
        Me.btnRegiTextMasterAdd.Name = "btnRegiTextMasterAdd"
        Me.btnRegiTextMasterAdd.Size = New System.Drawing.Size(68, 23)
        Me.btnRegiTextMasterAdd.TabIndex = 35
        Me.btnRegiTextMasterAdd.Text = "追 加"
        Me.btnRegiTextMasterAdd.UseVisualStyleBackColor = True
        Me.btnRegiTextMasterAdd.Visible = False
        '
        'btnRegiTextMasterDel
        '
        Me.btnRegiTextMasterDel.Location = New System.Drawing.Point(430, 357)
        Me.btnRegiTextMasterDel.Name = "btnRegiTextMasterDel"
        Me.btnRegiTextMasterDel.Size = New System.Drawing.Size(68, 23)
        Me.btnRegiTextMasterDel.TabIndex = 34
        Me.btnRegiTextMasterDel.Text = "削 除"
        Me.btnRegiTextMasterDel.UseVisualStyleBackColor = True
        Me.btnRegiTextMasterDel.Visible = False
        '
        'btnRegiTextMaster2
        '
        Me.btnRegiTextMaster2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRegiTextMaster2.Location = New System.Drawing.Point(458, 279)
        Me.btnRegiTextMaster2.Name = "btnRegiTextMaster2"
        Me.btnRegiTextMaster2.Size = New System.Drawing.Size(68, 23)
        Me.btnRegiTextMaster2.TabIndex = 31
        Me.btnRegiTextMaster2.Text = "参 照..."
        Me.btnRegiTextMaster2.UseVisualStyleBackColor = True
        Me.btnRegiTextMaster2.Visible = False
        '
        'btnRegiTextMaster1
        '
        Me.btnRegiTextMaster1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRegiTextMaster1.Location = New System.Drawing.Point(458, 251)
        Me.btnRegiTextMaster1.Name = "btnRegiTextMaster1"
        Me.btnRegiTextMaster1.Size = New System.Drawing.Size(68, 23)
        Me.btnRegiTextMaster1.TabIndex = 31
        Me.btnRegiTextMaster1.Text = "参 照..."
        Me.btnRegiTextMaster1.UseVisualStyleBackColor = True
        Me.btnRegiTextMaster1.Visible = False
        '
        'Label85
        '
        Me.Label85.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label85.Location = New System.Drawing.Point(14, 279)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(81, 23)
        Me.Label85.TabIndex = 29
        Me.Label85.Text = "レジマスタ2"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label85.Visible = False
        '
        'btnRegiTextData
        '
        Me.btnRegiTextData.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRegiTextData.Location = New System.Drawing.Point(458, 222)
        Me.btnRegiTextData.Name = "btnRegiTextData"
        Me.btnRegiTextData.Size = New System.Drawing.Size(68, 23)
        Me.btnRegiTextData.TabIndex = 31
        Me.btnRegiTextData.Text = "参 照..."
        Me.btnRegiTextData.UseVisualStyleBackColor = True
        Me.btnRegiTextData.Visible = False
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(14, 251)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(81, 23)
        Me.Label25.TabIndex = 29
        Me.Label25.Text = "レジマスタ1"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label25.Visible = False
        '
        'btnRegiDb
        '
        Me.btnRegiDb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRegiDb.Location = New System.Drawing.Point(458, 194)
        Me.btnRegiDb.Name = "btnRegiDb"
        Me.btnRegiDb.Size = New System.Drawing.Size(68, 23)
        Me.btnRegiDb.TabIndex = 31
        Me.btnRegiDb.Text = "参 照..."
        Me.btnRegiDb.UseVisualStyleBackColor = True
        Me.btnRegiDb.Visible = False
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40.Location = New System.Drawing.Point(14, 222)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(81, 23)
        Me.Label40.TabIndex = 29
        Me.Label40.Text = "レジデータ"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label40.Visible = False
        '
        'btnHtBackUp
        '
        Me.btnHtBackUp.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHtBackUp.Location = New System.Drawing.Point(458, 164)
        Me.btnHtBackUp.Name = "btnHtBackUp"
        Me.btnHtBackUp.Size = New System.Drawing.Size(68, 23)
        Me.btnHtBackUp.TabIndex = 31
        Me.btnHtBackUp.Text = "参 照..."
        Me.btnHtBackUp.UseVisualStyleBackColor = True
        Me.btnHtBackUp.Visible = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(14, 194)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 23)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "レジデータベース"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Visible = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(14, 164)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 23)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "HTバックアップ"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Visible = False
        '
        'btnHtSend
        '
        Me.btnHtSend.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHtSend.Location = New System.Drawing.Point(458, 134)
        Me.btnHtSend.Name = "btnHtSend"
        Me.btnHtSend.Size = New System.Drawing.Size(68, 23)
        Me.btnHtSend.TabIndex = 28
        Me.btnHtSend.Text = "参 照..."
        Me.btnHtSend.UseVisualStyleBackColor = True
        Me.btnHtSend.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(14, 134)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 23)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "ハンディ送信"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Visible = False
        '
        'btnHtRecv
        '
        Me.btnHtRecv.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHtRecv.Location = New System.Drawing.Point(458, 104)
        Me.btnHtRecv.Name = "btnHtRecv"
        Me.btnHtRecv.Size = New System.Drawing.Size(68, 23)
        Me.btnHtRecv.TabIndex = 25
        Me.btnHtRecv.Text = "参 照..."
        Me.btnHtRecv.UseVisualStyleBackColor = True
        Me.btnHtRecv.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 23)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "ハンディ受信"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Visible = False
        '
        'btnOutPut
        '
        Me.btnOutPut.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOutPut.Location = New System.Drawing.Point(458, 75)
        Me.btnOutPut.Name = "btnOutPut"
        Me.btnOutPut.Size = New System.Drawing.Size(68, 23)
        Me.btnOutPut.TabIndex = 22
        Me.btnOutPut.Text = "参 照..."
        Me.btnOutPut.UseVisualStyleBackColor = True
        Me.btnOutPut.Visible = False
        '
        'btnDbBk
        '
        Me.btnDbBk.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDbBk.Location = New System.Drawing.Point(458, 46)
        Me.btnDbBk.Name = "btnDbBk"
        Me.btnDbBk.Size = New System.Drawing.Size(68, 23)
        Me.btnDbBk.TabIndex = 22
        Me.btnDbBk.Text = "参 照..."
        Me.btnDbBk.UseVisualStyleBackColor = True
        '
        'Label87
        '
        Me.Label87.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label87.Location = New System.Drawing.Point(14, 75)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(81, 23)
        Me.Label87.TabIndex = 19
        Me.Label87.Text = "データ出力"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label87.Visible = False
        '
        'btnDb
        '
        Me.btnDb.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDb.Location = New System.Drawing.Point(458, 16)
        Me.btnDb.Name = "btnDb"
        Me.btnDb.Size = New System.Drawing.Size(68, 23)
        Me.btnDb.TabIndex = 21
        Me.btnDb.Text = "参 照..."
        Me.btnDb.UseVisualStyleBackColor = True
        '
        'lbl81
        '
        Me.lbl81.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl81.Location = New System.Drawing.Point(14, 46)
        Me.lbl81.Name = "lbl81"
        Me.lbl81.Size = New System.Drawing.Size(81, 23)
        Me.lbl81.TabIndex = 19
        Me.lbl81.Text = "DBバックアップ"
        Me.lbl81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl80
        '
        Me.lbl80.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl80.Location = New System.Drawing.Point(14, 16)
        Me.lbl80.Name = "lbl80"
        Me.lbl80.Size = New System.Drawing.Size(81, 23)
        Me.lbl80.TabIndex = 17
        Me.lbl80.Text = "データベース"
        Me.lbl80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbRegiTextMaster
        '
        Me.cmbRegiTextMaster.FocusedBackColor = System.Drawing.Color.Empty
        Me.cmbRegiTextMaster.FormattingEnabled = True
        Me.cmbRegiTextMaster.Location = New System.Drawing.Point(120, 348)
        Me.cmbRegiTextMaster.Name = "cmbRegiTextMaster"
        Me.cmbRegiTextMaster.Size = New System.Drawing.Size(219, 20)
        Me.cmbRegiTextMaster.TabIndex = 33
        Me.cmbRegiTextMaster.Visible = False
        '
        'txtRegiTextMaster2
        '
        Me.txtRegiTextMaster2.BorderWidth = 0
        Me.txtRegiTextMaster2.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRegiTextMaster2.FocusedMessage = Nothing
        Me.txtRegiTextMaster2.FocusedMessageControl = Nothing
        Me.txtRegiTextMaster2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRegiTextMaster2.Guide = ""
        Me.txtRegiTextMaster2.Location = New System.Drawing.Point(96, 280)
        Me.txtRegiTextMaster2.Name = "txtRegiTextMaster2"
        Me.txtRegiTextMaster2.Size = New System.Drawing.Size(356, 22)
        Me.txtRegiTextMaster2.TabIndex = 32
        Me.txtRegiTextMaster2.Visible = False
        '
        'txtOutPut
        '
        Me.txtOutPut.BorderWidth = 0
        Me.txtOutPut.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOutPut.FocusedMessage = Nothing
        Me.txtOutPut.FocusedMessageControl = Nothing
        Me.txtOutPut.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOutPut.Guide = ""
        Me.txtOutPut.Location = New System.Drawing.Point(96, 75)
        Me.txtOutPut.Name = "txtOutPut"
        Me.txtOutPut.Size = New System.Drawing.Size(356, 22)
        Me.txtOutPut.TabIndex = 32
        Me.txtOutPut.Visible = False
        '
        'pageBackUp
        '
        Me.pageBackUp.Controls.Add(Me.Label2)
        Me.pageBackUp.Controls.Add(Me.GroupBox2)
        Me.pageBackUp.Controls.Add(Me.numBackUpDate)
        Me.pageBackUp.Controls.Add(Me.Label1)
        Me.pageBackUp.Location = New System.Drawing.Point(4, 22)
        Me.pageBackUp.Name = "pageBackUp"
        Me.pageBackUp.Padding = New System.Windows.Forms.Padding(3)
        Me.pageBackUp.Size = New System.Drawing.Size(557, 406)
        Me.pageBackUp.TabIndex = 3
        Me.pageBackUp.Text = "バックアップ"
        Me.pageBackUp.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "バックアップの保管数"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 167)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "保管数を過ぎたバックアップは起動時に"
        '
        'pageGetMaster
        '
        Me.pageGetMaster.Controls.Add(Me.ChkUnit)
        Me.pageGetMaster.Controls.Add(Me.chkTokshiSho)
        Me.pageGetMaster.Controls.Add(Me.chkTankaHyo)
        Me.pageGetMaster.Controls.Add(Me.GBox10)
        Me.pageGetMaster.Controls.Add(Me.chkSouko)
        Me.pageGetMaster.Controls.Add(Me.chkSyohin)
        Me.pageGetMaster.Controls.Add(Me.chkGenZaiko)
        Me.pageGetMaster.Controls.Add(Me.chkSyoBun1)
        Me.pageGetMaster.Controls.Add(Me.chkTankaRireki)
        Me.pageGetMaster.Controls.Add(Me.chkSyoBun2)
        Me.pageGetMaster.Controls.Add(Me.chkSyoBun3)
        Me.pageGetMaster.Controls.Add(Me.chkNounyu)
        Me.pageGetMaster.Controls.Add(Me.chkSyoBun4)
        Me.pageGetMaster.Controls.Add(Me.chkSyoBun5)
        Me.pageGetMaster.Controls.Add(Me.chkBumon5)
        Me.pageGetMaster.Controls.Add(Me.chkTantoBun1)
        Me.pageGetMaster.Controls.Add(Me.chkBumon3)
        Me.pageGetMaster.Controls.Add(Me.chkTanto)
        Me.pageGetMaster.Controls.Add(Me.chkBumon4)
        Me.pageGetMaster.Controls.Add(Me.chkTokui)
        Me.pageGetMaster.Controls.Add(Me.chkTokuiBun1)
        Me.pageGetMaster.Controls.Add(Me.chkTokuiBun2)
        Me.pageGetMaster.Controls.Add(Me.chkShiireBun5)
        Me.pageGetMaster.Controls.Add(Me.chkTokuiBun3)
        Me.pageGetMaster.Controls.Add(Me.chkBumon2)
        Me.pageGetMaster.Controls.Add(Me.chkShiireBun4)
        Me.pageGetMaster.Controls.Add(Me.chkBumon1)
        Me.pageGetMaster.Controls.Add(Me.chkTokuiBun4)
        Me.pageGetMaster.Controls.Add(Me.chkShiireBun3)
        Me.pageGetMaster.Controls.Add(Me.chkTokuiBun5)
        Me.pageGetMaster.Controls.Add(Me.chkShiire)
        Me.pageGetMaster.Controls.Add(Me.chkShiireBun1)
        Me.pageGetMaster.Controls.Add(Me.chkShiireBun2)
        Me.pageGetMaster.Location = New System.Drawing.Point(4, 22)
        Me.pageGetMaster.Name = "pageGetMaster"
        Me.pageGetMaster.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGetMaster.Size = New System.Drawing.Size(557, 406)
        Me.pageGetMaster.TabIndex = 6
        Me.pageGetMaster.Text = "取得マスタ"
        Me.pageGetMaster.UseVisualStyleBackColor = True
        '
        'ChkUnit
        '
        Me.ChkUnit.AutoSize = True
        Me.ChkUnit.Location = New System.Drawing.Point(170, 224)
        Me.ChkUnit.Name = "ChkUnit"
        Me.ChkUnit.Size = New System.Drawing.Size(48, 16)
        Me.ChkUnit.TabIndex = 113
        Me.ChkUnit.Text = "単位"
        Me.ChkUnit.UseVisualStyleBackColor = True
        '
        'chkTokshiSho
        '
        Me.chkTokshiSho.AutoSize = True
        Me.chkTokshiSho.Location = New System.Drawing.Point(34, 224)
        Me.chkTokshiSho.Name = "chkTokshiSho"
        Me.chkTokshiSho.Size = New System.Drawing.Size(132, 16)
        Me.chkTokshiSho.TabIndex = 112
        Me.chkTokshiSho.Text = "得意先別商品毎項目"
        Me.chkTokshiSho.UseVisualStyleBackColor = True
        '
        'chkTankaHyo
        '
        Me.chkTankaHyo.AutoSize = True
        Me.chkTankaHyo.Location = New System.Drawing.Point(461, 191)
        Me.chkTankaHyo.Name = "chkTankaHyo"
        Me.chkTankaHyo.Size = New System.Drawing.Size(60, 16)
        Me.chkTankaHyo.TabIndex = 112
        Me.chkTankaHyo.Text = "単価表"
        Me.chkTankaHyo.UseVisualStyleBackColor = True
        '
        'GBox10
        '
        Me.GBox10.Controls.Add(Me.chkGetNumeric)
        Me.GBox10.Controls.Add(Me.cmbTantoKeta)
        Me.GBox10.Controls.Add(Me.lbl36)
        Me.GBox10.Controls.Add(Me.NumTantoKeta)
        Me.GBox10.Controls.Add(Me.cmbSoukoKeta)
        Me.GBox10.Controls.Add(Me.lbl35)
        Me.GBox10.Controls.Add(Me.NumSoukoKeta)
        Me.GBox10.Controls.Add(Me.cmbTokuiKeta)
        Me.GBox10.Controls.Add(Me.lbl34)
        Me.GBox10.Controls.Add(Me.NumTokuiKeta)
        Me.GBox10.Controls.Add(Me.cmbShiireKeta)
        Me.GBox10.Controls.Add(Me.lbl33)
        Me.GBox10.Controls.Add(Me.NumShiireKeta)
        Me.GBox10.Controls.Add(Me.cmbSyohinKeta)
        Me.GBox10.Controls.Add(Me.lbl32)
        Me.GBox10.Controls.Add(Me.NumSyohinKeta)
        Me.GBox10.Controls.Add(Me.lbl30)
        Me.GBox10.Controls.Add(Me.lbl31)
        Me.GBox10.Controls.Add(Me.lbl29)
        Me.GBox10.Controls.Add(Me.lbl28)
        Me.GBox10.Controls.Add(Me.lbl27)
        Me.GBox10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GBox10.Location = New System.Drawing.Point(34, 266)
        Me.GBox10.Name = "GBox10"
        Me.GBox10.Size = New System.Drawing.Size(491, 104)
        Me.GBox10.TabIndex = 111
        Me.GBox10.TabStop = False
        Me.GBox10.Text = "桁数"
        '
        'cmbTantoKeta
        '
        Me.cmbTantoKeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTantoKeta.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTantoKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTantoKeta.FormattingEnabled = True
        Me.cmbTantoKeta.Location = New System.Drawing.Point(397, 45)
        Me.cmbTantoKeta.Name = "cmbTantoKeta"
        Me.cmbTantoKeta.Size = New System.Drawing.Size(68, 21)
        Me.cmbTantoKeta.TabIndex = 36
        '
        'lbl36
        '
        Me.lbl36.AutoSize = True
        Me.lbl36.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl36.Location = New System.Drawing.Point(367, 49)
        Me.lbl36.Name = "lbl36"
        Me.lbl36.Size = New System.Drawing.Size(17, 12)
        Me.lbl36.TabIndex = 35
        Me.lbl36.Text = "桁"
        Me.lbl36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumTantoKeta
        '
        Me.NumTantoKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumTantoKeta.Location = New System.Drawing.Point(322, 45)
        Me.NumTantoKeta.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NumTantoKeta.Name = "NumTantoKeta"
        Me.NumTantoKeta.Size = New System.Drawing.Size(40, 20)
        Me.NumTantoKeta.TabIndex = 34
        Me.NumTantoKeta.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'cmbSoukoKeta
        '
        Me.cmbSoukoKeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSoukoKeta.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbSoukoKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSoukoKeta.FormattingEnabled = True
        Me.cmbSoukoKeta.Location = New System.Drawing.Point(397, 17)
        Me.cmbSoukoKeta.Name = "cmbSoukoKeta"
        Me.cmbSoukoKeta.Size = New System.Drawing.Size(68, 21)
        Me.cmbSoukoKeta.TabIndex = 33
        '
        'lbl35
        '
        Me.lbl35.AutoSize = True
        Me.lbl35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl35.Location = New System.Drawing.Point(367, 21)
        Me.lbl35.Name = "lbl35"
        Me.lbl35.Size = New System.Drawing.Size(17, 12)
        Me.lbl35.TabIndex = 32
        Me.lbl35.Text = "桁"
        Me.lbl35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumSoukoKeta
        '
        Me.NumSoukoKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumSoukoKeta.Location = New System.Drawing.Point(322, 17)
        Me.NumSoukoKeta.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NumSoukoKeta.Name = "NumSoukoKeta"
        Me.NumSoukoKeta.Size = New System.Drawing.Size(40, 20)
        Me.NumSoukoKeta.TabIndex = 31
        Me.NumSoukoKeta.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'cmbTokuiKeta
        '
        Me.cmbTokuiKeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTokuiKeta.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbTokuiKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTokuiKeta.FormattingEnabled = True
        Me.cmbTokuiKeta.Location = New System.Drawing.Point(164, 73)
        Me.cmbTokuiKeta.Name = "cmbTokuiKeta"
        Me.cmbTokuiKeta.Size = New System.Drawing.Size(68, 21)
        Me.cmbTokuiKeta.TabIndex = 30
        '
        'lbl34
        '
        Me.lbl34.AutoSize = True
        Me.lbl34.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl34.Location = New System.Drawing.Point(134, 77)
        Me.lbl34.Name = "lbl34"
        Me.lbl34.Size = New System.Drawing.Size(17, 12)
        Me.lbl34.TabIndex = 29
        Me.lbl34.Text = "桁"
        Me.lbl34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumTokuiKeta
        '
        Me.NumTokuiKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumTokuiKeta.Location = New System.Drawing.Point(89, 73)
        Me.NumTokuiKeta.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NumTokuiKeta.Name = "NumTokuiKeta"
        Me.NumTokuiKeta.Size = New System.Drawing.Size(40, 20)
        Me.NumTokuiKeta.TabIndex = 28
        Me.NumTokuiKeta.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'cmbShiireKeta
        '
        Me.cmbShiireKeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShiireKeta.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbShiireKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbShiireKeta.FormattingEnabled = True
        Me.cmbShiireKeta.Location = New System.Drawing.Point(164, 45)
        Me.cmbShiireKeta.Name = "cmbShiireKeta"
        Me.cmbShiireKeta.Size = New System.Drawing.Size(68, 21)
        Me.cmbShiireKeta.TabIndex = 27
        '
        'lbl33
        '
        Me.lbl33.AutoSize = True
        Me.lbl33.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl33.Location = New System.Drawing.Point(134, 49)
        Me.lbl33.Name = "lbl33"
        Me.lbl33.Size = New System.Drawing.Size(17, 12)
        Me.lbl33.TabIndex = 26
        Me.lbl33.Text = "桁"
        Me.lbl33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumShiireKeta
        '
        Me.NumShiireKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumShiireKeta.Location = New System.Drawing.Point(89, 45)
        Me.NumShiireKeta.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NumShiireKeta.Name = "NumShiireKeta"
        Me.NumShiireKeta.Size = New System.Drawing.Size(40, 20)
        Me.NumShiireKeta.TabIndex = 25
        Me.NumShiireKeta.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'cmbSyohinKeta
        '
        Me.cmbSyohinKeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyohinKeta.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbSyohinKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSyohinKeta.FormattingEnabled = True
        Me.cmbSyohinKeta.Location = New System.Drawing.Point(164, 17)
        Me.cmbSyohinKeta.Name = "cmbSyohinKeta"
        Me.cmbSyohinKeta.Size = New System.Drawing.Size(68, 21)
        Me.cmbSyohinKeta.TabIndex = 24
        '
        'lbl32
        '
        Me.lbl32.AutoSize = True
        Me.lbl32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl32.Location = New System.Drawing.Point(134, 21)
        Me.lbl32.Name = "lbl32"
        Me.lbl32.Size = New System.Drawing.Size(17, 12)
        Me.lbl32.TabIndex = 23
        Me.lbl32.Text = "桁"
        Me.lbl32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumSyohinKeta
        '
        Me.NumSyohinKeta.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumSyohinKeta.Location = New System.Drawing.Point(89, 17)
        Me.NumSyohinKeta.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NumSyohinKeta.Name = "NumSyohinKeta"
        Me.NumSyohinKeta.Size = New System.Drawing.Size(40, 20)
        Me.NumSyohinKeta.TabIndex = 22
        Me.NumSyohinKeta.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'lbl30
        '
        Me.lbl30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl30.Location = New System.Drawing.Point(249, 16)
        Me.lbl30.Name = "lbl30"
        Me.lbl30.Size = New System.Drawing.Size(66, 23)
        Me.lbl30.TabIndex = 14
        Me.lbl30.Text = "倉　庫"
        Me.lbl30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl31
        '
        Me.lbl31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl31.Location = New System.Drawing.Point(247, 44)
        Me.lbl31.Name = "lbl31"
        Me.lbl31.Size = New System.Drawing.Size(68, 23)
        Me.lbl31.TabIndex = 11
        Me.lbl31.Text = "担当者"
        Me.lbl31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl29
        '
        Me.lbl29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl29.Location = New System.Drawing.Point(14, 72)
        Me.lbl29.Name = "lbl29"
        Me.lbl29.Size = New System.Drawing.Size(70, 23)
        Me.lbl29.TabIndex = 8
        Me.lbl29.Text = "得意先"
        Me.lbl29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl28
        '
        Me.lbl28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl28.Location = New System.Drawing.Point(14, 44)
        Me.lbl28.Name = "lbl28"
        Me.lbl28.Size = New System.Drawing.Size(70, 23)
        Me.lbl28.TabIndex = 4
        Me.lbl28.Text = "仕入先"
        Me.lbl28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl27
        '
        Me.lbl27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl27.Location = New System.Drawing.Point(18, 16)
        Me.lbl27.Name = "lbl27"
        Me.lbl27.Size = New System.Drawing.Size(64, 23)
        Me.lbl27.TabIndex = 2
        Me.lbl27.Text = "商　品"
        Me.lbl27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSouko
        '
        Me.chkSouko.AutoSize = True
        Me.chkSouko.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSouko.Location = New System.Drawing.Point(351, 157)
        Me.chkSouko.Name = "chkSouko"
        Me.chkSouko.Size = New System.Drawing.Size(52, 17)
        Me.chkSouko.TabIndex = 73
        Me.chkSouko.Text = "倉庫"
        Me.chkSouko.UseVisualStyleBackColor = True
        '
        'chkSyohin
        '
        Me.chkSyohin.AutoSize = True
        Me.chkSyohin.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyohin.Location = New System.Drawing.Point(34, 21)
        Me.chkSyohin.Name = "chkSyohin"
        Me.chkSyohin.Size = New System.Drawing.Size(52, 17)
        Me.chkSyohin.TabIndex = 75
        Me.chkSyohin.Text = "商品"
        Me.chkSyohin.UseVisualStyleBackColor = True
        '
        'chkGenZaiko
        '
        Me.chkGenZaiko.AutoSize = True
        Me.chkGenZaiko.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkGenZaiko.Location = New System.Drawing.Point(351, 89)
        Me.chkGenZaiko.Name = "chkGenZaiko"
        Me.chkGenZaiko.Size = New System.Drawing.Size(65, 17)
        Me.chkGenZaiko.TabIndex = 110
        Me.chkGenZaiko.Text = "現在庫"
        Me.chkGenZaiko.UseVisualStyleBackColor = True
        '
        'chkSyoBun1
        '
        Me.chkSyoBun1.AutoSize = True
        Me.chkSyoBun1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyoBun1.Location = New System.Drawing.Point(34, 55)
        Me.chkSyoBun1.Name = "chkSyoBun1"
        Me.chkSyoBun1.Size = New System.Drawing.Size(85, 17)
        Me.chkSyoBun1.TabIndex = 79
        Me.chkSyoBun1.Text = "商品分類1"
        Me.chkSyoBun1.UseVisualStyleBackColor = True
        '
        'chkTankaRireki
        '
        Me.chkTankaRireki.AutoSize = True
        Me.chkTankaRireki.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTankaRireki.Location = New System.Drawing.Point(351, 191)
        Me.chkTankaRireki.Name = "chkTankaRireki"
        Me.chkTankaRireki.Size = New System.Drawing.Size(78, 17)
        Me.chkTankaRireki.TabIndex = 74
        Me.chkTankaRireki.Text = "単価履歴"
        Me.chkTankaRireki.UseVisualStyleBackColor = True
        '
        'chkSyoBun2
        '
        Me.chkSyoBun2.AutoSize = True
        Me.chkSyoBun2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyoBun2.Location = New System.Drawing.Point(34, 89)
        Me.chkSyoBun2.Name = "chkSyoBun2"
        Me.chkSyoBun2.Size = New System.Drawing.Size(85, 17)
        Me.chkSyoBun2.TabIndex = 84
        Me.chkSyoBun2.Text = "商品分類2"
        Me.chkSyoBun2.UseVisualStyleBackColor = True
        '
        'chkSyoBun3
        '
        Me.chkSyoBun3.AutoSize = True
        Me.chkSyoBun3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyoBun3.Location = New System.Drawing.Point(34, 123)
        Me.chkSyoBun3.Name = "chkSyoBun3"
        Me.chkSyoBun3.Size = New System.Drawing.Size(87, 17)
        Me.chkSyoBun3.TabIndex = 89
        Me.chkSyoBun3.Text = "商品分類３"
        Me.chkSyoBun3.UseVisualStyleBackColor = True
        '
        'chkNounyu
        '
        Me.chkNounyu.AutoSize = True
        Me.chkNounyu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkNounyu.Location = New System.Drawing.Point(351, 123)
        Me.chkNounyu.Name = "chkNounyu"
        Me.chkNounyu.Size = New System.Drawing.Size(65, 17)
        Me.chkNounyu.TabIndex = 88
        Me.chkNounyu.Text = "納入先"
        Me.chkNounyu.UseVisualStyleBackColor = True
        '
        'chkSyoBun4
        '
        Me.chkSyoBun4.AutoSize = True
        Me.chkSyoBun4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyoBun4.Location = New System.Drawing.Point(34, 157)
        Me.chkSyoBun4.Name = "chkSyoBun4"
        Me.chkSyoBun4.Size = New System.Drawing.Size(87, 17)
        Me.chkSyoBun4.TabIndex = 90
        Me.chkSyoBun4.Text = "商品分類４"
        Me.chkSyoBun4.UseVisualStyleBackColor = True
        '
        'chkSyoBun5
        '
        Me.chkSyoBun5.AutoSize = True
        Me.chkSyoBun5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyoBun5.Location = New System.Drawing.Point(34, 191)
        Me.chkSyoBun5.Name = "chkSyoBun5"
        Me.chkSyoBun5.Size = New System.Drawing.Size(87, 17)
        Me.chkSyoBun5.TabIndex = 91
        Me.chkSyoBun5.Text = "商品分類５"
        Me.chkSyoBun5.UseVisualStyleBackColor = True
        '
        'chkBumon5
        '
        Me.chkBumon5.AutoSize = True
        Me.chkBumon5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBumon5.Location = New System.Drawing.Point(461, 157)
        Me.chkBumon5.Name = "chkBumon5"
        Me.chkBumon5.Size = New System.Drawing.Size(61, 17)
        Me.chkBumon5.TabIndex = 99
        Me.chkBumon5.Text = "部門５"
        Me.chkBumon5.UseVisualStyleBackColor = True
        '
        'chkTantoBun1
        '
        Me.chkTantoBun1.AutoSize = True
        Me.chkTantoBun1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTantoBun1.Location = New System.Drawing.Point(351, 55)
        Me.chkTantoBun1.Name = "chkTantoBun1"
        Me.chkTantoBun1.Size = New System.Drawing.Size(91, 17)
        Me.chkTantoBun1.TabIndex = 87
        Me.chkTantoBun1.Text = "担当者分類"
        Me.chkTantoBun1.UseVisualStyleBackColor = True
        '
        'chkBumon3
        '
        Me.chkBumon3.AutoSize = True
        Me.chkBumon3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBumon3.Location = New System.Drawing.Point(461, 89)
        Me.chkBumon3.Name = "chkBumon3"
        Me.chkBumon3.Size = New System.Drawing.Size(61, 17)
        Me.chkBumon3.TabIndex = 100
        Me.chkBumon3.Text = "部門３"
        Me.chkBumon3.UseVisualStyleBackColor = True
        '
        'chkTanto
        '
        Me.chkTanto.AutoSize = True
        Me.chkTanto.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTanto.Location = New System.Drawing.Point(351, 21)
        Me.chkTanto.Name = "chkTanto"
        Me.chkTanto.Size = New System.Drawing.Size(65, 17)
        Me.chkTanto.TabIndex = 80
        Me.chkTanto.Text = "担当者"
        Me.chkTanto.UseVisualStyleBackColor = True
        '
        'chkBumon4
        '
        Me.chkBumon4.AutoSize = True
        Me.chkBumon4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBumon4.Location = New System.Drawing.Point(461, 123)
        Me.chkBumon4.Name = "chkBumon4"
        Me.chkBumon4.Size = New System.Drawing.Size(61, 17)
        Me.chkBumon4.TabIndex = 98
        Me.chkBumon4.Text = "部門４"
        Me.chkBumon4.UseVisualStyleBackColor = True
        '
        'chkTokui
        '
        Me.chkTokui.AutoSize = True
        Me.chkTokui.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTokui.Location = New System.Drawing.Point(131, 21)
        Me.chkTokui.Name = "chkTokui"
        Me.chkTokui.Size = New System.Drawing.Size(65, 17)
        Me.chkTokui.TabIndex = 76
        Me.chkTokui.Text = "得意先"
        Me.chkTokui.UseVisualStyleBackColor = True
        '
        'chkTokuiBun1
        '
        Me.chkTokuiBun1.AutoSize = True
        Me.chkTokuiBun1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTokuiBun1.Location = New System.Drawing.Point(131, 55)
        Me.chkTokuiBun1.Name = "chkTokuiBun1"
        Me.chkTokuiBun1.Size = New System.Drawing.Size(98, 17)
        Me.chkTokuiBun1.TabIndex = 77
        Me.chkTokuiBun1.Text = "得意先分類1"
        Me.chkTokuiBun1.UseVisualStyleBackColor = True
        '
        'chkTokuiBun2
        '
        Me.chkTokuiBun2.AutoSize = True
        Me.chkTokuiBun2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTokuiBun2.Location = New System.Drawing.Point(131, 89)
        Me.chkTokuiBun2.Name = "chkTokuiBun2"
        Me.chkTokuiBun2.Size = New System.Drawing.Size(100, 17)
        Me.chkTokuiBun2.TabIndex = 81
        Me.chkTokuiBun2.Text = "得意先分類２"
        Me.chkTokuiBun2.UseVisualStyleBackColor = True
        '
        'chkShiireBun5
        '
        Me.chkShiireBun5.AutoSize = True
        Me.chkShiireBun5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkShiireBun5.Location = New System.Drawing.Point(241, 191)
        Me.chkShiireBun5.Name = "chkShiireBun5"
        Me.chkShiireBun5.Size = New System.Drawing.Size(100, 17)
        Me.chkShiireBun5.TabIndex = 97
        Me.chkShiireBun5.Text = "仕入先分類５"
        Me.chkShiireBun5.UseVisualStyleBackColor = True
        '
        'chkTokuiBun3
        '
        Me.chkTokuiBun3.AutoSize = True
        Me.chkTokuiBun3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTokuiBun3.Location = New System.Drawing.Point(131, 123)
        Me.chkTokuiBun3.Name = "chkTokuiBun3"
        Me.chkTokuiBun3.Size = New System.Drawing.Size(100, 17)
        Me.chkTokuiBun3.TabIndex = 92
        Me.chkTokuiBun3.Text = "得意先分類３"
        Me.chkTokuiBun3.UseVisualStyleBackColor = True
        '
        'chkBumon2
        '
        Me.chkBumon2.AutoSize = True
        Me.chkBumon2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBumon2.Location = New System.Drawing.Point(461, 55)
        Me.chkBumon2.Name = "chkBumon2"
        Me.chkBumon2.Size = New System.Drawing.Size(59, 17)
        Me.chkBumon2.TabIndex = 86
        Me.chkBumon2.Text = "部門2"
        Me.chkBumon2.UseVisualStyleBackColor = True
        '
        'chkShiireBun4
        '
        Me.chkShiireBun4.AutoSize = True
        Me.chkShiireBun4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkShiireBun4.Location = New System.Drawing.Point(241, 157)
        Me.chkShiireBun4.Name = "chkShiireBun4"
        Me.chkShiireBun4.Size = New System.Drawing.Size(100, 17)
        Me.chkShiireBun4.TabIndex = 96
        Me.chkShiireBun4.Text = "仕入先分類４"
        Me.chkShiireBun4.UseVisualStyleBackColor = True
        '
        'chkBumon1
        '
        Me.chkBumon1.AutoSize = True
        Me.chkBumon1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkBumon1.Location = New System.Drawing.Point(461, 21)
        Me.chkBumon1.Name = "chkBumon1"
        Me.chkBumon1.Size = New System.Drawing.Size(59, 17)
        Me.chkBumon1.TabIndex = 85
        Me.chkBumon1.Text = "部門1"
        Me.chkBumon1.UseVisualStyleBackColor = True
        '
        'chkTokuiBun4
        '
        Me.chkTokuiBun4.AutoSize = True
        Me.chkTokuiBun4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTokuiBun4.Location = New System.Drawing.Point(131, 157)
        Me.chkTokuiBun4.Name = "chkTokuiBun4"
        Me.chkTokuiBun4.Size = New System.Drawing.Size(100, 17)
        Me.chkTokuiBun4.TabIndex = 93
        Me.chkTokuiBun4.Text = "得意先分類４"
        Me.chkTokuiBun4.UseVisualStyleBackColor = True
        '
        'chkShiireBun3
        '
        Me.chkShiireBun3.AutoSize = True
        Me.chkShiireBun3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkShiireBun3.Location = New System.Drawing.Point(241, 123)
        Me.chkShiireBun3.Name = "chkShiireBun3"
        Me.chkShiireBun3.Size = New System.Drawing.Size(100, 17)
        Me.chkShiireBun3.TabIndex = 95
        Me.chkShiireBun3.Text = "仕入先分類３"
        Me.chkShiireBun3.UseVisualStyleBackColor = True
        '
        'chkTokuiBun5
        '
        Me.chkTokuiBun5.AutoSize = True
        Me.chkTokuiBun5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkTokuiBun5.Location = New System.Drawing.Point(131, 191)
        Me.chkTokuiBun5.Name = "chkTokuiBun5"
        Me.chkTokuiBun5.Size = New System.Drawing.Size(100, 17)
        Me.chkTokuiBun5.TabIndex = 94
        Me.chkTokuiBun5.Text = "得意先分類５"
        Me.chkTokuiBun5.UseVisualStyleBackColor = True
        '
        'chkShiire
        '
        Me.chkShiire.AutoSize = True
        Me.chkShiire.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkShiire.Location = New System.Drawing.Point(241, 21)
        Me.chkShiire.Name = "chkShiire"
        Me.chkShiire.Size = New System.Drawing.Size(65, 17)
        Me.chkShiire.TabIndex = 78
        Me.chkShiire.Text = "仕入先"
        Me.chkShiire.UseVisualStyleBackColor = True
        '
        'chkShiireBun1
        '
        Me.chkShiireBun1.AutoSize = True
        Me.chkShiireBun1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkShiireBun1.Location = New System.Drawing.Point(241, 55)
        Me.chkShiireBun1.Name = "chkShiireBun1"
        Me.chkShiireBun1.Size = New System.Drawing.Size(98, 17)
        Me.chkShiireBun1.TabIndex = 82
        Me.chkShiireBun1.Text = "仕入先分類1"
        Me.chkShiireBun1.UseVisualStyleBackColor = True
        '
        'chkShiireBun2
        '
        Me.chkShiireBun2.AutoSize = True
        Me.chkShiireBun2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkShiireBun2.Location = New System.Drawing.Point(241, 89)
        Me.chkShiireBun2.Name = "chkShiireBun2"
        Me.chkShiireBun2.Size = New System.Drawing.Size(100, 17)
        Me.chkShiireBun2.TabIndex = 83
        Me.chkShiireBun2.Text = "仕入先分類２"
        Me.chkShiireBun2.UseVisualStyleBackColor = True
        '
        'pageMasterList
        '
        Me.pageMasterList.Controls.Add(Me.GroupBox9)
        Me.pageMasterList.Controls.Add(Me.GroupBox8)
        Me.pageMasterList.Controls.Add(Me.GroupBox7)
        Me.pageMasterList.Location = New System.Drawing.Point(4, 22)
        Me.pageMasterList.Name = "pageMasterList"
        Me.pageMasterList.Padding = New System.Windows.Forms.Padding(3)
        Me.pageMasterList.Size = New System.Drawing.Size(557, 406)
        Me.pageMasterList.TabIndex = 11
        Me.pageMasterList.Text = "マスタ表示設定"
        Me.pageMasterList.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Location = New System.Drawing.Point(20, 308)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(502, 64)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "仕入先マスタ"
        Me.GroupBox9.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Location = New System.Drawing.Point(20, 238)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(502, 64)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "得意先マスタ"
        Me.GroupBox8.Visible = False
        '
        'pageRegiHb1
        '
        Me.pageRegiHb1.Controls.Add(Me.NumDenRirekiGetCnt)
        Me.pageRegiHb1.Controls.Add(Me.Label16)
        Me.pageRegiHb1.Controls.Add(Me.Label14)
        Me.pageRegiHb1.Controls.Add(Me.Label53)
        Me.pageRegiHb1.Controls.Add(Me.Label42)
        Me.pageRegiHb1.Controls.Add(Me.Label56)
        Me.pageRegiHb1.Controls.Add(Me.Label54)
        Me.pageRegiHb1.Controls.Add(Me.Label55)
        Me.pageRegiHb1.Controls.Add(Me.txtHbPassword)
        Me.pageRegiHb1.Controls.Add(Me.cmbUseTank)
        Me.pageRegiHb1.Controls.Add(Me.cmbStartupSelectData)
        Me.pageRegiHb1.Controls.Add(Me.cmbTransaction)
        Me.pageRegiHb1.Controls.Add(Me.cmbHbLogin)
        Me.pageRegiHb1.Controls.Add(Me.txtHbUserName)
        Me.pageRegiHb1.Location = New System.Drawing.Point(4, 22)
        Me.pageRegiHb1.Name = "pageRegiHb1"
        Me.pageRegiHb1.Padding = New System.Windows.Forms.Padding(3)
        Me.pageRegiHb1.Size = New System.Drawing.Size(557, 406)
        Me.pageRegiHb1.TabIndex = 8
        Me.pageRegiHb1.Text = "大臣連動"
        Me.pageRegiHb1.UseVisualStyleBackColor = True
        '
        'NumDenRirekiGetCnt
        '
        Me.NumDenRirekiGetCnt.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumDenRirekiGetCnt.Location = New System.Drawing.Point(136, 224)
        Me.NumDenRirekiGetCnt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumDenRirekiGetCnt.Name = "NumDenRirekiGetCnt"
        Me.NumDenRirekiGetCnt.Size = New System.Drawing.Size(57, 23)
        Me.NumDenRirekiGetCnt.TabIndex = 66
        Me.NumDenRirekiGetCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumDenRirekiGetCnt.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(22, 229)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 13)
        Me.Label16.TabIndex = 65
        Me.Label16.Text = "伝票履歴参照件数"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(74, 190)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 13)
        Me.Label14.TabIndex = 61
        Me.Label14.Text = "使用単価"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label53.Location = New System.Drawing.Point(33, 108)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(103, 13)
        Me.Label53.TabIndex = 60
        Me.Label53.Text = "起動時データ選択"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.Location = New System.Drawing.Point(33, 135)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(93, 13)
        Me.Label42.TabIndex = 60
        Me.Label42.Text = "大臣ﾄﾗﾝｻﾞｸｼｮﾝ"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label56.Location = New System.Drawing.Point(66, 82)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(58, 13)
        Me.Label56.TabIndex = 0
        Me.Label56.Text = "パスワード"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label54.Location = New System.Drawing.Point(66, 56)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(64, 13)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "ユーザー名"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label55.Location = New System.Drawing.Point(33, 29)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(97, 13)
        Me.Label55.TabIndex = 0
        Me.Label55.Text = "大臣ログイン方法"
        '
        'txtHbPassword
        '
        Me.txtHbPassword.BorderWidth = 0
        Me.txtHbPassword.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtHbPassword.FocusedMessage = "パスワード"
        Me.txtHbPassword.FocusedMessageControl = Nothing
        Me.txtHbPassword.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.txtHbPassword.Guide = ""
        Me.txtHbPassword.Location = New System.Drawing.Point(136, 78)
        Me.txtHbPassword.Name = "txtHbPassword"
        Me.txtHbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtHbPassword.Size = New System.Drawing.Size(121, 20)
        Me.txtHbPassword.TabIndex = 25
        '
        'cmbStartupSelectData
        '
        Me.cmbStartupSelectData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartupSelectData.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbStartupSelectData.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbStartupSelectData.FormattingEnabled = True
        Me.cmbStartupSelectData.Location = New System.Drawing.Point(136, 104)
        Me.cmbStartupSelectData.Name = "cmbStartupSelectData"
        Me.cmbStartupSelectData.Size = New System.Drawing.Size(121, 21)
        Me.cmbStartupSelectData.TabIndex = 26
        '
        'cmbHbLogin
        '
        Me.cmbHbLogin.BackColor = System.Drawing.Color.White
        Me.cmbHbLogin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHbLogin.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmbHbLogin.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbHbLogin.FormattingEnabled = True
        Me.cmbHbLogin.Location = New System.Drawing.Point(136, 25)
        Me.cmbHbLogin.Name = "cmbHbLogin"
        Me.cmbHbLogin.Size = New System.Drawing.Size(121, 21)
        Me.cmbHbLogin.TabIndex = 23
        '
        'txtHbUserName
        '
        Me.txtHbUserName.BorderWidth = 0
        Me.txtHbUserName.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtHbUserName.FocusedMessage = "ユーザー名"
        Me.txtHbUserName.FocusedMessageControl = Nothing
        Me.txtHbUserName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.txtHbUserName.Guide = ""
        Me.txtHbUserName.Location = New System.Drawing.Point(136, 52)
        Me.txtHbUserName.Name = "txtHbUserName"
        Me.txtHbUserName.Size = New System.Drawing.Size(121, 20)
        Me.txtHbUserName.TabIndex = 24
        '
        'pageOther
        '
        Me.pageOther.Controls.Add(Me.GroupBox4)
        Me.pageOther.Controls.Add(Me.GroupBox1)
        Me.pageOther.Controls.Add(Me.ChkUnknownPopUp)
        Me.pageOther.Controls.Add(Me.GroupBox3)
        Me.pageOther.Controls.Add(Me.ChkAutoClose)
        Me.pageOther.Location = New System.Drawing.Point(4, 22)
        Me.pageOther.Name = "pageOther"
        Me.pageOther.Padding = New System.Windows.Forms.Padding(3)
        Me.pageOther.Size = New System.Drawing.Size(557, 406)
        Me.pageOther.TabIndex = 10
        Me.pageOther.Text = "その他"
        Me.pageOther.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.BtnBackCol_S)
        Me.GroupBox4.Controls.Add(Me.BtnMBackCol_S)
        Me.GroupBox4.Controls.Add(Me.PnlSmplCol_S)
        Me.GroupBox4.Controls.Add(Me.BtnColMoji_S)
        Me.GroupBox4.Location = New System.Drawing.Point(15, 130)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(332, 99)
        Me.GroupBox4.TabIndex = 18
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "仕入先：文字/背景色設定"
        '
        'BtnBackCol_S
        '
        Me.BtnBackCol_S.Location = New System.Drawing.Point(244, 59)
        Me.BtnBackCol_S.Name = "BtnBackCol_S"
        Me.BtnBackCol_S.Size = New System.Drawing.Size(75, 26)
        Me.BtnBackCol_S.TabIndex = 16
        Me.BtnBackCol_S.Text = "背景色"
        Me.BtnBackCol_S.UseVisualStyleBackColor = True
        '
        'BtnMBackCol_S
        '
        Me.BtnMBackCol_S.Location = New System.Drawing.Point(157, 59)
        Me.BtnMBackCol_S.Name = "BtnMBackCol_S"
        Me.BtnMBackCol_S.Size = New System.Drawing.Size(75, 26)
        Me.BtnMBackCol_S.TabIndex = 15
        Me.BtnMBackCol_S.Text = "文字背景色"
        Me.BtnMBackCol_S.UseVisualStyleBackColor = True
        '
        'PnlSmplCol_S
        '
        Me.PnlSmplCol_S.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PnlSmplCol_S.Controls.Add(Me.TxtSmpCol_S)
        Me.PnlSmplCol_S.Location = New System.Drawing.Point(14, 21)
        Me.PnlSmplCol_S.Name = "PnlSmplCol_S"
        Me.PnlSmplCol_S.Size = New System.Drawing.Size(122, 60)
        Me.PnlSmplCol_S.TabIndex = 14
        '
        'TxtSmpCol_S
        '
        Me.TxtSmpCol_S.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtSmpCol_S.Location = New System.Drawing.Point(17, 19)
        Me.TxtSmpCol_S.Name = "TxtSmpCol_S"
        Me.TxtSmpCol_S.Size = New System.Drawing.Size(86, 23)
        Me.TxtSmpCol_S.TabIndex = 6
        Me.TxtSmpCol_S.Text = "文字色"
        Me.TxtSmpCol_S.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnColMoji_S
        '
        Me.BtnColMoji_S.Location = New System.Drawing.Point(157, 21)
        Me.BtnColMoji_S.Name = "BtnColMoji_S"
        Me.BtnColMoji_S.Size = New System.Drawing.Size(75, 26)
        Me.BtnColMoji_S.TabIndex = 13
        Me.BtnColMoji_S.Text = "文字色"
        Me.BtnColMoji_S.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnBackCol)
        Me.GroupBox1.Controls.Add(Me.BtnMBackCol)
        Me.GroupBox1.Controls.Add(Me.PnlSmplCol)
        Me.GroupBox1.Controls.Add(Me.BtnColMoji)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(332, 99)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "得意先：文字/背景色設定"
        '
        'BtnBackCol
        '
        Me.BtnBackCol.Location = New System.Drawing.Point(244, 59)
        Me.BtnBackCol.Name = "BtnBackCol"
        Me.BtnBackCol.Size = New System.Drawing.Size(75, 26)
        Me.BtnBackCol.TabIndex = 16
        Me.BtnBackCol.Text = "背景色"
        Me.BtnBackCol.UseVisualStyleBackColor = True
        '
        'BtnMBackCol
        '
        Me.BtnMBackCol.Location = New System.Drawing.Point(157, 59)
        Me.BtnMBackCol.Name = "BtnMBackCol"
        Me.BtnMBackCol.Size = New System.Drawing.Size(75, 26)
        Me.BtnMBackCol.TabIndex = 15
        Me.BtnMBackCol.Text = "文字背景色"
        Me.BtnMBackCol.UseVisualStyleBackColor = True
        '
        'PnlSmplCol
        '
        Me.PnlSmplCol.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PnlSmplCol.Controls.Add(Me.TxtSmpCol)
        Me.PnlSmplCol.Location = New System.Drawing.Point(14, 21)
        Me.PnlSmplCol.Name = "PnlSmplCol"
        Me.PnlSmplCol.Size = New System.Drawing.Size(122, 60)
        Me.PnlSmplCol.TabIndex = 14
        '
        'TxtSmpCol
        '
        Me.TxtSmpCol.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtSmpCol.Location = New System.Drawing.Point(17, 19)
        Me.TxtSmpCol.Name = "TxtSmpCol"
        Me.TxtSmpCol.Size = New System.Drawing.Size(86, 23)
        Me.TxtSmpCol.TabIndex = 6
        Me.TxtSmpCol.Text = "文字色"
        Me.TxtSmpCol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnColMoji
        '
        Me.BtnColMoji.Location = New System.Drawing.Point(157, 21)
        Me.BtnColMoji.Name = "BtnColMoji"
        Me.BtnColMoji.Size = New System.Drawing.Size(75, 26)
        Me.BtnColMoji.TabIndex = 13
        Me.BtnColMoji.Text = "文字色"
        Me.BtnColMoji.UseVisualStyleBackColor = True
        '
        'ChkUnknownPopUp
        '
        Me.ChkUnknownPopUp.AutoSize = True
        Me.ChkUnknownPopUp.Location = New System.Drawing.Point(30, 272)
        Me.ChkUnknownPopUp.Name = "ChkUnknownPopUp"
        Me.ChkUnknownPopUp.Size = New System.Drawing.Size(241, 16)
        Me.ChkUnknownPopUp.TabIndex = 16
        Me.ChkUnknownPopUp.Text = "未登録番号からの着信時にポップアップを表示"
        Me.ChkUnknownPopUp.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RB_BothMode)
        Me.GroupBox3.Controls.Add(Me.RB_PopUpOnly)
        Me.GroupBox3.Controls.Add(Me.RB_DaijinOnly)
        Me.GroupBox3.Location = New System.Drawing.Point(28, 307)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(319, 65)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "大臣にマスタが存在した時の動作"
        Me.GroupBox3.Visible = False
        '
        'RB_BothMode
        '
        Me.RB_BothMode.AutoSize = True
        Me.RB_BothMode.Location = New System.Drawing.Point(246, 31)
        Me.RB_BothMode.Name = "RB_BothMode"
        Me.RB_BothMode.Size = New System.Drawing.Size(47, 16)
        Me.RB_BothMode.TabIndex = 2
        Me.RB_BothMode.TabStop = True
        Me.RB_BothMode.Text = "両方"
        Me.RB_BothMode.UseVisualStyleBackColor = True
        '
        'RB_PopUpOnly
        '
        Me.RB_PopUpOnly.AutoSize = True
        Me.RB_PopUpOnly.Location = New System.Drawing.Point(115, 31)
        Me.RB_PopUpOnly.Name = "RB_PopUpOnly"
        Me.RB_PopUpOnly.Size = New System.Drawing.Size(119, 16)
        Me.RB_PopUpOnly.TabIndex = 1
        Me.RB_PopUpOnly.TabStop = True
        Me.RB_PopUpOnly.Text = "ポップアップのみ表示"
        Me.RB_PopUpOnly.UseVisualStyleBackColor = True
        '
        'RB_DaijinOnly
        '
        Me.RB_DaijinOnly.AutoSize = True
        Me.RB_DaijinOnly.Location = New System.Drawing.Point(11, 31)
        Me.RB_DaijinOnly.Name = "RB_DaijinOnly"
        Me.RB_DaijinOnly.Size = New System.Drawing.Size(92, 16)
        Me.RB_DaijinOnly.TabIndex = 0
        Me.RB_DaijinOnly.TabStop = True
        Me.RB_DaijinOnly.Text = "大臣のみ起動"
        Me.RB_DaijinOnly.UseVisualStyleBackColor = True
        '
        'ChkAutoClose
        '
        Me.ChkAutoClose.AutoSize = True
        Me.ChkAutoClose.Location = New System.Drawing.Point(30, 248)
        Me.ChkAutoClose.Name = "ChkAutoClose"
        Me.ChkAutoClose.Size = New System.Drawing.Size(217, 16)
        Me.ChkAutoClose.TabIndex = 14
        Me.ChkAutoClose.Text = "回線切断時にポップアップを自動で閉じる"
        Me.ChkAutoClose.UseVisualStyleBackColor = True
        '
        'pageHosyu
        '
        Me.pageHosyu.Controls.Add(Me.lblPortSearch)
        Me.pageHosyu.Controls.Add(Me.btnPortSearch)
        Me.pageHosyu.Controls.Add(Me.Label11)
        Me.pageHosyu.Controls.Add(Me.TxtSyohinNo)
        Me.pageHosyu.Controls.Add(Me.btnShowData)
        Me.pageHosyu.Controls.Add(Me.btnTableClear)
        Me.pageHosyu.Controls.Add(Me.txtTableName)
        Me.pageHosyu.Controls.Add(Me.GroupBox10)
        Me.pageHosyu.Controls.Add(Me.btnDelConfig)
        Me.pageHosyu.Controls.Add(Me.btnConfigBackup)
        Me.pageHosyu.Controls.Add(Me.Label77)
        Me.pageHosyu.Controls.Add(Me.btnDbBackup)
        Me.pageHosyu.Controls.Add(Me.Label76)
        Me.pageHosyu.Controls.Add(Me.btnDbOptimize)
        Me.pageHosyu.Controls.Add(Me.Label75)
        Me.pageHosyu.Controls.Add(Me.btnDbEdit)
        Me.pageHosyu.Controls.Add(Me.Label73)
        Me.pageHosyu.Controls.Add(Me.btnDelData)
        Me.pageHosyu.Controls.Add(Me.Label72)
        Me.pageHosyu.Controls.Add(Me.btnLinkedTable)
        Me.pageHosyu.Controls.Add(Me.Label71)
        Me.pageHosyu.Controls.Add(Me.btnHbOddsKill)
        Me.pageHosyu.Controls.Add(Me.Label70)
        Me.pageHosyu.Location = New System.Drawing.Point(4, 22)
        Me.pageHosyu.Name = "pageHosyu"
        Me.pageHosyu.Padding = New System.Windows.Forms.Padding(3)
        Me.pageHosyu.Size = New System.Drawing.Size(557, 406)
        Me.pageHosyu.TabIndex = 12
        Me.pageHosyu.Text = "保守"
        Me.pageHosyu.UseVisualStyleBackColor = True
        '
        'btnShowData
        '
        Me.btnShowData.Location = New System.Drawing.Point(458, 47)
        Me.btnShowData.Name = "btnShowData"
        Me.btnShowData.Size = New System.Drawing.Size(75, 23)
        Me.btnShowData.TabIndex = 4
        Me.btnShowData.Text = "データ表示"
        Me.btnShowData.UseVisualStyleBackColor = True
        '
        'btnTableClear
        '
        Me.btnTableClear.Location = New System.Drawing.Point(458, 18)
        Me.btnTableClear.Name = "btnTableClear"
        Me.btnTableClear.Size = New System.Drawing.Size(75, 23)
        Me.btnTableClear.TabIndex = 4
        Me.btnTableClear.Text = "データ削除"
        Me.btnTableClear.UseVisualStyleBackColor = True
        '
        'txtTableName
        '
        Me.txtTableName.Location = New System.Drawing.Point(315, 20)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.Size = New System.Drawing.Size(137, 19)
        Me.txtTableName.TabIndex = 3
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.rbtnConfig6)
        Me.GroupBox10.Controls.Add(Me.rbtnConfig5)
        Me.GroupBox10.Controls.Add(Me.rbtnConfig4)
        Me.GroupBox10.Controls.Add(Me.rbtnConfig3)
        Me.GroupBox10.Controls.Add(Me.rbtnConfig2)
        Me.GroupBox10.Controls.Add(Me.rbtnConfig1)
        Me.GroupBox10.Location = New System.Drawing.Point(21, 226)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(138, 153)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "設定ファイル初期化"
        '
        'rbtnConfig6
        '
        Me.rbtnConfig6.AutoSize = True
        Me.rbtnConfig6.Location = New System.Drawing.Point(9, 128)
        Me.rbtnConfig6.Name = "rbtnConfig6"
        Me.rbtnConfig6.Size = New System.Drawing.Size(83, 16)
        Me.rbtnConfig6.TabIndex = 0
        Me.rbtnConfig6.TabStop = True
        Me.rbtnConfig6.Text = "ログイン情報"
        Me.rbtnConfig6.UseVisualStyleBackColor = True
        '
        'rbtnConfig5
        '
        Me.rbtnConfig5.AutoSize = True
        Me.rbtnConfig5.Location = New System.Drawing.Point(9, 106)
        Me.rbtnConfig5.Name = "rbtnConfig5"
        Me.rbtnConfig5.Size = New System.Drawing.Size(73, 16)
        Me.rbtnConfig5.TabIndex = 0
        Me.rbtnConfig5.TabStop = True
        Me.rbtnConfig5.Text = "マスタ情報"
        Me.rbtnConfig5.UseVisualStyleBackColor = True
        '
        'rbtnConfig4
        '
        Me.rbtnConfig4.AutoSize = True
        Me.rbtnConfig4.Location = New System.Drawing.Point(9, 84)
        Me.rbtnConfig4.Name = "rbtnConfig4"
        Me.rbtnConfig4.Size = New System.Drawing.Size(99, 16)
        Me.rbtnConfig4.TabIndex = 0
        Me.rbtnConfig4.TabStop = True
        Me.rbtnConfig4.Text = "会社データ情報"
        Me.rbtnConfig4.UseVisualStyleBackColor = True
        '
        'rbtnConfig3
        '
        Me.rbtnConfig3.AutoSize = True
        Me.rbtnConfig3.Location = New System.Drawing.Point(9, 62)
        Me.rbtnConfig3.Name = "rbtnConfig3"
        Me.rbtnConfig3.Size = New System.Drawing.Size(95, 16)
        Me.rbtnConfig3.TabIndex = 0
        Me.rbtnConfig3.TabStop = True
        Me.rbtnConfig3.Text = "販売大臣連携"
        Me.rbtnConfig3.UseVisualStyleBackColor = True
        '
        'rbtnConfig2
        '
        Me.rbtnConfig2.AutoSize = True
        Me.rbtnConfig2.Location = New System.Drawing.Point(9, 40)
        Me.rbtnConfig2.Name = "rbtnConfig2"
        Me.rbtnConfig2.Size = New System.Drawing.Size(92, 16)
        Me.rbtnConfig2.TabIndex = 0
        Me.rbtnConfig2.TabStop = True
        Me.rbtnConfig2.Text = "バージョン情報"
        Me.rbtnConfig2.UseVisualStyleBackColor = True
        '
        'rbtnConfig1
        '
        Me.rbtnConfig1.AutoSize = True
        Me.rbtnConfig1.Location = New System.Drawing.Point(9, 18)
        Me.rbtnConfig1.Name = "rbtnConfig1"
        Me.rbtnConfig1.Size = New System.Drawing.Size(92, 16)
        Me.rbtnConfig1.TabIndex = 0
        Me.rbtnConfig1.TabStop = True
        Me.rbtnConfig1.Text = "アプリケーション"
        Me.rbtnConfig1.UseVisualStyleBackColor = True
        '
        'btnDelConfig
        '
        Me.btnDelConfig.Enabled = False
        Me.btnDelConfig.Location = New System.Drawing.Point(174, 356)
        Me.btnDelConfig.Name = "btnDelConfig"
        Me.btnDelConfig.Size = New System.Drawing.Size(75, 23)
        Me.btnDelConfig.TabIndex = 1
        Me.btnDelConfig.Text = "開　始"
        Me.btnDelConfig.UseVisualStyleBackColor = True
        '
        'btnConfigBackup
        '
        Me.btnConfigBackup.Enabled = False
        Me.btnConfigBackup.Location = New System.Drawing.Point(174, 192)
        Me.btnConfigBackup.Name = "btnConfigBackup"
        Me.btnConfigBackup.Size = New System.Drawing.Size(75, 23)
        Me.btnConfigBackup.TabIndex = 1
        Me.btnConfigBackup.Text = "開　始"
        Me.btnConfigBackup.UseVisualStyleBackColor = True
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(28, 197)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(113, 12)
        Me.Label77.TabIndex = 0
        Me.Label77.Text = "設定ファイルバックアップ"
        '
        'btnDbBackup
        '
        Me.btnDbBackup.Enabled = False
        Me.btnDbBackup.Location = New System.Drawing.Point(174, 163)
        Me.btnDbBackup.Name = "btnDbBackup"
        Me.btnDbBackup.Size = New System.Drawing.Size(75, 23)
        Me.btnDbBackup.TabIndex = 1
        Me.btnDbBackup.Text = "開　始"
        Me.btnDbBackup.UseVisualStyleBackColor = True
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(28, 168)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(112, 12)
        Me.Label76.TabIndex = 0
        Me.Label76.Text = "データベースバックアップ"
        '
        'btnDbOptimize
        '
        Me.btnDbOptimize.Location = New System.Drawing.Point(174, 134)
        Me.btnDbOptimize.Name = "btnDbOptimize"
        Me.btnDbOptimize.Size = New System.Drawing.Size(75, 23)
        Me.btnDbOptimize.TabIndex = 1
        Me.btnDbOptimize.Text = "開　始"
        Me.btnDbOptimize.UseVisualStyleBackColor = True
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(28, 139)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(98, 12)
        Me.Label75.TabIndex = 0
        Me.Label75.Text = "データベース最適化"
        '
        'btnDbEdit
        '
        Me.btnDbEdit.Location = New System.Drawing.Point(174, 105)
        Me.btnDbEdit.Name = "btnDbEdit"
        Me.btnDbEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnDbEdit.TabIndex = 1
        Me.btnDbEdit.Text = "開　始"
        Me.btnDbEdit.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(28, 110)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(86, 12)
        Me.Label73.TabIndex = 0
        Me.Label73.Text = "データベース更新"
        '
        'btnDelData
        '
        Me.btnDelData.Location = New System.Drawing.Point(174, 76)
        Me.btnDelData.Name = "btnDelData"
        Me.btnDelData.Size = New System.Drawing.Size(75, 23)
        Me.btnDelData.TabIndex = 1
        Me.btnDelData.Text = "開　始"
        Me.btnDelData.UseVisualStyleBackColor = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(28, 81)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(69, 12)
        Me.Label72.TabIndex = 0
        Me.Label72.Text = "データ初期化"
        '
        'btnLinkedTable
        '
        Me.btnLinkedTable.Location = New System.Drawing.Point(174, 47)
        Me.btnLinkedTable.Name = "btnLinkedTable"
        Me.btnLinkedTable.Size = New System.Drawing.Size(75, 23)
        Me.btnLinkedTable.TabIndex = 1
        Me.btnLinkedTable.Text = "開　始"
        Me.btnLinkedTable.UseVisualStyleBackColor = True
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(28, 52)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(103, 12)
        Me.Label71.TabIndex = 0
        Me.Label71.Text = "リンクテーブル再作成"
        '
        'btnHbOddsKill
        '
        Me.btnHbOddsKill.Location = New System.Drawing.Point(174, 18)
        Me.btnHbOddsKill.Name = "btnHbOddsKill"
        Me.btnHbOddsKill.Size = New System.Drawing.Size(75, 23)
        Me.btnHbOddsKill.TabIndex = 1
        Me.btnHbOddsKill.Text = "開　始"
        Me.btnHbOddsKill.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(28, 23)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(113, 12)
        Me.Label70.TabIndex = 0
        Me.Label70.Text = "HBODDSプロセス終了"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Black
        Me.lblTitle.BackColor2 = System.Drawing.Color.Silver
        Me.lblTitle.EdgeColor = System.Drawing.Color.Black
        Me.lblTitle.EdgeLineWidth = 3
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 456)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(457, 26)
        Me.lblTitle.TabIndex = 142
        Me.lblTitle.Text = "　設　定"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtSyohinNo
        '
        Me.TxtSyohinNo.BorderWidth = 0
        Me.TxtSyohinNo.FocusedBackColor = System.Drawing.Color.Empty
        Me.TxtSyohinNo.FocusedMessage = Nothing
        Me.TxtSyohinNo.FocusedMessageControl = Nothing
        Me.TxtSyohinNo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtSyohinNo.Guide = ""
        Me.TxtSyohinNo.Location = New System.Drawing.Point(374, 90)
        Me.TxtSyohinNo.Name = "TxtSyohinNo"
        Me.TxtSyohinNo.Size = New System.Drawing.Size(68, 20)
        Me.TxtSyohinNo.TabIndex = 5
        '
        'lblPortSearch
        '
        Me.lblPortSearch.AutoSize = True
        Me.lblPortSearch.Location = New System.Drawing.Point(291, 139)
        Me.lblPortSearch.Name = "lblPortSearch"
        Me.lblPortSearch.Size = New System.Drawing.Size(77, 12)
        Me.lblPortSearch.Text = "ハンディ端末検索"
        '
        'btnPortSearch
        '
        Me.btnPortSearch.Location = New System.Drawing.Point(374, 134)
        Me.btnPortSearch.Name = "btnPortSearch"
        Me.btnPortSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnPortSearch.Text = "開　始"
        Me.btnPortSearch.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(291, 94)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 12)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "商品コード連番"
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(806, 492)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.TreeViewMenu)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "環境設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numBackUpDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.pagePrint.ResumeLayout(False)
        Me.pagePrint.PerformLayout()
        Me.pageDir.ResumeLayout(False)
        Me.pageDir.PerformLayout()
        Me.pageBackUp.ResumeLayout(False)
        Me.pageBackUp.PerformLayout()
        Me.pageGetMaster.ResumeLayout(False)
        Me.pageGetMaster.PerformLayout()
        Me.GBox10.ResumeLayout(False)
        Me.GBox10.PerformLayout()
        CType(Me.NumTantoKeta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSoukoKeta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTokuiKeta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumShiireKeta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSyohinKeta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageMasterList.ResumeLayout(False)
        Me.pageRegiHb1.ResumeLayout(False)
        Me.pageRegiHb1.PerformLayout()
        CType(Me.NumDenRirekiGetCnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageOther.ResumeLayout(False)
        Me.pageOther.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.PnlSmplCol_S.ResumeLayout(False)
        Me.PnlSmplCol_S.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.PnlSmplCol.ResumeLayout(False)
        Me.PnlSmplCol.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pageHosyu.ResumeLayout(False)
        Me.pageHosyu.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
