' Stand-in for HBSEIKYULib, the host package's billing object (Seikyu, Application.Seikyu): the
' receivable of one customer over a period, worked out from the sales slips and payments of the
' company database (HbHost.Ledger). Only the members that LorroVia calls.
Imports HbHost

Namespace HBSEIKYULib

    ''' <summary>
    ''' The receivable of one customer over the period.
    ''' </summary>
    Public Structure arrayReadData
        ''' <summary>Balance before the period.</summary>
        Public cyZenzan As Decimal
        ''' <summary>Payments received in the period.</summary>
        Public cyNyukinKei As Decimal
        ''' <summary>Balance carried over (before the period less the payments).</summary>
        Public cyKuriZan As Decimal
        ''' <summary>Sales and their tax in the period.</summary>
        Public cyUriage As Decimal
        Public cyZei As Decimal
        ''' <summary>Balance at the end of the period.</summary>
        Public cyKonkaiZan As Decimal
    End Structure

    Public Class Seikyu
        Private ReadOnly _db As CompanyDb
        Private _code As String = ""
        Private _withCash As Boolean

        Public Sub New(ByVal db As CompanyDb)
            _db = db
        End Sub

        Public Sub ClearJoken()
            _code = ""
            _withCash = False
        End Sub

        ''' <summary>The customer billed.</summary>
        Public Sub SetJokenSei(ByVal code As String)
            _code = code
        End Sub

        ''' <summary>1: cash sales are shown as sales and payments of the period.</summary>
        Public Sub SetKeishikiGenkin(ByVal value As Integer)
            _withCash = (value = 1)
        End Sub

        ''' <summary>
        ''' The receivable over the period, as a list of one record whose index is 1.
        ''' </summary>
        Public Function Read(ByVal fromDate As Date, ByVal toDate As Date) As Array
            Dim ledger As New Ledger(_db, "U", 1, _code, fromDate, toDate, _withCash)
            Dim data As New arrayReadData With {.cyZenzan = ledger.Zenzan, .cyNyukinKei = ledger.NyukinKei, .cyKuriZan = ledger.KuriZan,
                                               .cyUriage = ledger.Uriage, .cyZei = ledger.Zei, .cyKonkaiZan = ledger.KonkaiZan}
            Return CompanyDb.OneBased(New List(Of arrayReadData) From {data})
        End Function
    End Class

End Namespace
