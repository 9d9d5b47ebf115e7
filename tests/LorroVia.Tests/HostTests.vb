Imports Common
Imports DatabaseAccess
Imports HbHost

''' <summary>
''' The host package as the program finds it: its install entries and its database's tables through
''' MsSql, with the host's stand-in installed in a new folder.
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
    Public Sub GetTableNameListsEveryTable()
        Using db As New MsSql(ConnectionString())
            Dim tables As List(Of String) = db.GetTableName()
            Assert.Equal("ADMIT", tables.First())
            Assert.Contains("SHOHIN", tables)
        End Using
    End Sub

End Class
