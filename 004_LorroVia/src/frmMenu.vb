' Runs the application's keyboard-driven menu. Ten menu buttons and twelve function-key buttons
' sit on one form, and a single instance is shared through GetInstance. Each Show…Menu method
' relabels the ten buttons, records the current submenu in PresetMenu, and enables only the
' buttons that have text. Mouse clicks, Enter or Space on a focused button, and numeric-keypad
' presses are all reduced to a NumPad key. OpenMenu then uses PresetMenu and that key to start a
' task routine or switch to another submenu. F12 closes the form and its parent from the main
' menu, and returns to the main menu from any submenu.
Imports Common
Imports LorroVia.ModKyotu
Imports LorroVia.MenuUtils


Public Class frmMenu

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The ten menu buttons in order, so index i holds btnMenu(i+1); every Show…Menu method loops
    ''' over this array to set Enabled.
    ''' </summary>
    Private MenuButtons() As Control
    ''' <summary>
    ''' The F1 to F12 buttons in order. FuncButton_Click reads each one's Tag as an integer to
    ''' decide the action.
    ''' </summary>
    Private FuncButtons() As System.Windows.Forms.Button

    Private Shared instance As frmMenu = Nothing
    ''' <summary>
    ''' Creates the form lazily on first use and returns the same object afterwards, until
    ''' Form_Disposed clears it.
    ''' </summary>
    Public Shared Function GetInstance() As frmMenu
        If instance Is Nothing Then
            instance = New frmMenu()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Without this reset, GetInstance would keep returning a disposed form after the window is
        ' closed, and showing it would fail.
        instance = Nothing
    End Sub

    'メニュープリセット
    Private _PresetMenu As MenuIndex
    ''' <summary>
    ''' Selects which branch of OpenMenu handles a key; the numeric values are not used anywhere
    ''' else in this class.
    ''' </summary>
    Public Enum MenuIndex As Integer
        Main = 0
        Master = 1
        Handy = 2
        Print = 3
        Slip = 4
        DenLineUp = 5
    End Enum
    Private Property PresetMenu() As MenuIndex
        Get
            Return _PresetMenu
        End Get
        Set(ByVal value As MenuIndex)
            _PresetMenu = value
        End Set
    End Property

    '---------------------------------------------------------------------------------
    '   機能      : コンストラクタ
    '   返り値    : なし
    '   機能説明  : 
    '   備考      : 
    '---------------------------------------------------------------------------------
    Public Sub New()
        InitializeComponent()
        ' キーイベント設定
        FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, _
                               ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, _
                               ButtonF11, ButtonF12}
        ' Every function button shares one handler, which tells them apart by Tag rather than by
        ' reference.
        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

        MenuButtons = New Control() {btnMenu1, btnMenu2, btnMenu3, btnMenu4, _
                                     btnMenu5, btnMenu6, btnMenu7, btnMenu8, _
                                      btnMenu9, btnMenu10}
        ' The MouseEnter handler casts the sender to RoundButton, so every control placed in
        ' MenuButtons must be of that type.
        For i As Integer = 0 To MenuButtons.Length - 1
            AddHandler MenuButtons(i).Click, AddressOf MenuBotton_Click
            AddHandler MenuButtons(i).KeyDown, AddressOf Menu_KeyDown
            AddHandler MenuButtons(i).MouseEnter, AddressOf MenuButton_MouseEnter
            AddHandler MenuButtons(i).MouseLeave, AddressOf MenuButton_MouseLeave
        Next

        ' Must come after MenuButtons is filled, because ShowMainMenu loops over that array to
        ' enable buttons and would hit Nothing earlier.
        ShowMainMenu()

        ' Writes a start-up log entry for the operator resolved from the InputManagerCode setting,
        ' passing Date.MinValue as the third argument.
        CommonUtil.WriteLog(CommonUtil.GetTanto(SettingsMain.Setting().InputManagerCode.ToString), "メインメニュー起動", Date.MinValue)
    End Sub

    '---------------------------------------------------------------------------------
    '   機能      : Funcボタンのクリックイベントハンドラ
    '   返り値    : なし
    '   機能説明  : 
    '   備考      : 
    '---------------------------------------------------------------------------------
    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clears the status strip before any function key acts, so no hover message from a menu
        ' button is left showing.
        StatusToolStrip("", False, Me.ParentForm, False)

        Dim btn As Button = CType(sender, Button)
        ' The Tag must convert to an integer. Tags 1–8, 10 and 11 fall into empty cases and do
        ' nothing; only 9 and 12 act.
        Select Case CInt(btn.Tag)
            Case 1
            Case 2
            Case 3
            Case 4

            Case 5
            Case 6
            Case 7
            Case 8

            Case 9 '最小化
                My.Forms.frmMain.Hide()

            Case 10

            Case 11
            Case 12 '終了
                ' F12 means exit only on the main menu. On a submenu the same key returns to the
                ' main menu, matching the caption set in each Show…Menu method.
                If PresetMenu = MenuIndex.Main Then
                    ' The parent is captured before Me.Close, because the closed child may no
                    ' longer report its ParentForm.
                    Dim pfrm As Form = Me.ParentForm
                    Me.Close()
                    pfrm.Close()
                Else
                    'メインメニュー
                    ShowMainMenu()
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Enter or Space on a focused menu button acts like a left click on it. A button with no Tag
    ''' is ignored.
    ''' </summary>
    Private Sub Menu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Enter
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Space Then
            Dim ctrl As Control = CType(sender, Control)
            If Not ctrl Is Nothing AndAlso Not ctrl.Tag Is Nothing Then
                OpenMenu(TagToKeys(ctrl.Tag))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps a button Tag to the keypad key that OpenMenu expects: 1–9 give NumPad1–NumPad9 and 10
    ''' gives NumPad0. Anything else gives Keys.None, which no branch of OpenMenu acts on.
    ''' </summary>
    Private Function TagToKeys(ByVal controlTag As Object) As Keys
        Select Case Convert.ToInt32(Nz(controlTag, 0))
            Case 1
                Return Keys.NumPad1
            Case 2
                Return Keys.NumPad2
            Case 3
                Return Keys.NumPad3
            Case 4
                Return Keys.NumPad4
            Case 5
                Return Keys.NumPad5
            Case 6
                Return Keys.NumPad6
            Case 7
                Return Keys.NumPad7
            Case 8
                Return Keys.NumPad8
            Case 9
                Return Keys.NumPad9
            Case 10
                Return Keys.NumPad0
            Case Else
                Return Keys.None
        End Select
    End Function

    ''' <summary>
    ''' Only a left mouse click is handled here. A Click raised without MouseEventArgs is ignored,
    ''' so keyboard activation is left to Menu_KeyDown and does not open the item twice.
    ''' </summary>
    Private Sub MenuBotton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '左クリックのみ
        Dim me_ As MouseEventArgs = TryCast(e, MouseEventArgs)
        If me_ IsNot Nothing AndAlso me_.Button = Windows.Forms.MouseButtons.Left Then

            Dim btn As Control = CType(sender, Control)
            Dim key As Keys
            ' Same mapping as TagToKeys. A Tag outside 1–10, or Nothing (which converts to 0),
            ' leaves key at its default Keys.None, so OpenMenu does nothing.
            Select Case Convert.ToInt32(btn.Tag)
                Case 1
                    key = Keys.NumPad1
                Case 2
                    key = Keys.NumPad2
                Case 3
                    key = Keys.NumPad3
                Case 4
                    key = Keys.NumPad4
                Case 5
                    key = Keys.NumPad5
                Case 6
                    key = Keys.NumPad6
                Case 7
                    key = Keys.NumPad7
                Case 8
                    key = Keys.NumPad8
                Case 9
                    key = Keys.NumPad9
                Case 10
                    key = Keys.NumPad0
            End Select

            OpenMenu(key)
        End If
    End Sub

    '---------------------------------------------------------------------------------
    '   機能      : 画面のキーイベントハンドル
    '   返り値    : なし
    '   機能説明  : 
    '   備考      : 
    '---------------------------------------------------------------------------------
    Private Sub F_main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Form-level keys. Up and Down do nothing. Escape closes only this form, unlike F12 on the
        ' main menu, which also closes the parent.
        Select Case e.KeyCode
            Case Keys.Up '上
            Case Keys.Down '下
            Case Keys.Escape 'Esc
                Me.Close()
            Case Keys.F1
                'ファンクションボタン１
                FuncButton_Click(ButtonF1, Nothing)
            Case Keys.F2
                FuncButton_Click(ButtonF2, Nothing)
            Case Keys.F3
                FuncButton_Click(ButtonF3, Nothing)
            Case Keys.F4
                FuncButton_Click(ButtonF4, Nothing)
            Case Keys.F5
                FuncButton_Click(ButtonF5, Nothing)
            Case Keys.F6
                FuncButton_Click(ButtonF6, Nothing)
            Case Keys.F7
                FuncButton_Click(ButtonF7, Nothing)
            Case Keys.F8
                FuncButton_Click(ButtonF8, Nothing)
            Case Keys.F9
                FuncButton_Click(ButtonF9, Nothing)
            Case Keys.F10
                FuncButton_Click(ButtonF10, Nothing)
            Case Keys.F11
                FuncButton_Click(ButtonF11, Nothing)
            Case Keys.F12 '終了
                FuncButton_Click(ButtonF12, Nothing)
            Case Keys.NumPad0, Keys.NumPad1, Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, _
                        Keys.NumPad5, Keys.NumPad6, Keys.NumPad7, Keys.NumPad8, Keys.NumPad9
                ' A keypad digit goes straight to OpenMenu, so NumPad3 on the main menu opens
                ' sales-slip entry just like clicking btnMenu3.
                OpenMenu(e.KeyCode)
        End Select
    End Sub


    ''' <summary>
    ''' Dispatches first on the current submenu (PresetMenu), then on the key. Some main-menu keys
    ''' only switch submenus and return, and a key with no case does nothing.
    ''' </summary>
    Private Sub OpenMenu(ByVal key As Keys)
        Try
            ' The wait cursor is restored in Finally, so it is reset even when a launched task
            ' throws.
            Cursor = Cursors.WaitCursor

            StatusToolStrip("", False, Me.ParentForm, False)

            Dim openfrm As Form = Nothing

            Select Case PresetMenu
                Case MenuIndex.Main
                    Select Case key
                        Case Keys.NumPad1 '着信履歴
                            Call RunInputRireki(Me.ParentForm)
                        Case Keys.NumPad2 'マスタメンテナンス
                            Call RunHbMstConvert(Me.ParentForm)
                        Case Keys.NumPad3 '売上伝票入力
                            Call RunInputConsignUriage(Me.ParentForm, False, "", 0)
                        Case Keys.NumPad4 '受注伝票入力
                            Call RunInputConsignJyucyuu(Me.ParentForm, False, "", 0)
                        Case Keys.NumPad5 '伝票入力
                            ShowSlipMenu()
                        Case Keys.NumPad6 '売掛元帳
                            Call RunInputConsignUriMotocyou(Me.ParentForm, False, "")
                        Case Keys.NumPad7 '買掛元帳
                            ' NumPad7 reaches the payables ledger from the keypad only, because
                            ' ShowMainMenu leaves btnMenu7 blank and therefore disabled for
                            ' clicks.
                            Call RunInputConsignkaiMotocyou(Me.ParentForm, "")
                        Case Keys.NumPad8 '入力伝票一覧
                            ShowDenLineUpMenu()
                        Case Keys.NumPad9 'ハンディ・レジ
                            ShowHandyMenu()
                        Case Keys.NumPad0 '印刷
                            ShowPrintMenu()
                    End Select
                Case MenuIndex.Master
                    ' In this submenu only NumPad1 starts anything; every other key falls into an
                    ' empty case.
                    Select Case key
                        Case Keys.NumPad1 'マスタコンバートメニューを開く
                            Call RunHbMstConvert(Me.ParentForm)
                        Case Keys.NumPad2
                        Case Keys.NumPad3
                        Case Keys.NumPad4
                        Case Keys.NumPad5
                        Case Keys.NumPad6
                        Case Keys.NumPad7
                        Case Keys.NumPad8
                        Case Keys.NumPad9
                        Case Keys.NumPad0
                        Case Else
                    End Select
                Case MenuIndex.Handy
                    Select Case key
                        Case Keys.NumPad1 'ハンディ送受信
                            Call RunHandyRecvSend(Me.ParentForm)
                        Case Keys.NumPad2 'ハンディデータ編集
                            Call RunHandyDateEdit(Me.ParentForm)
                        Case Keys.NumPad3 'ハンディデータ転送
                            Call RunHandyDateTransfer(Me.ParentForm)
                        Case Keys.NumPad4 'レジデータ取込
                            Call RunGetPosData(Me.ParentForm)
                    End Select
                Case MenuIndex.Print
                    Select Case key
                        Case Keys.NumPad1 'バーコード出力
                            exec_barcode()
                        Case Keys.NumPad2 '棚番登録
                            Call RunInputTanaNumber(Me.ParentForm)
                        Case Keys.NumPad3 'ラベル用紙印刷(3×10)
                            ' The label dialogs are shown modally and owned by this form, and
                            ' Using disposes them once they close. The Run… launchers instead
                            ' receive ParentForm.
                            Using frm As New F_BarCodePrt3
                                frm.ShowDialog(Me)
                            End Using
                        Case Keys.NumPad4 'ラベル用紙印刷(5列)
                            Using frm As New F_BarCodePrt5
                                frm.ShowDialog(Me)
                            End Using
                        Case Keys.NumPad5
                        Case Keys.NumPad6
                        Case Keys.NumPad7
                        Case Keys.NumPad8
                        Case Keys.NumPad9
                        Case Keys.NumPad0
                        Case Else
                    End Select
                Case MenuIndex.Slip
                    Select Case key
                        Case Keys.NumPad1 '受注伝票新規作成
                            Call RunInputConsignJyucyuu(Me.ParentForm, False, "", 0)
                        Case Keys.NumPad2 '売上伝票新規作成
                            Call RunInputConsignUriage(Me.ParentForm, False, "", 0)
                        Case Keys.NumPad3 '発注伝票入力
                            Call RunInputConsignHatcyuu(Me.ParentForm)
                        Case Keys.NumPad4 '仕入伝票入力
                            Call RunInputConsignShiire(Me.ParentForm)
                        Case Keys.NumPad5 '委託伝票入力
                            Call RunInputConsignSlip(Me.ParentForm)
                        Case Keys.NumPad6 '大臣発注伝票
                            Call RunInputDaijinHatcyuu(Me.ParentForm)
                        Case Keys.NumPad7 '大臣仕入伝票
                            Call RunInputDaijinShiire(Me.ParentForm)
                        Case Keys.NumPad8
                        Case Keys.NumPad9
                        Case Keys.NumPad0
                        Case Else
                    End Select
                Case MenuIndex.DenLineUp
                    '入力済み伝票一覧
                    '1.受注伝票一覧
                    '2.受注伝票明細一覧
                    '3.売上伝票一覧
                    '4.売上伝票明細一覧
                    Select Case key
                        Case Keys.NumPad1
                            Call RunInputConsignJyucyuuList(Me.ParentForm)
                        Case Keys.NumPad2
                            Call RunInputConsignJyucyuuMeiList(Me.ParentForm)
                        Case Keys.NumPad3
                            Call RunInputConsignUriageList(Me.ParentForm)
                        Case Keys.NumPad4
                            Call RunInputConsignUriageMeiList(Me.ParentForm)
                        ' Keys 5 to 0 continue the list in the comment above with consignment,
                        ' order and purchase lists, in the order of the captions set in
                        ' ShowDenLineUpMenu.
                        Case Keys.NumPad5
                            Call RunInputConsignSlipList(Me.ParentForm)
                        Case Keys.NumPad6
                            Call RunInputConsignHatcyuuList(Me.ParentForm)
                        Case Keys.NumPad7
                            Call RunInputConsignHatcyuuMeiList(Me.ParentForm)
                        Case Keys.NumPad8
                            Call RunInputConsignShiireList(Me.ParentForm)
                        Case Keys.NumPad9
                            Call RunInputConsignShiireMeiList(Me.ParentForm)
                        Case Keys.NumPad0
                            Call RunInputConsignSlipMeiList(Me.ParentForm)
                    End Select
            End Select
        Catch ex As Exception
            ' Any exception from a launcher or a submenu switch is shown in a message box, and the
            ' menu stays where it was.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "エラーが発生しました")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    'メインメニュー表示
    Private Sub ShowMainMenu()
        ' Every caption is rewritten, so no text from the previous submenu survives. A blank
        ' caption later disables that button.
        PresetMenu = MenuIndex.Main
        lblTitle.Text = "メインメニュー"
        btnMenu1.Text = "  １．着信履歴"
        btnMenu2.Text = "　２. マスタメンテナンス"
        btnMenu3.Text = "　３. 売上伝票入力"
        btnMenu4.Text = "  ４. 受注伝票入力"
        btnMenu5.Text = "  ５. 伝票入力"
        btnMenu6.Text = "  ６. 売掛元帳"
        btnMenu7.Text = ""
        btnMenu8.Text = "  ８. 入力伝票一覧"
        btnMenu9.Text = "  ９. ハンディ・レジ"
        btnMenu10.Text = "  ０. 印刷"
        ' Only some StatusMessage values are assigned here; buttons not assigned keep whatever
        ' message an earlier menu set.
        btnMenu1.StatusMessage = "着信履歴確認画面を開きます。"
        btnMenu2.StatusMessage = "マスタメンテナンスメニューを開きます。"
        btnMenu3.StatusMessage = "各種伝票入力メニューを開きます。"
        btnMenu4.StatusMessage = "入力済み伝票の一覧表示メニューを開きます。"
        btnMenu6.StatusMessage = "売掛元帳を開きます"
        btnMenu7.StatusMessage = "買掛元帳を開きます"

        ' The F12 caption follows PresetMenu: exit on the main menu, back on every submenu.
        ButtonF12.Text = "終 了(&E)"

        For i As Integer = 0 To MenuButtons.Length - 1
            ' A button is enabled exactly when its caption is non-empty; here btnMenu7 ends up
            ' disabled.
            MenuButtons(i).Enabled = Not String.IsNullOrEmpty(MenuButtons(i).Text)
        Next
    End Sub

    '処理選択
    Private Sub ShowSlipMenu()
        ' Switching to the slip submenu changes how OpenMenu reads keys 1–7. Keys 8, 9 and 0 have
        ' blank captions and empty cases.
        PresetMenu = MenuIndex.Slip
        lblTitle.Text = "伝票入力"
        btnMenu1.Text = "  １．受注伝票入力"
        btnMenu2.Text = "  ２. 売上伝票入力"
        btnMenu3.Text = "  ３. 発注伝票入力"
        btnMenu4.Text = "  ４. 仕入伝票入力"
        btnMenu5.Text = "  ５. 委託伝票入力"
        btnMenu6.Text = "  ６. 大臣発注伝票"
        btnMenu7.Text = "  ７. 大臣仕入伝票"
        btnMenu8.Text = ""
        btnMenu9.Text = ""
        btnMenu10.Text = ""
        ' Only btnMenu1's hover message is set, so btnMenu2 to btnMenu10 keep any message left by
        ' the main menu.
        btnMenu1.StatusMessage = "伝票入力を行います。"

        ButtonF12.Text = "戻 る(&B)"

        For i As Integer = 0 To MenuButtons.Length - 1
            MenuButtons(i).Enabled = Not String.IsNullOrEmpty(MenuButtons(i).Text)
        Next
    End Sub

    '入力伝票一覧
    Private Sub ShowDenLineUpMenu()
        ' All ten captions are filled, so every button is enabled in this submenu, and each keypad
        ' digit opens one list.
        PresetMenu = MenuIndex.DenLineUp
        lblTitle.Text = "入力伝票一覧"
        btnMenu1.Text = "　１. 受注伝票一覧 "
        btnMenu2.Text = "　２. 受注伝票明細一覧 "
        btnMenu3.Text = "　３. 売上伝票一覧 "
        btnMenu4.Text = "　４. 売上伝票明細一覧 "
        btnMenu5.Text = "　５. 委託伝票一覧 "
        btnMenu6.Text = "　６. 発注伝票一覧 "
        btnMenu7.Text = "　７. 発注伝票明細一覧 "
        btnMenu8.Text = "　８. 仕入伝票一覧 "
        btnMenu9.Text = "　９. 仕入伝票明細一覧 "
        btnMenu10.Text = "　０. 委託伝票明細一覧 "
        btnMenu1.StatusMessage = "入力した伝票一覧を表示します。"

        ButtonF12.Text = "戻 る(&B)"

        For i As Integer = 0 To MenuButtons.Length - 1
            MenuButtons(i).Enabled = Not String.IsNullOrEmpty(MenuButtons(i).Text)
        Next
    End Sub

    'ハンディ・レジ
    Private Sub ShowHandyMenu()
        ' Only the first four buttons have captions, matching the four keys OpenMenu handles for
        ' this submenu.
        PresetMenu = MenuIndex.Handy
        lblTitle.Text = "ハンディ・レジ"
        btnMenu1.Text = "  １. ハンディ送受信"
        btnMenu2.Text = "  ２. ハンディデータ編集"
        btnMenu3.Text = "  ３. ハンディデータ転送"
        btnMenu4.Text = "  ４. レジデータ取込"
        btnMenu5.Text = ""
        btnMenu6.Text = ""
        btnMenu7.Text = ""
        btnMenu8.Text = ""
        btnMenu9.Text = ""
        btnMenu10.Text = ""

        ButtonF12.Text = "戻 る(&B)"

        For i As Integer = 0 To MenuButtons.Length - 1
            MenuButtons(i).Enabled = Not String.IsNullOrEmpty(MenuButtons(i).Text)
        Next
    End Sub

    '印刷
    Private Sub ShowPrintMenu()
        ' Four captions, matching the four keys OpenMenu acts on here. Keys 5 to 0 fall into empty
        ' cases.
        PresetMenu = MenuIndex.Print
        lblTitle.Text = "印刷"
        btnMenu1.Text = "  １. バーコード出力"
        btnMenu2.Text = "  ２. 棚番登録"
        btnMenu3.Text = "  ３. ラベル用紙印刷(3×10)"
        btnMenu4.Text = "  ４. ラベル用紙印刷(5列)"
        btnMenu5.Text = ""
        btnMenu6.Text = ""
        btnMenu7.Text = ""
        btnMenu8.Text = ""
        btnMenu9.Text = ""
        btnMenu10.Text = ""

        ButtonF12.Text = "戻 る(&B)"

        For i As Integer = 0 To MenuButtons.Length - 1
            MenuButtons(i).Enabled = Not String.IsNullOrEmpty(MenuButtons(i).Text)
        Next
    End Sub

    Private Sub MenuButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shows the hovered button's StatusMessage in the parent form's status strip; MouseLeave
        ' clears it again.
        Dim btn As RoundButton = CType(sender, RoundButton)
        StatusToolStrip(btn.StatusMessage, False, Me.ParentForm, False)
    End Sub

    Private Sub MenuButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' HbOdds is disposed at End Using, after GetDenpyo, whether or not the connection or fetch
        ' throws.
        Using oper As New HbOdds
            oper.Connect(False)

            oper.GetDenpyo()
        End Using
    End Sub


    'バーコード出力
    Private Sub exec_barcode()
        ' Kept as a separate method so the print submenu's NumPad1 case stays a single call.
        Call RunBarcodePrint(Me.ParentForm)
    End Sub


    ''' <summary>
    ''' Activated fires each time the form regains focus, so the borderless, maximized layout is
    ''' reapplied on every activation.
    ''' </summary>
    Private Sub frmMenu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.ControlBox = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow

        Me.WindowState = FormWindowState.Maximized
    End Sub

End Class
