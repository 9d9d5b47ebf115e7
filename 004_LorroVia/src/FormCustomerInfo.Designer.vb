<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCustomerInfo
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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCustomerInfo))
		Me.TxtTelNo = New System.Windows.Forms.TextBox()
		Me.TxtCustmerName1 = New System.Windows.Forms.TextBox()
		Me.TxtCustmerName2 = New System.Windows.Forms.TextBox()
		Me.TxtAddr1 = New System.Windows.Forms.TextBox()
		Me.TxtDateTime = New System.Windows.Forms.TextBox()
		Me.TxtCode = New System.Windows.Forms.TextBox()
		Me.TxtPostCode = New System.Windows.Forms.TextBox()
		Me.TxtAddr2 = New System.Windows.Forms.TextBox()
		Me.TxtComment1 = New System.Windows.Forms.TextBox()
		Me.TxtComment2 = New System.Windows.Forms.TextBox()
		Me.TxtComment3 = New System.Windows.Forms.TextBox()
		Me.PictureBox = New System.Windows.Forms.PictureBox()
		Me.LblCLevel = New System.Windows.Forms.Label()
		Me.CmbLastCall = New System.Windows.Forms.ComboBox()
		Me.TxtLineNo = New System.Windows.Forms.TextBox()
		Me.LblLineNo = New System.Windows.Forms.Label()
		Me.LblTelNo = New System.Windows.Forms.Label()
		Me.LblComment2 = New System.Windows.Forms.Label()
		Me.LblDateTime = New System.Windows.Forms.Label()
		Me.LblComment1 = New System.Windows.Forms.Label()
		Me.LblAddr2 = New System.Windows.Forms.Label()
		Me.LblAddr1 = New System.Windows.Forms.Label()
		Me.LblPostCode = New System.Windows.Forms.Label()
		Me.LblCustmerName2 = New System.Windows.Forms.Label()
		Me.LblCustmerName1 = New System.Windows.Forms.Label()
		Me.LblCode = New System.Windows.Forms.Label()
		Me.StatusStrip = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.BtnNext = New System.Windows.Forms.Button()
		Me.BtnBefore = New System.Windows.Forms.Button()
		Me.BtnKanrenEdit = New System.Windows.Forms.Button()
		Me.BtnKanrenAdd = New System.Windows.Forms.Button()
		Me.BtnClose = New System.Windows.Forms.Button()
		Me.BtnDenpyo1 = New System.Windows.Forms.Button()
		Me.LblZenkai = New System.Windows.Forms.Label()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.BtnDenpyo2 = New System.Windows.Forms.Button()
		Me.InfoColor = New System.Windows.Forms.Panel()
		Me.BtnMotocyou = New System.Windows.Forms.Button()
		CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.StatusStrip.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.InfoColor.SuspendLayout()
		Me.SuspendLayout()
		'
		'TxtTelNo
		'
		Me.TxtTelNo.BackColor = System.Drawing.Color.White
		Me.TxtTelNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtTelNo.Location = New System.Drawing.Point(110, 12)
		Me.TxtTelNo.Name = "TxtTelNo"
		Me.TxtTelNo.ReadOnly = True
		Me.TxtTelNo.Size = New System.Drawing.Size(127, 23)
		Me.TxtTelNo.TabIndex = 0
		Me.TxtTelNo.TabStop = False
		Me.TxtTelNo.Text = "000123456789"
		Me.TxtTelNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtCustmerName1
		'
		Me.TxtCustmerName1.BackColor = System.Drawing.Color.White
		Me.TxtCustmerName1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtCustmerName1.Location = New System.Drawing.Point(110, 65)
		Me.TxtCustmerName1.Name = "TxtCustmerName1"
		Me.TxtCustmerName1.ReadOnly = True
		Me.TxtCustmerName1.Size = New System.Drawing.Size(256, 23)
		Me.TxtCustmerName1.TabIndex = 1
		Me.TxtCustmerName1.TabStop = False
		'
		'TxtCustmerName2
		'
		Me.TxtCustmerName2.BackColor = System.Drawing.Color.White
		Me.TxtCustmerName2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtCustmerName2.Location = New System.Drawing.Point(110, 94)
		Me.TxtCustmerName2.Name = "TxtCustmerName2"
		Me.TxtCustmerName2.ReadOnly = True
		Me.TxtCustmerName2.Size = New System.Drawing.Size(256, 23)
		Me.TxtCustmerName2.TabIndex = 2
		Me.TxtCustmerName2.TabStop = False
		'
		'TxtAddr1
		'
		Me.TxtAddr1.BackColor = System.Drawing.Color.White
		Me.TxtAddr1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtAddr1.Location = New System.Drawing.Point(110, 152)
		Me.TxtAddr1.Name = "TxtAddr1"
		Me.TxtAddr1.ReadOnly = True
		Me.TxtAddr1.Size = New System.Drawing.Size(385, 23)
		Me.TxtAddr1.TabIndex = 3
		Me.TxtAddr1.TabStop = False
		Me.ToolTip1.SetToolTip(Me.TxtAddr1, "ダブルクリックでGoogleMapを開きます")
		'
		'TxtDateTime
		'
		Me.TxtDateTime.BackColor = System.Drawing.Color.White
		Me.TxtDateTime.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtDateTime.Location = New System.Drawing.Point(348, 11)
		Me.TxtDateTime.Name = "TxtDateTime"
		Me.TxtDateTime.ReadOnly = True
		Me.TxtDateTime.Size = New System.Drawing.Size(154, 23)
		Me.TxtDateTime.TabIndex = 4
		Me.TxtDateTime.TabStop = False
		Me.TxtDateTime.Text = "2012/05/22 11:22:33"
		Me.TxtDateTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtCode
		'
		Me.TxtCode.BackColor = System.Drawing.Color.White
		Me.TxtCode.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtCode.Location = New System.Drawing.Point(110, 38)
		Me.TxtCode.Name = "TxtCode"
		Me.TxtCode.ReadOnly = True
		Me.TxtCode.Size = New System.Drawing.Size(127, 23)
		Me.TxtCode.TabIndex = 5
		Me.TxtCode.TabStop = False
		Me.TxtCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtPostCode
		'
		Me.TxtPostCode.BackColor = System.Drawing.Color.White
		Me.TxtPostCode.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtPostCode.Location = New System.Drawing.Point(110, 123)
		Me.TxtPostCode.Name = "TxtPostCode"
		Me.TxtPostCode.ReadOnly = True
		Me.TxtPostCode.Size = New System.Drawing.Size(101, 23)
		Me.TxtPostCode.TabIndex = 7
		Me.TxtPostCode.TabStop = False
		Me.TxtPostCode.Text = "000-0000"
		Me.TxtPostCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtAddr2
		'
		Me.TxtAddr2.BackColor = System.Drawing.Color.White
		Me.TxtAddr2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtAddr2.Location = New System.Drawing.Point(110, 181)
		Me.TxtAddr2.Name = "TxtAddr2"
		Me.TxtAddr2.ReadOnly = True
		Me.TxtAddr2.Size = New System.Drawing.Size(385, 23)
		Me.TxtAddr2.TabIndex = 8
		Me.TxtAddr2.TabStop = False
		Me.ToolTip1.SetToolTip(Me.TxtAddr2, "ダブルクリックでGoogleMapを開きます")
		'
		'TxtComment1
		'
		Me.TxtComment1.BackColor = System.Drawing.Color.White
		Me.TxtComment1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtComment1.ImeMode = System.Windows.Forms.ImeMode.[On]
		Me.TxtComment1.Location = New System.Drawing.Point(108, 210)
		Me.TxtComment1.MaxLength = 50
		Me.TxtComment1.Name = "TxtComment1"
		Me.TxtComment1.Size = New System.Drawing.Size(385, 23)
		Me.TxtComment1.TabIndex = 10
		'
		'TxtComment2
		'
		Me.TxtComment2.BackColor = System.Drawing.Color.White
		Me.TxtComment2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtComment2.ImeMode = System.Windows.Forms.ImeMode.[On]
		Me.TxtComment2.Location = New System.Drawing.Point(108, 239)
		Me.TxtComment2.MaxLength = 50
		Me.TxtComment2.Name = "TxtComment2"
		Me.TxtComment2.Size = New System.Drawing.Size(385, 23)
		Me.TxtComment2.TabIndex = 11
		'
		'TxtComment3
		'
		Me.TxtComment3.ImeMode = System.Windows.Forms.ImeMode.[On]
		Me.TxtComment3.Location = New System.Drawing.Point(108, 268)
		Me.TxtComment3.MaxLength = 255
		Me.TxtComment3.Multiline = True
		Me.TxtComment3.Name = "TxtComment3"
		Me.TxtComment3.Size = New System.Drawing.Size(309, 124)
		Me.TxtComment3.TabIndex = 12
		'
		'PictureBox
		'
		Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBox.Location = New System.Drawing.Point(12, 282)
		Me.PictureBox.Name = "PictureBox"
		Me.PictureBox.Size = New System.Drawing.Size(119, 102)
		Me.PictureBox.TabIndex = 13
		Me.PictureBox.TabStop = False
		Me.PictureBox.Visible = False
		'
		'LblCLevel
		'
		Me.LblCLevel.AutoSize = True
		Me.LblCLevel.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblCLevel.Location = New System.Drawing.Point(36, 22)
		Me.LblCLevel.Name = "LblCLevel"
		Me.LblCLevel.Size = New System.Drawing.Size(32, 33)
		Me.LblCLevel.TabIndex = 15
		Me.LblCLevel.Text = "1"
		Me.LblCLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'CmbLastCall
		'
		Me.CmbLastCall.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.CmbLastCall.FormattingEnabled = True
		Me.CmbLastCall.Location = New System.Drawing.Point(294, 38)
		Me.CmbLastCall.Name = "CmbLastCall"
		Me.CmbLastCall.Size = New System.Drawing.Size(172, 24)
		Me.CmbLastCall.TabIndex = 21
		Me.CmbLastCall.TabStop = False
		Me.ToolTip1.SetToolTip(Me.CmbLastCall, "以前の着信時刻を表示します")
		'
		'TxtLineNo
		'
		Me.TxtLineNo.BackColor = System.Drawing.Color.White
		Me.TxtLineNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TxtLineNo.Location = New System.Drawing.Point(475, 64)
		Me.TxtLineNo.Name = "TxtLineNo"
		Me.TxtLineNo.ReadOnly = True
		Me.TxtLineNo.Size = New System.Drawing.Size(67, 23)
		Me.TxtLineNo.TabIndex = 22
		Me.TxtLineNo.TabStop = False
		Me.TxtLineNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LblLineNo
		'
		Me.LblLineNo.BackColor = System.Drawing.Color.Silver
		Me.LblLineNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblLineNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblLineNo.Location = New System.Drawing.Point(372, 65)
		Me.LblLineNo.Name = "LblLineNo"
		Me.LblLineNo.Size = New System.Drawing.Size(100, 23)
		Me.LblLineNo.TabIndex = 23
		Me.LblLineNo.Text = "回線番号"
		Me.LblLineNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblTelNo
		'
		Me.LblTelNo.BackColor = System.Drawing.Color.Silver
		Me.LblTelNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblTelNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblTelNo.Location = New System.Drawing.Point(5, 12)
		Me.LblTelNo.Name = "LblTelNo"
		Me.LblTelNo.Size = New System.Drawing.Size(100, 23)
		Me.LblTelNo.TabIndex = 24
		Me.LblTelNo.Text = "着信番号"
		Me.LblTelNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblComment2
		'
		Me.LblComment2.BackColor = System.Drawing.Color.Silver
		Me.LblComment2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblComment2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblComment2.Location = New System.Drawing.Point(4, 239)
		Me.LblComment2.Name = "LblComment2"
		Me.LblComment2.Size = New System.Drawing.Size(100, 23)
		Me.LblComment2.TabIndex = 25
		Me.LblComment2.Text = "メモ２"
		Me.LblComment2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblDateTime
		'
		Me.LblDateTime.BackColor = System.Drawing.Color.Silver
		Me.LblDateTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblDateTime.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblDateTime.Location = New System.Drawing.Point(243, 12)
		Me.LblDateTime.Name = "LblDateTime"
		Me.LblDateTime.Size = New System.Drawing.Size(100, 23)
		Me.LblDateTime.TabIndex = 26
		Me.LblDateTime.Text = "着信日時"
		Me.LblDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblComment1
		'
		Me.LblComment1.BackColor = System.Drawing.Color.Silver
		Me.LblComment1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblComment1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblComment1.Location = New System.Drawing.Point(4, 210)
		Me.LblComment1.Name = "LblComment1"
		Me.LblComment1.Size = New System.Drawing.Size(100, 23)
		Me.LblComment1.TabIndex = 27
		Me.LblComment1.Text = "メモ1"
		Me.LblComment1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblAddr2
		'
		Me.LblAddr2.BackColor = System.Drawing.Color.Silver
		Me.LblAddr2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblAddr2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblAddr2.Location = New System.Drawing.Point(5, 181)
		Me.LblAddr2.Name = "LblAddr2"
		Me.LblAddr2.Size = New System.Drawing.Size(100, 23)
		Me.LblAddr2.TabIndex = 29
		Me.LblAddr2.Text = "住所２"
		Me.LblAddr2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblAddr1
		'
		Me.LblAddr1.BackColor = System.Drawing.Color.Silver
		Me.LblAddr1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblAddr1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblAddr1.Location = New System.Drawing.Point(5, 152)
		Me.LblAddr1.Name = "LblAddr1"
		Me.LblAddr1.Size = New System.Drawing.Size(100, 23)
		Me.LblAddr1.TabIndex = 30
		Me.LblAddr1.Text = "住所1"
		Me.LblAddr1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblPostCode
		'
		Me.LblPostCode.BackColor = System.Drawing.Color.Silver
		Me.LblPostCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblPostCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblPostCode.Location = New System.Drawing.Point(5, 123)
		Me.LblPostCode.Name = "LblPostCode"
		Me.LblPostCode.Size = New System.Drawing.Size(100, 23)
		Me.LblPostCode.TabIndex = 31
		Me.LblPostCode.Text = "郵便番号"
		Me.LblPostCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblCustmerName2
		'
		Me.LblCustmerName2.BackColor = System.Drawing.Color.Silver
		Me.LblCustmerName2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblCustmerName2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblCustmerName2.Location = New System.Drawing.Point(5, 94)
		Me.LblCustmerName2.Name = "LblCustmerName2"
		Me.LblCustmerName2.Size = New System.Drawing.Size(100, 23)
		Me.LblCustmerName2.TabIndex = 32
		Me.LblCustmerName2.Text = "会社名"
		Me.LblCustmerName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblCustmerName1
		'
		Me.LblCustmerName1.BackColor = System.Drawing.Color.Silver
		Me.LblCustmerName1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblCustmerName1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblCustmerName1.Location = New System.Drawing.Point(5, 65)
		Me.LblCustmerName1.Name = "LblCustmerName1"
		Me.LblCustmerName1.Size = New System.Drawing.Size(100, 23)
		Me.LblCustmerName1.TabIndex = 33
		Me.LblCustmerName1.Text = "顧客名"
		Me.LblCustmerName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LblCode
		'
		Me.LblCode.BackColor = System.Drawing.Color.Silver
		Me.LblCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblCode.Location = New System.Drawing.Point(5, 38)
		Me.LblCode.Name = "LblCode"
		Me.LblCode.Size = New System.Drawing.Size(100, 23)
		Me.LblCode.TabIndex = 34
		Me.LblCode.Text = "顧客コード"
		Me.LblCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'StatusStrip
		'
		Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
		Me.StatusStrip.Location = New System.Drawing.Point(0, 483)
		Me.StatusStrip.Name = "StatusStrip"
		Me.StatusStrip.Size = New System.Drawing.Size(610, 23)
		Me.StatusStrip.TabIndex = 35
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 18)
		'
		'ToolStripStatusLabel2
		'
		Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
		Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(356, 18)
		Me.ToolStripStatusLabel2.Text = "着信履歴経由でデータ編集中。閉じるまで受話器と連動しません"
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.Silver
		Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel1.Controls.Add(Me.BtnNext)
		Me.Panel1.Controls.Add(Me.BtnBefore)
		Me.Panel1.Controls.Add(Me.BtnKanrenEdit)
		Me.Panel1.Controls.Add(Me.BtnKanrenAdd)
		Me.Panel1.Controls.Add(Me.BtnClose)
		Me.Panel1.Location = New System.Drawing.Point(4, 433)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(602, 47)
		Me.Panel1.TabIndex = 36
		'
		'BtnNext
		'
		Me.BtnNext.Location = New System.Drawing.Point(178, 4)
		Me.BtnNext.Name = "BtnNext"
		Me.BtnNext.Size = New System.Drawing.Size(52, 34)
		Me.BtnNext.TabIndex = 27
		Me.BtnNext.Text = "次"
		Me.ToolTip1.SetToolTip(Me.BtnNext, "関連付けされている顧客情報を表示します")
		Me.BtnNext.UseVisualStyleBackColor = True
		'
		'BtnBefore
		'
		Me.BtnBefore.Location = New System.Drawing.Point(125, 4)
		Me.BtnBefore.Name = "BtnBefore"
		Me.BtnBefore.Size = New System.Drawing.Size(52, 34)
		Me.BtnBefore.TabIndex = 26
		Me.BtnBefore.Text = "前"
		Me.ToolTip1.SetToolTip(Me.BtnBefore, "関連付けされている顧客情報を表示します")
		Me.BtnBefore.UseVisualStyleBackColor = True
		'
		'BtnKanrenEdit
		'
		Me.BtnKanrenEdit.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.BtnKanrenEdit.Location = New System.Drawing.Point(344, 4)
		Me.BtnKanrenEdit.Name = "BtnKanrenEdit"
		Me.BtnKanrenEdit.Size = New System.Drawing.Size(99, 35)
		Me.BtnKanrenEdit.TabIndex = 25
		Me.BtnKanrenEdit.Text = "関連付け編集"
		Me.ToolTip1.SetToolTip(Me.BtnKanrenEdit, "この電話番号の関連付け情報を確認/編集します")
		Me.BtnKanrenEdit.UseVisualStyleBackColor = True
		'
		'BtnKanrenAdd
		'
		Me.BtnKanrenAdd.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.BtnKanrenAdd.Location = New System.Drawing.Point(237, 4)
		Me.BtnKanrenAdd.Name = "BtnKanrenAdd"
		Me.BtnKanrenAdd.Size = New System.Drawing.Size(99, 35)
		Me.BtnKanrenAdd.TabIndex = 22
		Me.BtnKanrenAdd.Text = "関連付け追加"
		Me.ToolTip1.SetToolTip(Me.BtnKanrenAdd, "この電話番号に新たな関連付けを追加します")
		Me.BtnKanrenAdd.UseVisualStyleBackColor = True
		'
		'BtnClose
		'
		Me.BtnClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.BtnClose.Location = New System.Drawing.Point(30, 4)
		Me.BtnClose.Name = "BtnClose"
		Me.BtnClose.Size = New System.Drawing.Size(87, 35)
		Me.BtnClose.TabIndex = 21
		Me.BtnClose.Text = "閉じる"
		Me.BtnClose.UseVisualStyleBackColor = True
		'
		'BtnDenpyo1
		'
		Me.BtnDenpyo1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.BtnDenpyo1.Location = New System.Drawing.Point(433, 268)
		Me.BtnDenpyo1.Name = "BtnDenpyo1"
		Me.BtnDenpyo1.Size = New System.Drawing.Size(99, 35)
		Me.BtnDenpyo1.TabIndex = 24
		Me.BtnDenpyo1.Text = "売上伝票入力"
		Me.ToolTip1.SetToolTip(Me.BtnDenpyo1, "該当する顧客大臣画面を開きます")
		Me.BtnDenpyo1.UseVisualStyleBackColor = True
		'
		'LblZenkai
		'
		Me.LblZenkai.BackColor = System.Drawing.Color.Silver
		Me.LblZenkai.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LblZenkai.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.LblZenkai.Location = New System.Drawing.Point(243, 39)
		Me.LblZenkai.Name = "LblZenkai"
		Me.LblZenkai.Size = New System.Drawing.Size(47, 22)
		Me.LblZenkai.TabIndex = 37
		Me.LblZenkai.Text = "前回"
		Me.LblZenkai.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'BtnDenpyo2
		'
		Me.BtnDenpyo2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.BtnDenpyo2.Location = New System.Drawing.Point(433, 311)
		Me.BtnDenpyo2.Name = "BtnDenpyo2"
		Me.BtnDenpyo2.Size = New System.Drawing.Size(99, 35)
		Me.BtnDenpyo2.TabIndex = 28
		Me.BtnDenpyo2.Text = "受注伝票入力"
		Me.ToolTip1.SetToolTip(Me.BtnDenpyo2, "該当する顧客大臣画面を開きます")
		Me.BtnDenpyo2.UseVisualStyleBackColor = True
		'
		'InfoColor
		'
		Me.InfoColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.InfoColor.Controls.Add(Me.LblCLevel)
		Me.InfoColor.Location = New System.Drawing.Point(501, 152)
		Me.InfoColor.Name = "InfoColor"
		Me.InfoColor.Size = New System.Drawing.Size(105, 81)
		Me.InfoColor.TabIndex = 38
		'
		'BtnMotocyou
		'
		Me.BtnMotocyou.Location = New System.Drawing.Point(433, 352)
		Me.BtnMotocyou.Name = "BtnMotocyou"
		Me.BtnMotocyou.Size = New System.Drawing.Size(99, 35)
		Me.BtnMotocyou.TabIndex = 39
		Me.BtnMotocyou.Text = "元帳参照"
		Me.BtnMotocyou.UseVisualStyleBackColor = True
		'
		'FormCustomerInfo
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(610, 506)
		Me.Controls.Add(Me.BtnDenpyo2)
		Me.Controls.Add(Me.BtnMotocyou)
		Me.Controls.Add(Me.InfoColor)
		Me.Controls.Add(Me.BtnDenpyo1)
		Me.Controls.Add(Me.LblZenkai)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.StatusStrip)
		Me.Controls.Add(Me.LblCode)
		Me.Controls.Add(Me.LblCustmerName1)
		Me.Controls.Add(Me.LblCustmerName2)
		Me.Controls.Add(Me.LblPostCode)
		Me.Controls.Add(Me.LblAddr1)
		Me.Controls.Add(Me.LblAddr2)
		Me.Controls.Add(Me.LblComment1)
		Me.Controls.Add(Me.LblDateTime)
		Me.Controls.Add(Me.LblComment2)
		Me.Controls.Add(Me.LblTelNo)
		Me.Controls.Add(Me.LblLineNo)
		Me.Controls.Add(Me.TxtLineNo)
		Me.Controls.Add(Me.CmbLastCall)
		Me.Controls.Add(Me.PictureBox)
		Me.Controls.Add(Me.TxtComment3)
		Me.Controls.Add(Me.TxtComment2)
		Me.Controls.Add(Me.TxtComment1)
		Me.Controls.Add(Me.TxtAddr2)
		Me.Controls.Add(Me.TxtPostCode)
		Me.Controls.Add(Me.TxtCode)
		Me.Controls.Add(Me.TxtDateTime)
		Me.Controls.Add(Me.TxtAddr1)
		Me.Controls.Add(Me.TxtCustmerName2)
		Me.Controls.Add(Me.TxtCustmerName1)
		Me.Controls.Add(Me.TxtTelNo)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FormCustomerInfo"
		Me.Text = "顧客情報"
		CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
		Me.StatusStrip.ResumeLayout(False)
		Me.StatusStrip.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.InfoColor.ResumeLayout(False)
		Me.InfoColor.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents TxtTelNo As System.Windows.Forms.TextBox
	Friend WithEvents TxtCustmerName1 As System.Windows.Forms.TextBox
	Friend WithEvents TxtCustmerName2 As System.Windows.Forms.TextBox
	Friend WithEvents TxtAddr1 As System.Windows.Forms.TextBox
	Friend WithEvents TxtDateTime As System.Windows.Forms.TextBox
	Friend WithEvents TxtCode As System.Windows.Forms.TextBox
	Friend WithEvents TxtPostCode As System.Windows.Forms.TextBox
	Friend WithEvents TxtAddr2 As System.Windows.Forms.TextBox
	Friend WithEvents TxtComment1 As System.Windows.Forms.TextBox
	Friend WithEvents TxtComment2 As System.Windows.Forms.TextBox
	Friend WithEvents TxtComment3 As System.Windows.Forms.TextBox
	Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
	Friend WithEvents LblCLevel As System.Windows.Forms.Label
	Friend WithEvents CmbLastCall As System.Windows.Forms.ComboBox
	Friend WithEvents TxtLineNo As System.Windows.Forms.TextBox
	Friend WithEvents LblLineNo As System.Windows.Forms.Label
	Friend WithEvents LblTelNo As System.Windows.Forms.Label
	Friend WithEvents LblComment2 As System.Windows.Forms.Label
	Friend WithEvents LblDateTime As System.Windows.Forms.Label
	Friend WithEvents LblComment1 As System.Windows.Forms.Label
	Friend WithEvents LblAddr2 As System.Windows.Forms.Label
	Friend WithEvents LblAddr1 As System.Windows.Forms.Label
	Friend WithEvents LblPostCode As System.Windows.Forms.Label
	Friend WithEvents LblCustmerName2 As System.Windows.Forms.Label
	Friend WithEvents LblCustmerName1 As System.Windows.Forms.Label
	Friend WithEvents LblCode As System.Windows.Forms.Label
	Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents BtnKanrenEdit As System.Windows.Forms.Button
	Friend WithEvents BtnDenpyo1 As System.Windows.Forms.Button
	Friend WithEvents BtnKanrenAdd As System.Windows.Forms.Button
	Friend WithEvents BtnClose As System.Windows.Forms.Button
	Friend WithEvents BtnNext As System.Windows.Forms.Button
	Friend WithEvents BtnBefore As System.Windows.Forms.Button
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents LblZenkai As System.Windows.Forms.Label
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents InfoColor As System.Windows.Forms.Panel
	Friend WithEvents BtnMotocyou As System.Windows.Forms.Button
    Friend WithEvents BtnDenpyo2 As System.Windows.Forms.Button
End Class
