''' <summary>
''' ハンディターミナルとの通信（端末ID・受信フォルダ・ポート等の設定と端末の検索）
''' </summary>
Public Interface IHandyTerminalConnector
    Property ID As Integer
    Property RecvFolder As String
    Property ShowDialog As Boolean
    Property TimeOut As Integer
    Property TimeSet As Boolean
    ''' <summary>
    ''' LogCustom, CradleType and the SearchHT argument use CommLib types, so implementers depend on
    ''' that library too.
    ''' </summary>
    Property LogCustom As CommLib.LogCustomParam
    Property PortNo As Integer
    Property CradleType As CommLib.Cradle_type
    Sub SearchHT(ByVal searchType As CommLib.Search_type)
End Interface
