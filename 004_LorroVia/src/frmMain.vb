' Main window of the application: an MDI parent with a status strip, menus and a tray icon that
' receives call events from a serial device and passes them to a line-status form. When first
' shown it refreshes master data through HbOdds, hides itself, opens FormLineStatus and FormTest,
' and only then opens the serial port, so gFrmLstts exists before any frame can reach DoAnything.
' Received bytes collect in gRxBuff until a &HFF byte closes a frame. RxDataGetCID then decodes
' the frame and uses Invoke to run DoAnything on the UI thread. Closing goes through confirmation
' dialogs and an optional database optimisation, and the user settings are saved when the form has
' closed.
Imports System.Security.Permissions

Imports Common
Imports Common.CommonValue
Imports Common.CommonProc

Imports Microsoft.Win32

Public Class frmMain

    ''' <summary>FormLineStatusのインスタンス</summary>
    Public gFrmLstts As FormLineStatus = Nothing

    ''' <summary>シリアル受信バッファー</summary>
    Private gRxBuff(1024) As Byte

    ''' <summary>シリアル受信バッファポインタ</summary>
    Private gPtr As Integer = 0

    ''' <summary>待ち時間表示クラスのインスタンス</summary>
    Private wd As WaitDisplay = New WaitDisplay(Me)

#Region "変数"
    ''' <summary>UDP通信クライアント</summary>
    Private Udp As System.Net.Sockets.UdpClient
    ''' <summary>通信用エンドポイント</summary>
    Private Ep As System.Net.IPEndPoint
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' ステータスバーのプログレスバーを表示「True」・非表示「False」の設定取得
    ''' </summary>
    ''' <value>プログレスバー状態</value>
    Private _StatusPrgBarIsVisibled As Boolean

    ''' <summary>
    ''' ステータスバーのメッセージ表示時間制御
    ''' </summary>
    Private _StatusMessageTimeDelete As Boolean = True

    Private _StatusManagerName As String

    Private _ApplicationEndFlag As Boolean = False
#End Region

#Region "プロパティ設定"

    ''' <summary>
    ''' ステータスバーメッセージ設定
    ''' </summary>
    ''' <value>表示メッセージ</value>
    ''' <remarks>ステータスバーに表示するメッセージを設定する</remarks>
    Public Property StatusMessage() As String
        Get
            Return toolStripMessage.Text
        End Get
        Set(ByVal Value As String)
            ' After changing the text, Update and Refresh repaint the strip straight away, so the
            ' message shows even while the UI thread is busy with a long task such as the shutdown
            ' optimisation.
            Me.toolStripMessage.Text = Value
            Me.StatusStrip.Update()
            Me.StatusStrip.Refresh()

            ' A non-empty message starts the clearing timer and an empty one stops it, so clearing
            ' the message from Timer_Tick also halts the timer.
            If String.IsNullOrEmpty(Value) Then
                Me.Timer.Enabled = False
            Else
                Me.Timer.Enabled = True
            End If

            ' Restarting the count means each new message gets its full display time, even if an
            ' earlier message was still on screen.
            Me.TimeCnt = 0
        End Set
    End Property

    ''' <summary>
    ''' プログレスバーのフラグセット
    ''' </summary>
    Public Property StatusPrgBarIsVisibled() As Boolean
        Get
            ' Reads the control itself, so the value always matches what is on screen.
            Return Me.toolStripPrgBar.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.toolStripPrgBar.Visible = value
            Me.StatusStrip.Update()
        End Set
    End Property

    ''' <summary>
    ''' ステータスバーメッセージ表示タイマーを使用するか否かを設定
    ''' </summary>
    Public Property StatusMessageTimeDelete() As Boolean
        Get
            Return Me._StatusMessageTimeDelete
        End Get
        Set(ByVal value As Boolean)
            ' Only read by Timer_Tick: when False, messages stay until they are replaced or
            ' cleared explicitly.
            Me._StatusMessageTimeDelete = value
        End Set
    End Property

    ''' <summary>
    ''' ステータスバーに表示する担当者名設定
    ''' </summary>
    Public Property StatusManagerName() As String
        Get
            Return Me.toolStripTanto.Text
        End Get
        Set(ByVal value As String)
            Me.toolStripTanto.Text = value
        End Set
    End Property

    Public WriteOnly Property ApplicationEndFlag() As Boolean
        Set(ByVal value As Boolean)
            Me._ApplicationEndFlag = value
        End Set
    End Property

#End Region

#Region "メニュー系"
    '==============================================================================================
    '
    ' ウィンドウ制御系メニュー
    '
    '==============================================================================================
    Private Sub menuItemAllClose_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles menuItemAllClose.Click
        '------------------------------------------------------------------------------------------
        '   すべて閉じる
        '------------------------------------------------------------------------------------------
        Call ChildWindowAllClose()
    End Sub

    Private Sub menuItemTileVertical_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
    Handles menuItemTileVertical.Click
        '------------------------------------------------------------------------------------------
        '   左右に並べて表示
        '------------------------------------------------------------------------------------------
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub menuItemTileHorizontal_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
    Handles menuItemTileHorizontal.Click
        '------------------------------------------------------------------------------------------
        '   上下に並べて表示
        '------------------------------------------------------------------------------------------
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub menuItemCascade_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
    Handles menuItemCascade.Click
        '------------------------------------------------------------------------------------------
        '   重ねて表示
        '------------------------------------------------------------------------------------------
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub menuItemClose_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
    Handles menuItemClose.Click
        '------------------------------------------------------------------------------------------
        '   閉じる（つまりソフトの終了）
        '------------------------------------------------------------------------------------------
        Me.Close()
    End Sub

    Private Sub menuItemMainMenu_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles menuItemMainMenu.Click
        MenuUtils.RunMainMenu(Me)
    End Sub

    '''=========================================================================
    ''' <summary>
    ''' メニューストリップのイネーブル設定／取得  
    ''' </summary>
    '''=========================================================================
    Public Property MenuStripEnable() As Boolean
        Get
            Return _MenuStripEnable
        End Get
        Set(ByVal Value As Boolean)
            ' The flag and MenuStrip1.Enabled are set together, so the getter reports the state
            ' last applied to the menu.
            _MenuStripEnable = Value
            Me.MenuStrip1.Enabled = Value
        End Set
    End Property
    Private _MenuStripEnable As Boolean

