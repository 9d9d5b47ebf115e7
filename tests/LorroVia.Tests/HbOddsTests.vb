Imports System.Runtime.InteropServices
Imports Common
Imports DatabaseAccess
Imports HbHost
Imports LorroVia

''' <summary>
''' The program's link to the host (HbOdds) with the host's stand-in installed in a new folder:
''' connecting, the host's settings, masters copied into the local database, slips and the
''' receivable read back.
''' </summary>
Public Class HbOddsTests
    Implements IDisposable

    ''' <summary>
    ''' Host data path returned by HostSetup.Install; it becomes SettingsHb's DataPath and is also
    ''' the target of JetTests.Sqlite3 and CompanyDb, so tests can put rows straight into host
    ''' tables and then read them through HbOdds.
    ''' </summary>
    Private ReadOnly _dataPath As String
    ' HbOdds takes the first open form as the owner of its progress windows.
    Private ReadOnly _form As New Form

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own GUID folder, host
    ''' install and local databases. The settings folder is set before SettingsHb.Load, so the load
    ''' finds nothing, and the temporary login values are cleared so none remain from an earlier
    ''' test.
    ''' </summary>
    Public Sub New()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "LorroViaTests", Guid.NewGuid().ToString())
        ' The user and password given to the install are the ones written to SettingsHbUser below,
        ' so Connect can log in with them.
        _dataPath = HostSetup.Install(Path.Combine(folder, "host"), "admin", "secret")
        Directory.CreateDirectory(folder)
        ' The folder is stored with a trailing separator, so file names joined to it fall inside
        ' the folder.
        SettingsMain.Setting().SettingsFolder = folder & Path.DirectorySeparatorChar
        ' A first start: no host settings yet, and the last-sync dates that StartProgram saves.
        SettingsHb.Load()
        Dim lastDates As HbMstLastDate = HbMstLastDate.Setting()
        HbMstLastDate.Save()
        ' MakeDatabases returns the folder of fresh local databases; SetConnectionString must come
        ' after DBFolder is set, so that strConnectLink points into that folder.
        SettingsMain.Setting().DBFolder = JetTests.MakeDatabases()
        CommonUtil.SetConnectionString()
        SettingsMain.Setting().HbLogin = SettingsMain.LoginProcess.SpecifyUser
        SettingsHb.Setting().DataPath = _dataPath
        SettingsHbUser.Setting().HbLoginUser = "admin"
        SettingsHbUser.Setting().HbLoginDecryptPassword = "secret"
        CommonValue.HbLoginUserNameTmp = ""
        CommonValue.HbLoginUserPasswordTmp = ""
        _form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Dispose()
    End Sub

    ''' <summary>
    ''' Each test that needs a live link uses this helper, so a failed login shows up here rather
    ''' than later. Connect reports success with 1.
    ''' </summary>
    Private Function Connected() As HbOdds
        Dim odds As New HbOdds
        Assert.Equal(1, odds.Connect(False))
        Return odds
    End Function

    <Fact>
    Public Sub ConnectReadsTheHostsSettings()
        Using odds As HbOdds = Connected()
            Assert.Equal("HB0001_001", odds.HbSqlServerIncetanceName)
            ' GetBasePath with the installed version key gives the path that GetHbExeInfo reads.
            Assert.True(odds.GetHbExeInfo(odds.GetBasePath(HostSetup.VersionKey)))
            Assert.True(odds.GetHbSettings())
            ' A start that finds other company data takes the settings again over the saved ones.
            SettingsHb.Save()
            SettingsHb.Load()
            Assert.True(odds.GetHbSettings())
        End Using
        ' These values are read from the settings singletons after the HbOdds is disposed, so they
        ' show what GetHbSettings stored rather than what the object holds.
        Assert.Equal(16, SettingsHbVer.Setting().HbVersion)
        Assert.Equal(6, SettingsHb.Setting().HbSyohinDigit)
        Assert.Equal("商品分類１", SettingsHb.Setting().SyohinBun1Nm)
        Assert.Equal("倉庫", SettingsHb.Setting().SoukoNm)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        ' Only the password differs from the constructor's setup, so the refusal can come only
        ' from it.
        SettingsHbUser.Setting().HbLoginDecryptPassword = "wrong"
        Using odds As New HbOdds
            ' A refused login comes back as a COMException rather than as a return code other than
            ' 1, and HbObj is left as Nothing.
            Dim ex As COMException = Assert.Throws(Of COMException)(Function() odds.Connect(False))
            Assert.Equal(-2147467259, ex.ErrorCode)
            Assert.Null(odds.HbObj)
        End Using
    End Sub

    <Fact>
    Public Sub StaffCategoriesAreCopiedIntoTheirLocalTable()
        ' The category row goes straight into the host table, with ICODE and CODE both 5, so the
        ' test does not depend on any host entry screen.
        JetTests.Sqlite3(_dataPath, "INSERT INTO TANBUN(ICODE, CODE, NAME) VALUES(5, 5, '営業')")
        Using odds As HbOdds = Connected()
            ' The literal 0 is the count argument, so the count goes unused here; 1 means the
            ' import succeeded.
            Assert.Equal(1, odds.GetHbMaster(CommonValue.MasterType.TantoBun1, True, 0))
            Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
                Assert.Equal("営業", db.ExecuteScalar("SELECT 名称 FROM MST_TANTOBUN WHERE コード=5"))
            End Using
            ' A second import updates the category it copied before.
            JetTests.Sqlite3(_dataPath, "UPDATE TANBUN SET NAME='総務' WHERE ICODE=5")
            Assert.Equal(1, odds.GetHbMaster(CommonValue.MasterType.TantoBun1, True, 0))
        End Using
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            Assert.Equal("総務", db.ExecuteScalar("SELECT 名称 FROM MST_TANTOBUN WHERE コード=5"))
            ' A count of 1 for code 5 shows that the second import updated the row rather than
            ' adding another.
            Assert.Equal(1, Convert.ToInt32(db.ExecuteScalar("SELECT COUNT(*) FROM MST_TANTOBUN WHERE コード=5")))
        End Using
    End Sub

    <Fact>
    Public Sub ProductMasterIsCopiedIntoTheLocalDatabase()
        Using odds As HbOdds = Connected()
            ' Sho is the host's product object. ClearBuffer empties its fields before each AddNew,
            ' so values from an earlier record do not carry over.
            Dim sho As HBSHOLib.Shohin = odds.HbObj.Sho
            sho.ClearBuffer()
            sho.strCode = "123"
            sho.strNm1 = "りんご"
            sho.cyBaraTank = 120D
            sho.AddNew()
            Dim count As Integer
            ' count receives the number of products copied: the one product 123.
            Assert.Equal(1, odds.GetHbMaster(CommonValue.MasterType.Syohin, True, count))
            Assert.Equal(1, count)
            Dim codes As New DataTable
            codes.Columns.Add("CODE")
            ' A DataRow holding code 124, which the host does not hold, still gives True.
            Assert.True(odds.GetHbMaseterDAO(codes.Rows.Add("124"), CommonValue.MasterType.Syohin))
        End Using
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            Assert.Equal("りんご", db.ExecuteScalar("SELECT 名称1 FROM MST_SYOHIN WHERE 商品コード='123'"))
        End Using
    End Sub

    <Fact>
    Public Sub ProductCodeListNarrowsTheCopiedProducts()
        ' These settings turn on the product limit and set type 1 with a list of two codes; the
        ' Finally block resets the check, because the settings singleton is shared with later
        ' tests.
        SettingsMain.Setting().GetSyoMstCheck = True
        SettingsMain.Setting().GetSyoLimitType1 = 1
        SettingsMain.Setting().GetSyoCodeValue = "123,124"
        ' The start sets the host's product code digits; the listed codes are zero-filled to them.
        HbInfo.HbSyohinDigit = 6
        Try
            Using odds As HbOdds = Connected()
                Dim sho As HBSHOLib.Shohin = odds.HbObj.Sho
                ' With 6 digits, the listed 123 and 124 become 000123 and 000124, so of these
                ' three host products only 000125 is left out, and the count is 2.
                For Each code As String In {"000123", "000124", "000125"}
                    sho.ClearBuffer()
                    sho.strCode = code
                    sho.AddNew()
                Next
                Dim count As Integer
                odds.GetHbMaster(CommonValue.MasterType.Syohin, True, count)
                Assert.Equal(2, count)
            End Using
        Finally
            SettingsMain.Setting().GetSyoMstCheck = False
        End Try
    End Sub

    <Fact>
    Public Sub MissingStaffCodeIsListedThoughAMissingCustomerHasTheSameCode()
        ' The start sets the host's customer code type; only a numeric one lists missing customers.
        HbInfo.TokuiCodeType = HbInfo.CodeType.Numeric
        ' Tokui holds customer code "5" as text and Tanto holds staff code 5 as an Integer, so the
        ' two tables share a code but not a column type.
        Dim ds As New DataSet
        ds.Tables.Add("Tokui").Columns.Add("得意先コード")
        ds.Tables("Tokui").Rows.Add("5")
        ds.Tables.Add("Tanto").Columns.Add("担当者コード", GetType(Integer))
        ds.Tables("Tanto").Rows.Add(5)
        Using odds As HbOdds = Connected()
            ' Only the end of the report is checked: a [得意先] section and a [担当者] section, each
            ' listing 5.
            Assert.EndsWith("[得意先]" & vbCrLf & "5" & vbCrLf & "[担当者]" & vbCrLf & "5", odds.RegiToHbMasterCheck(ds))
        End Using
    End Sub

    <Fact>
    Public Sub SpareItemUsingOnlyItsSecondNumberIsCopied()
        ' Only DUMKG2 is set and flagged in use by USEDUMKG2 = 1, and the import still counts the
        ' row.
        JetTests.Sqlite3(_dataPath, "INSERT INTO MASSHODUM(MODE, DUMKG2, USEDUMKG2) VALUES(1, 5, 1)")
        Using odds As HbOdds = Connected()
            Dim count As Integer
            odds.GetHbMaster(CommonValue.MasterType.TokShoYobi, True, count)
            Assert.Equal(1, count)
        End Using
    End Sub

    ' マスタメンテナンス's F5 fetches the host's price tables (単価表) into
    ' MST_TANKAHYO and F9 sends them to the register's text folder.
    <Fact>
    Public Sub PriceTablesAreFetchedAndSentToTheRegister()
        ' CompanyDb writes TANKAHYO in the host data directly; DATETIME2 is set to Now, so the row
        ' is recent when F5 fetches.
        Dim company As New CompanyDb(_dataPath)
        company.Exec("INSERT INTO TANKAHYO(DAIBUN, SHOBUN, BARACASEKBN, DATA, DATETIME2) VALUES(1, 2, 1, '120', @p0)", Now)
        ' Text output with the master folder set to DBFolder makes F9 write its file beside the
        ' local databases, where the test reads it.
        SettingsMain.Setting().MasterGet = SettingsMain.DataType.Text
        SettingsMain.Setting().PosCsvMasterFolder1 = SettingsMain.Setting().DBFolder
        Using f As New frmHbMstSend()
            f.Show()
            ' In both lists only 単価表 is checked, so F5 and F9 handle price tables alone.
            For Each name As String In {"clbGet", "clbSend"}
                Dim list As CheckedListBox = Dialogs.Find(Of CheckedListBox)(f, name)
                For i As Integer = 0 To list.Items.Count - 1
                    list.SetItemChecked(i, list.Items(i).ToString() = "単価表")
                Next
            Next
            Dialogs.Press(f, "ButtonF5")
            Dialogs.Press(f, "ButtonF9")
        End Using
        ' What F9 writes is read from MST_TANKAHYO, where F5 put it.
        Dim sent As String = SettingsMain.Setting().DBFolder & SettingsMain.Setting().SendRegiMaster.TankaHyo
        ' The file is read as code page 932 (Shift_JIS). The expected text starts with the
        ' inserted DAIBUN, SHOBUN, BARACASEKBN and DATA values, in that order.
        Assert.Contains("1,2,1,120,", File.ReadAllText(sent, Text.Encoding.GetEncoding(932)))
    End Sub

    <Fact>
    Public Sub ProductCodeChangedInTheHostIsReported()
        Using odds As HbOdds = Connected()
            Dim sho As HBSHOLib.Shohin = odds.HbObj.Sho
            sho.ClearBuffer()
            sho.strCode = "123"
            sho.strNm1 = "りんご"
            sho.AddNew()
            sho.ClearBuffer()
            sho.strCode = "125"
            sho.AddNew()
            ' This sync is the reference point for the change check below.
            odds.GetHbMaster(CommonValue.MasterType.Syohin, True, 0)
            ' 125 is not touched after the sync (which may fall in the same second as its adding).
            Dim company As New CompanyDb(_dataPath)
            company.Exec("UPDATE SHOHIN SET DATETIME2 = @p0 WHERE CODE = '125'", #1/1/2024#)
            ' ClearJoken drops earlier search conditions, so GetByCode finds 123, which is then
            ' renamed to 124 and saved with Update.
            sho.ClearJoken()
            sho.GetByCode("123")
            sho.strCode = "124"
            sho.Update()

            Dim changes As DataTable = odds.GetChangedAndDeleteMaster(CommonValue.MasterType.Syohin)
            ' Single requires exactly one change row: the rename, with 削除区分 0 because nothing was
            ' deleted.
            Dim change As DataRow = changes.Rows.Cast(Of DataRow)().Single()
            Assert.Equal("123", change("変換前コード"))
            Assert.Equal("124", change("変換後コード"))
            Assert.Equal(0, change("削除区分"))
        End Using
    End Sub

    <Fact>
    Public Sub SalesSlipWrittenInTheHostIsReadBack()
        Using odds As HbOdds = Connected()
            ' Uriden is the host's sales slip object; Item(1) is the first detail line of the
            ' slip.
            Dim slip As HBDENLib.Denpyo = odds.HbObj.Uriden
            slip.ClearBuffer()
            slip.dateDenDate = #5/10/2024#
            slip.lDshu = 51
            slip.strTokShi = "1001"
            slip.strNm1 = "山田商店"
            Dim line As HBUJMEILib.Ujmei = DirectCast(slip.Mei, HBUJMEILib.UjmeiS).Item(1)
            line.lMshu = 1
            line.strSho = "123"
            line.dSuu = 2
            line.cyTank = 100D
            line.cyKg = 200D
            line.cySkg = 20D
            slip.AddNew()

            Dim list As Array = Nothing
            ' The return value is the number of slips found; the list is read from index 1 onward.
            Assert.Equal(1, odds.GetHbUriageDenByDate(#5/1/2024#, #5/31/2024#, list, "1001"))
            Dim header As HBDENLib.arrayReadData = DirectCast(list.GetValue(1), HBDENLib.arrayReadData)
            ' AddNew assigns lNo, so the header that is read back must carry the same number.
            Assert.Equal(slip.lNo, header.plNo)
            Assert.Equal("山田商店", header.pbstrTokShiNm1)

            Dim lines As New DataTable
            ' The detail reader fills 11 untyped columns by position; column 3 holds the product
            ' code and column 7 the amount, 200, as text.
            For i As Integer = 1 To 11
                lines.Columns.Add()
            Next
            Assert.Equal(1, odds.GetHbUriageDenMeiEx("1001", #5/1/2024#, #5/31/2024#, lines))
            Assert.Equal("123", lines.Rows(0)(3))
            Assert.Equal("200", lines.Rows(0)(7))
        End Using
    End Sub

    <Fact>
    Public Sub ReceivableIsWorkedOutFromSlipsAndPayments()
        Using odds As HbOdds = Connected()
            Dim slip As HBDENLib.Denpyo = odds.HbObj.Uriden
            ' The April slip lies before the period and the May slip inside it; each is 1000 with
            ' 100 tax.
            For Each day As Date In {#4/20/2024#, #5/10/2024#}
                slip.ClearBuffer()
                slip.dateDenDate = day
                slip.lDshu = 51
                slip.strTokShi = "1001"
                Dim line As HBUJMEILib.Ujmei = DirectCast(slip.Mei, HBUJMEILib.UjmeiS).Item(1)
                line.lMshu = 1
                line.cyKg = 1000D
                line.cySkg = 100D
                slip.AddNew()
            Next
            Dim payment As HBNHDENLib.Nhden = odds.HbObj.Nyuden
            payment.ClearBuffer()
            payment.dateDenDate = #5/15/2024#
            payment.strTokShi = "1001"
            payment.cyFurikomiKg = 600D
            payment.AddNew()

            Dim totals As HBSEIKYULib.arrayReadData
            ' Worked figures: the opening balance is the April slip, 1000 + 100 = 1100. May adds
            ' 1000 and 100 and receives 600, so the closing balance is 1100 + 1000 + 100 − 600 =
            ' 1600.
            Assert.True(odds.GetHbUrikake("1001", #5/1/2024#, #5/31/2024#, totals))
            Assert.Equal(1100D, totals.cyZenzan)
            Assert.Equal(600D, totals.cyNyukinKei)
            Assert.Equal(1000D, totals.cyUriage)
            Assert.Equal(100D, totals.cyZei)
            Assert.Equal(1600D, totals.cyKonkaiZan)
        End Using
    End Sub

End Class
