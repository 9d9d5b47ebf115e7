''' <summary>
''' Holds one combo box entry as an id string, a display name and an index. ToString returns only
''' the name, so a ComboBox shows the name while Id and Index stay reachable through the selected
''' item. The integer constructor stores its id in string form, so 42 becomes "42".
''' </summary>
Public Class MyComboBoxItem

    Private m_id As String = ""           ' データＩＤ
    Private m_name As String = ""         ' データ名

    Private m_Index As Integer = 0

    ''' <summary>コンストラクタ</summary>
    Public Sub New(ByVal id As String, ByVal name As String, ByVal index As Integer)
        m_id = id
        m_name = name
        m_Index = index
    End Sub

    ''' <summary>コンストラクタ</summary>
    Public Sub New(ByVal id As Integer, ByVal name As String, ByVal index As Integer)
        m_id = Convert.ToString(id)
        m_name = name
        m_Index = index
    End Sub

    ''' <summary>データＩＤプロパティ</summary>
    Public ReadOnly Property Id() As String
        Get
            Return m_id
        End Get
    End Property

    ''' <summary>データIndexプロパティ</summary>
    Public ReadOnly Property Index() As Integer
        Get
            Return m_Index
        End Get
    End Property

    ''' <summary>データ名プロパティ</summary>
    Public ReadOnly Property Name() As String
        Get
            Return m_name
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return m_name
    End Function

End Class
