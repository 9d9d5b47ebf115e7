<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuItemFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemMainMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuItemClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemTantoChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.ウィンドウWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemCascade = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemTileHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemTileVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuItemAllClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuItemAboutBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.toolStripMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolStripPrgBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.toolStripTanto = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.CtxtMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemMainMenuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.CtxtMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemFile, Me.menuItemTool, Me.ウィンドウWToolStripMenuItem, Me.menuItemHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1042, 26)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'menuItemFile
        '
        Me.menuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemMainMenu, Me.ToolStripMenuItem1, Me.menuItemClose})
        Me.menuItemFile.Name = "menuItemFile"
        Me.menuItemFile.Size = New System.Drawing.Size(85, 22)
        Me.menuItemFile.Text = "ファイル(&F)"
        '
        'menuItemMainMenu
        '
        Me.menuItemMainMenu.Name = "menuItemMainMenu"
        Me.menuItemMainMenu.Size = New System.Drawing.Size(180, 22)
        Me.menuItemMainMenu.Text = "メインメニュー(&M)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(177, 6)
        '
        'menuItemClose
        '
        Me.menuItemClose.Name = "menuItemClose"
        Me.menuItemClose.Size = New System.Drawing.Size(180, 22)
        Me.menuItemClose.Text = "終了(&X)"
        '
        'menuItemTool
        '
        Me.menuItemTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemTantoChange, Me.menuItemOption})
        Me.menuItemTool.Name = "menuItemTool"
        Me.menuItemTool.Size = New System.Drawing.Size(74, 22)
        Me.menuItemTool.Text = "ツール(&T)"
        '
        'menuItemTantoChange
        '
        Me.menuItemTantoChange.Name = "menuItemTantoChange"
        Me.menuItemTantoChange.Size = New System.Drawing.Size(143, 22)
        Me.menuItemTantoChange.Text = "担当者変更"
        '
        'menuItemOption
        '
        Me.menuItemOption.Name = "menuItemOption"
        Me.menuItemOption.Size = New System.Drawing.Size(143, 22)
        Me.menuItemOption.Text = "環境設定(&O)"
        '
        'ウィンドウWToolStripMenuItem
        '
        Me.ウィンドウWToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemCascade, Me.menuItemTileHorizontal, Me.menuItemTileVertical, Me.ToolStripMenuItem2, Me.menuItemAllClose})
        Me.ウィンドウWToolStripMenuItem.Name = "ウィンドウWToolStripMenuItem"
        Me.ウィンドウWToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.ウィンドウWToolStripMenuItem.Text = "ウィンドウ(&W)"
        '
        'menuItemCascade
        '
        Me.menuItemCascade.Name = "menuItemCascade"
        Me.menuItemCascade.Size = New System.Drawing.Size(190, 22)
        Me.menuItemCascade.Text = "重ねて表示(&C)"
        '
        'menuItemTileHorizontal
        '
        Me.menuItemTileHorizontal.Name = "menuItemTileHorizontal"
        Me.menuItemTileHorizontal.Size = New System.Drawing.Size(190, 22)
        Me.menuItemTileHorizontal.Text = "上下に並べて表示"
        '
        'menuItemTileVertical
        '
        Me.menuItemTileVertical.Name = "menuItemTileVertical"
        Me.menuItemTileVertical.Size = New System.Drawing.Size(190, 22)
        Me.menuItemTileVertical.Text = "左右に並べて表示(&V)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(187, 6)
        '
        'menuItemAllClose
        '
        Me.menuItemAllClose.Name = "menuItemAllClose"
        Me.menuItemAllClose.Size = New System.Drawing.Size(190, 22)
        Me.menuItemAllClose.Text = "すべて閉じる(&A)"
        '
        'menuItemHelp
        '
        Me.menuItemHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuItemAboutBox})
        Me.menuItemHelp.Name = "menuItemHelp"
        Me.menuItemHelp.Size = New System.Drawing.Size(75, 22)
        Me.menuItemHelp.Text = "ヘルプ(&H)"
        '
        'menuItemAboutBox
        '
        Me.menuItemAboutBox.Name = "menuItemAboutBox"
        Me.menuItemAboutBox.Size = New System.Drawing.Size(190, 22)
        Me.menuItemAboutBox.Text = "バージョン情報(&A)..."
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripMessage, Me.toolStripPrgBar, Me.toolStripTanto})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 716)
        Me.StatusStrip.MinimumSize = New System.Drawing.Size(798, 23)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1042, 23)
        Me.StatusStrip.SizingGrip = False
        Me.StatusStrip.TabIndex = 36
        '
        'toolStripMessage
        '
        Me.toolStripMessage.BackColor = System.Drawing.SystemColors.Control
        Me.toolStripMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.toolStripMessage.Name = "toolStripMessage"
        Me.toolStripMessage.Size = New System.Drawing.Size(911, 18)
        Me.toolStripMessage.Spring = True
        Me.toolStripMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'toolStripPrgBar
        '
        Me.toolStripPrgBar.MarqueeAnimationSpeed = 500
        Me.toolStripPrgBar.Name = "toolStripPrgBar"
        Me.toolStripPrgBar.Size = New System.Drawing.Size(100, 17)
        Me.toolStripPrgBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.toolStripPrgBar.Visible = False
        '
        'toolStripTanto
        '
        Me.toolStripTanto.BackColor = System.Drawing.SystemColors.Control
        Me.toolStripTanto.Name = "toolStripTanto"
        Me.toolStripTanto.Size = New System.Drawing.Size(116, 18)
        Me.toolStripTanto.Text = "担当者：○○○○○"
        Me.toolStripTanto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer
        '
        Me.Timer.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "右クリックでメニュー表示"
        Me.NotifyIcon1.BalloonTipTitle = "メニュー"
        Me.NotifyIcon1.ContextMenuStrip = Me.CtxtMenu
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "通信事務次官"
        Me.NotifyIcon1.Visible = True
        '
        'CtxtMenu
        '
        Me.CtxtMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemMainMenuView, Me.MenuItemExit})
        Me.CtxtMenu.Name = "CtxtMenu"
        Me.CtxtMenu.Size = New System.Drawing.Size(185, 48)
        '
        'MenuItemMainMenuView
        '
        Me.MenuItemMainMenuView.Name = "MenuItemMainMenuView"
        Me.MenuItemMainMenuView.Size = New System.Drawing.Size(184, 22)
        Me.MenuItemMainMenuView.Text = "メインメニュー表示"
        '
        'MenuItemExit
        '
        Me.MenuItemExit.Name = "MenuItemExit"
        Me.MenuItemExit.Size = New System.Drawing.Size(184, 22)
        Me.MenuItemExit.Text = "終了"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = My.MySettings.Default.MyClientSize
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("ClientSize", My.MySettings.Default, "MyClientSize", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "myLocation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = My.MySettings.Default.myLocation
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1050, 750)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.CtxtMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents menuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemAboutBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents toolStripMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents toolStripPrgBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents toolStripTanto As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents menuItemMainMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItemTantoChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ウィンドウWToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemCascade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemTileHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemTileVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItemAllClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents CtxtMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMainMenuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerialPort As System.IO.Ports.SerialPort
End Class
