Imports DatabaseAccess

''' <summary>
''' DBBase's error path: a failure is kept in MyError and reported by the return value.
''' </summary>
Public Class DatabaseAccessTests

    <Fact>
    Public Sub FailedStatementsReturnTheirFailureValues()
        Dim dbFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".dat")
        Using db As New MsMdb("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbFile)
            Assert.Equal(-2, db.Execute("DELETE FROM NO_SUCH_TABLE"))
            Assert.NotEqual("", db.MyError)
            Assert.Null(db.GetDataTable("SELECT * FROM NO_SUCH_TABLE", "T"))
            Assert.Null(db.ExecuteScalar("SELECT COUNT(*) FROM NO_SUCH_TABLE"))
            Assert.False(db.CommitTransaction())
        End Using
    End Sub

End Class