#End Region

#Region "フォームイベント"

    Private Sub F_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Me.Load
        ' Title bar shows the application name followed by the company code, data code and company
        ' name taken from HbInfo.
        Me.Text = SettingsMain.Setting().AppName & " - 会社コード:[" & HbInfo.CompanyCode & "] データコード:[" & HbInfo.DataCode & "] 会社名:[" & HbInfo.CompanyName & "]"
        MenuUtils.RunMainMenu(Me)
        ' The manager label is built from the configured manager code, looked up through
        ' CommonUtil.GetTanto.
        Me.toolStripTanto.Text = "担当者:" & CommonUtil.GetTanto(SettingsMain.Setting().InputManagerCode.ToString)

        '設定保存前に必要（設定値の変更時に呼ばれるイベントハンドラを追加）
        AddHandler My.Settings.SettingChanging, AddressOf Settings_SettingChanging

        ' Setting TopMost on and then off again brings the window to the front without leaving it
        ' pinned above other windows.
        Me.TopMost = True
        Me.TopMost = False
    End Sub

    Private Sub F_Main_FormClosed(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles Me.FormClosed
        '設定保存（プロジェクトのプロパティから設定を選択して、
        '隠しボタンの表示の切り替えをクリックする)
        My.Settings.Save()
    End Sub

    Private Sub Settings_SettingChanging(ByVal sender As System.Object, _
                                ByVal e As System.Configuration.SettingChangingEventArgs)
        ' Only MyClientSize and myLocation are protected; the saved window geometry then always
        ' comes from the Normal state and never from a maximised or minimised one.
        If Me.WindowState <> FormWindowState.Normal Then
            '通常時以外の場合は設定を変更しない
            If e.SettingName = "MyClientSize" _
                OrElse e.SettingName = "myLocation" Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' アプリケーション終了時にすべてのMDIChildrenを閉じる。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    '''=========================================================================
    Private Sub F_Main_FormClosing(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles Me.FormClosing
        Dim result As DialogResult
        Dim child As Form
        Dim formChild() As Form

        ' This check runs before everything else, including on Windows shutdown; answering No
        ' cancels the close, while Yes continues into the normal close dialogs below.
        If CommonValue.IsHandySendingAndReceiving Then
            Dim msg1 As String
            msg1 = "ハンディターミナルとの通信処理中です。" & vbCrLf & _
                   "このままアプリケーションを終了するとデータが破損する場合があります。" & vbCrLf & vbCrLf & _
                   "このまま処理を続行しますか？"
            If MessageBoxEx.Show(Me, msg1, "確認", MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' On Windows shutdown or Task Manager close no dialog appears and no optimisation runs, so
        ' the close is never blocked in those cases.
        If e.CloseReason _
                     <> System.Windows.Forms.CloseReason.WindowsShutDown AndAlso e.CloseReason _
                     <> System.Windows.Forms.CloseReason.TaskManagerClosing Then
            ' Exits if the close is already cancelled, for example by another FormClosing handler.
            If e.Cancel Then
                Exit Sub
            End If

            ' While AllowApplicationCloseFlg is False the close is always refused; the message
            ' tells the user to force-quit if no work is actually in progress.
            If CommonValue.AllowApplicationCloseFlg = False Then
                MessageBoxEx.Show(Me, _
                               "現在アプリケーションは動作中の可能性があります。" & vbCrLf & vbCrLf & _
                               "現在作業中ではないのにこのメッセージが表示された場合は強制終了を行って下さい。", _
                               "確認", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button1)
                e.Cancel = True
            Else
                result = MessageBoxEx.Show(Me, _
                               "システムを終了します。よろしいですか？" & vbCrLf & vbCrLf & _
                               "「は　い」　　→　　バックアップを作成後システムを終了します。" & vbCrLf & _
                               "「いいえ」　　→　　バックアップを作成せずにシステムを終了します。", _
                               "確認", _
                               MessageBoxButtons.YesNoCancel, _
                               MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button1)
                ' Yes leads to the optimisation below; No returns without cancelling, so the form
                ' closes with no optimisation; Cancel keeps the application open.
                Select Case result
                    Case Windows.Forms.DialogResult.Yes
                        '子からの閉じられる処理を回避する為にMDIｷﾞﾔに移し変え
                        formChild = Me.MdiChildren
                        For Each child In formChild
                            ' Disabling every MDI child stops the user from working in them while
                            ' the database is optimised on the UI thread.
                            child.Enabled = False
                        Next
                    Case Windows.Forms.DialogResult.No
                        Exit Sub
                    Case Windows.Forms.DialogResult.Cancel
                        e.Cancel = True
                        Exit Sub
                End Select

                Me.Cursor = Cursors.WaitCursor
                ' The status text is shown at once because the StatusMessage setter forces a
                ' repaint.
                Me.StatusMessage = "バックアップを作成し、アプリケーションを終了しています。しばらくお待ち下さい...."

                Try
                    ' All failures are reported and then the close goes ahead, because none of
                    ' these handlers sets e.Cancel.
                    Call CommonUtil.MdbOptimize()

                Catch ex_dir As System.IO.DirectoryNotFoundException
                    ' Err.Description holds the message of the exception just caught, because
                    ' entering a Catch block sets the Err object.
                    MessageBoxEx.Show(Me, _
                                    Err.Description, _
                                    "フォルダが見つかりませんでした", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation, _
                                    MessageBoxDefaultButton.Button1)

                Catch ex_file As System.IO.FileNotFoundException
                    MessageBoxEx.Show(Me, _
                                    Err.Description, _
                                    "ファイルが見つかりませんでした", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation, _
                                    MessageBoxDefaultButton.Button1)

                Catch ex_io As System.IO.IOException
                    MessageBoxEx.Show(Me, _
                                    "データベースが使用中の状態だった為最適化できませんでした。" & vbCrLf & vbCrLf & _
                                    "※そのまま終了しますが特に問題はありません。" & vbCrLf & _
                                    "同じメッセージが頻発する場合は開発元までご連絡下さい。", _
                                    "最適化を中止しました", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation, _
                                    MessageBoxDefaultButton.Button1)

                Catch ex As Exception
                    MessageBoxEx.Show(Me, Err.Description, "不明なエラー", MessageBoxButtons.OK, _
                          MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
            End If
        End If
    End Sub

    Private Sub ChildWindowAllClose()
        '------------------------------------------------------------------------------------------
        '   アプリケーションで開いているMDI子画面のALLクローズ
        '------------------------------------------------------------------------------------------
        Dim child As Form

        ' MdiChildren returns an array, so closing and disposing children inside the loop does not
        ' change the collection being enumerated.
        For Each child In Me.MdiChildren
            child.Close()
            child.Dispose()
        Next

    End Sub

    ''' <summary>
    ''' Number of timer ticks since the status message was last set; the StatusMessage setter resets
    ''' it.
    ''' </summary>
    Private TimeCnt As Integer = 0

    Private Sub Timer_Tick(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles Timer.Tick

        TimeCnt += 1

        If Me.StatusMessageTimeDelete Then
            ' The message is cleared on the eighth tick after it was set (the count goes 1..8 and
            ' 8 > 7), so it lasts about eight timer intervals.
            If TimeCnt > 7 Then
                Me.StatusMessage = ""
            End If
        End If

    End Sub

#End Region

#Region "メインメニューイベント"
    '**********************************************************************************************
    '
    '   メインメニューイベント
    '       2008.07.14
    '
    '**********************************************************************************************

    Private Sub menuItemAboutBox_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
    Handles menuItemAboutBox.Click
        '-------------------------------------------------------------------------------------
        '   バージョンダイアログを表示
        '   　引　数     ：なし
        '   　戻り値     ：なし
        '-------------------------------------------------------------------------------------
        Try
            MenuUtils.RunVersion(Me)
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub menuItemOption_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
    Handles menuItemOption.Click
        '-------------------------------------------------------------------------------------
        '   オプション設定
        '   　引　数     ：なし
        '   　戻り値     ：なし
        '-------------------------------------------------------------------------------------
        Try
            MenuUtils.RunSettings(Me)
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub menuItemTantoChange_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
    Handles menuItemTantoChange.Click
        '-------------------------------------------------------------------------------------
        '   担当者変更
        '   　引　数     ：なし
        '   　戻り値     ：なし
        '-------------------------------------------------------------------------------------
        Try
            MenuUtils.RunManagerChange(Me)
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.Message)
        End Try
    End Sub

    '**********************************************************************************************
    '
    '   メニューイベント
    '       2015.02.17
    '
    '**********************************************************************************************
    Private Sub MenuItemExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemExit.Click
        ' Makes the form visible before the exit is requested, in case it is hidden to the tray
        ' while closing.
        Me.Visible = True
        AppClose()
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Only passed to satisfy the ByRef parameter; the value is not used afterwards.
        Dim ErrMsg As String = String.Empty

        ' Runs with message set to False, so the master refresh reports only through the status
        ' strip and error dialogs; the Boolean result is ignored.
        GetDaijinMst(ErrMsg, False)


        ' The main form hides itself after the refresh; it can be shown again from
        ' MenuItemMainMenuView.
        Me.Hide()
        'フォームインスタンスが生成されていない場合に生成
        If gFrmLstts Is Nothing Then
            gFrmLstts = New FormLineStatus
            gFrmLstts.Show()
        End If

        Dim frmTest As New FormTest
        frmTest.Show()

        'CTI装置のシリアルポート（設定のポート名・ボーレート）
        If Not String.IsNullOrEmpty(SettingsMain.Setting().PortNo) Then
            Try
                SerialPort.PortName = SettingsMain.Setting().PortNo
                ' A baud rate of zero or less leaves the rate the SerialPort component already
                ' has.
                If SettingsMain.Setting().BaudRate > 0 Then SerialPort.BaudRate = SettingsMain.Setting().BaudRate
                SerialPort.Open()
                ' Mono never raises DataReceived: a timer on this thread hands the waiting bytes to its handler.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then
                    ' The timer belongs to this form's components container, so it is disposed
                    ' with the form and fires every 100 ms on the UI thread.
                    Dim poll As New System.Windows.Forms.Timer(Me.components) With {.Interval = 100, .Enabled = True}
                    ' The handler is called with Nothing for the event arguments;
                    ' SerialPort_DataReceived does not read them.
                    AddHandler poll.Tick, Sub() If SerialPort.IsOpen AndAlso SerialPort.BytesToRead > 0 Then SerialPort_DataReceived(SerialPort, Nothing)
                End If
            Catch ex As Exception
                ' Any failure to open the port is logged with the port name, and the application
                ' keeps running without serial input.
                CommonUtil.Err_Write("FormMain", ex.Message, SettingsMain.Setting().PortNo, "")
            End Try
        End If

    End Sub

    '''=========================================================================
    ''' <summary>
    ''' 大臣：管理のMST、取引先、社員、商品、部門、分類 をリストで取得する
    ''' </summary>
    ''' <param name="msg">(ByRef I/O)エラーメッセージ</param>
    ''' <param name="message">(ByVal I)結果メッセージ表示（True:する　False:しない）</param>
    '''=========================================================================
    Private Function GetDaijinMst(ByRef msg As String, Optional ByVal message As Boolean = True) As Boolean

        Dim MstKind As String = ""
        Dim MstString As String
        Dim GetCnt As Integer
        Dim ErrCode As Integer
        Dim SmpTitle As Dictionary(Of MasterType, String)
        Dim ResType As Dictionary(Of MasterType, Boolean)
        Dim UpDated As Boolean = False
        Dim Msg2 As String = ""

        ' MstKind, MstString and UpDated are set here but not read in the rest of the method.
        MstKind = "全 "
        wd.WaitString = "マスタの更新を確認しています。しばらくお待ち下さい..."
        wd.Start()

        ErrCode = 0
        MstString = ""
        SmpTitle = New Dictionary(Of MasterType, String)
        ResType = New Dictionary(Of MasterType, Boolean)

        GetCnt = 0
        Try
            ' Using disposes the HbOdds connection even when a master import throws.
            Using HMS As New HbOdds()
                HMS.Connect(False)
                HMS.ProgressBaseForm = Me

                ' Maps each master type to its display title; ResType maps the same types to a
                ' flag saying whether that master should be fetched.
                SmpTitle = HMS.GetTitle()

                ResType = HMS.GetDisplayMst()

                'タイトル数分ループ
                ErrCode = 0              '初期化
                For Each pair As KeyValuePair(Of CommonValue.MasterType, String) In SmpTitle
                    ' A type that appears in SmpTitle but not in ResType raises
                    ' KeyNotFoundException, which the general Exception handler catches.
                    If ResType(pair.Key) = True Then
                        'マスタ種別が対象の場合
                        'マスタ取得
                        ErrCode = HMS.GetHbMaster(pair.Key, False, GetCnt)
                        ' For each master that returned rows, a status message such as
                        ' "T:12件のマスタを更新しました" is shown for title T and 12 rows.
                        If GetCnt > 0 Then
                            Msg2 = pair.Value & ":" & GetCnt.ToString & "件のマスタを更新しました"
                            Call MenuUtils.StatusToolStrip(Msg2, True, Me, False)
                            UpDated = True
                        End If

                        ' -1 stops the loop and skips the remaining masters; -2 is accepted and
                        ' the loop goes on.
                        If ErrCode = -1 Then
                            '取込処理時のエラーならループ終了
                            Exit For
                        ElseIf ErrCode = -2 Then
                            'マスタ上限オーバーの場合
                        End If
                    End If
                Next

            End Using

        Catch ex As Common.DuplicateCodeException
            MessageBoxEx.Show(Me, _
                            "変換中にエラーが発生しました。" & vbCrLf & _
                            "置換えしようとしているコードが" & vbCrLf & _
                            "複数の商品に登録されていないか確認して下さい。" & vbCrLf & vbCrLf & _
                            "重複している可能性があるのは以下のコードです。" & vbCrLf & _
                            vbCrLf & ex.Message, _
                            "コード重複エラー", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1)
        Catch ex As Common.MasterException
            If MessageBoxEx.Show(Me, _
                    "マスタ変換中にエラーが発生しました。" & vbCrLf & vbCrLf & _
                    "※次のことを順にお試し下さい。" & vbCrLf & _
                    "①一度アプリケーションを終了して再取込を行う。" & vbCrLf & _
                    "②対象マスタを全部削除し全て再取込を行う。" & vbCrLf & vbCrLf & _
                    "上記を行っても改善されない場合はお手数ですがご連絡下さい。" & vbCrLf & vbCrLf & _
                    "詳細情報を表示しますか？", _
                    "エラーが発生しました", _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Error, _
                    MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                MessageBoxEx.Show(Me, ex.Message, "エラー詳細", MessageBoxButtons.OK)
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.Message, "エラーが発生しました。", MessageBoxButtons.OK)
        Finally
            ' Only the ErrCode of the last master fetched decides the final message: -1 shows the
            ' cancel text, 0 clears the status strip, and any other value shows the completion
            ' text.
            Me.Cursor = Cursors.Default
            Select Case ErrCode
                Case -1
                    '取込キャンセル
                    MenuUtils.StatusToolStrip("取込処理がキャンセルされました。", False, Me, False)

                Case 0
                    MenuUtils.StatusToolStrip("", False, Me, False)

                Case Else
                    '全件取込処理正常終了
                    MenuUtils.StatusToolStrip("取込処理が終了しました。", False, Me, False)
            End Select
        End Try

        ' Placed after the Try block, so it also runs after an exception has been handled, because
        ' every exception type is caught above.
        wd.Stop()

    End Function

    Private Sub MenuItemMainMenuView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemMainMenuView.Click
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Minimising hides the window entirely, so it leaves the taskbar and can be restored only
        ' through the tray menu.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
        End If
    End Sub

    Public Sub AppClose()
        ' The tray icon is hidden before the exit so that it does not stay in the notification
        ' area after the process ends.
        NotifyIcon1.Visible = False
        Dim ce As New System.ComponentModel.CancelEventArgs()
        ' Application.Exit with CancelEventArgs raises FormClosing on the open forms; if any of
        ' them cancels, ce.Cancel is True and the icon is made visible again.
        Application.Exit(ce)
        If ce.Cancel Then
            NotifyIcon1.Visible = True
        End If
    End Sub

    Private Sub SerialPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort.DataReceived
        '--------------------------------------------------------------------------------
        '   シリアル受信処理
        '--------------------------------------------------------------------------------
        Dim RxBytes(SerialPort.BytesToRead - 1) As Byte
        Dim i As Integer

        '受信バッファをDimサイズ分読み込み
        SerialPort.Read(RxBytes, 0, RxBytes.GetLength(0))

        i = 0
        For i = 0 To RxBytes.GetLength(0) - 1
            ' The wrap check comes before the write, so gPtr never indexes past the end of
            ' gRxBuff.
            If gPtr >= gRxBuff.Length Then
                gPtr = 0
            End If
            gRxBuff(gPtr) = RxBytes(i)
            gPtr = gPtr + 1
            ' The byte just stored is checked; &HFF ends a frame, and the whole buffer is handed
            ' over with gPtr as the frame length. For example, seven bytes ending in &HFF call
            ' RxDataGetCID with rxptr 7.
            If gRxBuff(gPtr - 1) = &HFF Then
                RxDataGetCID(gRxBuff, gPtr)
                ' The reset has to happen here because RxDataGetCID receives rxptr ByVal and
                ' cannot change gPtr.
                gPtr = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs on the port's event thread; the five listed error kinds are logged, and any other error
    ''' type is ignored.
    ''' </summary>
    Private Sub SerialPort_ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles SerialPort.ErrorReceived
        '-------------------------------------------------------------------
        '   シリアル通信中にエラー発生時処理（エラーイベントハンドラ）
        '-------------------------------------------------------------------
        Select Case e.EventType
            Case System.IO.Ports.SerialError.Frame
                CommonUtil.Err_Write("FormMain", "フレーミングエラー", "", "")
            Case System.IO.Ports.SerialError.Overrun
                CommonUtil.Err_Write("FormMain", "オーバーランエラー", "", "")
            Case System.IO.Ports.SerialError.RXOver
                CommonUtil.Err_Write("FormMain", "受信オーバーフロー", "", "")
            Case System.IO.Ports.SerialError.RXParity
                CommonUtil.Err_Write("FormMain", "パリティエラー", "", "")
            Case System.IO.Ports.SerialError.TXFull
                CommonUtil.Err_Write("FormMain", "送信バッファフル", "", "")
        End Select
    End Sub

    Private Sub DoAnything(ByVal ev As Integer, _
                           ByVal ch As Integer, _
                           ByVal cid As String)
        ' Called on the UI thread through Invoke from RxDataGetCID, so FormLineStatus can update
        ' its controls directly.
        gFrmLstts.DoAnything(ev, ch, cid)

    End Sub
    ''' <summary>
    ''' fromMain.DoAnything()をデリゲート
    ''' </summary>
    ''' <param name="ev">イベント</param>
    ''' <param name="ch">ライン番号</param>
    ''' <param name="cid">番号</param>
    Public Delegate Sub DoAnythingDelegate(ByVal ev As Integer, _
                                            ByVal ch As Integer, _
                                            ByVal cid As String)

    Private Sub RxDataGetCID(ByVal rxBuf() As Byte, _
                             ByVal rxptr As Integer)
        '--------------------------------------------------------------------------------
        '   RxDataによりシリアル受信した電話番号より情報取得処理
        '   　［返送］　ライン番号　　　１～４
        '   　　　　　　ライン状態　　　  O(着信(ｵﾌﾌｯｸ)),P(回線断),C(着信(CI))
        '   　　　　　　電話呼出時間(sec)
        '--------------------------------------------------------------------------------

        Dim iLineN As Integer
        ' Holds 65 bytes; only the first iLen bytes, with iLen between 1 and 63, are filled for
        ' each caller ID.
        Dim byBuff(64) As Byte
        Dim i As Integer
        Dim iLen As Integer
        Dim iPtr As Integer
        Dim strCID As String
        'デリゲートメソッドsub用の型を用意
        Dim H As New DoAnythingDelegate(AddressOf Me.DoAnything)

        Try
            ' Frames that do not end in &HFF go to the Else branch. The resets of rxptr there and
            ' on the next line only change the local copy.
            If rxBuf(rxptr - 1) = &HFF Then
                rxptr = 0

                ' A frame is decoded only when it starts with &H10 &H02; any other frame is
                ' silently ignored.
                If rxBuf(0) = &H10 And _
                   rxBuf(1) = &H2 Then

                    ' Byte 2 holds the command character and byte 4's low nibble holds the line
                    ' number, valid from 1 to 4.
                    Select Case rxBuf(2)
                        Case Asc("0")
                            '基盤からの終了メッセージ
                        Case Asc("1")
                            '電話番号情報取得
                            iLineN = rxBuf(4) And &HF
                            ' The length is built from the low nibbles of bytes 5 and 6 as a
                            ' two-digit hex value, minus 4. For example, bytes &H31 and &H34 give
                            ' 1*16 + 4 - 4 = 16 caller-ID bytes, copied from index 11 onward.
                            iLen = (rxBuf(5) And &HF) * &H10 + (rxBuf(6) And &HF) - 4
                            iPtr = 11
                            If iLen > 0 And iLen < 64 Then
                                For i = 0 To iLen - 1
                                    byBuff(i) = rxBuf(iPtr)
                                    iPtr = iPtr + 1
                                Next

                                ' The whole 65-byte buffer is decoded and then cut to iLen
                                ' characters; this matches the byte count when each byte decodes
                                ' to one character, as ASCII digits do.
                                strCID = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetString(byBuff).Substring(0, iLen)
                                If iLineN >= 1 And iLineN <= 4 Then
                                    ' A single P, O or C in place of a number becomes the
                                    ' withheld-number text, and any other non-numeric value
                                    ' becomes the error text.
                                    If strCID = "P" Or strCID = "O" Or strCID = "C" Then
                                        strCID = "非通知"
                                    ElseIf strCID = "" Then
                                        strCID = "番号情報無し"
                                        '電話番号が数字であるかチェック
                                    ElseIf Not (IsNumeric(strCID)) Then
                                        strCID = "番号エラー"
                                    End If
                                    ModKyotu.Gt_Chakusin(iLineN - 1).SetTelNo(strCID)
                                    ' DataReceived is normally raised on a worker thread, so
                                    ' Invoke hands the event to the UI thread and waits for
                                    ' DoAnything to finish. Under the Mono polling timer the call
                                    ' already runs on the UI thread.
                                    Me.Invoke(H, _
                                              ModKyotu.TORLETROMsg.EV_CID, (iLineN - 1), strCID)


                                End If
                            End If
                        Case Asc("2")
                            'コネクト
                            iLineN = rxBuf(4) And &HF

                            If iLineN >= 1 And iLineN <= 4 Then
                                Me.Invoke(H, ModKyotu.TORLETROMsg.EV_CONNECT, (iLineN - 1), "")
                            End If
                        Case Asc("G")
                        ' In VB each Case stands alone with no fall-through, so command 3 does
                        ' nothing and only command 4 reports a disconnect.
                        Case Asc("3")
                        Case Asc("4")
                            'ディスコネクト
                            iLineN = rxBuf(4) And &HF

                            If iLineN >= 1 And iLineN <= 4 Then

                                Me.Invoke(H, ModKyotu.TORLETROMsg.EV_DISCONNECT, (iLineN - 1), "")
                            End If
                        Case Asc("5")
                        Case Asc("7")
                    End Select
                    ' Leaves after any frame with a valid header, whether or not its command was
                    ' handled.
                    Exit Sub
                End If
            Else
                If rxptr >= 1000 Then
                    rxptr = 0
                End If
            End If
        Catch ex As Exception
            ' A decoding exception is shown in a dialog rather than being allowed to escape the
            ' serial event handler.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Public Sub SendCidInfoToSlave(ByVal msg As String)

    End Sub

    Private Sub ReceiveCallback(ByVal ar As System.IAsyncResult)

    End Sub


#End Region

End Class
