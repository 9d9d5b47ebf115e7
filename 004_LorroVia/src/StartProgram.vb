' Runs the application's startup sequence on the UI thread: a single-instance check, a splash
' screen that reports each stage, loading or creating settings files, making sure the local
' database files and folders exist, and connecting through HbOdds before the main form runs.
' Settings come from SettingsMain and the other SettingsBase types, whose files are loaded only
' when present, and the connection results are copied into the shared CommonValue and HbInfo for
' the rest of the program. The stages depend on their order: the settings folder must exist before
' DeleteSettings and loading, the database files before the connection string, and the data path
' comparison before the version and settings refresh. Most failures show a message box that either
' ends startup with Exit Sub or lets the user carry on. DeleteSettings serves the Ctrl+Shift
' combination held at launch, removing settings files either all at once or one prompt per file.
Imports System.IO
Imports System.Configuration
Imports Common
Imports Common.CommonUtil
Imports DatabaseAccess

''' <summary>
''' Holds only shared members: Main is the entry point and DeleteSettings is the helper it calls
''' when Ctrl+Shift is held.
''' </summary>
Public Class StartProgram

    ''' <summary>
    ''' メイン処理
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main(ByVal CmdArgs As String())

        ' Any exception that escapes the stages below, including one thrown from the main form's
        ' message loop, reaches the two Catch blocks at the end. A ConfigurationException only
        ' shows a message; anything else is logged and may rerun the main form.
        Try

            ' These two calls must come before any window is created, which is why they precede
            ' the duplicate-start message box and the splash form.
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)

            '多重起動判定
            Dim createdNew As Boolean
            ' The mutex is named after Application.ProductName, so a second process of the same
            ' product gets createdNew = False and is stopped here.
            Dim cMutex As New System.Threading.Mutex(True, Application.ProductName, createdNew)
            If createdNew = False Then
                ' End stops the process at once, so nothing further in Main runs for a second
                ' instance.
                MessageBox.Show("このアプリケーションは多重起動できません。", _
                                "多重起動", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            End If
            cMutex.ReleaseMutex()

            '' アップデートされた設定を結合を行う場合
            Try
                ' When UpdateRequired is set, Upgrade pulls the user settings of the previous
                ' version, and clearing and saving the flag makes this happen only once. Any
                ' failure here is swallowed so that startup continues with the current values.
                If My.Settings.UpdateRequired Then
                    My.Settings.Upgrade()
                    My.Settings.UpdateRequired = False
                    My.Settings.Save()
                End If
            Catch
            End Try

            '' スプラッシュ
            Using splash As New frmSplashScreen
                ' The version is kept in CommonValue for the rest of the program as well as being
                ' shown on the splash.
                CommonValue.ApplicationVersion = Application.ProductVersion
                '' バージョンを表示
                splash.lblVersion.Text = CommonValue.ApplicationVersion
                '' ステータスの非表示
                splash.lblStatus.Text = ""
                ' The splash is shown before any message loop is running, so the explicit Update
                ' and Refresh calls are what make it paint. Later status changes call Update for
                ' the same reason.
                splash.lblStatus.Update()
                splash.Cursor = Cursors.WaitCursor
                splash.Show()
                splash.Refresh()

                '' 作業フォルダがない時は作る。
                If Not Directory.Exists(SettingsMain.Setting.SettingsFolder) Then
                    ' The settings folder is created before DeleteSettings runs and before any
                    ' settings file path is checked. The Ctrl+Shift test below reads the live key
                    ' state, so both keys must still be held when this point is reached.
                    Directory.CreateDirectory(SettingsMain.Setting.SettingsFolder)
                End If

                '' CTRL+SHIFTキーの押下判定
                If My.Computer.Keyboard.ShiftKeyDown AndAlso My.Computer.Keyboard.CtrlKeyDown Then
                    '' CTRL+SHIFTが押されていたら全設定ファイル削除
                    Call DeleteSettings()
                End If

                '' 設定ファイルを読込
                splash.lblStatus.Text = "設定ファイルを確認しています...."
                splash.lblStatus.Update()

                ' SettingsMain is loaded only when its file exists. If DeleteSettings has just
                ' removed that file, startup falls into the first-run branch below.
                If File.Exists(SettingsBase(Of SettingsMain).GetSettingFilePath) Then
                    SettingsMain.Load()
                Else
                    '設定ファイルがない場合は設定を促す 
                    '初回起動時は設定ファイルがないので正常な動作
                    MessageBox.Show("初回起動か又は設定ファイルを読み込めませんでした。" & vbCrLf & _
                                    "設定後アプリケーションを再度起動して下さい。", _
                                    "設定ファイル読込エラー", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    '' 初回起動に設定
                    CommonValue.ApplicationSettingType = CommonValue.SettingType.None
                    '' 設定の設定
                    Dim frmSet As New frmSettings
                    ' Application.Run blocks in the settings form's own message loop until it
                    ' closes. Startup then ends whether or not the form was cancelled, so the user
                    ' must launch again for the saved settings to be used.
                    Call System.Windows.Forms.Application.Run(frmSet)
                    If frmSet.IsCancelled Then
                        MessageBox.Show("アプリケーションを終了します。")
                    End If
                    frmSet = Nothing
                    Exit Sub
                End If

                ' DBFolder comes from the settings loaded above, so this folder can only be
                ' created after that load.
                If Not Directory.Exists(SettingsMain.Setting.DBFolder) Then
                    Directory.CreateDirectory(SettingsMain.Setting.DBFolder)
                End If

                '' データベースの有無を確認
                splash.lblStatus.Text = "データベースを確認しています...."
                splash.lblStatus.Update()
                '' 空のデータベースファイルを持ってくる
                Dim target As New Dictionary(Of String, String)
                Dim flgCopy As Boolean = False
                ' Keys are the database paths and values are the template files under
                ' AppPath\EmptyData. Both are built by plain concatenation, so DBFolder and
                ' AppPath are expected to end with a path separator. Dictionary.Add throws on a
                ' repeated key, so the five file names must stay distinct.
                target.Add(SettingsMain.Setting.DBFolder & "MST.dat", SettingsMain.Setting.AppPath & "EmptyData\MST.dat")
                target.Add(SettingsMain.Setting.DBFolder & "DATA.dat", SettingsMain.Setting.AppPath & "EmptyData\DATA.dat")
                target.Add(SettingsMain.Setting.DBFolder & "LINK.dat", SettingsMain.Setting.AppPath & "EmptyData\LINK.dat")
                target.Add(SettingsMain.Setting.DBFolder & "LOG.dat", SettingsMain.Setting.AppPath & "EmptyData\LOG.dat")
                target.Add(SettingsMain.Setting.DBFolder & "TMP.dat", SettingsMain.Setting.AppPath & "EmptyData\TMP.dat")
                For Each item As KeyValuePair(Of String, String) In target
                    If File.Exists(item.Key) = False Then
                        ' A template is copied only when the target file is absent, so existing
                        ' data files are left alone. Each copy sets flgCopy, which later triggers
                        ' the link-table rebuild prompt.
                        File.Copy(item.Value, item.Key, True)
                        MessageBox.Show("データベースがありません。" & vbCrLf & "空の[" & Path.GetFileName(item.Key) & "]をコピーしました。", "", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        flgCopy = True
                    End If
                Next

                ' Called only once the five database files are in place.
                SetConnectionString()
                splash.lblStatus.Text = "販売大臣のインストール情報を確認しています...."
                Dim lstVersion As New List(Of String)
                lstVersion = GetHbVersionList()
                ' This first call to GetHbVersionList only tests whether any install is found. For
                ' Nothing or an empty list the user chooses whether to continue, and No ends
                ' startup.
                If lstVersion Is Nothing OrElse lstVersion.Count = 0 Then
                    If MessageBox.Show("販売大臣のインストール情報を取得できませんでした。" & vbCrLf & _
                                       "インストールが正常に完了しているか確認してください。" & vbCrLf & _
                                       "※本ソフトウェアは単独で利用できません。" & vbCrLf & vbCrLf & _
                                       "起動処理を続行しますか？", _
                                       "販売大臣情報取得エラー", _
                                       MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Error) = DialogResult.No Then
                        Exit Sub
                    End If
                End If

                '' 販売大臣ユーザー設定ファイルを読込
                Try
                    ' The saved login file is optional. When it exists, the stored password is
                    ' decrypted with CommonValue.PasswordKey into HbLoginDecryptPassword. Any
                    ' failure in the load or the decryption is swallowed, so startup continues
                    ' without that value.
                    If File.Exists(SettingsBase(Of SettingsHbUser).GetSettingFilePath) Then
                        SettingsHbUser.Load()
                        SettingsHbUser.Setting.HbLoginDecryptPassword = DecryptString(SettingsHbUser.Setting.HbLoginPassword, CommonValue.PasswordKey)
                    End If
                Catch ex As Exception
                    ' エラー時にここに入る。無視する
                End Try

                '' 販売大臣との接続確認
                splash.lblStatus.Text = "販売大臣との接続を確認しています...."
                splash.lblStatus.Update()

                ' odds is disposed in the Finally below, so every value needed from it later is
                ' copied into HbInfo inside this Try.
                Dim odds As New HbOdds
                Try
                    '' スタートアップにおいて選択処理が無効な設定でファイルが存在する場合
                    If SettingsMain.Setting.IsStartUpSelectHbData = 0 AndAlso
                        File.Exists(SettingsBase(Of SettingsHb).GetSettingFilePath) AndAlso
                        Not My.Computer.Keyboard.CtrlKeyDown Then
                        ' The saved SettingsHb is reused with Connect(False) only when
                        ' IsStartUpSelectHbData is 0, the file exists and Ctrl is not held; every
                        ' other case uses Connect(True). In both cases a return of 0 ends startup.
                        SettingsHb.Load()
                        If odds.Connect(False) = 0 Then
                            ' エラー時ここだけ
                            MessageBox.Show("アプリケーションを終了します。")
                            Exit Sub
                        End If
                    Else
                        If odds.Connect(True) = 0 Then
                            ' エラー時ここだけ
                            MessageBox.Show("アプリケーションを終了します。")
                            Exit Sub
                        End If
                    End If

                    Dim changedDatabase As Boolean = False

                    ' HbLastSelectData is loaded only when its file exists; otherwise its Setting
                    ' keeps its initial values. An empty DataPath is treated the same as a changed
                    ' one.
                    If File.Exists(SettingsBase(Of HbLastSelectData).GetSettingFilePath) Then
                        HbLastSelectData.Load()
                    End If

                    '' 前回起動時と販売大臣のデータパスを比べて、異なれば設定を上書きし再読込を行う
                    If String.IsNullOrEmpty(HbLastSelectData.Setting.DataPath) OrElse
                        HbLastSelectData.Setting.DataPath <> odds.HbDataPath Then
                        MessageBox.Show("前回と異なる販売大臣のデータに接続しようとしています。" + vbCrLf +
                                        "(前回起動時と異なる会社データを選択したり、データパスが変更されたりすると表示される場合があります。)" + vbCrLf + vbCrLf +
                                        "販売大臣との接続情報を再設定をします。",
                                        "情報",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Information)

                        ' The new path is saved at once, so the next start compares against it.
                        ' changedDatabase forces both the version detection and the SettingsHb
                        ' fetch below. For example, if the previous run used one company's data
                        ' path and odds.HbDataPath now points to another, both are redone.
                        HbLastSelectData.Setting.DataPath = odds.HbDataPath
                        HbLastSelectData.Save()
                        changedDatabase = True
                    End If

                    '' 大臣のバージョン確認
                    If Not File.Exists(SettingsBase(Of SettingsHbVer).GetSettingFilePath) OrElse changedDatabase Then
                        ' Version detection runs when the SettingsHbVer file is missing or the
                        ' data path changed; otherwise the saved file is simply loaded.
                        splash.lblStatus.Text = "販売大臣のバージョンを調べています...."
                        splash.lblStatus.Update()
                        Using frm As New frmSelectVersion
                            Dim tmp As String = ""

                            ' The install list is fetched again here to fill the selection dialog.
                            frm.VersionList = GetHbVersionList()
                            ' With one or more installs the user picks from the list; tmp holds
                            ' the chosen entry. An empty list asks whether to skip the error.
                            Select Case frm.VersionList.Count
                                Case Is > 0
                                    ' The dialog is owned by the splash, and tmp takes the
                                    ' dialog's SelectVersion only after it closes.
                                    frm.ShowDialog(splash)
                                    tmp = frm.SelectVersion
                                Case Is = 1
                                    tmp = frm.VersionList.Item(0)
                                Case Else
                                    If MessageBox.Show("販売大臣のインストール情報が取得できません。1" & vbCrLf & _
                                                       "エラーをスキップしますか？" & vbCrLf & vbCrLf & _
                                                       "※正常に動作しない可能性があります。" _
                                                       , "情報取得エラー" _
                                                       , MessageBoxButtons.YesNo _
                                                       , MessageBoxIcon.Question _
                                                       , MessageBoxDefaultButton.Button2) = DialogResult.No Then
                                        Exit Sub
                                    End If

                            End Select


                            '' 選択処理のキャンセル
                            If frm.IsOk = False Then
                                ' IsOk is checked after every branch of the Select, and a False
                                ' value ends startup.
                                MessageBox.Show("アプリケーションを終了します。")
                                Exit Sub
                            End If

                            ' GetBasePath turns the chosen entry into the path passed to
                            ' GetHbExeInfo. On True, SettingsHbVer is saved. On False the user may
                            ' skip, and startup then continues without calling that Save.
                            If odds.GetHbExeInfo(odds.GetBasePath(tmp)) Then
                                ''  バージョン情報(タイプ、バージョン、フォルダパス)の保存
                                SettingsHbVer.Save()
                            ElseIf MessageBox.Show("販売大臣のインストール情報が取得できません。2" & vbCrLf & _
                                               "エラーをスキップしますか？" & vbCrLf & vbCrLf & _
                                               "※正常に動作しない可能性があります。" _
                                               , "情報取得エラー" _
                                               , MessageBoxButtons.YesNo _
                                               , MessageBoxIcon.Question _
                                               , MessageBoxDefaultButton.Button2) = DialogResult.No Then
                                Exit Sub
                            End If

                        End Using
                        ' DoEvents processes the window messages that are pending after the dialog
                        ' has been disposed, before the splash status is changed again.
                        System.Windows.Forms.Application.DoEvents()
                    Else
                        ''  バージョン情報(タイプ、バージョン、フォルダパス)の読込
                        SettingsHbVer.Load()
                    End If

                    '' 大臣設定ファイルがない場合は取得する
                    splash.lblStatus.Text = "販売大臣用の設定ファイルを確認しています...."
                    ' Follows the same rule as the version file: when the file is missing or the
                    ' data path changed, GetHbSettings fetches everything and the result is saved;
                    ' otherwise the saved file is loaded.
                    If Not File.Exists(SettingsBase(Of SettingsHb).GetSettingFilePath) OrElse changedDatabase Then
                        odds.GetHbSettings()     ' 設定情報一括取得
                        SettingsHb.Save()                    '設定ファイル保存
                    Else
                        SettingsHb.Load()
                    End If

                    '' 大臣から項目を取得し、各変数にセットする
                    splash.lblStatus.Text = "販売大臣用のマスタ取得ファイルを確認しています...."
                    ' Both branches end by calling HbMstLastDate.Save; the else branch reads
                    ' HbMstLastDate.Setting first.
                    If File.Exists(SettingsBase(Of HbMstLastDate).GetSettingFilePath) Then
                        HbMstLastDate.Load()
                        '設定ファイル保存
                        HbMstLastDate.Save()
                    Else
                        Dim mstLastDate As HbMstLastDate = HbMstLastDate.Setting
                        '設定ファイル保存
                        HbMstLastDate.Save()
                    End If

                    ' Copies the connection's values into the shared HbInfo while odds is still
                    ' alive, trimming the text fields.
                    With odds.HbObj
                        HbInfo.UserName = .strUserName

                        ' 2018/05/24 (販売大臣クラウド版の動作)
                        HbInfo.DaijinMode = .lDaijinMode

                        ' DataCode is the data path's extension without its dot, e.g. a path
                        ' ending in "X.ABC" gives "ABC". CompanyCode pads whatever NumConv returns
                        ' to four digits: 12 becomes "0012" and 1234 stays "1234".
                        HbInfo.DataCode = Path.GetExtension(odds.HbDataPath).Replace(".", "")
                        '' 会社データ-2桁または-4桁をコード番号としてフォーマットする
                        HbInfo.CompanyCode = NumConv(Path.GetFileName(odds.HbDataPath)).ToString("0000")

                        HbInfo.CompanyName = Trim(.strSysSmc)
                        HbInfo.CompanyAddress1 = Trim(.strSysSad1)
                        HbInfo.CompanyAddress2 = Trim(.strSysSad2)
                        HbInfo.CompanyTel = Trim(.strSysStel)
                        HbInfo.CompanyFax = Trim(.strSysSfax)
                        HbInfo.OpeningDate = .dateSysKhd
                        HbInfo.InputStartDate = .dateSysInks
                        HbInfo.InputEndDate = .dateSysInke
                        HbInfo.SyohinCodeType = .lSysScd
                        HbInfo.TokuiCodeType = .lSysTcd
                        HbInfo.ShiireCodeType = .lSysSicd
                        HbInfo.HbTokuiDigit = .lSysTcdk
                        HbInfo.HbSyohinDigit = .lSysScdk
                        HbInfo.HbShiireDigit = .lSysScdk
                        ' The database name comes from odds itself rather than from HbObj.
                        HbInfo.HbDatabaseName = odds.HbSqlServerIncetanceName
                        HbInfo.HbAuthenticationMode = .lAuthenticationMode
                        HbInfo.ServerName = .strServerName
                    End With

                Catch excom As System.Runtime.InteropServices.COMException
                    '' 接続エラー
                    If MessageBox.Show("販売大臣と接続でエラーが発生しました。3" & vbCr & "設定を確認してください。" & vbCrLf & _
                        "エラーをスキップしますか？" & vbCrLf & vbCrLf & _
                        "※正常に動作しない可能性があります。" _
                                       , "接続エラー" _
                                       , MessageBoxButtons.YesNo _
                                       , MessageBoxIcon.Question _
                                       , MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        '' YES:一応すべてのエラーをスキップできるようにもしておく
                        Select Case excom.ErrorCode
                            ' These two error codes are handled by login mode. With InputUser a
                            ' message is shown and startup ends. With SpecifyUser the settings
                            ' form runs in its own loop and startup then ends. For any other login
                            ' mode, control falls through to the logging below.
                            Case -2147467259,
                                 -2147024809
                                If SettingsMain.Setting.HbLogin = SettingsMain.LoginProcess.InputUser Then
                                    MessageBox.Show("販売大臣の認証に失敗しました" & vbCrLf &
                                                    "入力したユーザー名とパスワードに誤りがないか確認して下さい。", "認証エラー", MessageBoxButtons.OK)

                                    Exit Sub
                                ElseIf SettingsMain.Setting.HbLogin = SettingsMain.LoginProcess.SpecifyUser Then
                                    Using frm As New frmSettings
                                        MessageBox.Show("販売大臣の認証に失敗しました" & vbCrLf &
                                                        "設定されたユーザー名とパスワードに誤りがないか確認して下さい。", "認証エラー", MessageBoxButtons.OK)
                                        Application.Run(frm)
                                        Exit Sub
                                    End Using
                                End If

                            Case Else
                                ' For any other COM error code, only the exception text is shown
                                ' before logging.
                                MessageBox.Show(excom.Message)
                        End Select
                        '先にログに書いては、ファイルパスが取れないため入れ替えようとしたが、
                        'データパスのロードは、もう少し日を空けないと、落ちる可能性があるためROLL-BACK
                        Try
                            ' Each log line is cut to 255 characters with Left. A failure to write
                            ' the log is ignored so that it does not replace the original error.
                            Common.CommonUtil.WriteLog("", Common.CommonUtil.Left("大臣接続エラー" & excom.Message(), 255))
                            Common.CommonUtil.WriteLog("", Common.CommonUtil.Left("大臣接続エラー" & Common.SettingsHb.Setting.DataPath, 255))
                        Catch
                            'ログに書けなかっただけなので↑はエラーにはしない
                        End Try

                        ' This Exit runs only after the user answers No. Answering Yes skips the
                        ' whole block, and startup continues past the Try with whatever HbInfo
                        ' fields were set before the exception.
                        Exit Sub
                    End If
                Catch ex As Exception
                    '' 大臣情報が正しく取れないなどのエラー
                    If MessageBox.Show("販売大臣と接続でエラーが発生しました。4" & vbCr & "設定を確認してください。" & vbCrLf & _
                        "エラーをスキップしますか？" & vbCrLf & vbCrLf & _
                        "※正常に動作しない可能性があります。" _
                                       , "接続エラー" _
                                       , MessageBoxButtons.YesNo _
                                       , MessageBoxIcon.Question _
                                       , MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        '' YES:一応すべてのエラーをスキップできるようにもしておく
                        MessageBox.Show(ex.Message)
                        ' General exceptions follow the same rule: No shows the message and ends
                        ' startup, Yes continues.
                        Exit Sub
                    End If
                Finally
                    ' The Finally also runs for every Exit Sub inside the Try, so odds is disposed
                    ' on every path out of it.
                    If odds IsNot Nothing Then odds.Dispose()
                End Try

                ' デーベースを新規作成した場合　又は　DataBase初期化処理時も同じ
                If flgCopy OrElse
                    My.Computer.Keyboard.ShiftKeyDown AndAlso
                    My.Computer.Keyboard.CtrlKeyDown Then

                    ' AndAlso binds tighter than OrElse, so this prompt appears when any template
                    ' was copied, or when Ctrl and Shift are both still held. The default button
                    ' is No.
                    If MessageBox.Show("リンクテーブルを再作成します。よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                        splash.lblStatus.Text = "リンクテーブルを作成しています...."
                        splash.lblStatus.Update()

                        ''''TMP LOG DATA MST
                        Using db As New JetDbAccess(SettingsMain.Setting.DBFolder & "LINK.dat")
                            ' Every table or link already in LINK.dat is dropped before the four
                            ' data files are linked again, so the link set always mirrors those
                            ' files.
                            db.DeleteTable(db.GetTableName)
                            db.TableLink(SettingsMain.Setting.DBFolder & "MST.dat")
                            db.TableLink(SettingsMain.Setting.DBFolder & "DATA.dat")
                            db.TableLink(SettingsMain.Setting.DBFolder & "LOG.dat")
                            db.TableLink(SettingsMain.Setting.DBFolder & "TMP.dat")

                            ' Offered only inside the rebuild. Rows are deleted from tables whose
                            ' name starts with TBL, MST, TMP or t_: for example "MST_ITEM" is
                            ' emptied while "USR_LIST" is skipped.
                            If MessageBox.Show("データを初期化しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                                For Each tblName As String In db.GetTableName
                                    Dim str3 As String = tblName.Substring(0, 3)
                                    Dim str2 As String = tblName.Substring(0, 2)
                                    If Not ((str3 = "TBL") OrElse (str3 = "MST") OrElse (str3 = "TMP") OrElse (str2 = "t_")) Then
                                        Continue For
                                    End If
                                    ' Only the rows are removed; the tables themselves remain.
                                    db.Execute("DELETE FROM " & tblName)
                                Next
                            End If
                        End Using
                    End If
                End If

                '' 必要なフォルダがない場合作成する
                splash.lblStatus.Text = "フォルダの有無を調べています...."
                ' The folder paths all come from SettingsMain after it has been loaded.
                Dim folder As New List(Of String)
                folder.Add(SettingsMain.Setting.HtRecvFolder)
                folder.Add(SettingsMain.Setting.HtSendFolder)
                folder.Add(SettingsMain.Setting.HtBkFolder)
                folder.Add(SettingsMain.Setting.PosDataOutPutFolder)
                folder.Add(SettingsMain.Setting.PosDataBkFolder)
                folder.Add(SettingsMain.Setting.PosCsvMasterFolder1)
                folder.Add(SettingsMain.Setting.PosCsvMasterFolder2)
                folder.Add(SettingsMain.Setting.OutPutFolder)
                folder.Add(SettingsMain.Setting.PosDataBkFolder)
                For Each f As String In folder
                    Try
                        ' A folder is created only when IsLocalFolder returns True for it and it
                        ' does not exist yet. An error on one folder is shown and the loop moves
                        ' on to the next.
                        If IsLocalFolder(f) AndAlso
                           Not Directory.Exists(f) Then
                            Directory.CreateDirectory(f)
                        End If
                    Catch ex As DirectoryNotFoundException
                        MessageBox.Show("指定された場所にフォルダを作成できません。" & vbCrLf & _
                                        "設定を確認して下さい。", _
                                        ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Catch ex As Exception
                        MessageBox.Show("フォルダ作成中にエラーが発生しました。" & vbCrLf & _
                                        f, _
                                        ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Next

                '古いバックアップファイルの整理(=する)
                splash.lblStatus.Text = "バックアップファイルを整理しています...."
                splash.lblStatus.Update()
                ' Errors anywhere in this block are swallowed. Because the backup cleanup and the
                ' log pruning share this Try, a failure while listing or deleting backups also
                ' skips the log pruning.
                Try
                    ' Picks only the top-level files in BkFolder whose names start with "_" and
                    ' end in ".zip", in any case.
                    Dim ff As String() = Directory.GetFiles(SettingsMain.Setting.BkFolder, "_*", SearchOption.TopDirectoryOnly).Where(Function(f) f.EndsWith(".Zip", StringComparison.OrdinalIgnoreCase)).ToArray()

                    ' DataDelDate works as the number of archives to keep. With 10 files and
                    ' DataDelDate 7, i runs from 0 to 2, so the first three names in Array.Sort
                    ' order are removed and seven remain.
                    If ff.Length > SettingsMain.Setting.DataDelDate Then
                        Array.Sort(ff)
                        For i As Integer = 0 To ff.Length - SettingsMain.Setting.DataDelDate - 1
                            ' The SendToRecycle setting decides whether files go to the recycle
                            ' bin. Only error dialogs are shown, and a cancel is ignored.
                            Call My.Computer.FileSystem.DeleteFile(ff(i), FileIO.UIOption.OnlyErrorDialogs, SettingsMain.Setting.SendToRecycle, FileIO.UICancelOption.DoNothing)
                        Next
                        Call WriteLog("", "バックアップの削除/移動")

                    End If

                    ' Removes log rows of the day three years before today and older; the
                    ' date literal is built from Today as text.
                    Using dbLog As New JetDbAccess(SettingsMain.Setting.strConnectLink)
                        ''３年前の日付の物を消す
                        dbLog.Execute("DELETE FROM TBL_LOG WHERE 日付<#" & Today.AddYears(-3).AddDays(1) & "#")
                    End Using
                Catch

                End Try

                splash.lblStatus.Text = "アプリケーションを起動しています...."
                splash.lblStatus.Update()

                ' The cursor is reset, and the splash then fades out over 100 ms via AW_HIDE with
                ' AW_BLEND before the main form appears.
                splash.Cursor = Cursors.Default
                AnimateWindow(splash.Handle,
                             100,
                             AnimateWindowFlags.AW_HIDE Or AnimateWindowFlags.AW_BLEND)


                Call WriteLog("", "システム起動")


                Dim nLoopCt As Integer
                '受信チェック設定
                For nLoopCt = 0 To 3
                    ' Four ClsChakusin objects fill indices 0 to 3 of Gt_Chakusin before the main
                    ' form runs.
                    Gt_Chakusin(nLoopCt) = New ClsChakusin
                Next nLoopCt

                ' Run uses the default frmMain instance and blocks until it closes; only then does
                ' the Using dispose the splash.
                Call System.Windows.Forms.Application.Run(frmMain)
            End Using

        Catch ex As ConfigurationException
            ' Reached from any settings access above that raises a ConfigurationException. Only
            ' the message is shown, and Main then returns.
            MessageBox.Show("設定ファイルを読込時にエラーが発生しました。" & vbCrLf & _
                            "設定ファイルを確認してください。", _
                            ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            ' A restart reruns frmMain directly, without repeating any of the startup checks
            ' above. Answering No simply ends Main.
            Call CommonUtil.WriteLog("", "Application.Run")
            ' form.Disposeを行わないのはMainを再開時にアプリケーションリソースが
            ' 配置されているファイルにアクセスできなくなるため
            If MessageBox.Show("予期しない例外が発生しました。" & vbCrLf & _
                                "アプリケーションの再起動処理を行いますか？", _
                                ex.Message, MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Exclamation, _
                                MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Call System.Windows.Forms.Application.Run(frmMain)
            End If
        End Try

    End Sub


    ''' <summary>
    ''' 各種ファイルの削除
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub DeleteSettings()
        ' Records whether the bulk deletion ran; the per-file prompts below are shown only when it
        ' did not.
        Dim allDelete As Boolean = False

        ' On Yes, each of the six settings files that exists is sent to the recycle bin. Only
        ' error dialogs are shown, and a cancel is ignored.
        If MessageBox.Show("削除キー(CTRL+SHIFT)が押下されています" & vbCrLf &
                          "全設定ファイルを削除しますか？", "確認",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question,
                           MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            If File.Exists(SettingsBase(Of SettingsMain).GetSettingFilePath) Then
                My.Computer.FileSystem.DeleteFile(SettingsBase(Of SettingsMain).GetSettingFilePath,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.DoNothing)
            End If
            If File.Exists(SettingsBase(Of SettingsHbVer).GetSettingFilePath) Then
                My.Computer.FileSystem.DeleteFile(SettingsBase(Of SettingsHbVer).GetSettingFilePath,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.DoNothing)
            End If
            If File.Exists(SettingsBase(Of SettingsHb).GetSettingFilePath) Then
                My.Computer.FileSystem.DeleteFile(SettingsBase(Of SettingsHb).GetSettingFilePath,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.DoNothing)
            End If

            If File.Exists(SettingsBase(Of HbMstLastDate).GetSettingFilePath) Then
                My.Computer.FileSystem.DeleteFile(SettingsBase(Of HbMstLastDate).GetSettingFilePath,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.DoNothing)
            End If

            If File.Exists(SettingsBase(Of HbLastSelectData).GetSettingFilePath) Then
                My.Computer.FileSystem.DeleteFile(SettingsBase(Of HbLastSelectData).GetSettingFilePath,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.DoNothing)
            End If

            If File.Exists(SettingsBase(Of SettingsHbUser).GetSettingFilePath) Then
                My.Computer.FileSystem.DeleteFile(SettingsBase(Of SettingsHbUser).GetSettingFilePath,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.DoNothing)
            End If
            allDelete = True
            ' A single log entry covers the whole bulk deletion.
            Call WriteLog("", "設定全削除")
        End If

        '1ファイル消去モード
        If allDelete = False Then
            ' In per-file mode, each of the six files gets its own prompt showing its full path,
            ' with No as the default.
            If MessageBox.Show("アプリケーション設定ファイルを削除しますか？" & vbCrLf &
                               "[" & SettingsBase(Of SettingsMain).GetSettingFilePath & "]", "確認",
                              MessageBoxButtons.YesNo,
                              MessageBoxIcon.Question,
                              MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                If File.Exists(SettingsBase(Of SettingsMain).GetSettingFilePath) Then
                    My.Computer.FileSystem.DeleteFile(SettingsBase(Of SettingsMain).GetSettingFilePath,
                                                      FileIO.UIOption.OnlyErrorDialogs,
                                                      FileIO.RecycleOption.SendToRecycleBin,
                                                      FileIO.UICancelOption.DoNothing)
                End If
                Call WriteLog("", "アプリケーション設定ファイル削除")
            End If

            If MessageBox.Show("販売大臣バージョン情報ファイルを削除しますか？" & vbCrLf &
                               "[" & SettingsBase(Of SettingsHbVer).GetSettingFilePath & "]", "確認",
                              MessageBoxButtons.YesNo,
                              MessageBoxIcon.Question,
                              MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                If File.Exists(SettingsBase(Of SettingsHbVer).GetSettingFilePath) Then
                    My.Computer.FileSystem.DeleteFile(SettingsBase(Of SettingsHbVer).GetSettingFilePath,
                                                      FileIO.UIOption.OnlyErrorDialogs,
                                                      FileIO.RecycleOption.SendToRecycleBin,
                                                      FileIO.UICancelOption.DoNothing)
                End If
                Call WriteLog("", "販売大臣バージョンファイル削除")
            End If

            ' The prompt is the first operand of AndAlso, so it is shown even when the file does
            ' not exist. These combined-condition branches write no log entry.
            If MessageBox.Show("販売大臣情報ファイルを削除しますか？" & vbCrLf &
                               "[" & SettingsBase(Of SettingsHb).GetSettingFilePath & "]", "確認",
                              MessageBoxButtons.YesNo,
                              MessageBoxIcon.Question,
                              MessageBoxDefaultButton.Button2) = DialogResult.Yes AndAlso
            File.Exists(SettingsBase(Of SettingsHb).GetSettingFilePath) Then
                My.Computer.FileSystem.DeleteFile(SettingsBase(Of SettingsHb).GetSettingFilePath,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.DoNothing)
            End If

            If MessageBox.Show("販売大臣会社データ選択ファイルを削除しますか？" & vbCrLf &
                               "[" & SettingsBase(Of HbLastSelectData).GetSettingFilePath & "]", "確認",
                              MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                If File.Exists(SettingsBase(Of HbLastSelectData).GetSettingFilePath) Then
                    My.Computer.FileSystem.DeleteFile(SettingsBase(Of HbLastSelectData).GetSettingFilePath,
                                                      FileIO.UIOption.OnlyErrorDialogs,
                                                      FileIO.RecycleOption.SendToRecycleBin,
                                                      FileIO.UICancelOption.DoNothing)
                End If
                Call WriteLog("", "アプリケーション設定ファイル削除")
            End If

            ' This uses the same combined prompt-then-exists test as above.
            If MessageBox.Show("マスタ取得情報ファイルを削除しますか？" & vbCrLf +
                               "[" & SettingsBase(Of HbMstLastDate).GetSettingFilePath & "]", "確認",
                              MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes AndAlso
            File.Exists(SettingsBase(Of HbMstLastDate).GetSettingFilePath) Then
                My.Computer.FileSystem.DeleteFile(SettingsBase(Of HbMstLastDate).GetSettingFilePath,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.DoNothing)
            End If

            ' This is the same pattern again for the login information file, the last one offered.
            If MessageBox.Show("販売大臣ログイン情報ファイルを削除しますか？" & vbCrLf +
                               "[" & SettingsBase(Of SettingsHbUser).GetSettingFilePath & "]", "確認",
                              MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes AndAlso
            File.Exists(SettingsBase(Of SettingsHbUser).GetSettingFilePath) Then
                My.Computer.FileSystem.DeleteFile(SettingsBase(Of SettingsHbUser).GetSettingFilePath,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.DoNothing)
            End If

        End If
    End Sub

End Class
