Imports System.Reflection
Imports Common
Imports HbHost
Imports LorroVia

''' <summary>
''' The main menu as the program shows it in frmMain: every submenu and the screen behind each of
''' its entries, by numpad key and by mouse, and F12 back to the main menu.
''' </summary>
Public Class MenuTests

    ''' <summary>
    ''' Each row gives the main-menu key, the submenu key and the type name of the screen that key
    ''' must bring up. Press parses the two keys as Keys members. The name is compared with the
    ''' runtime type name of an MDI child or a modal dialog, so it must match the class name
    ''' exactly.
    ''' </summary>
    Private Shared ReadOnly Entries As String()() = {
        New String() {"NumPad5", "NumPad1", "frmInputJyucyuu"},
        New String() {"NumPad5", "NumPad2", "frmInputUriage"},
        New String() {"NumPad5", "NumPad3", "frmInputHatcyuu"},
        New String() {"NumPad5", "NumPad4", "frmInputShiire"},
        New String() {"NumPad5", "NumPad5", "frmInputItaku"},
        New String() {"NumPad5", "NumPad6", "frmSelectDaijinHatcyuu"},
        New String() {"NumPad5", "NumPad7", "frmSelectDaijinShiire"},
        New String() {"NumPad8", "NumPad1", "frmInputJyucyuuList"},
        New String() {"NumPad8", "NumPad2", "frmInputJyucyuuMeiList"},
        New String() {"NumPad8", "NumPad3", "frmInputUriageList"},
        New String() {"NumPad8", "NumPad4", "frmInputUriageMeiList"},
        New String() {"NumPad8", "NumPad5", "frmInputItakuList"},
        New String() {"NumPad8", "NumPad6", "frmInputHatcyuuList"},
        New String() {"NumPad8", "NumPad7", "frmInputHatcyuuMeiList"},
        New String() {"NumPad8", "NumPad8", "frmInputShiireList"},
        New String() {"NumPad8", "NumPad9", "frmInputShiireMeiList"},
        New String() {"NumPad8", "NumPad0", "frmItakuMeiList"},
        New String() {"NumPad9", "NumPad1", "frmHandyRecvSend"},
        New String() {"NumPad9", "NumPad2", "frmHandyData"},
        New String() {"NumPad9", "NumPad3", "frmHandyDataToHb"},
        New String() {"NumPad9", "NumPad4", "frmRegiImport"},
        New String() {"NumPad0", "NumPad1", "F_Barcode"},
        New String() {"NumPad0", "NumPad2", "frmSyohinInfo"},
        New String() {"NumPad0", "NumPad3", "F_BarCodePrt3"},
        New String() {"NumPad0", "NumPad4", "F_BarCodePrt5"}}

    <Fact>
    Public Sub EverySubmenuEntryOpensItsScreen()
        ' A GUID folder under the temp path keeps the settings and host data of one run apart from
        ' any other run.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "LorroViaTests", Guid.NewGuid().ToString())
        SettingsHb.Setting().DataPath = HostSetup.Install(Path.Combine(folder, "host"), "admin", "secret")
        ' The folder is given with a trailing separator because the folder settings are joined to
        ' file names by plain concatenation, as PosDbFolder & "PcSys.dat" shows below.
        SettingsMain.Setting().SettingsFolder = folder & Path.DirectorySeparatorChar
        SettingsMain.Setting().DBFolder = JetTests.MakeDatabases()
        SettingsMain.Setting().PosDbFolder = HandyPosTests.MakeRegister(SettingsMain.Setting().DBFolder)
        JetTests.Sqlite3(SettingsMain.Setting().PosDbFolder & "PcSys.dat", "INSERT INTO T_システム日付 VALUES('2026-12-10 21:05:00', 1, 1)")
        ' The connection string is built from the folders set above, so it must come after them.
        CommonUtil.SetConnectionString()
        ' These must be the same user name and password that HostSetup.Install was given above.
        CommonValue.HbLoginUserNameTmp = "admin"
        CommonValue.HbLoginUserPasswordTmp = "secret"

        ' The program's own frmMain (its default instance, as StartProgram runs it) hosts the menu.
        Dim forms As Object = GetType(frmMain).Assembly.GetType("LorroVia.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        ' My.Forms hands out one default frmMain per thread, so the test drives the same window
        ' object the program itself would show.
        Dim main As frmMain = CType(forms.GetType().GetProperty("frmMain").GetValue(forms), frmMain)
        main.Show()
        ' DoEvents lets the window's load and show handlers run before the menu is looked up.
        Application.DoEvents()
        ' The host's titles and settings, as StartProgram takes them before the main window opens.
        Using odds As New HbOdds
            ' Connect comes before GetHbSettings, which reads the host's settings over that
            ' connection; the Using block closes it afterwards.
            odds.Connect(False)
            odds.GetHbSettings()
        End Using
        Dim menu As frmMenu = frmMenu.GetInstance()
        ' Find searches child controls recursively; indexing (0) throws if no lblTitle exists.
        Dim title As Control = menu.Controls.Find("lblTitle", True)(0)
        ' The label sheets open as dialogs: a timer notes and closes whatever dialog is open.
        Dim dialogShown As String = Nothing
        ' The tick runs on the UI thread, and a modal dialog's message loop keeps pumping while
        ' Press waits inside ShowDialog. This lets the timer record and close a dialog that would
        ' otherwise block the test.
        Dim closer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler closer.Tick, Sub()
                                    ' ToList takes a snapshot, because closing a form changes
                                    ' Application.OpenForms during the loop.
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                        dialogShown = f.GetType().Name
                                        f.Close()
                                    Next
                                End Sub
        Try
            For Each entry As String() In Entries
                Press(menu, entry(0))
                ' Leaving the main-menu title after the first key shows that a submenu replaced
                ' the main menu.
                Assert.NotEqual("メインメニュー", title.Text)
                Press(menu, entry(1))
                Dim opened As Form = main.MdiChildren.FirstOrDefault(Function(f) f.GetType().Name = entry(2))
                ' A screen counts as opened if it is either a new MDI child of frmMain or the last
                ' dialog the timer recorded.
                Assert.True(opened IsNot Nothing OrElse dialogShown = entry(2), entry(2) & " did not open")
                ' Disposing the child closes it before F12, so each entry is checked with only its
                ' own screen open.
                If opened IsNot Nothing Then opened.Dispose()
                Press(menu, "F12")
                Assert.Equal("メインメニュー", title.Text)
            Next

            ' The blank main-menu buttons now open the submenus by mouse too.
            Dim clicked As MethodInfo = GetType(frmMenu).GetMethod("MenuBotton_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Each pair is a blank main-menu button name and the title its submenu must show.
            For Each pair As String() In {New String() {"btnMenu5", "伝票入力"}, New String() {"btnMenu8", "入力伝票一覧"}, New String() {"btnMenu9", "ハンディ・レジ"}, New String() {"btnMenu10", "印刷"}}
                ' The private click handler is invoked with the button as sender and a single left
                ' click at (5, 5).
                clicked.Invoke(menu, New Object() {menu.Controls.Find(pair(0), True)(0), New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                Assert.Equal(pair(1), title.Text)
                Press(menu, "F12")
            Next
        Finally
            ' The timer is disposed first, so no further tick touches forms while they are being
            ' disposed.
            closer.Dispose()
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                f.Dispose()
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Calls the menu's private KeyDown handler with the menu as sender. A key name that is not a
    ''' Keys member makes Enum.Parse throw. DoEvents then lets messages queued by the handler run
    ''' before the caller's assertions.
    ''' </summary>
    Private Shared Sub Press(ByVal menu As frmMenu, ByVal key As String)
        GetType(frmMenu).GetMethod("F_main_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu, New Object() {menu, New KeyEventArgs(CType([Enum].Parse(GetType(Keys), key), Keys))})
        Application.DoEvents()
    End Sub

End Class
