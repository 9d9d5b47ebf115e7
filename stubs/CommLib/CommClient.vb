' Stand-in for the Keyence handy-terminal communication library (CommLib) as LorroVia uses it
' (KeyenceHandy, frmSettings). No device is driven: the "terminal" is a folder on this machine,
' named by the environment variable COMMLIB_TERMINAL (default: HandyTerminal in the user's home).
' A search finds the terminal when that folder exists, a receive copies a file from it into
' RecvFolder and a send copies a file into it. No progress dialog, clock setting or log is made.
Namespace CommLib

    Public Enum BTCOMM_RESULT
        OK = 0
        BTCOMM_ERR_INTERNAL = -306
        BTCOMM_ERR_CONVERT = -307
        BTCOMM_ERR_INCOMPLETE = -308
        BTCOMM_ERR_NOFILE = -309
        BTCOMM_ERR_FULL = -310
        BTCOMM_ERR_DISCONNECTED = -311
        BTCOMM_ERR_TIMEOUT = -312
        BTCOMM_ERR_CANCELED = -313
        BTCOMM_ERR_REJECTED = -314
        BTCOMM_ERR_NOTFOUND = -315
        BTCOMM_ERR_ASYNC = -316
        BTCOMM_ERR_NOCONNECTION = -317
        BTCOMM_ERR_PORTUSED = -318
        BTCOMM_ERR_NOTINITIALIZED = -319
    End Enum

    Public Enum Cradle_type
        KEYENCE
    End Enum

    Public Enum LogCustomParam
        NotWriteLog
    End Enum

    Public Enum Search_type
        Kanzen
    End Enum

    Public Class CommEventArgs
        Inherits EventArgs
        Public result As BTCOMM_RESULT

        Public Sub New(ByVal result As BTCOMM_RESULT)
            Me.result = result
        End Sub
    End Class

    ''' <summary>The result of a terminal search.</summary>
    Public Class CommNumEventArgs
        Inherits CommEventArgs

        Public Sub New(ByVal result As BTCOMM_RESULT)
            MyBase.New(result)
        End Sub
    End Class

    Public Class CommClient

        Public Property ID As Integer
        Public Property RecvFolder As String
        Public Property ShowDialog As Boolean
        Public Property TimeOut As Integer
        Public Property TimeSet As Boolean
        Public Property LogCustom As LogCustomParam
        Public Property PortNo As Integer
        Public Property CradleType As Cradle_type

        ''' <summary>Raised by each transfer once the terminal answers (OK) or not.</summary>
        Public Event OnConnected(ByVal sender As Object, ByVal e As CommEventArgs)
        ''' <summary>Raised after SearchHT returns, on the caller's thread.</summary>
        Public Event OnSearched(ByVal sender As Object, ByVal e As CommNumEventArgs)

        ''' <summary>The folder that plays the terminal.</summary>
        Public Shared ReadOnly Property TerminalFolder As String
            Get
                Dim folder As String = Environment.GetEnvironmentVariable("COMMLIB_TERMINAL")
                If String.IsNullOrEmpty(folder) Then
                    folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "HandyTerminal")
                End If
                Return folder
            End Get
        End Property

        Public Sub SearchHT(ByVal searchType As Search_type)
            Dim e As New CommNumEventArgs(If(IO.Directory.Exists(TerminalFolder), BTCOMM_RESULT.OK, BTCOMM_RESULT.BTCOMM_ERR_NOTFOUND))
            Dim context As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
            If context Is Nothing Then
                RaiseEvent OnSearched(Me, e)
            Else
                context.Post(Sub(state) RaiseEvent OnSearched(Me, e), Nothing)
            End If
        End Sub

        ''' <summary>Copies fileName from the terminal into RecvFolder.</summary>
        Public Function RecvFile(ByVal fileName As String) As BTCOMM_RESULT
            If Not Connect() Then Return BTCOMM_RESULT.BTCOMM_ERR_NOCONNECTION
            Dim source As String = IO.Path.Combine(TerminalFolder, fileName)
            If Not IO.File.Exists(source) Then Return BTCOMM_RESULT.BTCOMM_ERR_NOFILE
            IO.File.Copy(source, IO.Path.Combine(RecvFolder, fileName), True)
            Return BTCOMM_RESULT.OK
        End Function

        ''' <summary>Copies the file at filePath onto the terminal.</summary>
        Public Function SendFile(ByVal filePath As String) As BTCOMM_RESULT
            If Not Connect() Then Return BTCOMM_RESULT.BTCOMM_ERR_NOCONNECTION
            If Not IO.File.Exists(filePath) Then Return BTCOMM_RESULT.BTCOMM_ERR_NOFILE
            IO.File.Copy(filePath, IO.Path.Combine(TerminalFolder, IO.Path.GetFileName(filePath)), True)
            Return BTCOMM_RESULT.OK
        End Function

        Private Function Connect() As Boolean
            Dim connected As Boolean = IO.Directory.Exists(TerminalFolder)
            RaiseEvent OnConnected(Me, New CommEventArgs(If(connected, BTCOMM_RESULT.OK, BTCOMM_RESULT.BTCOMM_ERR_NOCONNECTION)))
            Return connected
        End Function

    End Class

End Namespace
