' Stand-in for HBSHMEILib, the lines of the host package's purchase and purchase-order slips
' (HBDENLib.Denpyo.Mei of Shiden and Hatden): the collection ShmeiS / IShmeiS and the line Shmei /
' IShmei. Lines are numbered from 1; asking for a line past the last one adds empty lines (kind 0).
' Only the members that LorroVia calls.

Namespace HBSHMEILib

    Public Interface IShmei
        ''' <summary>Line kind; 0 is an empty line.</summary>
        Property lMshu As Integer
        Property strSho As String
        Property strName As String
        Property strName2 As String
        Property dSuu As Double
        Property strTani As String
        Property cyTank As Decimal
        Property cyKg As Decimal
        Property strBikou As String
    End Interface

    Public Class Shmei
        Implements IShmei
        Public Property lMshu As Integer Implements IShmei.lMshu
        Public Property strSho As String = "" Implements IShmei.strSho
        Public Property strName As String = "" Implements IShmei.strName
        Public Property strName2 As String = "" Implements IShmei.strName2
        Public Property dSuu As Double Implements IShmei.dSuu
        Public Property strTani As String = "" Implements IShmei.strTani
        Public Property cyTank As Decimal Implements IShmei.cyTank
        Public Property cyKg As Decimal Implements IShmei.cyKg
        Public Property strBikou As String = "" Implements IShmei.strBikou
    End Class

    Public Interface IShmeiS
        Function Item(ByVal index As Integer) As IShmei
    End Interface

    Public Class ShmeiS
        Implements IShmeiS
        Private ReadOnly _lines As New List(Of Shmei)

        Public Function Item(ByVal index As Integer) As Shmei
            While _lines.Count < index
                _lines.Add(New Shmei)
            End While
            Return _lines(index - 1)
        End Function

        Private Function IShmeiS_Item(ByVal index As Integer) As IShmei Implements IShmeiS.Item
            Return Item(index)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _lines.Count
            End Get
        End Property
    End Class

End Namespace
