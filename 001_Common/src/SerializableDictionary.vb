' Gives a Dictionary an XML form by writing each entry as a KeyValue element and reading those
' elements back, so settings classes can persist it with XmlSerializer. WriteXml emits only the
' entries, because the enclosing element belongs to the caller. ReadXml consumes that enclosing
' element itself.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema

Public Class SerializableDictionary(Of Tkey, Tvalue)
    Inherits Dictionary(Of Tkey, Tvalue)
    Implements IXmlSerializable

    ''スキーマはnullを返す.  
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''XmlReaderを受け取りPopulate. 
    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        Dim kvSerializer As XmlSerializer = New XmlSerializer(GetType(KeyValue))
        ' The emptiness flag must be taken before Read advances, because afterwards the reader
        ' sits on the next node; an empty element yields no entries.
        Dim wasEmpty As Boolean = reader.IsEmptyElement
        reader.Read()
        If wasEmpty Then
            Return
        End If
        While reader.NodeType <> XmlNodeType.EndElement
            Dim kv As KeyValue = TryCast(kvSerializer.Deserialize(reader), KeyValue)
            If kv IsNot Nothing Then
                ' Add throws on a duplicate key, so a file with a repeated key fails to load.
                Me.Add(kv.Key, kv.Value)
            End If
        End While
        reader.Read()
    End Sub

    ''XmlWriterを受け取りシリアライズ. 
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        Dim kvSerializer As XmlSerializer = New XmlSerializer(GetType(KeyValue))
        For Each k In Me.Keys
            kvSerializer.Serialize(writer, New KeyValue(k, Me(k)))
        Next
    End Sub

    ''シリアライズ用のTypeを定義. 
    Public Class KeyValue
        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor to create KeyValue while reading.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal key_1 As Tkey, ByVal value_2 As Tvalue)
            Me.Key = key_1
            Me.Value = value_2
        End Sub
        Public Property Key() As Tkey
            Get
                Return m_Key
            End Get
            Set(ByVal value As Tkey)
                m_Key = value
            End Set
        End Property
        Private m_Key As Tkey
        Public Property Value() As Tvalue
            Get
                Return m_Value
            End Get
            Set(ByVal value As Tvalue)
                m_Value = value
            End Set
        End Property
        Private m_Value As Tvalue
    End Class
End Class
