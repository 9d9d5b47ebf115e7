''' <summary>
''' Wraps the communication client base class as an IHandyTerminalConnector and turns transfer
''' results into readable messages. The interface members are private, and each one reads or writes
''' the matching base-class member, so the interface and the base share one set of settings with no
''' copy kept in this class. ErrResult takes the event args of a transfer, clears ErrString, fills
''' it from the result code and returns it, so the field keeps that message until the next ErrResult
''' call.
''' </summary>
Public Class KeyenceHandy
    Inherits CommLib.CommClient
    Implements IHandyTerminalConnector

    ''' <summary>
    ''' Holds the message from the latest ErrResult call, so callers can read it again without
    ''' the event args.
    ''' </summary>
    Public ErrString As String

    ''' <summary>
    ''' Maps a transfer result to a Japanese message. Returns an empty string for success and
    ''' for any result not listed below.
    ''' </summary>
    Public Function ErrResult(ByRef e As CommLib.CommEventArgs) As String
        ' Reset first so a message from an earlier failure never carries over to this call.
        ErrString = ""
        ' There is no Case Else, so a caller cannot tell success from an unlisted result by the
        ' returned text alone; both give an empty string.
        Select Case e.result
            ' Success adds no text and leaves the empty string set above.
            Case CommLib.BTCOMM_RESULT.OK
            ' Each message ends with its code in parentheses, running from -319 down to -306 in
            ' the order of the cases, so a logged message still carries the numeric result.
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_NOTINITIALIZED
                ErrString = "初期化されていません。ハンドルが不正です(-319)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_PORTUSED
                ErrString = "指定したポートは使用されています(-318)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_NOCONNECTION
                ErrString = "相手と接続が確立していません(-317)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_ASYNC
                ErrString = "非同期関数が実行されました(-316)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_NOTFOUND
                ErrString = "指定した通信ユニット・無線端末が見つかりません(-315)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_REJECTED
                ErrString = "端末IDの不一致等で拒絶されました(-314)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_CANCELED
                ErrString = "キャンセルされました(-313)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_TIMEOUT
                ErrString = "タイムアウトしました(-312)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_DISCONNECTED
                ErrString = "接続中の通信経路がダウンしました(-311)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_FULL
                ErrString = "空き容量以上のファイルを送信しようとしました(-310)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_NOFILE
                ErrString = "送受信で指定したファイルが見つかりません(-309)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_INCOMPLETE
                ErrString = "処理が完了しませんでした(-308)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_CONVERT
                ErrString = "XHOファイル・マスタファイルの変換に失敗しました(-307)"
            Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_INTERNAL
                ErrString = "内部エラー(-306)"
        End Select

        ' The returned value and the field are the same string, and e is only read here even
        ' though it is passed ByRef.
        Return ErrString
    End Function

#Region "IHandyTerminalConnector (CommClient's own settings)"
    ''' <summary>
    ''' These members are Private, so they can be reached only through an IHandyTerminalConnector
    ''' reference; setting ID there changes MyBase.ID directly.
    ''' </summary>
    Private Property HtID As Integer Implements IHandyTerminalConnector.ID
        Get
            Return MyBase.ID
        End Get
        Set(ByVal value As Integer)
            MyBase.ID = value
        End Set
    End Property
    ''' <summary>
    ''' The receive folder is not checked or changed on the way through; whatever the caller sets is
    ''' what the base class gets.
    ''' </summary>
    Private Property HtRecvFolder As String Implements IHandyTerminalConnector.RecvFolder
        Get
            Return MyBase.RecvFolder
        End Get
        Set(ByVal value As String)
            MyBase.RecvFolder = value
        End Set
    End Property
    Private Property HtShowDialog As Boolean Implements IHandyTerminalConnector.ShowDialog
        Get
            Return MyBase.ShowDialog
        End Get
        Set(ByVal value As Boolean)
            MyBase.ShowDialog = value
        End Set
    End Property
    Private Property HtTimeOut As Integer Implements IHandyTerminalConnector.TimeOut
        Get
            Return MyBase.TimeOut
        End Get
        Set(ByVal value As Integer)
            MyBase.TimeOut = value
        End Set
    End Property
    Private Property HtTimeSet As Boolean Implements IHandyTerminalConnector.TimeSet
        Get
            Return MyBase.TimeSet
        End Get
        Set(ByVal value As Boolean)
            MyBase.TimeSet = value
        End Set
    End Property
    ''' <summary>
    ''' The log settings object is passed through as it is, so the getter returns whatever the base
    ''' class currently holds.
    ''' </summary>
    Private Property HtLogCustom As CommLib.LogCustomParam Implements IHandyTerminalConnector.LogCustom
        Get
            Return MyBase.LogCustom
        End Get
        Set(ByVal value As CommLib.LogCustomParam)
            MyBase.LogCustom = value
        End Set
    End Property
    Private Property HtPortNo As Integer Implements IHandyTerminalConnector.PortNo
        Get
            Return MyBase.PortNo
        End Get
        Set(ByVal value As Integer)
            MyBase.PortNo = value
        End Set
    End Property
    ''' <summary>
    ''' The cradle type stays the library's own enum type, so callers of the interface still depend
    ''' on CommLib's types.
    ''' </summary>
    Private Property HtCradleType As CommLib.Cradle_type Implements IHandyTerminalConnector.CradleType
        Get
            Return MyBase.CradleType
        End Get
        Set(ByVal value As CommLib.Cradle_type)
            MyBase.CradleType = value
        End Set
    End Property
    ''' <summary>
    ''' The search type goes to the base search unchanged, and nothing is returned, so any search
    ''' outcome comes only from the base class.
    ''' </summary>
    Private Sub HtSearchHT(ByVal searchType As CommLib.Search_type) Implements IHandyTerminalConnector.SearchHT
        MyBase.SearchHT(searchType)
    End Sub
#End Region

End Class
