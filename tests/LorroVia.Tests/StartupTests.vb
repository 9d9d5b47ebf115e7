Imports System.Reflection
Imports Common
Imports DatabaseAccess
Imports HbHost
Imports LorroVia

''' <summary>
''' The start of the program (StartProgram.Main) as a user goes through it, with the host's stand-in
''' installed in a new folder and the program's folders under another: every window the start opens
''' is answered in turn by a Dialogs script.
''' </summary>
Public Class StartupTests
    Implements IDisposable

    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "LorroViaStart", Guid.NewGuid().ToString("N")) & "\"
    Private ReadOnly dataPath As String

    Public Sub New()
        dataPath = HostSetup.Install(root & "Host", "admin", "admin")
        Dim st As New SettingsMain
        st.SettingsFolder = root & "Settings"
        st.DBFolder = root & "Data\"
        st.BkFolder = root & "Bk\"
        st.TempFolder = root & "Temp\"
        st.OutPutFolder = root & "Output\"
        st.HtRecvFolder = root & "HT\HTRecv\"
        st.HtSendFolder = root & "HT\HTSend\"
        st.HtBkFolder = root & "HT\HTRecv\BK\"
        st.PosDataOutPutFolder = root & "PosData\"
        st.PosDataBkFolder = root & "Bk\PosData\"
        st.PosCsvMasterFolder1 = root & "PosCsv\"
        ' The program's own folder, where the build put the empty databases (EmptyData).
        Dim repo As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(repo, "004_LorroVia"))
            repo = Path.GetDirectoryName(repo.TrimEnd(Path.DirectorySeparatorChar))
        End While
        st.AppPath = Path.Combine(repo, "004_LorroVia", "src", "bin", "Debug", "net48") & "\"
        SetInstance(Of SettingsMain)(st)
        For Each t As Type In {GetType(SettingsHb), GetType(SettingsHbVer), GetType(SettingsHbUser), GetType(HbLastSelectData), GetType(HbMstLastDate)}
            t.GetField("instance", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Next
        CommonValue.HbLoginUserNameTmp = ""
        CommonValue.HbLoginUserPasswordTmp = ""
        Directory.CreateDirectory(st.SettingsFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(root.TrimEnd("\"c), True)
        Catch
        End Try
    End Sub

    Private Shared Sub SetInstance(Of T)(ByVal value As T)
        GetType(T).GetField("instance", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, value)
    End Sub

    Private Shared Function Exists(Of T As {SettingsBase(Of T), New})() As Boolean
        Return File.Exists(SettingsBase(Of T).GetSettingFilePath())
    End Function

    ''' <summary>
    ''' Settings as the settings screen saves them, pointing at the host's company data as a start
    ''' that chose it before, so the start connects without the host's selection dialog.
    ''' </summary>
    Private Sub SaveSettings()
        SettingsMain.Save()
        SettingsHb.Setting().DataPath = dataPath
        SettingsHb.Save()
    End Sub

    ''' <summary>The local databases, through the LINK.dat connection the program uses.</summary>
    Private Function Scalar(ByVal sql As String) As Object
        CommonUtil.SetConnectionString()
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            Return db.ExecuteScalar(sql)
        End Using
    End Function

    Private Shared Sub RunMain(ByVal dialogs As Dialogs)
        ' The single-instance mutex of an earlier start in this process is closed first, as the
        ' end of that process would.
        GC.Collect()
        Dim finalizers As New Threading.Thread(AddressOf GC.WaitForPendingFinalizers)
        finalizers.Start()
        finalizers.Join(3000)
        Using dialogs
            StartProgram.Main(New String() {})
            dialogs.AssertDone()
        End Using
    End Sub

    ''' <summary>
    ''' The steps of a start whose settings exist but whose databases and host settings do not:
    ''' each empty database is copied, the host's data is new to it, the version is picked and the
    ''' links are made again without clearing the data.
    ''' </summary>
    Private Shared Function FirstStartSteps(ByVal dialogs As Dialogs, Optional ByVal login As Action(Of Form) = Nothing) As Dialogs
        dialogs.Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK")
        If login IsNot Nothing Then dialogs.Act("販売大臣ログイン情報入力", login)
        Return dialogs.
            Click("情報", "OK").
            Act("販売大臣のバージョンを選択して下さい", Sub(f)
                                                    Dialogs.Find(Of ListBox)(f, "listDaijinVer").SelectedItem = HostSetup.VersionKey
                                                    Dialogs.Press(f, "btnOK")
                                                End Sub).
            Click("確認", "Yes").
            Click("確認", "No")
    End Function

    ''' <summary>
    ''' The main window of a running start closed through its menu, answering the backup prompt.
    ''' </summary>
    Private Shared Sub CloseMain(ByVal dialogs As Dialogs, ByVal backup As String)
        dialogs.Act("通信事務次官テスト", Sub(f) Application.OpenForms.OfType(Of frmMain)().Single().AppClose()).
            Click("確認", backup)
    End Sub

    ' The first start opens the settings screen; OK saves the settings and the start ends.
    <Fact>
    Public Sub FirstRunSavesTheSettingsScreenAndEnds()
        RunMain(New Dialogs().
                Click("設定ファイル読込エラー", "OK").
                Act("環境設定", Sub(f)
                                  Dialogs.Find(Of TextBox)(f, "txtDbFolder").Text = root & "MyData"
                                  Dialogs.Press(f, "btnOK")
                              End Sub))

        Assert.True(Exists(Of SettingsMain)())
        SettingsMain.Load()
        Assert.Equal(root & "MyData\", SettingsMain.Setting().DBFolder)
        Assert.False(Directory.Exists(root & "MyData"))
    End Sub

    ' The databases are copied and linked, the host is connected as the last user
    ' and its version, settings and company are taken in; the start reaches the main window.
    <Fact>
    Public Sub StartCopiesTheDatabasesAndTakesInTheHost()
        SaveSettings()
        Dim dialogs As Dialogs = FirstStartSteps(New Dialogs())
        CloseMain(dialogs, "No")
        RunMain(dialogs)

        For Each name As String In {"MST", "DATA", "LINK", "LOG", "TMP"}
            Assert.True(File.Exists(root & "Data\" & name & ".dat"), name)
        Next
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM TBL_LOG WHERE 操作='システム起動'"))
        Assert.True(Exists(Of SettingsHbVer)() AndAlso Exists(Of HbMstLastDate)())
        SettingsHbVer.Load()
        ' The version of the host's program file (1.6): its major part and the first digit of its minor part.
        Assert.Equal(16, SettingsHbVer.Setting().HbVersion)
        HbLastSelectData.Load()
        Assert.Equal(dataPath, HbLastSelectData.Setting().DataPath)
        Assert.Equal("0001", HbInfo.CompanyCode)
        Assert.Equal("001", HbInfo.DataCode)
        Assert.Equal("HB0001_001", HbInfo.HbDatabaseName)
        Assert.Equal(Environment.UserName, HbInfo.UserName)
    End Sub

    ''' <summary>
    ''' A start through to the main window with the databases, the links and the host settings made;
    ''' the window is closed without a backup.
    ''' </summary>
    Private Sub FirstStart()
        SaveSettings()
        Dim dialogs As Dialogs = FirstStartSteps(New Dialogs())
        CloseMain(dialogs, "No")
        RunMain(dialogs)
    End Sub

    ''' <summary>The running main window, for steps that act on it.</summary>
    Private Shared Function Main() As frmMain
        Return Application.OpenForms.OfType(Of frmMain)().Single()
    End Function

    ''' <summary>A member the designer keeps Friend (a menu item, a label), read by its name.</summary>
    Private Shared Function Member(Of T)(ByVal f As Object, ByVal name As String) As T
        Return CType(f.GetType().GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    ' Ctrl+Shift at the start asks to delete every settings file; Yes deletes the six.
    <Fact>
    Public Sub DeleteSettingsRemovesEverySettingsFile()
        FirstStart()
        SettingsHbUser.Save()
        Assert.True(Exists(Of SettingsHbUser)() AndAlso Exists(Of HbLastSelectData)())

        Using dialogs As Dialogs = New Dialogs().Click("確認", "Yes")
            GetType(StartProgram).GetMethod("DeleteSettings", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
            dialogs.AssertDone()
        End Using

        Assert.False(Exists(Of SettingsMain)() OrElse Exists(Of SettingsHbVer)() OrElse Exists(Of SettingsHb)() OrElse
                     Exists(Of HbMstLastDate)() OrElse Exists(Of HbLastSelectData)() OrElse Exists(Of SettingsHbUser)())
    End Sub

    ' The login asked for at the start (InputUser) is given to the host.
    <Fact>
    Public Sub StartLogsInWithTheUserTyped()
        SettingsMain.Setting().HbLogin = SettingsMain.LoginProcess.InputUser
        SaveSettings()
        Dim dialogs As Dialogs = FirstStartSteps(New Dialogs(), Sub(f)
                                                                  Dialogs.Find(Of TextBox)(f, "txtUserName").Text = "admin"
                                                                  Dialogs.Find(Of TextBox)(f, "txtPassword").Text = "admin"
                                                                  Dialogs.Press(f, "btnOk")
                                                              End Sub)
        CloseMain(dialogs, "No")
        RunMain(dialogs)

        Assert.Equal("admin", HbInfo.UserName)
    End Sub

    ' A wrong password typed at the start is refused by the host and the start ends there.
    <Fact>
    Public Sub WrongPasswordEndsTheStart()
        SettingsMain.Setting().HbLogin = SettingsMain.LoginProcess.InputUser
        SaveSettings()
        RunMain(New Dialogs().
                Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK").
                Act("販売大臣ログイン情報入力", Sub(f)
                                               Dialogs.Find(Of TextBox)(f, "txtUserName").Text = "admin"
                                               Dialogs.Find(Of TextBox)(f, "txtPassword").Text = "wrong"
                                               Dialogs.Press(f, "btnOk")
                                           End Sub).
                Click("接続エラー", "No").
                Click("認証エラー", "OK"))

        Assert.False(Exists(Of HbLastSelectData)())
    End Sub

    ' A later start makes the folders, keeps the newest backups and deletes the log of
    ' three years ago and older.
    <Fact>
    Public Sub StartPrunesOldBackupsAndLogs()
        FirstStart()
        SettingsMain.Setting().DataDelDate = 2
        SettingsMain.Setting().SendToRecycle = FileIO.RecycleOption.DeletePermanently
        SettingsMain.Save()
        Directory.Delete(root & "HT", True)
        For Each name As String In {"_DB20200101_000000.zip", "_DB20210101_000000.ZIP", "_DB20220101_000000.zip", "keep.zip"}
            File.WriteAllText(root & "Bk\" & name, "")
        Next
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            db.Execute("INSERT INTO TBL_LOG(日付, 操作) VALUES(#" & Today.AddYears(-3).AddHours(10) & "#, 'a')")
            db.Execute("INSERT INTO TBL_LOG(日付, 操作) VALUES(#" & Today.AddYears(-3).AddDays(-1) & "#, 'b')")
            db.Execute("INSERT INTO TBL_LOG(日付, 操作) VALUES(#" & Today.AddYears(-3).AddDays(1) & "#, 'c')")
        End Using

        Dim dialogs As New Dialogs()
        CloseMain(dialogs, "No")
        RunMain(dialogs)

        Assert.Equal({"_DB20210101_000000.ZIP", "_DB20220101_000000.zip", "keep.zip"},
                     Directory.GetFiles(root & "Bk").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray())
        Assert.Equal("c", Scalar("SELECT MIN(操作) FROM TBL_LOG WHERE 操作 IN ('a', 'b', 'c')"))
        Assert.True(Directory.Exists(SettingsMain.Setting().HtBkFolder))
    End Sub

    ' The main window fetches the masters the host changed and reports it on the status bar.
    <Fact>
    Public Sub MainWindowFetchesChangedMasters()
        FirstStart()
        Dim host As HBODDSLib.Application = New HBODDSLib.ApplicationClass()
        host.lUseCurrentUserLogin = 1
        host.SetCurrentData(dataPath)
        Dim sho As HBSHOLib.Shohin = host.Sho
        sho.ClearBuffer()
        sho.strCode = "000123"
        sho.strNm1 = "りんご"
        sho.AddNew()

        Dim status As String = Nothing
        RunMain(New Dialogs().
                Act("通信事務次官テスト", Sub(f)
                                           status = Main().StatusMessage
                                           Main().AppClose()
                                       End Sub).
                Click("確認", "No"))

        Assert.Equal("りんご", Scalar("SELECT 名称1 FROM MST_SYOHIN WHERE 商品コード='000123'"))
        Assert.Equal("取込処理が終了しました。", status)
    End Sub

    ' The main window goes to the tray with the line windows open, and the tray's
    ' menu brings it back with the main menu inside it.
    <Fact>
    Public Sub MainWindowGoesToTheTrayAndComesBack()
        FirstStart()
        Dim hidden, shownAgain As Boolean
        Dim menuState As FormWindowState
        RunMain(New Dialogs().
                Act("通信事務次官テスト", Sub(f)
                                           hidden = Not Main().Visible AndAlso Application.OpenForms.OfType(Of FormLineStatus)().Any()
                                           Member(Of ToolStripMenuItem)(Main(), "MenuItemMainMenuView").PerformClick()
                                           shownAgain = Main().Visible
                                           menuState = frmMenu.GetInstance().WindowState
                                           Main().AppClose()
                                       End Sub).
                Click("確認", "No"))

        Assert.True(hidden)
        Assert.True(shownAgain)
        Assert.Equal(FormWindowState.Maximized, menuState)
    End Sub

    ' Exit from the tray's menu, cancelled in the closing prompt, leaves the tray icon shown.
    <Fact>
    Public Sub CancelledExitFromTheTrayKeepsTheTrayIcon()
        FirstStart()
        Dim trayShown As Boolean
        RunMain(New Dialogs().
                Act("通信事務次官テスト", Sub(f)
                                           Member(Of ToolStripMenuItem)(Main(), "MenuItemExit").PerformClick()
                                           trayShown = Member(Of NotifyIcon)(Main(), "NotifyIcon1").Visible
                                           Main().AppClose()
                                       End Sub).
                Click("確認", "Cancel").
                Click("確認", "No"))

        Assert.True(trayShown)
    End Sub

    ' Leaving with Yes compacts the databases and zips them into the backup folder.
    <Fact>
    Public Sub ExitWithBackupZipsTheDatabases()
        FirstStart()
        Dim dialogs As New Dialogs()
        CloseMain(dialogs, "Yes")
        RunMain(dialogs)

        Dim zip As String = Directory.GetFiles(root & "Bk", "_DB*").Single()
        Using z As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zip)
            Assert.Equal({"DATA.dat", "LINK.dat", "LOG.dat", "MST.dat", "TMP.dat"}, z.EntryFileNames.OrderBy(Function(n) n).ToArray())
        End Using
    End Sub

    ' The version box shows the host's company; the operator change takes a code
    ' of the host's staff and shows the name on the status bar.
    <Fact>
    Public Sub VersionBoxAndOperatorChange()
        Dim company As New CompanyDb(dataPath)
        company.Exec("UPDATE SYSKAN SET SMC = @p0", "テスト商店")
        company.Exec("INSERT INTO TANTOU(CODE, NAME, DATETIME2) VALUES(7, '佐藤', @p0)", Now)
        FirstStart()

        Dim shownCompany As String = Nothing
        Dim operatorName As String = Nothing
        RunMain(New Dialogs().
                Act("通信事務次官テスト", Sub(f)
                                           MenuUtils.RunVersion(Main())
                                           MenuUtils.RunManagerChange(Main())
                                           operatorName = Main().StatusManagerName
                                           Main().AppClose()
                                       End Sub).
                Act("バージョン情報", Sub(f)
                                       shownCompany = Dialogs.Find(Of Label)(f, "lblCompanyName").Text
                                       f.Close()
                                   End Sub).
                Act("担当者コードを入力して下さい。", Sub(f)
                                                     Dialogs.Find(Of TextBox)(f, "txtTantoCode").Text = "7"
                                                     Dialogs.Press(f, "btnOK")
                                                 End Sub).
                Click("確認", "No"))

        Assert.Equal("テスト商店", shownCompany)
        Assert.Equal("担当者:佐藤", operatorName)
        SettingsMain.Load()
        Assert.Equal(7, SettingsMain.Setting().InputManagerCode)
    End Sub

    ' Cancel in the host's version box ends the start without a version saved.
    <Fact>
    Public Sub CancelInTheVersionBoxEndsTheStart()
        SaveSettings()
        RunMain(New Dialogs().
                Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK").
                Click("情報", "OK").
                Click("販売大臣のバージョンを選択して下さい", "btnCancel").
                Click("", "OK"))

        Assert.False(Exists(Of SettingsHbVer)())
    End Sub

    ' With no host install in the registry, the start asks whether to skip the error; No ends it
    ' without a version saved.
    <Fact>
    Public Sub NoInstallAsksToSkipAndNoEndsTheStart()
        SaveSettings()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\TALREZA\" & HostSetup.VersionKey)
        RunMain(New Dialogs().
                Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK").
                Click("販売大臣情報取得エラー", "Yes").
                Click("情報", "OK").
                Click("情報取得エラー", "No"))

        Assert.False(Exists(Of SettingsHbVer)())
    End Sub

End Class

''' <summary>
''' Answers the program's windows in order, as a user would: each step waits for a window with the
''' given caption and clicks one of its buttons or acts on it. A window that does not come within
''' the time is a failure, and every window is then closed so the program's loop ends.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private ReadOnly steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly started As Date = Now
    Private WithEvents timer As New Timer With {.Interval = 100}
    Private failure As String
    Private busy As Boolean

    Public Sub New()
        timer.Start()
    End Sub

    Public Function Act(ByVal caption As String, ByVal action As Action(Of Form)) As Dialogs
        steps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(caption, action))
        Return Me
    End Function

    ''' <summary>Clicks the button with this text (a message box's Yes, No, OK) or this name.</summary>
    Public Function Click(ByVal caption As String, ByVal button As String) As Dialogs
        Return Act(caption, Sub(f) Press(f, button))
    End Function

    ''' <summary>A control of the window by its name.</summary>
    Public Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Public Shared Sub Press(ByVal f As Form, ByVal button As String)
        Dim found As Button = CommonUtil.GetAllControls(f).OfType(Of Button)().
            FirstOrDefault(Function(b) b.Name = button OrElse b.Text.Replace("&", "") = button)
        If found Is Nothing Then Throw New InvalidOperationException("no button " & button & " in " & f.Text)
        found.PerformClick()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        If busy Then Return
        If failure Is Nothing AndAlso steps.Count > 0 AndAlso (Now - started).TotalSeconds > 30 Then
            failure = "no window """ & steps.Peek().Key & """; open: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) """" & f.Text & """"))
            steps.Clear()
        End If
        If steps.Count = 0 Then
            If failure Is Nothing Then Return
            ' After a failure every window is closed until the program's start ends.
            For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToArray()
                f.DialogResult = DialogResult.Cancel
                f.Close()
            Next
            Application.Exit()
            Return
        End If
        Dim target As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Text = steps.Peek().Key)
        If target Is Nothing Then Return
        Dim stepAction As Action(Of Form) = steps.Dequeue().Value
        busy = True
        ' Run from the window's own loop, so a window the action opens is answered by later ticks.
        target.BeginInvoke(New MethodInvoker(Sub()
                                                 busy = False
                                                 Try
                                                     stepAction(target)
                                                 Catch ex As Exception
                                                     If failure Is Nothing Then failure = ex.ToString()
                                                     steps.Clear()
                                                 End Try
                                             End Sub))
    End Sub

    Public Sub AssertDone()
        Assert.True(failure Is Nothing, failure)
        Assert.True(steps.Count = 0, "steps left, the next: " & If(steps.Count > 0, steps.Peek().Key, ""))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

End Class
