''' <summary>
''' Persists the last selected file path as XML through SettingsBase, keeping one cached instance
''' that Setting returns and that Load and Save exchange with the file.
''' </summary>
<Serializable()> _
Public Class HbLastSelectData
    Inherits SettingsBase(Of HbLastSelectData)
    '選択されたファイルのフルパス
    Public DataPath As String = ""

#Region "****** Instance生成 ********"
    <NonSerialized()> _
    Private Shared instance As HbLastSelectData = Nothing


    Public Shared Function Setting() As HbLastSelectData
        If instance Is Nothing Then
            instance = New HbLastSelectData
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
