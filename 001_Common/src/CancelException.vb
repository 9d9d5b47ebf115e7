''' <summary>
''' Defines seven exception types that each only pass a message to Exception, so callers tell
''' failures apart by catching the specific type rather than by reading the message text.
''' </summary>
Public Class CancelException
    Inherits Exception

    ''' <summary>
    ''' Each type has only this message constructor, so an inner exception cannot be attached when
    ''' one of these wraps another failure.
    ''' </summary>
    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub

End Class

Public Class NothingDataException
    Inherits Exception

    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class

Public Class MasterException
    Inherits Exception

    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class

Public Class DuplicateCodeException
    Inherits Exception

    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class

Public Class HandyDataException
    Inherits Exception

    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class

Public Class OverDateDataException
    Inherits Exception

    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class

Public Class CsvConvertExceptiorn
    Inherits Exception

    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub

End Class
