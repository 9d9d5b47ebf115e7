' Provides the settings form, which is handed out as one shared instance and rebuilt only after it
' has been disposed. The constructor does the setup in order. It wires the digit-count spinners
' and the handheld terminal's search and connect events, builds a tree menu from the tab pages,
' and fills the fixed combo-box choices. It then disables classification checkboxes depending on
' the stored version. Load expands the menu, loads the saved settings and attaches change events,
' while closing is guarded when handheld communication is running.
Imports System.Drawing.Imaging
Imports Keyence.BL
Imports Common

Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "変数定義"

    ''' <summary>
    ''' Shared across callers and cleared in Form_Disposed, so a disposed form is never returned
    ''' again by GetInstance.
    ''' </summary>
    Private Shared instance As frmSettings = Nothing

    Public Property IsCancelled As Boolean

    ''' <summary>
    ''' Returns the live form if one exists; after disposal the next call runs the constructor
    ''' again, which rebuilds the tree and the combo items from scratch.
    ''' </summary>
    Public Shared Function GetInstance() As frmSettings
        If instance Is Nothing Then
            instance = New frmSettings()
        End If
        Return instance
    End Function

    ''' <summary>
    ''' ハンディターミナルとの通信を行うためのオブジェクト
    ''' </summary>
    Private ReadOnly HtComm As IHandyTerminalConnector = New KeyenceHandy()

    ''' <summary>
    ''' パスワードの変更中であるときに true とします。
    ''' </summary>
    Private IsChangingPassword As Boolean = False

#End Region

