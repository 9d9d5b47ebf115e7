Imports System.Data.OleDb
Imports System.Diagnostics
Imports System.Globalization
Imports System.Threading
Imports Common
Imports DatabaseAccess

''' <summary>
''' The local databases: the empty databases of 004_LorroVia/src/EmptyData, linked into LINK.dat as
''' StartProgram does, and the Jet statements the program sends to them.
''' </summary>
Public Class JetTests
    Implements IDisposable

    ''' <summary>
    ''' Per-test DB folder path, ending in a separator so file names can be appended directly
    ''' (folder &amp; "PcUri.dat"). Dispose deletes it, and xUnit builds a new instance for each
    ''' test, so every test starts on fresh empty databases.
    ''' </summary>
    Private ReadOnly folder As String
    ''' <summary>
    ''' The LINK connection string, read only after SetConnectionString has run. Every helper below
    ''' opens its own MsMdb on it.
    ''' </summary>
    Private ReadOnly link As String
    ''' <summary>
    ''' Captured at field initialisation, before the constructor switches the thread to ja-JP, so
    ''' Dispose can put back the runner's culture.
    ''' </summary>
    Private ReadOnly savedCulture As CultureInfo = Thread.CurrentThread.CurrentCulture

    Public Sub New()
        ' Date literals below are built by concatenating Date values into SQL, and that text
        ' follows the current culture. Fixing ja-JP first keeps those literals the same on any
        ' machine; the culture theory overrides this per case.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP")
        folder = MakeDatabases()
        ' DBFolder has to be set before SetConnectionString, or the connection string would not
        ' point at the new folder.
        SettingsMain.Setting().DBFolder = folder
        CommonUtil.SetConnectionString()
        link = SettingsMain.Setting().strConnectLink
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The culture is restored first, so it comes back even if the folder cannot be deleted.
        Thread.CurrentThread.CurrentCulture = savedCulture
        Try
            ' Any failure to delete is swallowed, so cleanup never fails a test; the folder is
            ' then left in the temp directory.
            Directory.Delete(folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A new DB folder holding the five empty databases, with LINK.dat linked to the other four.
    ''' </summary>
    Friend Shared Function MakeDatabases() As String
        ' The "N" format gives 32 hex digits with no hyphens. The trailing separator lets callers
        ' write dir & name & ".dat".
        Dim dir As String = Path.Combine(Path.GetTempPath(), "jet" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        ' Walks up from the test binaries' folder to the first ancestor that contains
        ' 004_LorroVia, the root of the EmptyData scripts.
        While Not Directory.Exists(Path.Combine(root, "004_LorroVia"))
            ' BaseDirectory ends in a separator. Without TrimEnd, GetDirectoryName would only
            ' strip that separator and the loop would never climb.
            root = Path.GetDirectoryName(root.TrimEnd(Path.DirectorySeparatorChar))
        End While
        ' Each of the five files is produced by running the sqlite3 tool on the .sql script of the
        ' same name. LINK is built here as well, because it is the target of the links below.
        For Each name As String In {"MST", "DATA", "LINK", "LOG", "TMP"}
            Sqlite3(dir & name & ".dat", ".read " & Path.Combine(root, "004_LorroVia", "src", "EmptyData", name & ".sql"))
        Next
        ' LINK is left out of this list because it receives the links. After this loop, one
        ' connection on LINK.dat reaches the tables of all four other files.
        For Each name As String In {"MST", "DATA", "LOG", "TMP"}
            LinkAll(dir & "LINK.dat", dir & name & ".dat")
        Next
        Return dir
    End Function

    Friend Shared Sub Sqlite3(ByVal file As String, ByVal command As String)
        ' File and command are each wrapped in quotes so paths with spaces stay single arguments,
        ' e.g. "…\MST.dat" ".read …\MST.sql".
        Using p As Process = Process.Start(New ProcessStartInfo("sqlite3", """" & file & """ """ & command & """") With {.UseShellExecute = False})
            p.WaitForExit()
            ' A non-zero exit fails the calling test at once, so a broken script stops setup
            ' before any Jet access.
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    ' Every table of source linked into target, as JetDbAccess.TableLink does.
    Private Shared Sub LinkAll(ByVal target As String, ByVal source As String)
        Dim src As New ADOX.Catalog()
        src.ActiveConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & source
        Dim cat As New ADOX.Catalog()
        cat.ActiveConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & target
        ' Each source entry whose type is not "TABLE" is skipped, so views, system tables and
        ' existing links are never relinked.
        For Each t As ADOX.Table In src.Tables
            If t.Type <> "TABLE" Then Continue For
            Dim table As New ADOX.Table()
            table.Name = t.Name
            ' ParentCatalog is set before the provider-specific properties, because the Jet OLEDB
            ' properties can only be reached on a table attached to a catalog.
            table.ParentCatalog = cat
            ' These three properties make the appended table a link to the table of the same name
            ' in the source file, rather than a new empty table.
            table.Properties("Jet OLEDB:Create Link").Value = True
            table.Properties("Jet OLEDB:Link Datasource").Value = source
            table.Properties("Jet OLEDB:Remote Table Name").Value = t.Name
            cat.Tables.Append(table)
        Next
    End Sub

    ''' <summary>
    ''' Each call opens a fresh connection, so it sees whatever earlier Exec calls have written.
    ''' </summary>
    Private Function Scalar(ByVal sql As String) As Object
        Using db As New MsMdb(link)
            Return db.ExecuteScalar(sql)
        End Using
    End Function

    Private Function Table(ByVal sql As String) As DataTable
        Using db As New MsMdb(link)
            Dim dt As DataTable = db.GetDataTable(sql, "t")
            ' A Nothing result fails the test with the connection's error text instead of a later
            ' null reference.
            Assert.True(dt IsNot Nothing, db.MyError)
            Return dt
        End Using
    End Function

    Private Sub Exec(ByVal ParamArray sqls() As String)
        Using db As New MsMdb(link)
            For Each sql As String In sqls
                ' A statement counts as passed only when it reports zero or more rows. Because a
                ' SELECT gives -1, only action statements are sent through here. They run in the
                ' order given, on one connection.
                Assert.True(db.Execute(sql) >= 0, sql & ": " & db.MyError)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub WriteLog_AddsRowToTblLog()
        ' The apostrophe in the text checks that WriteLog quotes its value.
        Assert.True(CommonUtil.WriteLog("山田", "ログ'テスト"))

        Dim dt As DataTable = Table("SELECT * FROM TBL_LOG")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("山田", dt.Rows(0)("担当者"))
        Assert.Equal("ログ'テスト", dt.Rows(0)("操作"))
        ' The event column records the calling class and method, joined by a full-width space.
        Assert.Equal("JetTests　WriteLog_AddsRowToTblLog", dt.Rows(0)("イベント"))
        ' A one-minute window either side allows for the gap between the write and this check.
        Assert.InRange(CDate(dt.Rows(0)("日付")), Now.AddMinutes(-1), Now.AddMinutes(1))
    End Sub

    <Fact>
    Public Sub MdbOptimize_CompactsEveryDatabaseAndZipsThem()
        ' Only bk is created here; the temp folder is left for MdbOptimize, which moves the
        ' original files into it.
        Dim temp As String = folder & "tmp" & Path.DirectorySeparatorChar
        Dim bk As String = folder & "bk" & Path.DirectorySeparatorChar
        Directory.CreateDirectory(bk)
        SettingsMain.Setting().TempFolder = temp
        SettingsMain.Setting().BkFolder = bk
        ' Manager code 7 matches the MST_TANTO row inserted next, so the backup's log entry
        ' carries the name 佐藤, as the last assertion checks.
        SettingsMain.Setting().InputManagerCode = 7
        Exec("INSERT INTO MST_TANTO(コード, 担当者コード, 名称) VALUES('7', '7', '佐藤')")

        Assert.True(CommonUtil.MdbOptimize())

        ' The originals were moved aside and compacted copies took their place.
        For Each name As String In {"MST", "DATA", "LINK", "LOG", "TMP"}
            Assert.True(File.Exists(temp & name & ".dat"), name)
            Assert.True(File.Exists(folder & name & ".dat"), name)
        Next
        ' Data written before the run can still be read through the compacted LINK, so the links
        ' survived.
        Assert.Equal("佐藤", Scalar("SELECT 名称 FROM MST_TANTO WHERE コード='7'"))
        Dim zips As String() = Directory.GetFiles(bk, "_DB*.zip")
        ' Exactly one archive whose name starts with _DB.
        Assert.Single(zips)
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zips(0))
            ' Names are sorted so the check does not depend on the order of entries in the
            ' archive.
            Assert.Equal({"DATA.dat", "LINK.dat", "LOG.dat", "MST.dat", "TMP.dat"}, zip.EntryFileNames.OrderBy(Function(n) n).ToArray())
        End Using
        ' Jet returns COUNT(*) as a Long, hence 1L.
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM TBL_LOG WHERE 担当者='佐藤' AND 操作='MDBバックアップ処理'"))
    End Sub

    <Fact>
    Public Sub MsMdb_RunsStatementsWithParametersAndTransactions()
        Using db As New MsMdb(link)
            ' A SELECT through ExecuteNonQuery gives -1, as CommonUtil.ExecuteSQL relies on.
            Assert.Equal(-1, db.Execute("SELECT * FROM MST_SYOINFO"))
            ' The names are ignored; the values fill the markers in order and take their declared type.
            db.Parameters.Add("@商品コード", OleDbType.VarChar).Value = 123.5
            ' A string bound to a Date parameter is converted to that type, so 更新日 reads back as
            ' 2024-01-15 09:05:03.
            db.Parameters.Add("@更新日", OleDbType.Date).Value = "2024/01/15 09:05:03"
            ' A third value with no marker left for it does not stop the two-marker insert.
            db.Parameters.Add("@余分", OleDbType.Integer).Value = 1
            Assert.Equal(1, db.Execute("INSERT INTO MST_SYOINFO (商品コード, 更新日) VALUES (?, ?)"))
            ' Cleared so the statements that follow run with no leftover parameters.
            db.Parameters.Clear()
            Assert.Equal(New Date(2024, 1, 15, 9, 5, 3), db.ExecuteScalar("SELECT 更新日 FROM MST_SYOINFO WHERE 商品コード='123.5'"))

            Assert.True(db.BeginTransaction())
            Assert.Equal(1, db.Execute("DELETE FROM MST_SYOINFO"))
            ' After the rollback the delete is undone and the count is back to 1.
            Assert.True(db.RollbackTransaction())
            Assert.Equal(1L, db.ExecuteScalar("SELECT COUNT(*) FROM MST_SYOINFO"))
            ' QueryAndRead opens a reader and advances it to the first row, so GetString can read
            ' columns by name.
            Assert.True(db.QueryAndRead("SELECT 商品コード FROM MST_SYOINFO"))
            Assert.Equal("123.5", db.GetString("商品コード"))
        End Using
    End Sub

    ' ConsignSlip writes 更新日=#Now# and at once finds the slip again by the same literal.
    <Theory>
    <InlineData("ja-JP")>
    <InlineData("en-US")>
    Public Sub DateLiterals_InTheCurrentCultureFindTheRowAgain(ByVal culture As String)
        ' Set for this case only; Dispose restores the saved culture.
        Thread.CurrentThread.CurrentCulture = New CultureInfo(culture)
        Dim up As Date = New Date(2024, 3, 5, 14, 7, 9)
        ' Concatenation formats dates by culture. up becomes "2024/03/05 14:07:09" in ja-JP and
        ' "3/5/2024 2:07:09 PM" in en-US. up.Date has no time part, so it drops to the date alone.
        ' Both forms must still be read as 5 March.
        Exec("INSERT INTO t_ItakuDen (伝票番号,伝票日付,伝票区分,担当者コード,委託元コード, 委託先コード, 備考1, 備考2, 転送フラグ, 更新日, 作成日) VALUES(" &
             "8,#" & up.Date & "#,1,'1','2','3','','',0,#" & up & "#,#" & up & "#)")
        ' The first row in a fresh table gets 登録番号 1. Finding it again shows that the same literal
        ' matches the stored 更新日.
        Assert.Equal(1, Convert.ToInt32(Scalar("SELECT 登録番号 FROM t_ItakuDen WHERE 伝票番号=8 AND 更新日=#" & up & "#;")))
        ' Both ends of Between are the same midnight date, so only rows dated exactly that day
        ' match.
        Assert.Equal(up.Date, Scalar("SELECT 伝票日付 FROM t_ItakuDen WHERE 伝票日付 Between #" & up.Date.ToShortDateString & "# And #" & up.Date.ToShortDateString & "#"))
    End Sub

    ' FormCustomerInfo joins the call date and time with & and Format.
    <Fact>
    Public Sub Ampersand_JoinsDateTextAndFormattedTime()
        ' #9:05# is a time-only literal stored in its own column.
        Exec("INSERT INTO T_着信履歴(着信日,着信時刻,着信番号,名前,端末,大臣コード,区分,開始終了) VALUES(#2024/01/15#,#9:05#,'0312345678','名前','1','D1',0,0)")
        Dim dt As DataTable = Table("SELECT T_着信履歴.着信日, T_着信履歴.着信日 & Format(T_着信履歴.着信時刻,"" HH:mm:ss"") AS aa, T_着信履歴.*, T_着信履歴.開始終了 AS b, T_着信履歴.大臣コード AS c, T_着信履歴.区分 AS d FROM(T_着信履歴) WHERE(((T_着信履歴.開始終了) = 0) And ((T_着信履歴.大臣コード) = 'D1') And ((T_着信履歴.区分) = 0)) ORDER BY T_着信履歴.着信日 & Format(T_着信履歴.着信時刻,"" HH:mm:ss"") DESC;")
        ' The leading space inside the Format pattern separates the date text from the time, and
        ' HH:mm:ss pads 9:05 to 09:05:00.
        Assert.Equal("2024/01/15 09:05:00", dt.Rows(0)("aa"))
    End Sub

    ' HTData merges handy rows: Last() per group, then UPDATE .. INNER JOIN .. SET with IIF(ISNULL()).
    <Fact>
    Public Sub HandyMerge_LastUpdateJoinAndIifIsNull()
        ' The two rows differ only in INPUTDATE and quantity, and both have a Null slip number.
        ' They fall into one group: Sum gives 2+3=5, and Last takes the later 9:30 time.
        Exec("INSERT INTO TMP_URIAGE (INPUTDATE, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 数量, 単価) VALUES (#2024/01/15 9:00:00#, 'A', Null, #2024/01/15#, '1', '1', '10', '100', 2, 150)",
             "INSERT INTO TMP_URIAGE (INPUTDATE, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 数量, 単価) VALUES (#2024/01/15 9:30:00#, 'A', Null, #2024/01/15#, '1', '1', '10', '100', 3, 150)",
             "INSERT INTO t_HtUri ( INPUTDATE, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 数量, 単価 ) SELECT Last(INPUTDATE) AS INPUTDATEの最後, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, Sum(数量) AS 数量計, 単価 FROM TMP_URIAGE GROUP BY 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 単価;")
        Dim dt As DataTable = Table("SELECT INPUTDATE, 数量 FROM t_HtUri")
        Assert.Equal(New Date(2024, 1, 15, 9, 30, 0), dt.Rows(0)("INPUTDATE"))
        ' The summed quantity comes back as a Double.
        Assert.Equal(5.0, dt.Rows(0)("数量"))

        ' A Null equals nothing in a join, Null included. The IIF(ISNULL()) pair turns both
        ' missing slip numbers into '' so the rows can match. Without it nothing would be updated.
        ' The quantity becomes 5+4=9 and INPUTDATE is replaced.
        Exec("DELETE FROM TMP_URIAGE",
             "INSERT INTO TMP_URIAGE (INPUTDATE, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 数量, 単価) VALUES (#2024/01/16 8:00:00#, 'A', Null, #2024/01/15#, '1', '1', '10', '100', 4, 150)",
             "UPDATE t_HtUri INNER JOIN TMP_URIAGE ON (t_HtUri.単価 = TMP_URIAGE.単価) AND (t_HtUri.商品CD = TMP_URIAGE.商品CD) AND (t_HtUri.得意先CD = TMP_URIAGE.得意先CD) AND (t_HtUri.倉庫CD = TMP_URIAGE.倉庫CD) AND (t_HtUri.担当CD = TMP_URIAGE.担当CD) AND (t_HtUri.日付 = TMP_URIAGE.日付) AND (IIF(ISNULL(t_HtUri.伝票番号),'',t_HtUri.伝票番号) = IIF(ISNULL(TMP_URIAGE.伝票番号),'',TMP_URIAGE.伝票番号)) SET t_HtUri.INPUTDATE = TMP_URIAGE.INPUTDATE, t_HtUri.数量 = t_HtUri.数量+TMP_URIAGE.数量 ")
        dt = Table("SELECT INPUTDATE, 数量 FROM t_HtUri")
        Assert.Equal(New Date(2024, 1, 16, 8, 0, 0), dt.Rows(0)("INPUTDATE"))
        Assert.Equal(9.0, dt.Rows(0)("数量"))
    End Sub

    ' The slip lists of frmInputHatcyuu: Format of numbers and dates, and Switch.
    <Fact>
    Public Sub SlipList_FormatAndSwitch()
        Exec("INSERT INTO t_HatcyuuDen (伝票番号,伝票日付,担当者コード,仕入先名,仕入先コード, 倉庫, 納期, 備考1, 備考2, 転送フラグ, 更新日, 作成日) VALUES(12,#2024/01/15#,'1','仕入先','D1','1',#2024/02/01#,'','',1,#2024/01/15 9:05:03#,#2024/01/15 9:05:03#)")
        ' Format pads 12 to ten digits. In a Jet pattern, mm after yyyy means month. Switch
        ' returns the value of the first true condition, so flag 1 gives 転送済 and the True arm
        ' covers any other flag.
        Dim dt As DataTable = Table("SELECT Format([t_HatcyuuDen].[伝票番号],'0000000000') AS 伝票番号, Format([t_HatcyuuDen].[伝票日付],'yyyy/mm/dd') AS 伝票日付, Switch([t_HatcyuuDen].[転送フラグ]=0,'',[t_HatcyuuDen].[転送フラグ]=1,'転送済',True,'不明') AS 転送 FROM t_HatcyuuDen")
        Assert.Equal("0000000012", dt.Rows(0)("伝票番号"))
        Assert.Equal("2024/01/15", dt.Rows(0)("伝票日付"))
        Assert.Equal("転送済", dt.Rows(0)("転送"))
    End Sub

    ' frmRegiImport shows 取得日 as 'yyyy/mm/dd (aaa) HH:mm:ss'; the two dates are bound to @name markers.
    <Fact>
    Public Sub AcquiredDates_NamedMarkersAndWeekdayFormat()
        Using db As New MsMdb(link)
            ' The @name markers are bound to these values in order, like plain ? markers.
            db.Parameters.Add("@取得日", OleDbType.Date).Value = New Date(2024, 1, 15, 9, 5, 3)
            db.Parameters.Add("@登録日", OleDbType.Date).Value = Date.Now
            Assert.Equal(1, db.Execute("INSERT INTO t_AcquiredDate ([取得日],[登録日]) VALUES(@取得日,@登録日)"))
        End Using
        ' aaa gives the short weekday name, and 15 January 2024 is a Monday, hence 月. Scalar
        ' returns the first column of the first row.
        Assert.Equal("2024/01/15 (月) 09:05:03", Scalar("SELECT Format([取得日],'yyyy/mm/dd (aaa) HH:mm:ss') AS 表示用取得日,[取得日],[登録日] FROM t_AcquiredDate ORDER BY 取得日 DESC,登録日 DESC;"))
    End Sub

    ' Code lists order by CDbl(コード), a text column that holds digits.
    <Fact>
    Public Sub CodeList_OrdersNumericallyByCdbl()
        Exec("INSERT INTO MST_TANTO(コード, 担当者コード, 名称) VALUES('10', '10', '十')",
             "INSERT INTO MST_TANTO(コード, 担当者コード, 名称) VALUES('9', '9', '九')")
        ' As text, '10' sorts before '9'. CDbl turns the codes into numbers, so the order becomes
        ' 9, 10.
        Dim dt As DataTable = Table("SELECT MST_TANTO.コード AS 使用コード, MST_TANTO.担当者コード,MST_TANTO.検索コード, MST_TANTO.名称 FROM MST_TANTO ORDER BY Cdbl(MST_TANTO.コード);")
        Assert.Equal({"9", "10"}, dt.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("使用コード"))).ToArray())
    End Sub

    ' SendRegiSyohinToText sends LEFT(STRCONV(name, 8), 50) as the register's kana.
    <Fact>
    Public Sub RegiKana_LeftOfNarrowedName()
        ' The name is built 69 characters long so the LEFT cut can be seen.
        Exec("INSERT INTO MST_SYOHIN (コード, 名称1) VALUES ('1', 'ＡＢＣ　カタカナガ" & New String("ア"c, 60) & "')")
        Dim dt As DataTable = Table("SELECT コード AS 商品コード, 識別コード, 名称1 AS 商品名, 名称2 AS 商品名2, 名称3 AS 商品名3, LEFT(STRCONV([名称1],8),50) AS フリガナ, 商品分類1コード AS 部門コード, 仕入先コード, 使用単価 AS 単価, 原価, 税区分 AS 消費税区分, 売価1 AS 単価1, 売価2 AS 単価2, 売価3 AS 単価3, 売価4 AS 単価4, 売価5 AS 単価5, 単位, 単価小数桁, 数量小数桁, 単価履歴, 最新実績, 単価表, 適用売価／原単価 AS 適用売価, 標準価格×掛率 AS 標準掛率  FROM MST_SYOHIN WHERE コード<>'0000000000000' ORDER BY コード;")
        Assert.Equal("ABC ｶﾀｶﾅｶﾞ" & New String(ChrW(&HFF71), 40), dt.Rows(0)("フリガナ"))
    End Sub

    ' Deleting a slip copies it to t_XDenDel by column name, stamps 削除日 with Now(), then deletes it.
    <Fact>
    Public Sub SlipDelete_CopiesByNameAndStampsNow()
        ' The order matters: copy first, then stamp the copy, then delete. 登録番号 1 is the first row
        ' of the fresh table.
        Exec("INSERT INTO t_ItakuDen (伝票番号,伝票日付,伝票区分,担当者コード,委託元コード, 委託先コード, 備考1, 備考2, 転送フラグ, 更新日, 作成日) VALUES(3,#2024/01/15#,1,'1','2','3','a','b',0,#2024/01/15#,#2024/01/15#)",
             "INSERT INTO t_ItakuDenDel SELECT t_ItakuDen.* FROM t_ItakuDen WHERE t_ItakuDen.登録番号=1;",
             "UPDATE t_ItakuDenDel SET 削除日 = Now() , 削除担当者コード ='5' WHERE 登録番号=1;",
             "DELETE FROM t_ItakuDen WHERE 登録番号=1")
        Dim dt As DataTable = Table("SELECT * FROM t_ItakuDenDel")
        Assert.Equal("2", dt.Rows(0)("委託元コード"))
        Assert.InRange(CDate(dt.Rows(0)("削除日")), Now.AddMinutes(-1), Now.AddMinutes(1))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM t_ItakuDen"))
    End Sub

    ' The handy classes back up with INSERT INTO [t_HtX_Bk] SELECT [t].*; the label list is cleared with DELETE *.
    <Fact>
    Public Sub Backups_BracketedStarCopyAndDeleteStar()
        ' Bracketed names and the [t].* form copy every column into the backup table. Jet accepts
        ' DELETE * as well as plain DELETE.
        Exec("INSERT INTO t_HtTana ([INPUTDATE],[端末ID],[日付],[担当CD],[倉庫CD],[商品CD],[数量]) VALUES(#2024/01/15 9:05:03#,'A',#2024/01/15#,'1','2','3',4)",
             "INSERT INTO [t_HtTana_Bk] SELECT [t_HtTana].* FROM [t_HtTana];",
             "INSERT INTO TMP_BARCODE(コード,商品名,標準単価,売価,型番,JAN) VALUES('1','x','100','90','','')",
             "DELETE * FROM TMP_BARCODE")
        Assert.Equal(4.0, Scalar("SELECT 数量 FROM t_HtTana_Bk WHERE 商品CD='3'"))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM TMP_BARCODE"))
    End Sub

    ' ClassHachyuu reads the new slip's AutoNumber with SELECT @@IDENTITY on the same connection.
    <Fact>
    Public Sub NewSlip_IdentityOfTheInsert()
        ' This insert runs on a separate connection and takes AutoNumber 1.
        Exec("INSERT INTO t_HatcyuuDen (伝票番号) VALUES (1)")
        Using db As New MsMdb(link)
            Assert.Equal(1, db.Execute("INSERT INTO t_HatcyuuDen (伝票番号,伝票日付,担当者コード,仕入先名,仕入先コード, 倉庫, 納期, 備考1, 備考2, 転送フラグ, 更新日, 作成日) VALUES(2,#2024/01/15#,'1','x','D1','1',#2024/02/01#,'','',0,#2024/01/15#,#2024/01/15#)"))
            ' @@IDENTITY is read on the connection that made the insert, before it closes, and
            ' gives that insert's number, 2.
            Assert.Equal(2, Convert.ToInt32(db.ExecuteScalar("SELECT @@IDENTITY")))
        End Using
    End Sub

    ' frmSelect searches with LIKE '%..%', wrapping special characters in brackets; Jet's LIKE ignores case.
    <Fact>
    Public Sub Search_LikeWithBracketedCharactersIgnoresCase()
        Exec("INSERT INTO MST_SYOHIN (コード, 名称1) VALUES ('1', 'Box 50% OFF')",
             "INSERT INTO MST_SYOHIN (コード, 名称1) VALUES ('2', 'Box 50 OFF')")
        ' [%] matches a literal percent, so 'Box 50 OFF' is excluded. The lowercase 'box' still
        ' finds 'Box', because the comparison ignores case.
        Assert.Equal("1", Scalar("SELECT コード FROM MST_SYOHIN WHERE MST_SYOHIN.名称1 Like '%box 50[%]%'"))
    End Sub

    ' HbOdds writes 商品分類１コード (full-width digit) in its product UPDATE.
    <Fact>
    Public Sub ProductUpdate_FullWidthDigitInColumnName()
        ' The UPDATE names the column with a full-width １, yet reaches the column created with an
        ' ASCII 1, which then reads back as 5.
        Exec("INSERT INTO MST_SYOHIN (コード, 商品分類1コード) VALUES ('1', 0)",
             "UPDATE MST_SYOHIN SET コード ='1', 商品分類１コード =5 WHERE コード ='1';")
        Assert.Equal(5, Convert.ToInt32(Scalar("SELECT 商品分類1コード FROM MST_SYOHIN")))
    End Sub

    ' frmHandyData binds its grids to 商品名１: a result column keeps the full-width digit that the SELECT writes.
    <Fact>
    Public Sub ResultColumn_KeepsFullWidthDigitOfTheSelect()
        Exec("INSERT INTO MST_SYOHIN (コード, 名称1) VALUES ('1', '湯呑')")
        ' The source 名称１ resolves to 名称1, while the alias keeps the full-width digit exactly as
        ' written.
        Assert.Equal("商品名１", Table("SELECT 名称１ AS 商品名１ FROM MST_SYOHIN").Columns(0).ColumnName)
        Dim dt As DataTable = Table("SELECT 商品名１ FROM (SELECT 名称１ AS 商品名１ FROM MST_SYOHIN)")
        Assert.Equal("商品名１", dt.Columns(0).ColumnName)
        Assert.Equal("湯呑", dt.Rows(0)(0))
    End Sub

    ' FormKanrenEdit reads the two 名称1 of its nested joins as MST_TOKUI.名称1 and MST_SHIIRE.名称1.
    <Fact>
    Public Sub KanrenList_NestedJoinsNameDuplicateColumnsByTable()
        ' The update matches Code 's1' against the stored 'S1' and compares the text '1' with the
        ' Kubun inserted as 1; Color reads back as 3.
        Exec("INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code,Tel1) VALUES('001',1,'0312345678','S1','')",
             "INSERT INTO MST_SHIIRE(コード, 仕入先コード, 名称1) VALUES('1','S1','仕入先')",
             "UPDATE T_変換 SET T_変換.Color = 3, T_変換.Level = 2 WHERE T_変換.RecvTEL='0312345678' AND T_変換.Code='s1' AND T_変換.Kubun='1'")
        Using db As New MsMdb(link)
            Assert.True(db.QueryAndRead("SELECT T_変換.DataCode, T_変換.Kubun, T_変換.RecvTEL, T_変換.Code, T_変換.Tel1, MST_TOKUI.名称1, MST_SHIIRE.名称1 FROM (T_変換 LEFT JOIN MST_TOKUI ON T_変換.Code = MST_TOKUI.得意先コード) LEFT JOIN MST_SHIIRE ON T_変換.Code = MST_SHIIRE.仕入先コード WHERE(((T_変換.RecvTEL) = '0312345678')) ORDER BY T_変換.Code;"))
            ' The two 名称1 columns are told apart by their table prefixes. The empty MST_TOKUI side
            ' of the left join reads as an empty string.
            Assert.Equal("", db.GetString("MST_TOKUI.名称1"))
            Assert.Equal("仕入先", db.GetString("MST_SHIIRE.名称1"))
        End Using
        Assert.Equal(3L, Scalar("SELECT Color FROM T_変換"))
    End Sub

    ' Regi reads the register's sales from PcUri.dat through [path].[table] on the LINK connection.
    <Fact>
    Public Sub RegiSales_TableInAnotherFile()
        Dim pos As String = folder & "PcUri.dat"
        ' PcUri.dat is created next to the other databases but is not linked into LINK.dat.
        Sqlite3(pos, "CREATE TABLE T_売上伝票 (登録番号 INTEGER PRIMARY KEY, システム日付 DATETIME, レジ番号 INT, 金額 CURRENCY); INSERT INTO T_売上伝票 VALUES (1, '2024-01-15 00:00:00', 2, 500);")
        ' The bracketed full path lets the LINK connection read a table straight from another
        ' file. The CURRENCY amount comes back as a Decimal.
        Dim dt As DataTable = Table("SELECT [T_売上伝票].* FROM [" & folder & "PcUri.dat].[T_売上伝票] WHERE T_売上伝票.システム日付=#2024/01/15# AND レジ番号=2;")
        Assert.Equal(500D, dt.Rows(0)("金額"))
    End Sub

End Class
