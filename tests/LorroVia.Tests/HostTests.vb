Imports Common
Imports DatabaseAccess
Imports HbHost

''' <summary>
''' The host package as the program finds and reads it: its install entries and its database
''' through MsSql, with the host's stand-in installed in a new folder.
''' </summary>
Public Class HostTests

    Private ReadOnly _dataPath As String =
        HostSetup.Install(Path.Combine(Path.GetTempPath(), "LorroViaTests", Guid.NewGuid().ToString()), "admin", "secret")

    ''' <summary>
    ''' The connection string in the form HbOdds builds it: the server the host names and the
    ''' catalog it derives from the company data file.
    ''' </summary>
    Private Function ConnectionString() As String
        Return "Data Source           =" & Path.GetDirectoryName(_dataPath) & ";" &
               "Initial Catalog         =HB" & Path.GetFileNameWithoutExtension(_dataPath) & "_" & Path.GetExtension(_dataPath).Replace(".", "") & ";" &
               "User Id=admin;password=secret;"
    End Function

    <Fact>
    Public Sub InstalledHostIsListed()
        Assert.Contains(HostSetup.VersionKey, CommonUtil.GetHbVersionList())
    End Sub

    <Fact>
    Public Sub ProductAddedThroughTheHostIsReadBySql()
        Dim host As HBODDSLib.Application = New HBODDSLib.ApplicationClass()
        host.SetLoginInfo("admin", "secret")
        host.SetCurrentData(_dataPath)
        Dim sho As HBSHOLib.Shohin = host.Sho
        sho.ClearBuffer()
        sho.strCode = "000123"
        sho.strNm1 = "りんご"
        sho.cyBaraTank = 120.5D
        sho.AddNew()

        Using db As New MsSql(ConnectionString())
            ' The changed-product query of HbOdds.GetChangedAndDeleteMaster.
            Dim table As DataTable = db.GetDataTable("SELECT ICODE, RTRIM(CODE) AS CODE FROM SHOHIN WHERE DATETIME2 >='" &
                                                     Now.AddHours(-1).ToString("yyyy/MM/dd HH:mm:ss") & "' AND ICODE >0 ORDER BY ICODE", "")
            Assert.Equal("", db.MyError)
            Assert.Equal("000123", table.Rows.Cast(Of DataRow)().Single()("CODE"))
            ' char(n) columns: a value padded to the column width is the same value.
            table = db.GetDataTable("SELECT SHOHIN.BARATANK/10000 AS TANK FROM SHOHIN With(NoLock) WHERE SHOHIN.CODE ='000123         '", "")
            Assert.Equal(120L, table.Rows(0)("TANK"))
        End Using
    End Sub

    <Fact>
    Public Sub GetTableNameListsEveryTable()
        Using db As New MsSql(ConnectionString())
            Dim tables As List(Of String) = db.GetTableName()
            Assert.Equal("ADMIT", tables.First())
            Assert.Contains("SHOHIN", tables)
        End Using
    End Sub

End Class
