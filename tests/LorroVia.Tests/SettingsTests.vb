Imports System.Diagnostics
Imports Common
Imports DatabaseAccess
Imports HbHost
Imports LorroVia

''' <summary>
''' The settings screen (ツール > 環境設定) as MenuUtils.RunSettings opens it from the main window: its
''' pages saved and shown again, and the maintenance buttons of its last page, over the local
''' databases of JetTests and the host's stand-in.
''' </summary>
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets its own databases. The folder
    ''' is joined to names by plain concatenation throughout.
    ''' </summary>
    Private ReadOnly folder As String = JetTests.MakeDatabases()
    ''' <summary>
    ''' This form is the owner window passed to the settings screen and is disposed with the test.
    ''' </summary>
    Private ReadOnly owner As New Form

    Public Sub New()
        Dim st As New SettingsMain
        st.SettingsFolder = folder & "Settings"
        st.DBFolder = folder
        Directory.CreateDirectory(st.SettingsFolder)
        ' The fresh settings object is written into SettingsMain's private static instance field,
        ' so Setting() returns it for this test.
        GetType(SettingsMain).GetField("instance", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, st)
        ' The cached user settings are cleared so that none carry over from another test.
        GetType(SettingsHbUser).GetField("instance", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        ' The connection string is built only after DBFolder points at this test's databases.
        CommonUtil.SetConnectionString()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        owner.Dispose()
        Try
            ' A file still held open can block the delete; the failure is swallowed so Dispose
            ' never throws.
            Directory.Delete(folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>Opens the settings screen and answers it and the boxes it opens with the steps.</summary>
    Private Sub RunSettings(ByVal dialogs As Dialogs)
        ' The Using disposes the dialog steps even when an assertion fails. AssertDone runs only
        ' after RunSettings has returned.
        Using dialogs
            MenuUtils.RunSettings(owner)
            dialogs.AssertDone()
        End Using
    End Sub

    ''' <summary>Clicks a button of the maintenance page (保守), chosen first as in the tree.</summary>
    Private Shared Sub Maintenance(ByVal f As Form, ByVal button As String)
        ' The maintenance page is selected before its button is pressed.
        Dialogs.Find(Of TabControl)(f, "TabControl").SelectedTab = Dialogs.Find(Of TabPage)(f, "pageHosyu")
        Dialogs.Press(f, button)
    End Sub

    Private Function Scalar(ByVal sql As String) As Object
        ' Each query opens its own connection. COUNT(*) comes back as a Long, which is why the
        ' tests compare it with 0L and 1L.
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            Return db.ExecuteScalar(sql)
        End Using
    End Function

    ' What the pages show is saved by OK and shown again the next time.
    <Fact>
    Public Sub PagesAreSavedAndShownAgain()
        RunSettings(New Dialogs().
                    Act("環境設定", Sub(f)
                                       Dialogs.Find(Of TextBox)(f, "txtHtRecv").Text = folder & "Recv"
                                       Dialogs.Find(Of NumericUpDown)(f, "numBackUpDate").Value = 3
                                       Dialogs.Find(Of RadioButton)(f, "rbtnDelete").Checked = True
                                       Dialogs.Find(Of CheckBox)(f, "chkTanto").Checked = False
                                       Dialogs.Find(Of NumericUpDown)(f, "NumSyohinKeta").Value = 6
                                       Dialogs.Find(Of ComboBox)(f, "cmbSyohinKeta").SelectedIndex = 1
                                       Dialogs.Find(Of CheckBox)(f, "chkShowSyoGenka").Checked = True
                                       Dialogs.Find(Of ComboBox)(f, "cmbStartupSelectData").SelectedIndex = 1
                                       Dialogs.Find(Of ComboBox)(f, "cmbUseTank").SelectedIndex = 2
                                       Dialogs.Find(Of CheckBox)(f, "ChkAutoClose").Checked = True
                                       Dialogs.Press(f, "btnOK")
                                   End Sub))
        ' Load rereads the saved file, so the checks below test what OK wrote, not the in-memory
        ' object.
        SettingsMain.Load()
        Dim st As SettingsMain = SettingsMain.Setting()
        ' The saved folder gains a trailing backslash.
        Assert.Equal(folder & "Recv\", st.HtRecvFolder)
        Assert.Equal(3, st.DataDelDate)
        ' Choosing rbtnDelete is saved as DeletePermanently.
        Assert.Equal(FileIO.RecycleOption.DeletePermanently, st.SendToRecycle)
        Assert.False(st.CanGetTantoMst)
        Assert.Equal(6, st.Digit.Syohin)
        ' SelectedIndex 1 of cmbSyohinKeta is saved as DigitMethod.Syohin 1.
        Assert.Equal(1, st.DigitMethod.Syohin)
        Assert.True(st.ShowMstSyoGenka)
        Assert.Equal(1, st.IsStartUpSelectHbData)
        Assert.Equal(2, st.UseTanka)
        Assert.True(st.iWinClose)

        Dim shown As New List(Of Object)
        RunSettings(New Dialogs().
                    Act("環境設定", Sub(f)
                                       shown.Add(Dialogs.Find(Of TextBox)(f, "txtHtRecv").Text)
                                       shown.Add(Dialogs.Find(Of NumericUpDown)(f, "numBackUpDate").Value)
                                       shown.Add(Dialogs.Find(Of RadioButton)(f, "rbtnDelete").Checked)
                                       shown.Add(Dialogs.Find(Of CheckBox)(f, "chkTanto").Checked)
                                       shown.Add(Dialogs.Find(Of ComboBox)(f, "cmbSyohinKeta").SelectedIndex)
                                       shown.Add(Dialogs.Find(Of CheckBox)(f, "chkShowSyoGenka").Checked)
                                       shown.Add(Dialogs.Find(Of ComboBox)(f, "cmbUseTank").SelectedIndex)
                                       shown.Add(Dialogs.Find(Of CheckBox)(f, "ChkAutoClose").Checked)
                                       Dialogs.Press(f, "btnCancel")
                                   End Sub))
        ' NumericUpDown.Value is Decimal, hence 3D, while SelectedIndex is Integer.
        Assert.Equal(New Object() {folder & "Recv\", 3D, True, False, 1, True, 2, True}, shown.ToArray())
    End Sub

    ' ゴミ箱に移動する chosen after 削除する was saved is saved in its turn, and the second
    ' register master folder that was saved is saved empty once its box is cleared.
    <Fact>
    Public Sub RecycleBinChoiceIsSaved()
        ' The saved state starts as permanent deletion with a second register folder set, so both
        ' changes below are visible.
        SettingsMain.Setting().SendToRecycle = FileIO.RecycleOption.DeletePermanently
        SettingsMain.Setting().PosCsvMasterFolder2 = folder & "Pos2\"
        RunSettings(New Dialogs().
                    Act("環境設定", Sub(f)
                                       Dialogs.Find(Of RadioButton)(f, "rbtnTrash").Checked = True
                                       Dialogs.Find(Of TextBox)(f, "txtRegiTextMaster2").Text = ""
                                       Dialogs.Press(f, "btnOK")
                                   End Sub))
        SettingsMain.Load()
        Assert.Equal(FileIO.RecycleOption.SendToRecycleBin, SettingsMain.Setting().SendToRecycle)
        ' A cleared box is saved as an empty string, with no backslash appended.
        Assert.Equal("", SettingsMain.Setting().PosCsvMasterFolder2)
    End Sub

    ' A user and password given for the start are checked with the host first; a wrong
    ' password is refused and nothing is saved, the right one is kept encrypted.
    <Fact>
    Public Sub HostLoginIsCheckedBeforeItIsSaved()
        HostSetup.Install(folder & "Host", "admin", "secret")
        Dim typePassword As Action(Of Form, String) =
            Sub(f, password)
                ' Index 2 of cmbHbLogin is the choice saved as LoginProcess.SpecifyUser, as
                ' checked at the end.
                Dialogs.Find(Of ComboBox)(f, "cmbHbLogin").SelectedIndex = 2
                Dialogs.Find(Of TextBox)(f, "txtHbUserName").Text = "admin"
                Dialogs.Find(Of TextBox)(f, "txtHbPassword").Text = password
                Dialogs.Press(f, "btnOK")
            End Sub
        ' With the wrong password, the 認証エラー box is answered and the settings screen stays open
        ' until it is cancelled.
        RunSettings(New Dialogs().
                    Act("環境設定", Sub(f) typePassword(f, "wrong")).
                    Click("認証エラー", "OK").
                    Act("環境設定", Sub(f) Dialogs.Press(f, "btnCancel")))
        ' After the refusal no user settings file exists.
        Assert.False(File.Exists(SettingsBase(Of SettingsHbUser).GetSettingFilePath()))

        RunSettings(New Dialogs().Act("環境設定", Sub(f) typePassword(f, "secret")))

        Dim saved As String = File.ReadAllText(SettingsBase(Of SettingsHbUser).GetSettingFilePath())
        ' The password never appears as plain text in the file, yet decrypting the saved value
        ' with PasswordKey gives it back.
        Assert.DoesNotContain("secret", saved)
        SettingsHbUser.Load()
        Assert.Equal("secret", CommonUtil.DecryptString(SettingsHbUser.Setting().HbLoginPassword, CommonValue.PasswordKey))
        SettingsMain.Load()
        Assert.Equal(SettingsMain.LoginProcess.SpecifyUser, SettingsMain.Setting().HbLogin)
    End Sub

    ' The host's transfer process is ended.
    <Fact>
    Public Sub HbOddsProcessIsKilled()
        Dim exe As String = folder & "HBODDS"
        ' A copy of /bin/sleep named HBODDS gives a running process with that name. It would
        ' otherwise last 60 seconds.
        File.Copy("/bin/sleep", exe)
        Using p As Process = Process.Start(exe, "60")
            RunSettings(New Dialogs().
                        Act("環境設定", Sub(f) Maintenance(f, "btnHbOddsKill")).
                        Click("注意!!", "OK").
                        Click("HBODDSプロセス終了", "OK").
                        Act("環境設定", Sub(f) Dialogs.Press(f, "btnCancel")))
            ' WaitForExit returns True only if the process ended within 5 seconds, that is, if it
            ' was killed.
            Assert.True(p.WaitForExit(5000))
        End Using
    End Sub

    ' The links of LINK.dat are made again to the four databases.
    <Fact>
    Public Sub LinkedTablesAreMadeAgain()
        Using db As New JetDbAccess(folder & "LINK.dat")
            ' Every linked table is removed first, so the check below shows that they were made
            ' again.
            db.DeleteTable(db.GetTableName())
            Assert.Empty(db.GetTableName())
        End Using
        RunSettings(New Dialogs().
                    Act("環境設定", Sub(f) Maintenance(f, "btnLinkedTable")).
                    Click("確認", "Yes").
                    Click("リンクテーブル再作成", "OK").
                    Act("環境設定", Sub(f) Dialogs.Press(f, "btnCancel")))

        Using db As New JetDbAccess(folder & "LINK.dat")
            Assert.Contains("MST_TANTO", db.GetTableName())
            Assert.Contains("TBL_LOG", db.GetTableName())
        End Using
        ' This query runs through the recreated MST_TANTO link.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM MST_TANTO"))
    End Sub

    ' The data of the TBL, MST, TMP and t_ tables is deleted.
    <Fact>
    Public Sub DataIsDeleted()
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            ' A row is inserted so that the deletion can be seen afterwards.
            db.Execute("INSERT INTO MST_TANTO(コード, 名称) VALUES('7', '佐藤')")
        End Using
        RunSettings(New Dialogs().
                    Act("環境設定", Sub(f) Maintenance(f, "btnDelData")).
                    Click("確認", "Yes").
                    Click("データ初期化", "OK").
                    Act("環境設定", Sub(f) Dialogs.Press(f, "btnCancel")))

        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM MST_TANTO"))
    End Sub

    ' A missing database is copied again from EmptyData; the others keep their data.
    <Fact>
    Public Sub MissingDatabaseIsCopiedAgain()
        SettingsMain.Setting().AppPath = folder & "App" & Path.DirectorySeparatorChar
        Dim emptyData As String = SettingsMain.Setting().AppPath & "EmptyData" & Path.DirectorySeparatorChar
        Directory.CreateDirectory(emptyData)
        ' The copy in EmptyData holds a single table, TMP_NEW, so a recreated TMP.dat can be
        ' recognised.
        JetTests.Sqlite3(emptyData & "TMP.dat", "CREATE TABLE TMP_NEW(a TEXT)")
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            db.Execute("INSERT INTO MST_TANTO(コード, 名称) VALUES('7', '佐藤')")
        End Using
        File.Delete(folder & "TMP.dat")
        RunSettings(New Dialogs().
                    Act("環境設定", Sub(f) Maintenance(f, "btnDbEdit")).
                    Click("確認", "Yes").
                    Click("データベース更新", "OK").
                    Act("環境設定", Sub(f) Dialogs.Press(f, "btnCancel")))

        Using db As New JetDbAccess(folder & "TMP.dat")
            ' The restored TMP.dat holds only TMP_NEW, so it was copied from EmptyData.
            Assert.Equal({"TMP_NEW"}, db.GetTableName().ToArray())
        End Using
        ' The inserted row survives, so the databases that existed were left alone.
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM MST_TANTO"))
    End Sub

    ' The rows of a named table are shown in a window of their own.
    <Fact>
    Public Sub NamedTableIsShown()
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            db.Execute("INSERT INTO MST_TANTO(コード, 名称) VALUES('7', '佐藤')")
        End Using
        Dim names As New List(Of String)
        RunSettings(New Dialogs().
                    Act("環境設定", Sub(f)
                                       Dialogs.Find(Of TextBox)(f, "txtTableName").Text = "MST_TANTO"
                                       Maintenance(f, "btnShowData")
                                   End Sub).
                    Click("確認", "Yes").
                    Act("", Sub(f)
                               Dim grid As DataGridView = f.Controls.OfType(Of DataGridView)().Single()
                               ' The grid's new-row placeholder is left out of the collected
                               ' names.
                               names.AddRange(grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("名称").Value)))
                               f.Close()
                           End Sub).
                    Act("環境設定", Sub(f) Dialogs.Press(f, "btnCancel")))

        Assert.Equal({"佐藤"}, names.ToArray())
    End Sub

    ' The handy terminal is searched for from the maintenance page; the controls come back
    ' with the answer, found or not.
    <Theory>
    <InlineData(True, "ハンディ端末が見つかりました。")>
    <InlineData(False, "指定した通信ユニット・無線端末が見つかりません(-315)")>
    Public Sub HandyTerminalIsSearchedFor(ByVal present As Boolean, ByVal answer As String)
        Dim terminal As String = folder & "Terminal"
        If present Then Directory.CreateDirectory(terminal)
        ' The variable points at a folder that is created only when present is True. It is reset
        ' in Finally so later tests do not see it.
        Environment.SetEnvironmentVariable("COMMLIB_TERMINAL", terminal)
        Dim texts As New List(Of Object)
        Dim enabledAgain As Boolean
        Try
            RunSettings(New Dialogs().
                        Act("環境設定", Sub(f) Maintenance(f, "btnPortSearch")).
                        Click("検索", "OK").
                        Act("検索", Sub(f)
                                      ' The message box's own text, wherever the box keeps it.
                                      texts.AddRange(f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                                     Where(Function(fi) fi.FieldType Is GetType(String)).Select(Function(fi) fi.GetValue(f)))
                                      Dialogs.Press(f, "OK")
                                  End Sub).
                        Act("環境設定", Sub(f)
                                           ' After the search both must hold: OK is enabled again,
                                           ' and the sending-and-receiving flag is cleared.
                                           enabledAgain = Dialogs.Find(Of Button)(f, "btnOK").Enabled AndAlso Not CommonValue.IsHandySendingAndReceiving
                                           Dialogs.Press(f, "btnCancel")
                                       End Sub))
        Finally
            Environment.SetEnvironmentVariable("COMMLIB_TERMINAL", Nothing)
        End Try

        Assert.Contains(answer, texts)
        Assert.True(enabledAgain)
    End Sub

End Class
