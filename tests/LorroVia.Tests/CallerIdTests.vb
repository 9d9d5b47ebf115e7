Imports System.Drawing
Imports System.Reflection
Imports System.Text
Imports Common
Imports DatabaseAccess
Imports LorroVia

''' <summary>
''' The caller-ID part: calls rung, picked up and hung up through the caller-ID box's serial frames
''' (frmMain) and FormTest, the caller looked up in T_変換, MST_TOKUI and MST_SHIIRE and logged in
''' T_着信履歴 (FormLineStatus), the caller card and its links, and the call history.
''' </summary>
Public Class CallerIdTests
    Implements IDisposable

    Private Const CustomerTel As String = "0312345678"
    Private Const SupplierTel As String = "0665550000"
    Private ReadOnly folder As String
    Private ReadOnly lineStatus As FormLineStatus

    Public Sub New()
        folder = JetTests.MakeDatabases()
        Dim st As SettingsMain = SettingsMain.Setting()
        st.DBFolder = folder
        CommonUtil.SetConnectionString()
        st.sMyName = "PC1"
        st.iWinOpenDjnDat = 1
        st.iWinOpenNewdat = True
        st.iWinClose = False
        Gl_Teisi = False
        ' As StartProgram does before the main window opens.
        For i As Integer = 0 To 3
            Gt_Chakusin(i) = New ClsChakusin
        Next
        Exec("INSERT INTO MST_TOKUI(コード,得意先コード,名称1,名称2,郵便番号,住所1,住所2,電話番号) VALUES('000101','000101','山田商店','山田太郎','1000001','東京都千代田区1-1','','" & CustomerTel & "')",
             "INSERT INTO MST_SHIIRE(コード,仕入先コード,名称1,名称2,郵便番号,住所1,住所2,電話番号) VALUES('000201','000201','佐藤物産','','5300001','大阪府大阪市北区1-1','','" & SupplierTel & "')")
        lineStatus = New FormLineStatus
        lineStatus.Show()
        MainForm().gFrmLstts = lineStatus
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        MainForm().gFrmLstts = Nothing
        Try
            Directory.Delete(folder, True)
        Catch
        End Try
    End Sub

    ' The main window's default instance, which FormTest and the caller card reach as frmMain.
    Private Shared Function MainForm() As frmMain
        Dim forms As Object = GetType(frmMain).Assembly.GetType("LorroVia.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return DirectCast(forms.GetType().GetProperty("frmMain").GetValue(forms), frmMain)
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal f As Control, ByVal name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Click(ByVal f As Control, ByVal name As String)
        Ctl(Of Button)(f, name).PerformClick()
    End Sub

    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    ' Runs answer on the first timer tick that finds a form of type T open (that match accepts), then
    ' stops: a modal dialog's loop runs the timer.
    Private Shared Sub WhenOpen(Of T As Form)(ByVal answer As Action(Of T), Optional ByVal match As Func(Of T, Boolean) = Nothing)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f As T = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(x) x.Visible AndAlso (match Is Nothing OrElse match(x)))
                                   If f Is Nothing Then Return
                                   timer.Dispose()
                                   answer(f)
                               End Sub
        timer.Start()
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared Sub Exec(ByVal ParamArray sqls() As String)
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            For Each sql As String In sqls
                Assert.True(db.Execute(sql) >= 0, sql & ": " & db.MyError)
            Next
        End Using
    End Sub

    Private Shared Function Table(ByVal sql As String) As DataTable
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            Dim dt As DataTable = db.GetDataTable(sql, "t")
            Assert.True(dt IsNot Nothing, db.MyError)
            Return dt
        End Using
    End Function

    Private Function LineText(ByVal line As Integer) As String
        Return Ctl(Of TextBox)(lineStatus, "TxtLine" & line & "Status").Text & "|" & Ctl(Of TextBox)(lineStatus, "TxtTelNo" & line).Text & "|" & Ctl(Of TextBox)(lineStatus, "TxtName" & line).Text
    End Function

    Private Shared Function Card(ByVal index As Integer) As FormCustomerInfo
        Return Gt_Chakusin(index).iFrmJoho
    End Function

    ' Orange and level 4, chosen in FormColor, which a click on the card's colour opens.
    Private Shared Sub ChooseColourAndLevel(ByVal info As FormCustomerInfo)
        WhenOpen(Of FormColor)(Sub(dlg)
                                   Ctl(Of NumericUpDown)(dlg, "nudLevel").Value = 4
                                   Ctl(Of FlowLayoutPanel)(dlg, "flpColors").Controls.OfType(Of Button)().First(Function(b) b.BackColor = Color.Orange).PerformClick()
                                   Click(dlg, "btnOK")
                               End Sub)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl(Of Panel)(info, "InfoColor"), New Object() {EventArgs.Empty})
    End Sub

    ' The frame the caller-ID box sends for a number on a line (command 1), or a bare command.
    Private Shared Function Frame(ByVal command As Char, ByVal line As Integer, Optional ByVal cid As String = Nothing) As Byte()
        Dim bytes As New List(Of Byte) From {&H10, &H2, CByte(AscW(command)), &H30, CByte(&H30 + line)}
        If cid IsNot Nothing Then
            Dim n As Integer = cid.Length + 4
            bytes.AddRange({CByte(&H30 + n \ 16), CByte(&H30 + n Mod 16), &H30, &H30, &H30, &H30})
            bytes.AddRange(Encoding.ASCII.GetBytes(cid))
        End If
        bytes.Add(&HFF)
        Return bytes.ToArray()
    End Function

    ' The main window hands each frame on through Invoke, which needs its window (the program's is shown).
    Private Shared Sub Receive(ByVal main As frmMain, ByVal data As Byte())
        Assert.NotEqual(IntPtr.Zero, main.Handle)
        GetType(frmMain).GetMethod("RxDataGetCID", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, New Object() {data, data.Length})
    End Sub

    Private Sub Ring(ByVal index As Integer, ByVal tel As String)
        lineStatus.DoAnything(TORLETROMsg.EV_CID, index, tel)
    End Sub

    ' A frame from the caller-ID box rings the line and the next one picks it up.
    <Fact>
    Public Sub SerialFramesRingAndPickUpTheLine()
        Dim main As frmMain = MainForm()
        Assert.NotEqual(IntPtr.Zero, main.Handle)

        Receive(main, Frame("1"c, 1, CustomerTel))
        Assert.Equal("着信|" & CustomerTel & "|山田商店", LineText(1))

        Receive(main, Frame("2"c, 1))
        Assert.Equal("通話中", Ctl(Of TextBox)(lineStatus, "TxtLine1Status").Text)
        Assert.True(Card(0).Visible)
        Assert.Equal("000101", Ctl(Of TextBox)(Card(0), "TxtCode").Text)
    End Sub

    ' FormTest's ring, pick-up and hang-up buttons of line 1.
    <Fact>
    Public Sub FormTestRingsPicksUpAndHangsUp()
        Using test As New FormTest
            test.Show()
            Ctl(Of TextBox)(test, "TxtTel1").Text = CustomerTel
            Click(test, "BtnRing1")
            Assert.Equal("着信|" & CustomerTel & "|山田商店", LineText(1))
            Click(test, "BtnConnect1")
            Assert.Equal("山田商店", Ctl(Of TextBox)(Card(0), "TxtCustmerName1").Text)
            Click(test, "BtnDisconn1")
            Assert.Equal("||", LineText(1))
        End Using
    End Sub

    ' A customer's number is found in MST_TOKUI, kept in T_変換 and the call logged.
    <Fact>
    Public Sub RingFromCustomerNumber_LinksTheNumberAndLogsTheCall()
        Ring(1, CustomerTel)

        Assert.Equal("着信|" & CustomerTel & "|山田商店", LineText(2))
        Dim link As DataRow = Table("SELECT * FROM T_変換").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"001", "0", CustomerTel, "000101"}, {link("DataCode"), link("Kubun"), link("RecvTEL"), link("Code")}.Select(Function(v) Convert.ToString(v)))
        Dim calls As DataTable = Table("SELECT * FROM T_着信履歴")
        Assert.Equal({CustomerTel, "山田商店", "PC1", "000101", "0", "0"},
                     {"着信番号", "名前", "端末", "大臣コード", "区分", "開始終了"}.Select(Function(c) Convert.ToString(calls.Rows(0)(c))))
        Assert.Equal(Today, CDate(calls.Rows(0)("着信日")))
    End Sub

    ' A number that T_変換 links is taken from there before the masters, with its level.
    <Fact>
    Public Sub NumberLinkedInT変換_WinsOverTheMasters()
        Exec("INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code,Color,Level) VALUES('001',1,'" & CustomerTel & "','000201',255,2)")

        Ring(0, CustomerTel)

        Assert.Equal("着信|" & CustomerTel & "|佐藤物産", LineText(1))
        Assert.Equal("2", Ctl(Of Label)(lineStatus, "LblLine1").Text)
        Assert.Equal(Color.Red.ToArgb(), Ctl(Of Label)(lineStatus, "LblLine1").BackColor.ToArgb())
        Assert.Equal(1, Table("SELECT * FROM T_変換").Rows.Count)
    End Sub

    ' A number only the supplier master holds is a supplier.
    <Fact>
    Public Sub RingFromSupplierNumber_ShowsTheSupplier()
        Ring(0, SupplierTel)

        Assert.Equal("着信|" & SupplierTel & "|佐藤物産", LineText(1))
        Assert.Equal("1", Convert.ToString(Table("SELECT 区分 FROM T_着信履歴").Rows(0)(0)))
    End Sub

    ' A number nobody holds shows as unknown, is logged as such and not linked.
    <Fact>
    Public Sub UnknownNumber_ShowsUnknownAndIsNotLinked()
        Ring(0, "0459998888")

        Assert.Equal("着信|0459998888|不明", LineText(1))
        Assert.Equal("-1", Convert.ToString(Table("SELECT 区分 FROM T_着信履歴").Rows(0)(0)))
        Assert.Equal(0, Table("SELECT * FROM T_変換").Rows.Count)
    End Sub

    ' Picking up pops the card with the caller and the call before this one.
    <Fact>
    Public Sub PickUp_PopsTheCardWithTheCallerAndThePreviousCall()
        Exec("INSERT INTO T_着信履歴(着信日,着信時刻,着信番号,名前,端末,大臣コード,区分,開始終了) VALUES(#2024/01/15#,#9:05#,'" & CustomerTel & "','山田商店','PC1','000101',0,0)")
        Ring(2, CustomerTel)

        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 2, "")

        Dim info As FormCustomerInfo = Card(2)
        Assert.True(info.Visible)
        Assert.Equal({CustomerTel, "000101", "山田商店", "山田太郎", "東京都千代田区1-1", "3"},
                     {"TxtTelNo", "TxtCode", "TxtCustmerName1", "TxtCustmerName2", "TxtAddr1", "TxtLineNo"}.Select(Function(n) Ctl(Of TextBox)(info, n).Text))
        Assert.EndsWith("09:05:00", Ctl(Of ComboBox)(info, "CmbLastCall").Text)
        Assert.Equal("通話中", Ctl(Of TextBox)(lineStatus, "TxtLine3Status").Text)
    End Sub

    ' A known caller's card stays hidden when the settings say so, an unknown caller's unless asked.
    <Fact>
    Public Sub PickUp_KeepsTheCardHiddenAsTheSettingsSay()
        SettingsMain.Setting().iWinOpenDjnDat = 0
        SettingsMain.Setting().iWinOpenNewdat = False
        Ring(0, CustomerTel)
        Ring(1, "0459998888")

        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 1, "")

        Assert.False(Gt_Chakusin(0).iFrmJohoLoad)
        Assert.False(Gt_Chakusin(1).iFrmJohoLoad)
        Assert.Empty(Application.OpenForms.OfType(Of FormCustomerInfo)().Where(Function(f) f.Visible))
    End Sub

    ' Gl_Teisi stops the card; the line still shows the call.
    <Fact>
    Public Sub PickUp_WhileStopped_OpensNoCard()
        Gl_Teisi = True
        Ring(0, CustomerTel)

        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")

        Assert.Null(Card(0))
        Assert.Equal("通話中|" & CustomerTel & "|山田商店", LineText(1))
    End Sub

    ' Hanging up clears the line and, when set so, closes the card.
    <Fact>
    Public Sub HangUp_ClearsTheLineAndClosesTheCardWhenSet()
        SettingsMain.Setting().iWinClose = True
        Ring(0, CustomerTel)
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")
        Dim info As FormCustomerInfo = Card(0)

        lineStatus.DoAnything(TORLETROMsg.EV_DISCONNECT, 0, "")

        Assert.Equal("||", LineText(1))
        Assert.False(info.Visible)
        Assert.Null(Card(0))
        Assert.Equal("", Gt_Chakusin(0).sNumber)
    End Sub

    ' The card's close button hangs up every line showing its number.
    <Fact>
    Public Sub CardCloseButton_HangsUpItsLine()
        Ring(1, CustomerTel)
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 1, "")

        Click(Card(1), "BtnClose")

        Assert.Equal("||", LineText(2))
        Assert.Null(Card(1))
    End Sub

    ' Memos, colour and level (FormColor) are saved to the number's link on close.
    <Fact>
    Public Sub Card_SavesMemosColourAndLevel()
        Ring(0, CustomerTel)
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")
        Dim info As FormCustomerInfo = Card(0)
        Ctl(Of TextBox)(info, "TxtComment1").Text = "月末締め"
        ChooseColourAndLevel(info)
        Assert.Equal("4", Ctl(Of Label)(info, "LblCLevel").Text)

        info.Close()

        Dim link As DataRow = Table("SELECT * FROM T_変換").Rows(0)
        Assert.Equal(ColorTranslator.ToWin32(Color.Orange), Convert.ToInt32(link("Color")))
        Assert.Equal(4, Convert.ToInt32(link("Level")))
        Assert.Equal("月末締め", link("comment1"))
    End Sub

    ' A line keeps its card for the next call: a withheld caller's card, with no link to keep memos
    ' in and no number to link, is shown for a known caller with its memos and linking open again.
    <Fact>
    Public Sub LinesCard_OpensItsMemosAndLinkingAgainForAKnownCaller()
        Receive(MainForm(), Frame("1"c, 1, "P"))
        Assert.Equal("着信|非通知|不明", LineText(1))
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")
        Dim info As FormCustomerInfo = Card(0)
        Assert.False(Ctl(Of TextBox)(info, "TxtComment1").Enabled)
        Assert.False(Ctl(Of Button)(info, "BtnKanrenAdd").Enabled)
        lineStatus.DoAnything(TORLETROMsg.EV_DISCONNECT, 0, "")

        Ring(0, CustomerTel)
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")

        Assert.Same(info, Card(0))
        Assert.Equal("山田商店", Ctl(Of TextBox)(info, "TxtCustmerName1").Text)
        Assert.True({"TxtComment1", "TxtComment2", "TxtComment3", "BtnKanrenAdd"}.All(Function(n) Ctl(Of Control)(info, n).Enabled))
    End Sub

    ' A number linked to several records: 次 walks to the next one, and what is written on each record
    ' before 次 and 前 is saved to that record's own link.
    <Fact>
    Public Sub Card_NextShowsTheNumbersOtherLink_AndEachLinkKeepsItsMemos()
        Exec("INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code) VALUES('001',0,'" & CustomerTel & "','000101')",
             "INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code) VALUES('001',1,'" & CustomerTel & "','000201')")
        Ring(0, CustomerTel)
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")
        Dim info As FormCustomerInfo = Card(0)
        Assert.Equal("山田商店", Ctl(Of TextBox)(info, "TxtCustmerName1").Text)
        Ctl(Of TextBox)(info, "TxtComment1").Text = "memo-yamada"
        ChooseColourAndLevel(info)

        Click(info, "BtnNext")

        Assert.Equal("佐藤物産", Ctl(Of TextBox)(info, "TxtCustmerName1").Text)
        Assert.Equal("仕入先コード", Ctl(Of Label)(info, "LblCode").Text)
        Ctl(Of TextBox)(info, "TxtComment1").Text = "memo-sato"
        Click(info, "BtnBefore")
        Dim links As DataRow() = Table("SELECT Kubun, Code, Color, Level, comment1 FROM T_変換 ORDER BY Kubun").Rows.Cast(Of DataRow)().ToArray()
        Assert.Equal({"0", "000101", CStr(ColorTranslator.ToWin32(Color.Orange)), "4", "memo-yamada"}, links(0).ItemArray.Select(Function(v) Convert.ToString(v)))
        Assert.Equal({"1", "000201", "65535", "1", "memo-sato"}, links(1).ItemArray.Select(Function(v) Convert.ToString(v)))
    End Sub

    ' Memos written on the card are saved before the link editor's close reloads the card.
    <Fact>
    Public Sub Card_KeepsItsMemosThroughTheLinkEditor()
        Ring(0, CustomerTel)
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")
        Dim info As FormCustomerInfo = Card(0)
        Ctl(Of TextBox)(info, "TxtComment1").Text = "月末締め"
        WhenOpen(Of FormKanrenEdit)(Sub(edit) edit.Close())

        Click(info, "BtnKanrenEdit")
        FormKanrenEdit.Instance("", "").Dispose() ' the closed editor, kept for the next Instance

        Assert.Equal("月末締め", Ctl(Of TextBox)(info, "TxtComment1").Text)
    End Sub

    ' An unknown caller's number linked to a customer from the card.
    <Fact>
    Public Sub UnknownCaller_IsLinkedToACustomerFromTheCard()
        Ring(0, "0459998888")
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")
        Dim info As FormCustomerInfo = Card(0)
        Assert.Equal("-----", Ctl(Of Label)(info, "LblCode").Text)
        WhenOpen(Of FormKanrenSelect)(Sub(dlg)
                                          WhenOpen(Of FormKanrenAdd)(Sub(add)
                                                                         Ctl(Of TextBox)(add, "TxtTel").Text = "0312"
                                                                         Click(add, "BtnSearch")
                                                                         Click(add, "BtnSelect")
                                                                     End Sub)
                                          Click(dlg, "BtnTokuisaki")
                                      End Sub)

        Click(info, "BtnKanrenAdd")

        Assert.Empty(Application.OpenForms.OfType(Of FormKanrenSelect)())
        Assert.Equal("山田商店", Ctl(Of TextBox)(info, "TxtCustmerName1").Text)
        Dim link As DataRow = Table("SELECT * FROM T_変換").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"0", "0459998888", "000101", CustomerTel}, {link("Kubun"), link("RecvTEL"), link("Code"), link("Tel1")}.Select(Function(v) Convert.ToString(v)))
    End Sub

    ' A link removed from the link editor.
    <Fact>
    Public Sub LinkEditor_RemovesTheLink()
        Exec("INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code,Tel1) VALUES('001',1,'0459998888','000201','" & SupplierTel & "')")
        Using edit As FormKanrenEdit = FormKanrenEdit.Instance("0459998888", "000201")
            edit.Show()
            Dim grid As DataGridView = Ctl(Of DataGridView)(edit, "DataGridView1")
            Assert.Equal({"仕入先", "000201", "佐藤物産"}, {0, 1, 2}.Select(Function(c) grid(c, 0).Value.ToString()))
            grid.Rows(0).Selected = True

            Click(edit, "BtnRelease")

            Assert.Equal(0, grid.Rows.Count)
        End Using
        Assert.Equal(0, Table("SELECT * FROM T_変換").Rows.Count)
    End Sub

    ' Double-clicking the address opens its map in the browser (here a stand-in xdg-open
    ' that writes down what it is given).
    <Fact>
    Public Sub Address_OpensItsMap()
        Dim bin As String = Path.Combine(folder, "bin")
        Directory.CreateDirectory(bin)
        Dim opened As String = Path.Combine(folder, "opened.txt")
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        Dim savedPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & savedPath)
        Try
            Ring(0, CustomerTel)
            lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")

            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl(Of TextBox)(Card(0), "TxtAddr1"), New Object() {EventArgs.Empty})

            Dim waited As Integer = 0
            While Not File.Exists(opened) AndAlso waited < 50
                Threading.Thread.Sleep(100)
                waited += 1
            End While
            Dim url As String = File.ReadAllText(opened).Trim()
            Assert.StartsWith("http://maps.google.co.jp/maps?hl=ja&q=", url)
            Assert.Contains("q=東京都千代田区1-1&", Uri.UnescapeDataString(url))
        Finally
            Environment.SetEnvironmentVariable("PATH", savedPath)
        End Try
    End Sub

    ' The buttons of the card, showing the customer of a number also linked to a supplier,
    ' open the sales and order entry and the ledger for that customer in the main window.
    <Fact>
    Public Sub CardButtons_OpenTheCustomersSlipEntryAndLedger()
        Exec("INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code) VALUES('001',0,'" & CustomerTel & "','000101')",
             "INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code) VALUES('001',1,'" & CustomerTel & "','000201')")
        SettingsHb.Setting().DataPath = HbHost.HostSetup.Install(Path.Combine(folder, "host"), "admin", "secret")
        CommonValue.HbLoginUserNameTmp = "admin"
        CommonValue.HbLoginUserPasswordTmp = "secret"
        MenuUtils.RunMainMenu(MainForm())
        Ring(0, CustomerTel)
        lineStatus.DoAnything(TORLETROMsg.EV_CONNECT, 0, "")
        Dim info As FormCustomerInfo = Card(0)

        Click(info, "BtnDenpyo1")
        Click(info, "BtnDenpyo2")
        Click(info, "BtnMotocyou")
        Assert.Equal("000101", Ctl(Of TextBox)(OpenForm(Of frmInputUriage)(), "TxtTokuiCode").Text)
        Assert.Equal("000101", Ctl(Of TextBox)(OpenForm(Of frmInputJyucyuu)(), "TxtTokuiCode").Text)
        Assert.Same(MainForm(), OpenForm(Of FormUriMotocyou)().MdiParent)
    End Sub

    ' The history of one day, the day before, and a range.
    <Fact>
    Public Sub History_ListsCallsByDayAndRange()
        Dim yesterday As Date = Today.AddDays(-1)
        Exec("INSERT INTO T_着信履歴(着信日,着信時刻,着信番号,名前,端末,大臣コード,区分,開始終了) VALUES(#" & yesterday.ToShortDateString & "#,#10:00#,'" & SupplierTel & "','佐藤物産','PC1','000201',1,0)")
        Ring(0, CustomerTel)
        Dim history As FormRireki = FormRireki.Instance
        history.Show()
        Dim grid As DataGridView = Ctl(Of DataGridView)(history, "DataGridView1")
        Assert.Equal({CustomerTel}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(2).Value.ToString()))
        Assert.Equal("得意先", grid(3, 0).Value)

        Click(history, "BtnBefore")
        Assert.Equal({SupplierTel}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(2).Value.ToString()))

        Ctl(Of Control)(history, "MtxtDate1").Text = yesterday.ToString("yyyyMMdd")
        Ctl(Of Control)(history, "MtxtDate2").Text = Today.ToString("yyyyMMdd")
        Click(history, "BtnSyukei")
        Assert.Equal({CustomerTel, SupplierTel}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(2).Value.ToString()))
    End Sub

    ' The card of a history row, at the time of that call.
    <Fact>
    Public Sub HistoryRow_OpensTheCallersCard()
        Ring(0, CustomerTel)
        lineStatus.DoAnything(TORLETROMsg.EV_DISCONNECT, 0, "")
        Dim history As FormRireki = FormRireki.Instance
        history.Show()
        Dim grid As DataGridView = Ctl(Of DataGridView)(history, "DataGridView1")
        grid.Rows(0).Selected = True

        Click(history, "BtnEdit")

        Dim info As FormCustomerInfo = OpenForm(Of FormCustomerInfo)()
        Assert.True(info.CallByRireki)
        Assert.Equal("山田商店", Ctl(Of TextBox)(info, "TxtCustmerName1").Text)
        Assert.Equal("----", Ctl(Of TextBox)(info, "TxtLineNo").Text)
        Assert.Equal(grid(0, 0).FormattedValue & " " & grid(1, 0).FormattedValue, Ctl(Of TextBox)(info, "TxtDateTime").Text)
    End Sub

    ' The listed calls written to a Shift-JIS CSV file.
    <Fact>
    Public Sub History_ExportsTheListToCsv()
        Ring(0, CustomerTel)
        Dim history As FormRireki = FormRireki.Instance
        history.Show()
        Dim csv As String = Path.Combine(folder, "rireki.csv")
        ' Mono's save dialog is a form of its own: its file name box and its Save button.
        WhenOpen(Of Form)(Sub(f)
                              AllControls(f).OfType(Of ComboBox)().First(Function(c) c.Text = "着信履歴.csv").Text = csv
                              AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                          End Sub, Function(f) AllControls(f).OfType(Of Button)().Any(Function(b) b.Text = "Save"))

        Click(history, "BtnCSV")

        Dim lines As String() = File.ReadAllLines(csv, Encoding.GetEncoding("shift_jis"))
        Dim fields As String() = lines.Single().Split(","c)
        Assert.Equal({CustomerTel, "得意先", "山田商店", "PC1"}, fields.Skip(2))
        Assert.Equal(Today, Date.Parse(fields(0)))
    End Sub

    ' A name holding a comma is one quoted field of the CSV file.
    <Fact>
    Public Sub History_QuotesANameWithACommaInTheCsv()
        Exec("INSERT INTO T_着信履歴(着信日,着信時刻,着信番号,名前,端末,大臣コード,区分,開始終了) VALUES(#" & Today.ToShortDateString & "#,#9:05#,'" & CustomerTel & "','山田商店,本店','PC1','000101',0,0)")
        Dim history As FormRireki = FormRireki.Instance
        history.Show()
        Dim csv As String = Path.Combine(folder, "rireki.csv")
        WhenOpen(Of Form)(Sub(f)
                              AllControls(f).OfType(Of ComboBox)().First(Function(c) c.Text = "着信履歴.csv").Text = csv
                              AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                          End Sub, Function(f) AllControls(f).OfType(Of Button)().Any(Function(b) b.Text = "Save"))

        Click(history, "BtnCSV")

        Assert.EndsWith("," & CustomerTel & ",得意先,""山田商店,本店"",PC1", File.ReadAllLines(csv, Encoding.GetEncoding("shift_jis")).Single())
    End Sub

End Class
