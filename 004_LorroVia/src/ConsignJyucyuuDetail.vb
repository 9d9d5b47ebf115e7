''' <summary>
''' Holds an order slip's detail lines as parallel lists, where index i in every list describes the
''' same line. Code that reads them indexes several lists with one index, so all lists must be kept
''' the same length. ConsignJyucyuuDetail below has identical members and is the class that the
''' header class inherits.
''' </summary>
Public Class ConsignHatcyuuDetail


    ''' HeaderNo(t_JyucyuuDenMei)
    Protected Friend Property HeaderNo As Integer

    Protected Friend Property SlipDetailNo As New List(Of Integer)

    ''' Line(t_JyucyuuDenMei)
    Protected Friend Property LineNo As New List(Of Integer)

    ''DetailCategory(t_JyucyuuDenMei)
    Protected Friend Property DetailCategory As New List(Of Integer?)

    ''' ItemCode(t_JyucyuuDenMei)
    Protected Friend Property ItemCode As New List(Of String)

    ''' ItemName(t_JyucyuuDenMei)
    Protected Friend Property ItemName As New List(Of String)

    ''' Unit(t_JyucyuuDenMei)
    Protected Friend Property Unit As New List(Of String)

    ''' UnitId(t_JyucyuuDenMei)
    Protected Friend Property UnitId As New List(Of Integer)

    ''' 金額(t_JyucyuuDenMei)
    Protected Friend Property Kingaku As New List(Of Decimal)

    ''' Quantity(t_JyucyuuDenMei)
    Protected Friend Property Quantity As New List(Of Integer)

    ''' Tanka(t_JyucyuuDenMei)
    Protected Friend Property Tanka As New List(Of Decimal)

    ''' DetailNote(t_JyucyuuDenMei)
    Protected Friend Property DetailNote As New List(Of String)


    ''' <summary>
    ''' The list initializers run before this body, so the Clear calls find empty lists; the result
    ''' is HeaderNo 0 and no detail lines.
    ''' </summary>
    Sub New()
        HeaderNo = 0

        SlipDetailNo.Clear()
        LineNo.Clear()
        DetailCategory.Clear()
        ItemCode.Clear()
        ItemName.Clear()
        Unit.Clear() : UnitId.Clear()
        Quantity.Clear()
        Tanka.Clear()
        Kingaku.Clear()

        DetailNote.Clear()

    End Sub


End Class

''' <summary>
''' Base of ConsignJyucyuuHeader, so these are the lists that ConsignJyucyuu reads and writes, with
''' one entry per detail line aligned by index.
''' </summary>
Public Class ConsignJyucyuuDetail


    ''' HeaderNo(t_JyucyuuDenMei)
    Protected Friend Property HeaderNo As Integer

    ''' <summary>
    ''' Filled by Read from 伝票明細番号; Add and Edit leave it out of their inserts.
    ''' </summary>
    Protected Friend Property SlipDetailNo As New List(Of Integer)

    ''' Line(t_JyucyuuDenMei)
    Protected Friend Property LineNo As New List(Of Integer)

    ''DetailCategory(t_JyucyuuDenMei)
    Protected Friend Property DetailCategory As New List(Of Integer?)

    ''' ItemCode(t_JyucyuuDenMei)
    Protected Friend Property ItemCode As New List(Of String)

    ''' ItemName(t_JyucyuuDenMei)
    Protected Friend Property ItemName As New List(Of String)

    ''' Unit(t_JyucyuuDenMei)
    Protected Friend Property Unit As New List(Of String)

    ''' UnitId(t_JyucyuuDenMei)
    Protected Friend Property UnitId As New List(Of Integer)

    ''' 金額(t_JyucyuuDenMei)
    Protected Friend Property Kingaku As New List(Of Decimal)

    ''' Quantity(t_JyucyuuDenMei)
    Protected Friend Property Quantity As New List(Of Integer)

    ''' Tanka(t_JyucyuuDenMei)
    Protected Friend Property Tanka As New List(Of Decimal)

    ''' DetailNote(t_JyucyuuDenMei)
    Protected Friend Property DetailNote As New List(Of String)


    ''' <summary>
    ''' As in the class above, the object starts with HeaderNo 0 and empty lists.
    ''' </summary>
    Sub New()
        HeaderNo = 0

        SlipDetailNo.Clear()
        LineNo.Clear()
        DetailCategory.Clear()
        ItemCode.Clear()
        ItemName.Clear()
        Unit.Clear() : UnitId.Clear()
        Quantity.Clear()
        Tanka.Clear()
        Kingaku.Clear()

        DetailNote.Clear()

    End Sub


End Class
