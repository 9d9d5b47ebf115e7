' Stand-in for HBSHIHARLib, the host package's payment object (Shihar, Application.Shihar): the
' payable to one supplier over a period, worked out from the purchase slips and payments of the
' company database (HbHost.Ledger). Only the members that LorroVia calls.
Imports HbHost

Namespace HBSHIHARLib

    ''' <summary>
    ''' The payable to one supplier over the period.
    ''' </summary>
    Public Structure arrayReadData
        ''' <summary>Balance before the period.</summary>
        Public cyZenzan As Decimal
        ''' <summary>Payments made in the period.</summary>
        Public cyNyukinKei As Decimal
        ''' <summary>Balance carried over (before the period less the payments).</summary>
        Public cyKuriZan As Decimal
        ''' <summary>Purchases and their tax in the period.</summary>
        Public cyUriage As Decimal
        Public cyZei As Decimal
        ''' <summary>Balance at the end of the period.</summary>
        Public cyKonkaiZan As Decimal
    End Structure

    Public Class Shihar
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

        ''' <summary>The supplier paid.</summary>
        Public Sub SetJokenShiHar(ByVal code As String)
            _code = code
        End Sub

        ''' <summary>1: cash purchases are shown as purchases and payments of the period.</summary>
        Public Sub SetKeishikiGenkin(ByVal value As Integer)
            _withCash = (value = 1)
        End Sub

        ''' <summary>
        ''' The payable over the period, as a list of one record whose index is 1.
        ''' </summary>
        Public Function Read(ByVal fromDate As Date, ByVal toDate As Date) As Array
            Dim ledger As New Ledger(_db, "S", 2, _code, fromDate, toDate, _withCash)
            Dim data As New arrayReadData With {.cyZenzan = ledger.Zenzan, .cyNyukinKei = ledger.NyukinKei, .cyKuriZan = ledger.KuriZan,
                                               .cyUriage = ledger.Uriage, .cyZei = ledger.Zei, .cyKonkaiZan = ledger.KonkaiZan}
            Return CompanyDb.OneBased(New List(Of arrayReadData) From {data})
        End Function
    End Class

End Namespace
