' Stand-in for HBUJMEILib, the lines of the host package's sales and order slips (HBDENLib.Denpyo.Mei
' of Uriden and Jyuden): the collection UjmeiS / IUjmeiS and the line Ujmei / IUjmei. Lines are
' numbered from 1; asking for a line past the last one adds empty lines (kind 0), so a slip to be
' written is filled in line by line. Only the members that LorroVia calls.

Namespace HBUJMEILib

    Public Interface IUjmei
        ''' <summary>Line kind; 0 is an empty line.</summary>
        Property lMshu As Integer
        Property strSho As String
        Property strName As String
        Property dSuu As Double
        Property lTani As Integer
        Property strTani As String
        Property cyTank As Decimal
        Property cyKg As Decimal
        ''' <summary>Consumption tax of the line.</summary>
        Property cySkg As Decimal
        Property strBikou As String
    End Interface

    Public Class Ujmei
        Implements IUjmei
        Public Property lMshu As Integer Implements IUjmei.lMshu
        Public Property strSho As String = "" Implements IUjmei.strSho
        Public Property strName As String = "" Implements IUjmei.strName
        Public Property dSuu As Double Implements IUjmei.dSuu
        Public Property lTani As Integer Implements IUjmei.lTani
        Public Property strTani As String = "" Implements IUjmei.strTani
        Public Property cyTank As Decimal Implements IUjmei.cyTank
        Public Property cyKg As Decimal Implements IUjmei.cyKg
        Public Property cySkg As Decimal Implements IUjmei.cySkg
        Public Property strBikou As String = "" Implements IUjmei.strBikou
    End Class

    Public Interface IUjmeiS
        Function Item(ByVal index As Integer) As IUjmei
    End Interface

    Public Class UjmeiS
        Implements IUjmeiS
        Private ReadOnly _lines As New List(Of Ujmei)

        Public Function Item(ByVal index As Integer) As Ujmei
            While _lines.Count < index
                _lines.Add(New Ujmei)
            End While
            Return _lines(index - 1)
        End Function

        Private Function IUjmeiS_Item(ByVal index As Integer) As IUjmei Implements IUjmeiS.Item
            Return Item(index)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _lines.Count
            End Get
        End Property
    End Class

End Namespace
