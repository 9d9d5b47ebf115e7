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
    Private Shared Function FirstStartSteps() As Dialogs
        Return New Dialogs().
            Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK").Click("", "OK").
            Click("情報", "OK").
            Act("販売大臣のバージョンを選択して下さい", Sub(f)
                                                    CType(f.Controls.Find("listDaijinVer", True)(0), ListBox).SelectedItem = HostSetup.VersionKey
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

    ' Job 1: the first start opens the settings screen; OK saves the settings and the start ends.
    <Fact>
    Public Sub FirstRunSavesTheSettingsScreenAndEnds()
        RunMain(New Dialogs().
                Click("設定ファイル読込エラー", "OK").
                Act("環境設定", Sub(f)
                                  f.Controls.Find("txtDbFolder", True)(0).Text = root & "MyData"
                                  Dialogs.Press(f, "btnOK")
                              End Sub))

        Assert.True(Exists(Of SettingsMain)())
        SettingsMain.Load()
        Assert.Equal(root & "MyData\", SettingsMain.Setting().DBFolder)
        Assert.False(Directory.Exists(root & "MyData"))
    End Sub

    ' Jobs 3, 4 and 5: the databases are copied and linked, the host is connected as the last user
    ' and its version, settings and company are taken in; the start reaches the main window.
    <Fact>
    Public Sub StartCopiesTheDatabasesAndTakesInTheHost()
        SaveSettings()
        Dim dialogs As Dialogs = FirstStartSteps()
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

    Public Shared Sub Press(ByVal f As Form, ByVal button As String)
        Dim found As Button = CommonUtil.GetAllControls(f).OfType(Of Button)().
            FirstOrDefault(Function(b) b.Name = button OrElse b.Text.Replace("&", "") = button)
        If found Is Nothing Then Throw New InvalidOperationException("no button " & button & " in " & f.Text)
        found.PerformClick()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        If busy Then Return
        If steps.Count = 0 Then Return
        If (Now - started).TotalSeconds > 30 Then
            failure = "no window """ & steps.Peek().Key & """; open: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) """" & f.Text & """"))
            steps.Clear()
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
