''' <summary>
''' Holds one pending column value as an untyped object until MsDao copies it into the current
''' recordset.
''' </summary>
Public Class DAOFields

  Private _Value As Object

  Public Sub New()
  End Sub

  Public Property Value() As Object
    Get
      Return _Value
    End Get
    Set(ByVal value As Object)
      _Value = value
    End Set
  End Property

  Public Sub Clear()
  End Sub

End Class
