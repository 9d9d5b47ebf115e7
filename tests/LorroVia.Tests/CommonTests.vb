Imports Common

''' <summary>
''' Common's settings and rules that need no database.
''' </summary>
Public Class CommonTests

    <Fact>
    Public Sub Placeholder()
        Assert.True(True)
    End Sub

End Class
