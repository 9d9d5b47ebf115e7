Imports System.Globalization
Imports System.Text
Imports System.Threading
Imports Common
Imports DatabaseAccess
Imports LorroVia

''' <summary>
''' Handy-terminal data (files from the terminal into t_Ht*, the review screen) and the POS register
''' (closing dates, sales import, masters sent to it), over the empty local databases and a register
''' database made from stubs/Register/Register.sql.
''' </summary>
Public Class HandyPosTests
    Implements IDisposable

    Private ReadOnly folder As String
    Private ReadOnly regi As String
    Private ReadOnly savedCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
    ''' <summary>The main window the screens open in (the owner of their message boxes and of HbOdds' progress).</summary>
    Private Shared ReadOnly mdi As New Form With {.IsMdiContainer = True}

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP")
        folder = JetTests.MakeDatabases()
        regi = MakeRegister(folder)
        With SettingsMain.Setting()
            .DBFolder = folder
            .PosDbFolder = regi
            .HtRecvFolder = folder & "recv" & Path.DirectorySeparatorChar
            .HtBkFolder = folder & "bk" & Path.DirectorySeparatorChar
            .AppType = SettingsMain.ApplicationType.DefalutType
        End With
        Directory.CreateDirectory(SettingsMain.Setting().HtRecvFolder)
        CommonUtil.SetConnectionString()
        mdi.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = savedCulture
        Try
            Directory.Delete(folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A register database folder (PcSys, PcUri, PcMst) in the given folder, made from the register's DDL.
    ''' </summary>
    Friend Shared Function MakeRegister(ByVal folder As String) As String
        Dim regi As String = folder & "regi" & Path.DirectorySeparatorChar
        Directory.CreateDirectory(regi)
        Dim ddl As String = Path.Combine(Root(), "stubs", "Register", "Register.sql")
        For Each name As String In {"PcSys", "PcUri", "PcMst"}
            JetTests.Sqlite3(regi & name & ".dat", ".read " & ddl)
        Next
        Return regi
    End Function

    Private Shared Function Root() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(dir, "stubs"))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return dir
    End Function

    Private Function Table(ByVal connection As String, ByVal sql As String) As DataTable
        Using db As New MsMdb(connection)
            Dim dt As DataTable = db.GetDataTable(sql, "t")
            Assert.True(dt IsNot Nothing, db.MyError)
            Return dt
        End Using
    End Function

    Private Sub Exec(ByVal connection As String, ByVal ParamArray sqls() As String)
        Using db As New MsMdb(connection)
            For Each sql As String In sqls
                Assert.True(db.Execute(sql) >= 0, sql & ": " & db.MyError)
            Next
        End Using
    End Sub

    ''' <summary>A file as the terminal leaves it in HtRecvFolder (Shift_JIS lines).</summary>
    Private Function TerminalFile(ByVal name As String, ByVal ParamArray lines() As String) As String
        Dim file As String = SettingsMain.Setting().HtRecvFolder & name
        IO.File.WriteAllText(file, String.Join(vbCrLf, lines) & vbCrLf, Encoding.GetEncoding(932))
        Return file
    End Function

    Private Shared Function Import(ByVal file As String) As Boolean
        Dim data As New HTData(file)
        Return data.ToDB() AndAlso data.AddTmpData()
    End Function

    ' Each kind of terminal file becomes rows of its t_Ht* table.
    <Fact>
    Public Sub TerminalFilesOfEachKindAreImported()
        Dim files As SettingsMain.HtRecv = SettingsMain.Setting().HtRecvFiles
        Assert.True(Import(TerminalFile(files.Uri, "20261210,0930,15,HT01,2026/12/10,1,1,2,000123,3,100")))
        Assert.True(Import(TerminalFile(files.Shi, "20261210,1000,00,HT01,2026/12/10,1,1,S01,000123,10,60")))
        Assert.True(Import(TerminalFile(files.Furi, "20261210,1100,00,HT01,2026/12/10,1,1,2,000123,4")))
        Assert.True(Import(TerminalFile(files.Tana, "20261210,1200,00,HT01,2026/12/10,1,3,000456,7")))
        Assert.True(Import(TerminalFile(files.Itaku, "20261210,1300,00,HT01,2026/12/10,1,1,2,000456,6")))

        Dim link As String = SettingsMain.Setting().strConnectLink
        Dim uri As DataRow = Table(link, "SELECT * FROM t_HtUri").Rows.Cast(Of DataRow).Single()
        Assert.Equal(New Date(2026, 12, 10, 9, 30, 15), CDate(uri("INPUTDATE")))
        Assert.Equal("HT01", uri("端末ID"))
        Assert.Equal("2", uri("得意先CD"))
        Assert.Equal(3.0, CDbl(uri("数量")))
        Assert.Equal(100.0, CDbl(uri("単価")))
        Assert.Equal("S01", Table(link, "SELECT 仕入先CD FROM t_HtShi").Rows(0)(0))
        Assert.Equal("2", Table(link, "SELECT 入庫倉庫CD FROM t_HtFuri").Rows(0)(0))
        Assert.Equal("3", Table(link, "SELECT 倉庫CD FROM t_HtTana WHERE 商品CD='000456'").Rows(0)(0))
        Assert.Equal(6.0, CDbl(Table(link, "SELECT 数量 FROM t_HtItaku").Rows(0)(0)))
    End Sub

    ' Rule: lines with the same key become one row that sums their quantities, in the first
    ' import and when the same key comes again; another price is another row.
    <Fact>
    Public Sub SameKeyLinesAddUpTheirQuantities()
        Dim name As String = SettingsMain.Setting().HtRecvFiles.Uri
        Assert.True(Import(TerminalFile(name, "20261210,0930,15,HT01,2026/12/10,1,1,2,000123,3,100",
                                              "20261210,0931,20,HT01,2026/12/10,1,1,2,000123,2,100")))
        Assert.True(Import(TerminalFile(name, "20261210,1500,00,HT01,2026/12/10,1,1,2,000123,4,100",
                                              "20261210,1501,00,HT01,2026/12/10,1,1,2,000123,1,120")))

        Dim dt As DataTable = Table(SettingsMain.Setting().strConnectLink, "SELECT 単価, 数量, INPUTDATE FROM t_HtUri ORDER BY 単価")
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal(9.0, CDbl(dt.Rows(0)("数量")))
        Assert.Equal(New Date(2026, 12, 10, 15, 0, 0), CDate(dt.Rows(0)("INPUTDATE")))
        Assert.Equal(1.0, CDbl(dt.Rows(1)("数量")))
    End Sub

    ' Error paths: a missing file is refused, and a file of no configured kind stages nothing.
    <Fact>
    Public Sub MissingOrUnknownFilesAreNotImported()
        Assert.Throws(Of ApplicationException)(Function() New HTData(SettingsMain.Setting().HtRecvFolder & "none.txt"))
        Dim data As New HTData(TerminalFile("other.txt", "20261210,0930,15,HT01,2026/12/10,1,1,2,000123,3,100"))
        Assert.False(data.ToDB())
    End Sub

    ' An empty terminal file stages nothing and is not an error.
    <Fact>
    Public Sub EmptyFileStagesNothing()
        Dim file As String = SettingsMain.Setting().HtRecvFolder & SettingsMain.Setting().HtRecvFiles.Uri
        IO.File.WriteAllText(file, "")
        Assert.True(New HTData(file).ToDB())
    End Sub

    ' Rule: in a later import, scans of a key not yet stored become one row too.
    <Fact>
    Public Sub NewKeyScansOfALaterImportBecomeOneRow()
        Dim files As SettingsMain.HtRecv = SettingsMain.Setting().HtRecvFiles
        Assert.True(Import(TerminalFile(files.Uri, "20261210,0930,15,HT01,2026/12/10,1,1,2,000123,3,100")))
        Assert.True(Import(TerminalFile(files.Uri, "20261210,1500,00,HT01,2026/12/10,1,1,2,000456,2,100",
                                                   "20261210,1501,00,HT01,2026/12/10,1,1,2,000456,1,100")))
        Assert.True(Import(TerminalFile(files.Furi, "20261210,1100,00,HT01,2026/12/10,1,1,2,000123,4")))
        Assert.True(Import(TerminalFile(files.Furi, "20261210,1200,00,HT01,2026/12/10,1,1,2,000456,1",
                                                    "20261210,1201,00,HT01,2026/12/10,1,1,2,000456,2")))

        Dim link As String = SettingsMain.Setting().strConnectLink
        Assert.Equal(3.0, CDbl(Table(link, "SELECT 数量 FROM t_HtUri WHERE 商品CD='000456'").Rows.Cast(Of DataRow).Single()(0)))
        Assert.Equal(3.0, CDbl(Table(link, "SELECT 数量 FROM t_HtFuri WHERE 商品CD='000456'").Rows.Cast(Of DataRow).Single()(0)))
    End Sub

    ' CSVtoMDB converts the received sales and transfer files, sums them into t_HtUri and
    ' TBL_FURIKAE with the transfer's codes looked up in the masters, and removes the files.
    <Fact>
    Public Sub ReceivedFilesAreConvertedMergedAndRemoved()
        Dim link As String = SettingsMain.Setting().strConnectLink
        Exec(link, "INSERT INTO MST_TANTO (コード, 担当者コード) VALUES ('1', 'T01')",
                   "INSERT INTO MST_SOUKO (コード, 倉庫コード) VALUES ('2', 'W02')",
                   "INSERT INTO MST_SYOHIN (コード, 商品コード) VALUES ('123', 'P123')")
        Dim files As SettingsMain.HtRecv = SettingsMain.Setting().HtRecvFiles
        Dim uri As String = TerminalFile(files.Uri, "20261210,0930,15,HT01,2026/12/10,1,1,2,000123,3,100")
        Dim furi As String = TerminalFile(files.Furi, "20261210,1100,00,HT01,2026/12/10,1,1,2,000123,4")
        Assert.Empty(Answering(DialogResult.OK, AddressOf CommonUtil.CSVtoMDB))
        Assert.False(IO.File.Exists(uri))
        Assert.False(IO.File.Exists(furi))
        Dim row As DataRow = Table(link, "SELECT * FROM TBL_FURIKAE").Rows.Cast(Of DataRow).Single()
        Assert.Equal(New Object() {"T01", "", "W02", "P123"}, New Object() {row("担当CD"), row("出庫倉庫CD"), row("入庫倉庫CD"), row("商品CD")})

        TerminalFile(files.Uri, "20261211,0900,00,HT01,2026/12/10,1,1,2,000123,4,100",
                                "20261211,0901,00,HT01,2026/12/10,1,1,2,000456,1,100",
                                "20261211,0902,00,HT01,2026/12/10,1,1,2,000456,1,100")
        Assert.Empty(Answering(DialogResult.OK, AddressOf CommonUtil.CSVtoMDB))
        Dim dt As DataTable = Table(link, "SELECT 数量 FROM t_HtUri ORDER BY 商品CD")
        Assert.Equal(New Double() {7.0, 2.0}, dt.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0))).ToArray())
    End Sub

    ' The review screen lists the imported handy data.
    <Fact>
    Public Sub HandyDataScreenListsTheImportedRows()
        SetItemTitles()
        Assert.True(Import(TerminalFile(SettingsMain.Setting().HtRecvFiles.Uri,
                                        "20261210,0930,15,HT01,2026/12/10,1,1,2,000123,3,100",
                                        "20261210,0931,20,HT01,2026/12/10,1,1,2,000456,2,300")))
        Using form As New frmHandyData()
            Dim grid As DataGridView = DirectCast(form.Controls.Find("gridUri", True).Single(), DataGridView)
            Assert.Equal(2, grid.Rows.Count)
            Assert.Equal("HT01", grid.Rows(0).Cells("clmUriTerminalId").Value)
        End Using
    End Sub

    ' The register's closing dates, only closed ones, newest first.
    <Fact>
    Public Sub RegisterClosingDatesAreListed()
        Exec(SettingsMain.Setting().strConnectPos & "PcSys.dat",
             "INSERT INTO T_システム日付 VALUES('2026-12-10 21:05:00', 1, 1), ('2026-12-11 21:10:00', 2, 1), ('2026-12-12 20:00:00', 1, 0)")
        Using r As New Regi()
            Dim dt As DataTable = r.GetSysDateFromDb(True)
            Assert.Equal(2, dt.Rows.Count)
            Assert.Equal(New Date(2026, 12, 11, 21, 10, 0), CDate(dt.Rows(0)("日付")))
            Assert.Equal(2, CInt(dt.Rows(0)("レジ番号")))
            Assert.Equal("2026/12/10 (木) 21:05:00", dt.Rows(1)("表示用日付"))
        End Using
    End Sub

    ' Rule: the text export's date and register number come from the file names; a header file
    ' without its line file is not listed.
    <Fact>
    Public Sub ClosingDatesOfTheTextExportComeFromTheFileNames()
        Dim dir As String = folder & "posdata" & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        For Each name As String In {"20261210_210500_Uri_003", "20261210_210500_UriMei_003", "20261211_200000_Uri_001"}
            File.WriteAllText(dir & name, "")
        Next
        Using r As New Regi()
            Dim dt As DataTable = r.GetSysDateFromText(dir)
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal(New Date(2026, 12, 10, 21, 5, 0), CDate(dt.Rows(0)("日付")))
            Assert.Equal(3, CInt(dt.Rows(0)("レジ番号")))
        End Using
    End Sub

    ' The sales of one closing are copied into t_RegiUri / t_RegiUriMei; a second import of
    ' the same closing replaces them.
    <Fact>
    Public Sub SalesOfAClosingAreImported()
        Exec(SettingsMain.Setting().strConnectPos & "PcUri.dat",
             "INSERT INTO T_売上伝票(登録番号, レジ番号, 売上区分, システム日付, 伝票番号, 得意先コード, 総額) VALUES " &
             "(5, 1, 1, '2026-12-10 21:05:00', 101, 0, 324), (6, 1, 1, '2026-12-10 21:05:00', 102, 2, 540), (7, 1, 1, '2026-12-11 21:10:00', 103, 0, 129)",
             "INSERT INTO T_売上伝票明細(売上伝票登録番号, 行, 商品コード, 商品名, 数量, 単価, 金額) VALUES " &
             "(5, 1, '000123', 'りんご', 2, 100, 200), (5, 2, '999999', 'みかん', 1, 100, 100), (6, 1, '000123', 'りんご', 5, 100, 500), (7, 1, '000123', 'りんご', 1, 120, 120)")
        Dim link As String = SettingsMain.Setting().strConnectLink
        For i As Integer = 1 To 2
            Using r As New Regi()
                r.PosDataBasePath = SettingsMain.Setting().PosDbFolder
                r.GetUriageDataFromDb(New Date(2026, 12, 10, 21, 5, 0), 1)
            End Using
        Next

        Dim slips As DataTable = Table(link, "SELECT 登録番号, 伝票番号, 得意先コード, 総額 FROM t_RegiUri ORDER BY 伝票番号")
        Assert.Equal({101.0, 102.0}, slips.Rows.Cast(Of DataRow).Select(Function(row) CDbl(row("伝票番号"))).ToArray())
        Assert.Equal(540.0, CDbl(slips.Rows(1)("総額")))
        Dim lines As DataTable = Table(link, "SELECT 商品名 FROM t_RegiUriMei WHERE 売上伝票登録番号=" & CInt(slips.Rows(0)("登録番号")) & " ORDER BY 行")
        Assert.Equal({"りんご", "みかん"}, lines.Rows.Cast(Of DataRow).Select(Function(row) CStr(row("商品名"))).ToArray())
    End Sub

    ' Masters sent to the register land in its database and in its CSV folder.
    <Fact>
    Public Sub MastersAreSentToTheRegister()
        Dim csv As String = folder & "poscsv" & Path.DirectorySeparatorChar
        Directory.CreateDirectory(csv)
        Exec(SettingsMain.Setting().strConnectLink,
             "INSERT INTO MST_TANTO(コード, 担当者コード, 名称, 検索コード, 転送フラグ) VALUES('7', '7', '佐藤', 'ｻﾄｳ', 1)")
        Using r As New Regi()
            Assert.True(r.SendRegiTantoToDb())
            r.PosCsvPath = csv
            Assert.True(r.SendRegiTantoToText(True))
        End Using

        Dim dt As DataTable = Table(SettingsMain.Setting().strConnectPos & "PcMst.dat", "SELECT 担当者コード, 担当者名, フリガナ FROM T_担当者マスタ")
        Assert.Equal(7, CInt(dt.Rows(0)("担当者コード")))
        Assert.Equal("佐藤", dt.Rows(0)("担当者名"))
        Dim text As String = File.ReadAllText(csv & SettingsMain.Setting().SendRegiMaster.Tanto, Encoding.GetEncoding(932))
        Assert.Contains("佐藤", text)
        Assert.Equal(0, CInt(Table(SettingsMain.Setting().strConnectLink, "SELECT 転送フラグ FROM MST_TANTO").Rows(0)(0)))
    End Sub

    ' A product transfer that fails on a later product leaves every product flagged for the next one.
    <Fact>
    Public Sub FailedProductTransferKeepsTheProductsFlagged()
        Exec(SettingsMain.Setting().strConnectLink,
             "INSERT INTO MST_SYOHIN(コード, 商品コード, 名称1, 転送フラグ) VALUES('A1', 'A1', 'りんご', 1), ('A2', 'A2', 'みかん', 1)")
        JetTests.Sqlite3(SettingsMain.Setting().PosDbFolder & "PcMst.dat", "CREATE TRIGGER t BEFORE INSERT ON T_商品マスタ WHEN NEW.商品コード='A2' BEGIN SELECT RAISE(ABORT, 'full'); END;")
        Using r As New Regi()
            Assert.ThrowsAny(Of Exception)(Function() r.SendRegiSyohinToDb(False))
        End Using
        Assert.Equal(2, CInt(Table(SettingsMain.Setting().strConnectLink, "SELECT SUM(転送フラグ) FROM MST_SYOHIN").Rows(0)(0)))
    End Sub

    ''' <summary>The product-name titles the handy data screen uses as column names.</summary>
    Private Shared Sub SetItemTitles()
        For Each key As String In {"商品名１", "商品名２", "商品名３", "商品名４", "商品名５"}
            SettingsHb.Setting().HbSyoLimitKomoku(key) = key.Replace("商品名", "品名")
        Next
    End Sub

    Private Shared Sub Open(ByVal form As Form)
        form.MdiParent = mdi
        form.Show()
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return DirectCast(form.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Runs action while a timer answers each message box with result (their texts are returned)
    ''' and hands each other dialog that opens to onDialog.
    ''' </summary>
    Private Shared Function Answering(ByVal result As DialogResult, ByVal action As Action, Optional ByVal onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Using t As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not f.Modal OrElse Not f.Visible Then Continue For
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           texts.Add(MessageText(f))
                                           f.DialogResult = result
                                       ElseIf onDialog IsNot Nothing Then
                                           onDialog(f)
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
            t.Stop()
        End Using
        Return texts
    End Function

    ''' <summary>The message a message box form shows (Mono keeps it in a field).</summary>
    Private Shared Function MessageText(ByVal box As Form) As String
        Dim field As Reflection.FieldInfo = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, box.Text, CStr(field.GetValue(box)))
    End Function

    Private Sub AddHandyRows(ByVal table As String, ByVal columns As String, ByVal ParamArray rows() As String)
        Exec(SettingsMain.Setting().strConnectLink, rows.Select(Function(r) "INSERT INTO " & table & "(" & columns & ") VALUES(" & r & ")").ToArray())
    End Sub

    ' F9 deletes the lines selected in the current tab's grid, on screen and in t_Ht*.
    <Fact>
    Public Sub SelectedLineIsDeleted()
        SetItemTitles()
        AddHandyRows("t_HtUri", "日付, 担当CD, 得意先CD, 商品CD, 数量, 単価",
                     "'2026-12-10', '1', '2', '000123', 3, 100", "'2026-12-10', '1', '2', '000456', 1, 300")
        Using form As New frmHandyData()
            Open(form)
            Dim grid As DataGridView = Find(Of DataGridView)(form, "gridUri")
            grid.ClearSelection()
            grid.Rows(1).Selected = True
            Answering(DialogResult.Yes, Sub() Find(Of Button)(form, "ButtonF9").PerformClick())
            Assert.Equal(1, grid.Rows.Count)
        End Using
        Assert.Equal("000123", Table(SettingsMain.Setting().strConnectLink, "SELECT 商品CD FROM t_HtUri").Rows.Cast(Of DataRow).Single()(0))
    End Sub

    ' F8 shows the rows of the date, staff and customer given; F11 clears the filters.
    <Fact>
    Public Sub FiltersNarrowTheList()
        SetItemTitles()
        Exec(SettingsMain.Setting().strConnectLink, "INSERT INTO MST_TANTO(コード, 担当者コード, 名称) VALUES('1', '1', '佐藤'), ('2', '2', '鈴木')")
        AddHandyRows("t_HtUri", "日付, 担当CD, 得意先CD, 商品CD, 数量, 単価",
                     "'2026-12-10', '1', '2', 'A', 1, 100", "'2026-12-11', '1', '2', 'B', 2, 100",
                     "'2026-12-10', '2', '2', 'C', 3, 100", "'2026-12-10', '1', '3', 'D', 4, 100")
        Using form As New frmHandyData()
            Open(form)
            Dim grid As DataGridView = Find(Of DataGridView)(form, "gridUri")
            Find(Of MaskedTextBox)(form, "mtxtDate").Text = "20261210"
            Find(Of ComboBox)(form, "cmbTanto").SelectedValue = "1"
            Find(Of TextBox)(form, "txtTorihikiCode").Text = "2"
            Find(Of Button)(form, "ButtonF8").PerformClick()
            Assert.Equal({1.0}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDbl(r.Cells("clmUriSu").Value)).ToArray())
            Find(Of Button)(form, "ButtonF11").PerformClick()
            Assert.Equal(4, grid.Rows.Count)
        End Using
    End Sub

    ' F10 opens the selected line of the current tab; OK writes the dialog's values back,
    ' the warehouses staying on their sides.
    <Fact>
    Public Sub LineIsEditedInTheDialog()
        SetItemTitles()
        Exec(SettingsMain.Setting().strConnectLink, "INSERT INTO MST_SOUKO(コード, 倉庫コード, 名称) VALUES('1', '1', '本社'), ('2', '2', '支店')",
             "INSERT INTO MST_SYOHIN(コード, 商品コード, 名称1) VALUES('000123', '000123', 'りんご')")
        AddHandyRows("t_HtFuri", "日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量", "'2026-12-10', '', '1', '2', '000123', 4")
        Using form As New frmHandyData()
            Open(form)
            Find(Of TabControl)(form, "tabControl1").SelectedIndex = 2
            Find(Of DataGridView)(form, "gridFuri").Rows(0).Selected = True
            Answering(DialogResult.OK, Sub() Find(Of Button)(form, "ButtonF10").PerformClick(),
                      Sub(dialog)
                          Find(Of TextBox)(dialog, "txtSuryo").Text = "9"
                          Find(Of Button)(dialog, "btnOK").PerformClick()
                      End Sub)
        End Using
        Dim row As DataRow = Table(SettingsMain.Setting().strConnectLink, "SELECT 出庫倉庫CD, 入庫倉庫CD, 数量 FROM t_HtFuri").Rows(0)
        Assert.Equal({"1", "2", "9"}, {CStr(row(0)), CStr(row(1)), CDbl(row(2)).ToString()})
    End Sub

    ' Rule: the edit dialog refuses a product its master does not hold.
    <Fact>
    Public Sub EditWithAnUnknownProductIsRefused()
        Using dialog As New frmHandyDataEdit With {.HtDataType = frmHandyDataEdit.DenSyu.Tana, .DenDate = #12/10/2026#, .SyoCode = "000999", .Suryo = 1}
            dialog.Show()
            Find(Of Button)(dialog, "btnOK").PerformClick()
            Assert.Equal(DialogResult.None, dialog.DialogResult)
        End Using
    End Sub

    ' F5 on the consignment tab makes one consignment slip per date, staff and warehouses,
    ' then moves the handy data to its backup.
    <Fact>
    Public Sub ConsignmentSlipsAreMadeFromTheHandyData()
        SettingsMain.Setting().AppType = SettingsMain.ApplicationType.Hannet
        SetItemTitles()
        AddHandyRows("t_HtItaku", "INPUTDATE, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量, 単価",
                     "'2026-12-10 13:00:00', '2026-12-10 00:00:00', '1', '1', '2', '000123', 6, 100",
                     "'2026-12-10 13:01:00', '2026-12-10 00:00:00', '1', '1', '2', '000456', 2, 300",
                     "'2026-12-10 13:02:00', '2026-12-10 00:00:00', '1', '1', '3', '000456', 1, 300")
        Using form As New frmHandyData()
            Open(form)
            Find(Of TabControl)(form, "tabControl1").SelectedIndex = 4
            Dim texts As List(Of String) = Answering(DialogResult.Yes, Sub() Find(Of Button)(form, "ButtonF5").PerformClick())
            Assert.Contains("[2]件の伝票を作成しました。", texts.Single())
            Assert.Equal(0, Find(Of DataGridView)(form, "gridItaku").Rows.Count)
        End Using
        Dim link As String = SettingsMain.Setting().strConnectLink
        Dim slips As DataTable = Table(link, "SELECT 登録番号, 委託元コード, 委託先コード FROM t_ItakuDen ORDER BY 委託先コード")
        Assert.Equal({"2", "3"}, slips.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("委託先コード"))).ToArray())
        Assert.Equal({"1:000123", "1:000456", "2:000456"}, Table(link, "SELECT 伝票登録番号 & ':' & 商品コード FROM t_ItakuDenMei ORDER BY 伝票明細番号").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        Assert.Equal({6.0, 2.0, 1.0}, Table(link, "SELECT 数量 FROM t_ItakuDenMei ORDER BY 伝票明細番号").Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0))).ToArray())
        Assert.Equal(3, CInt(Table(link, "SELECT COUNT(*) FROM t_HtItaku_Bk").Rows(0)(0)))
    End Sub

    ' Error path: with no consignment data no slip is made.
    <Fact>
    Public Sub NoConsignmentDataMakesNoSlip()
        SettingsMain.Setting().AppType = SettingsMain.ApplicationType.Hannet
        SetItemTitles()
        Using form As New frmHandyData()
            Open(form)
            Find(Of TabControl)(form, "tabControl1").SelectedIndex = 4
            Dim texts As List(Of String) = Answering(DialogResult.OK, Sub() Find(Of Button)(form, "ButtonF5").PerformClick())
            Assert.Contains("ハンディデータがありません。", texts.Single())
        End Using
        Assert.Equal(0, CInt(Table(SettingsMain.Setting().strConnectLink, "SELECT COUNT(*) FROM t_ItakuDen").Rows(0)(0)))
    End Sub

    ''' <summary>The host's stand-in installed in a new folder, logged in as the program does.</summary>
    Private Shared Sub InstallHost()
        SettingsHb.Setting().DataPath = HbHost.HostSetup.Install(Path.Combine(Path.GetTempPath(), "LorroViaTests", Guid.NewGuid().ToString()), "admin", "secret")
        CommonValue.HbLoginUserNameTmp = "admin"
        CommonValue.HbLoginUserPasswordTmp = "secret"
    End Sub

    ''' <summary>frmHandyDataToHb's F9 over the handy sales in t_HtUri, every question answered Yes.</summary>
    Private Shared Sub SendHandySales()
        Using form As New frmHandyDataToHb()
            Open(form)
            Answering(DialogResult.Yes, Sub() Find(Of Button)(form, "ButtonF9").PerformClick())
        End Using
    End Sub

    Private Shared Function HostSales(ByVal d As Date, Optional ByVal tokui As String = "") As Integer
        Using hb As New HbOdds()
            hb.Connect(False)
            Dim list As Array = Nothing
            Return hb.GetHbUriageDenByDate(d, d, list, tokui)
        End Using
    End Function

    ' F9 sends the handy sales as one host slip per date, customer, staff and warehouse and
    ' moves them to the backup.
    <Fact>
    Public Sub HandySalesAreSentToTheHost()
        InstallHost()
        AddHandyRows("t_HtUri", "日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 数量, 単価",
                     "'2026-12-10', '1', '1', '2', '000123', 3, 100", "'2026-12-10', '1', '1', '2', '000456', 1, 300",
                     "'2026-12-10', '1', '1', '3', '000123', 2, 100")
        SendHandySales()
        Assert.Equal(1, HostSales(#12/10/2026#, "2"))
        Assert.Equal(2, HostSales(#12/10/2026#))
        Dim link As String = SettingsMain.Setting().strConnectLink
        Assert.Equal(0, CInt(Table(link, "SELECT COUNT(*) FROM t_HtUri").Rows(0)(0)))
        Assert.Equal(3, CInt(Table(link, "SELECT COUNT(*) FROM t_HtUri_Bk").Rows(0)(0)))
    End Sub

    ' The posted sales slips of a date range and one condition are deleted in the host;
    ' when none is left to delete, the call fails and the others stay.
    <Fact>
    Public Sub PostedSalesSlipsAreDeletedByDateAndCondition()
        InstallHost()
        AddHandyRows("t_HtUri", "日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 数量, 単価",
                     "'2026-12-10', '1', '1', '2', '000123', 3, 100", "'2026-12-10', '1', '1', '3', '000123', 2, 100",
                     "'2026-12-12', '1', '1', '2', '000123', 1, 100")
        SendHandySales()
        Using hb As New HbOdds()
            hb.Connect(False)
            Assert.True(hb.DeleteHbUriDen(#12/9/2026#, #12/11/2026#, CommonValue.DeleteConditionItem.Tokui, "2"))
            Assert.ThrowsAny(Of Exception)(Function() hb.DeleteHbUriDen(#12/9/2026#, #12/11/2026#, CommonValue.DeleteConditionItem.Tokui, "2"))
        End Using
        Assert.Equal(0, HostSales(#12/10/2026#, "2"))
        Assert.Equal(1, HostSales(#12/10/2026#, "3"))
        Assert.Equal(1, HostSales(#12/12/2026#, "2"))
    End Sub

    ' A delivery place the register reports is checked in the host and registered; a known
    ' one is updated rather than added again.
    <Fact>
    Public Sub UnknownDeliveryPlacesAreRegistered()
        InstallHost()
        Dim dt As New DataTable()
        For Each c As String In {"納入先コード", "納入先名1", "納入先名2", "フリガナ", "敬称", "郵便番号", "住所1", "住所2", "電話番号", "FAX番号"}
            dt.Columns.Add(c)
        Next
        dt.Rows.Add("15", "駅前店", "", "ｴｷﾏｴ", "様", "", "", "", "", "")
        Using hb As New HbOdds()
            hb.Connect(False)
            Assert.False(hb.ExistNounyuData(15))
            Assert.True(hb.RegistMasterNounyu(dt))
            Assert.True(hb.ExistNounyuData(15))
            dt.Rows(0)("納入先名1") = "駅前本店"
            Assert.True(hb.RegistMasterNounyu(dt))
            Dim nou As HBNOULib.Nounyu = hb.HbObj.Nou
            nou.ClearJoken()
            nou.GetByCode(15)
            Assert.Equal("駅前本店", nou.strNm1)
        End Using
    End Sub

End Class
