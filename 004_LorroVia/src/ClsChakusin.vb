''' <summary>
''' What is known about the call on one line: number, line state, who it is (T_変換, customer or
''' supplier), level colour, and the customer-info window opened for it.
''' </summary>
Public Class ClsChakusin

    Public sNumber As String = ""       '着信電話番号
    Public sName As String = ""         '名前
    Public sCode As String = ""         '大臣コード
    Public iKubun As Integer = -1       '0:得意先 1:仕入先 -1:不明
    Public iLvlNum As String = ""       'レベル番号
    Public iLvlCol As Color = Color.WhiteSmoke
    Public iCol1 As Color
    Public iCol2 As Color
    Public linestts As String = ""      '回線状況
    Public tel1 As String = ""
    Public tel2 As String = ""
    Public tel3 As String = ""
    Public iGet As Boolean = False      '検索済み
    Public iFrmJoho As FormCustomerInfo '顧客情報画面（回線ごとに使い回す）
    Public iFrmJohoLoad As Boolean
    Private sPcName As String = ""      '端末名

    Public Sub SetTelNo(ByVal telNo As String)
        sNumber = telNo
    End Sub

    Public Sub SetLineStts(ByVal stts As String)
        linestts = stts
    End Sub

    Public Sub SetPcName(ByVal pcName As String)
        sPcName = pcName
    End Sub

    ''' <summary>
    ''' Clears the call (on disconnect); the customer-info window is kept for the next call.
    ''' </summary>
    Public Sub ClrInfo()
        sNumber = ""
        sName = ""
        sCode = ""
        iKubun = -1
        iLvlNum = ""
        iLvlCol = Color.WhiteSmoke
        iCol1 = Color.Empty
        iCol2 = Color.Empty
        linestts = ""
        tel1 = ""
        tel2 = ""
        tel3 = ""
        iGet = False
        sPcName = ""
    End Sub

End Class
