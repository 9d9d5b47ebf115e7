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

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP")
        folder = JetTests.MakeDatabases()
        regi = folder & "regi" & Path.DirectorySeparatorChar
        Directory.CreateDirectory(regi)
        Dim ddl As String = Path.Combine(Root(), "stubs", "Register", "Register.sql")
        For Each name As String In {"PcSys", "PcUri", "PcMst"}
            JetTests.Sqlite3(regi & name & ".dat", ".read " & ddl)
        Next
        With SettingsMain.Setting()
            .DBFolder = folder
            .PosDbFolder = regi
            .HtRecvFolder = folder & "recv" & Path.DirectorySeparatorChar
            .HtBkFolder = folder & "bk" & Path.DirectorySeparatorChar
            .AppType = SettingsMain.ApplicationType.DefalutType
        End With
        Directory.CreateDirectory(SettingsMain.Setting().HtRecvFolder)
        CommonUtil.SetConnectionString()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = savedCulture
        Try
            Directory.Delete(folder, True)
        Catch
        End Try
    End Sub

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

    ' Job 67: each kind of terminal file becomes rows of its t_Ht* table.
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

    ' Job 64: the review screen lists the imported handy data.
    <Fact>
    Public Sub HandyDataScreenListsTheImportedRows()
        For Each key As String In {"商品名１", "商品名２", "商品名３", "商品名４", "商品名５"}
            SettingsHb.Setting().HbSyoLimitKomoku(key) = key.Replace("商品名", "品名")
        Next
        Assert.True(Import(TerminalFile(SettingsMain.Setting().HtRecvFiles.Uri,
                                        "20261210,0930,15,HT01,2026/12/10,1,1,2,000123,3,100",
                                        "20261210,0931,20,HT01,2026/12/10,1,1,2,000456,2,300")))
        Using form As New frmHandyData()
            Dim grid As DataGridView = DirectCast(form.Controls.Find("gridUri", True).Single(), DataGridView)
            Assert.Equal(2, grid.Rows.Count)
            Assert.Equal("HT01", grid.Rows(0).Cells("clmUriTerminalId").Value)
        End Using
    End Sub

    ' Job 70: the register's closing dates, only closed ones, newest first.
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

    ' Job 71: the sales of one closing are copied into t_RegiUri / t_RegiUriMei; a second import of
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

    ' Job 74: masters sent to the register land in its database and in its CSV folder.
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

End Class
