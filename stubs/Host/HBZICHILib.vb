' Stand-in for HBZICHILib, the host package's stock-movement object (Zichi, Application.Zichi):
' ReadKikan lists the products moved in a period, from the slip lines of the company database.
' Only the members that LorroVia calls.
Imports HbHost

Namespace HBZICHILib

    ''' <summary>
    ''' One product moved in the period.
    ''' </summary>
    Public Structure arrayReadData
        Public pbstrShoCode As String
    End Structure

    Public Class Zichi
        Private ReadOnly _db As CompanyDb
        Private _souko As Integer
        ''' <summary>
        ''' The books read: dealings 1 sales, 2 orders, 3 purchases, 4 purchase orders, and transfers.
        ''' </summary>
        Private ReadOnly _torihiki As New Dictionary(Of String, Boolean)

        Public Sub New(ByVal db As CompanyDb)
            _db = db
            ClearJoken()
        End Sub

        Public Sub ClearJoken()
            _souko = 0
            _torihiki.Clear()
        End Sub

        ''' <summary>The warehouse code; 0 reads every warehouse.</summary>
        Public Sub SetJokenSouko(ByVal code As Integer)
            _souko = code
        End Sub

        Public Sub SetKeishikiTorihiki1(ByVal value As Integer)
            _torihiki("U") = (value = 1)
        End Sub

        Public Sub SetKeishikiTorihiki2(ByVal value As Integer)
            _torihiki("J") = (value = 1)
        End Sub

        Public Sub SetKeishikiTorihiki3(ByVal value As Integer)
            _torihiki("S") = (value = 1)
        End Sub

        Public Sub SetKeishikiTorihiki4(ByVal value As Integer)
            _torihiki("H") = (value = 1)
        End Sub

        ''' <summary>1: warehouse transfers count, in and out of the warehouse.</summary>
        Public Sub SetKeishikiSouDen(ByVal value As Integer)
            _torihiki("W") = (value = 1)
        End Sub

        ' Provisional movements and the order of warehouses: the stand-in keeps no provisional slips
        ' and lists products by code, so these options change nothing.
        Public Sub SetKeishikiKariNyuShu(ByVal value As Integer)
        End Sub

        Public Sub SetKeishikiSouOrder(ByVal value As Integer)
        End Sub

        ''' <summary>
        ''' The products on the lines of the slips dated in the period, once each in code order, as
        ''' a list whose first index is 1.
        ''' </summary>
        Public Function ReadKikan(ByVal fromDate As Date, ByVal toDate As Date) As Array
            Dim books As New List(Of String)
            For Each item As KeyValuePair(Of String, Boolean) In _torihiki
                If item.Value Then books.Add("'" & item.Key & "'")
            Next
            Dim items As New List(Of arrayReadData)
            If books.Count > 0 Then
                Dim table As DataTable = _db.Table("SELECT DISTINCT SHO FROM DENMEI JOIN DENPYO ON DENPYO.ID = DENMEI.DEN " &
                                                   "WHERE BOOK IN (" & String.Join(",", books.ToArray()) & ") AND DENDATE BETWEEN @p0 AND @p1 " &
                                                   "AND (@p2 = 0 OR SOUKO = @p2 OR (BOOK = 'W' AND NYUSOUKO = @p2)) AND MSHU <> 0 ORDER BY SHO", fromDate.Date, toDate.Date.AddDays(1).AddSeconds(-1), _souko)
                For Each row As DataRow In table.Rows
                    items.Add(New arrayReadData With {.pbstrShoCode = Convert.ToString(row(0))})
                Next
            End If
            Return CompanyDb.OneBased(items)
        End Function
    End Class

End Namespace
