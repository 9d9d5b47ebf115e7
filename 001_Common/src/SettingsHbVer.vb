''' <summary>
''' Persists one integer version as SettingsHbVer.xml through SettingsBase; it reads 0 whenever no
''' file exists, because LoadSettings then builds a new instance.
''' </summary>
<Serializable()> _
Public Class SettingsHbVer
    Inherits SettingsBase(Of SettingsHbVer)

#Region "ハンディ参照するマスターバージョン"
    Public HbVersion As Integer = 0
#End Region

#Region "****** Instance生成 ********"
    <NonSerialized()> _
    Private Shared instance As SettingsHbVer = Nothing

    Public Shared Function Setting() As SettingsHbVer
        If instance Is Nothing Then
            instance = New SettingsHbVer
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