#Region "初期処理"

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Lets the next GetInstance call create a fresh form instead of returning a disposed one.
        instance = Nothing
    End Sub

    Public Sub New()

        InitializeComponent()

        ' 桁数の値変更時の処理を追加します
        AddHandler NumSyohinKeta.ValueChanged, AddressOf NumericUpDown_ValueChanged
        AddHandler NumShiireKeta.ValueChanged, AddressOf NumericUpDown_ValueChanged
        AddHandler NumTokuiKeta.ValueChanged, AddressOf NumericUpDown_ValueChanged
        AddHandler NumSoukoKeta.ValueChanged, AddressOf NumericUpDown_ValueChanged
        AddHandler NumTantoKeta.ValueChanged, AddressOf NumericUpDown_ValueChanged
        ' 端末の検索結果と接続を受け取ります
        AddHandler DirectCast(HtComm, KeyenceHandy).OnSearched, AddressOf HtComm_OnSearched
        ' HtComm is typed as the interface, but the events are reached through a DirectCast to
        ' KeyenceHandy, so any other implementation assigned to HtComm would throw
        ' InvalidCastException here.
        AddHandler DirectCast(HtComm, KeyenceHandy).OnConnected, AddressOf HtComm_OnConnected

        If Me.StartPosition <> System.Windows.Forms.FormStartPosition.CenterScreen Then
            ' A designer setting of CenterScreen is kept; any other start position becomes Manual,
            ' so the form opens wherever its Location puts it.
            Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        End If

        Dim nodeRoot As TreeNode
        Dim nodeBranch As TreeNode

        Try

            Me.lblTitle.Location = New Point(229, 11)
            Me.lblTitle.Size = New Size(563, 26)

            ' Fixed mode gives every tab header the same width whatever its text.
            TabControl.SizeMode = TabSizeMode.Fixed

            nodeRoot = New TreeNode
            nodeBranch = New TreeNode

            nodeRoot.Text = "設定"
            Me.TreeViewMenu.Nodes.Add(nodeRoot)

            ' Each tab page gets one child node carrying its text, and TreeViewMenu_NodeMouseClick
            ' finds the tab again by that text, so node and tab texts must stay identical.
            For Each tp As TabPage In TabControl.TabPages
                nodeBranch = New TreeNode
                nodeBranch.Text = tp.Text
                nodeRoot.Nodes.Add(nodeBranch)
            Next

            If TabControl.TabPages.Count > 0 Then
                ' Until the user picks a node, the title shows the first tab's text, matching the
                ' tab that is selected by default.
                lblTitle.Text = TabControl.TabPages(0).Text
            End If

            ''コンボボックスのセット処理
            Call SetCombobox()

            ' For example, HbVersion 14 disables all four third-level classification boxes, while
            ' 15 or higher leaves them as the designer set them.
            If Common.SettingsHbVer.Setting.HbVersion < 15 Then
                chkTokuiBun3.Enabled = False
                chkShiireBun3.Enabled = False
                chkSyoBun3.Enabled = False
                chkBumon3.Enabled = False
            End If

            ' Fourth and fifth levels are disabled for every version.
            chkTokuiBun4.Enabled = False
            chkTokuiBun5.Enabled = False
            chkShiireBun4.Enabled = False
            chkShiireBun5.Enabled = False
            chkSyoBun4.Enabled = False
            chkSyoBun5.Enabled = False
            chkBumon4.Enabled = False
            chkBumon5.Enabled = False

            ' These checks see the designer's initial spinner values, since saved settings are
            ' loaded later in frmSettings_Load; a count of 0 disables the matching handling combo.
            If NumSyohinKeta.Value = 0 Then cmbSyohinKeta.Enabled = False
            If NumShiireKeta.Value = 0 Then cmbShiireKeta.Enabled = False
            If NumTokuiKeta.Value = 0 Then cmbTokuiKeta.Enabled = False
            If NumSoukoKeta.Value = 0 Then cmbSoukoKeta.Enabled = False
            If NumTantoKeta.Value = 0 Then cmbTantoKeta.Enabled = False

        Catch ex As Exception
            ' Any setup failure is only shown, and the constructor still returns, so the form can
            ' open partly initialised.
            MessageBoxEx.Show(Me, ex.Message, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Items are appended, so each item's index is its position in the Add order below, and a
    ''' second call on the same form would duplicate every list.
    ''' </summary>
    Private Sub SetCombobox()

        '-----------------------------バーコード種類-----------------------------
        cmbBarCode.Items.Add("CODE39")
        cmbBarCode.Items.Add("CODE128")
        cmbBarCode.Items.Add("NW-7")
        cmbBarCode.Items.Add("JAN13")
        cmbBarCode.Items.Add("GS1-128")
        cmbBarCode.Items.Add("QRCode")

        '-----------------------------ラベル名称設定-----------------------------
        cmbLabelMeisyo.Items.Add("通常")
        cmbLabelMeisyo.Items.Add("表示しない")
        cmbLabelMeisyo.Items.Add("拡大縮小")

        '-----------------------------検索対象-----------------------------
        cmbSearch.Items.Add("使用コード")
        cmbSearch.Items.Add("商品コード")
        cmbSearch.Items.Add("検索コード")
        cmbSearch.Items.Add("商品名1")
        cmbSearch.Items.Add("商品名2")
        cmbSearch.Items.Add("商品名3")
        cmbSearch.Items.Add("商品名4")
        cmbSearch.Items.Add("商品名5")
        cmbSearch.Items.Add("仕入先")
        cmbSearch.Items.Add("使用単価")
        cmbSearch.Items.Add("更新日")

        ' A display name from HbSyoLimitKomoku replaces the default label only when the key
        ' exists; the keys use full-width digits, so a half-width key such as "商品名1" would not
        ' match.
        chkListName1.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名１"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名１"), "商品名１")
        chkListName2.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名２"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名２"), "商品名２")
        chkListName3.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名３"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名３"), "商品名３")
        chkListName4.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名４"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名４"), "商品名４")
        chkListName5.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名５"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名５"), "商品名５")

        ' These use the same name lookup, so the list and display checkboxes always show the same
        ' labels.
        chkShowSyoName1.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名１"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名１"), "商品名１")
        chkShowSyoName2.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名２"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名２"), "商品名２")
        chkShowSyoName3.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名３"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名３"), "商品名３")
        chkShowSyoName4.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名４"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名４"), "商品名４")
        chkShowSyoName5.Text = If(SettingsHb.Setting.HbSyoLimitKomoku.ContainsKey("商品名５"),
                               SettingsHb.Setting.HbSyoLimitKomoku("商品名５"), "商品名５")


        '-----------------------------マスタ桁数-----------------------------
        Dim itemsShori() As String = New String() {"０埋め", "削除"}

        ' Product, supplier and customer codes offer both zero padding and deletion, while
        ' warehouse and staff codes below offer zero padding only.
        cmbSyohinKeta.Items.AddRange(itemsShori)
        cmbShiireKeta.Items.AddRange(itemsShori)
        cmbTokuiKeta.Items.AddRange(itemsShori)
        cmbSoukoKeta.Items.Add("０埋め")
        cmbTantoKeta.Items.Add("０埋め")

        '-----------------------------使用単価-----------------------------
        cmbUseTank.Items.Add("標準単価")
        cmbUseTank.Items.Add("売価１")
        cmbUseTank.Items.Add("売価２")
        cmbUseTank.Items.Add("売価３")
        cmbUseTank.Items.Add("売価４")
        cmbUseTank.Items.Add("売価５")
        cmbUseTank.Items.Add("最新実績")

        '-----------------------------ログイン方法-----------------------------
        cmbHbLogin.Items.Add("起動中or最後のユーザー")
        cmbHbLogin.Items.Add("任意(起動時に入力)")
        cmbHbLogin.Items.Add("任意(指定ユーザー)")
        ' The drop-down width is adjusted after all items are added so the longest entry fits.
        CommonUtil.AdjustComboListWidth(cmbHbLogin)

        '-----------------------------データ選択方法-----------------------------
        cmbStartupSelectData.Items.Add("CTRLキー")
        cmbStartupSelectData.Items.Add("毎回選択")

        '-----------------------------アカウント連動-----------------------------
        cmbTransaction.Items.Add("使用する")
        cmbTransaction.Items.Add("使用しない")
    End Sub

    ''' <summary>
    ''' フォームが閉じられる時に呼び出されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e">閉じようとする処理をキャンセルするために e.Cancel を True に設定します。</param>
    Private Sub frmSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' ハンディとの通信中は閉じないように
        If CommonValue.IsHandySendingAndReceiving AndAlso
            MessageBoxEx.Show(Me, "ハンディターミナルとの通信処理中です。" + vbCrLf +
                        "このまま終了するとデータが破損する場合があります。" + vbCrLf +
                        vbCrLf +
                        "このまま処理を続行しますか？", "確認",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                        MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then

            ' Closing is cancelled only when communication is in progress and the user answers No,
            ' which is also the default button; in every other case the form closes.
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Expanding first shows every tab's node before settings are loaded.
        TreeViewMenu.ExpandAll()
        LoadSettings()
        AssociateChageEvents()
    End Sub

    Private Sub TreeViewMenu_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeViewMenu.NodeMouseClick
        ' The first tab whose text equals the node text is selected; a node with no matching tab,
        ' such as the root "設定", leaves the selection unchanged.
        For i As Integer = 0 To TabControl.TabPages.Count - 1
            If TabControl.TabPages(i).Text = e.Node.Text Then
                TabControl.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Function DataCheck() As Boolean
        ' The backup value must lie in 1 to 999 inclusive; for example 0 and 1000 return False and
        ' 999 returns True. No other field is checked here.
        If numBackUpDate.Value < 1 OrElse numBackUpDate.Value > 999 Then
            Return False
        End If

        Return True
    End Function

#End Region

End Class
