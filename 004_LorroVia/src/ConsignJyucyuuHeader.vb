''' <summary>
''' Holds one order slip's header values on top of the inherited detail lists, giving ConsignJyucyuu
''' a single object that carries a whole slip. AppNo and DenNo start at 1 and the dates at Nothing
''' until Read or the caller sets them.
''' </summary>
Public Class ConsignJyucyuuHeader
    Inherits ConsignJyucyuuDetail


    ' ヘッダー情報


    ''' 登録番号
    Protected Friend Property AppNo As Integer = 1

    ''' 伝票番号
    Protected Friend Property DenNo As Integer = 1

    ''' 伝票日付
    Protected Friend Property DenDate As Date? = Nothing

    Protected Friend Property TokuiCode As String = String.Empty

    Protected Friend Property TokuiName As String = String.Empty

    Protected Friend Property ManagerCode As String = String.Empty

    Protected Friend Property Nouki As Date? = Nothing

    Protected Friend Property SoukoCode As String
        Get
            Return _SoukoCode
        End Get
        Set(ByVal value As String)
            _SoukoCode = value
        End Set
    End Property
    Private _SoukoCode As String = String.Empty

    Protected Friend Property Note1 As String = String.Empty

    Protected Friend Property Note2 As String = String.Empty

    ''' <summary>
    ''' Stored as an integer flag; SetTransferFlag writes 1 or 0.
    ''' </summary>
    Protected Friend Property Transfer As Integer = 0

    ''' 更新日
    Protected Friend Property EditDate As Date? = Nothing

    ''' 作成日
    Protected Friend Property AddDate As Date? = Nothing
End Class
