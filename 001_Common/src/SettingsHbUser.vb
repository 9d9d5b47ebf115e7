''' <summary>
''' Persists the handy login user and password through SettingsBase with one cached instance, while
''' HbLoginDecryptPassword lives only in memory.
''' </summary>
<Serializable()> _
Public Class SettingsHbUser
    Inherits SettingsBase(Of SettingsHbUser)

#Region "ハンディログインユーザー"
    Public HbLoginUser As String = ""
#End Region

#Region "ハンディログインパスワード"
    ''' <summary>
    ''' Only this password field reaches the XML file; the XmlIgnore field below is neither saved
    ''' nor loaded and keeps its initializer value after Load.
    ''' </summary>
    Public HbLoginPassword As String = ""
    ''' <summary>
    ''' 読込時のパスワード復号化済み
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public HbLoginDecryptPassword As String = ""
#End Region

#Region "****** Instance生成 ********"
    <NonSerialized()> _
    Private Shared instance As SettingsHbUser = Nothing

    Public Shared Function Setting() As SettingsHbUser
        If instance Is Nothing Then
            instance = New SettingsHbUser
        End If
        Return instance
    End Function

    '読込/保存を透過的に行うためのメソッド群
    Public Shared Sub Load()
        instance = LoadSettings()
    End Sub

    Public Shared Sub Save()
        SaveSettings(instance)
    End Sub
#End Region

End Class
