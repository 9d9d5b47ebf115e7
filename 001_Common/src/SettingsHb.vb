''' <summary>
''' Holds the handy-related settings persisted as SettingsHb.xml through SettingsBase: the selected
''' data path, product code digits, display names for classification masters, slip column settings
''' and three string dictionaries. As with the other settings classes, Setting returns a lazily
''' created cached instance, Load swaps in the file contents and Save writes the cached instance
''' back.
''' </summary>
<Serializable()> _
Public Class SettingsHb
    Inherits SettingsBase(Of SettingsHb)

    '選択されたファイルのフルパス
    Public DataPath As String = ""

    '商品コード桁数(半角数字(商品コード設定でコード変更がある))
    Public HbSyohinDigit As Integer = 0

    'アドバンスユニットを利用するか
    Public UseAdvanceUnit As Boolean = False

    '託送-名称
    Public HbPriorityInstanceName As String = ""

#Region "****** 画面表示用********"

    '分類1
    Public TokuiBun1Nm As String = ""
    Public TokuiBun2Nm As String = ""
    Public TokuiBun3Nm As String = ""
    Public TokuiBun4Nm As String = ""
    Public TokuiBun5Nm As String = ""
    Public ShiireBun1Nm As String = ""
    Public ShiireBun2Nm As String = ""
    Public ShiireBun3Nm As String = ""
    Public ShiireBun4Nm As String = ""
    Public ShiireBun5Nm As String = ""
    Public SyohinBun1Nm As String = ""
    Public SyohinBun2Nm As String = ""
    Public SyohinBun3Nm As String = ""
    Public SyohinBun4Nm As String = ""
    Public SyohinBun5Nm As String = ""
    Public Bumon1Nm As String = ""
    Public Bumon2Nm As String = ""
    Public Bumon3Nm As String = ""
    Public Bumon4Nm As String = ""
    Public Bumon5Nm As String = ""
    Public TantoNm As String = ""
    Public TantoBun1Nm As String = ""
    Public NounyuNm As String = ""
    Public SoukoNm As String = ""
#End Region

    '========================================================================
    '****** レイアウト(売上伝票)********
    '列表示
    Public UridenHakosu As String 'ハコ数
    ''' <summary>
    ''' These column fields have no initializer, so they start as Nothing, and XmlSerializer writes
    ''' no element for them until a value is set.
    ''' </summary>
    Public UridenIrisuu As String '入数
    Public UridenSuryo As String '数量
    Public UridenSuuti1 As String '汎用数値1
    Public UridenSuuti2 As String '汎用数値2
    Public UridenSuuti3 As String '汎用数値3
    Public UridenSuuti4 As String '汎用数値4
    Public UridenSuuti5 As String '汎用数値5
    Public UridenSuuti6 As String '汎用数値6
    ''' <summary>
    ''' The dictionaries are created with the object, so a fresh instance has empty ones;
    ''' SerializableDictionary stores each one as KeyValue child elements.
    ''' </summary>
    Public HbSyoLimitKomoku As New SerializableDictionary(Of String, String)
    Public HbTokuiLimitKomoku As New SerializableDictionary(Of String, String)
    Public HbUridenCredit As New SerializableDictionary(Of String, String)
    '========================================================================

#Region "****** Instance生成 ********"
    <NonSerialized()> _
    Private Shared instance As SettingsHb = Nothing

    Public Shared Function Setting() As SettingsHb
        If instance Is Nothing Then
            instance = New SettingsHb
        End If
        Return instance
    End Function

    '読込/保存を透過的に行うためのメソッド群
    Public Shared Sub Load()
        ' Load replaces the cached object, so references taken from Setting before this call keep
        ' pointing at the old values.
        instance = LoadSettings()
    End Sub

    Public Shared Sub Save()
        SaveSettings(instance)
    End Sub
#End Region


End Class
