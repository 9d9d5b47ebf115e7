' Stand-in for HBTSKOULib, the host package's customer-product item object (Tokshokou,
' Application.Tokshokou, which LorroVia calls late bound): the calculation items (MASSHOCALC) and
' spare items (MASSHODUM) kept for a customer and product, read record by record in customer and
' product code order. Only the members that LorroVia calls.
Imports HbHost

Namespace HBTSKOULib

    Public Class Tokshokou
        Private ReadOnly _db As CompanyDb
        Private _rows As DataTable
        Private _position As Integer

        ''' <summary>Customer and product code.</summary>
        Public strMas1Code, strMas2Code As String
        ''' <summary>The calculation and its items; lUse* is 1 where the item is used.</summary>
        Public lCalc As Integer
        Public dNumCalc1, dNumCalc2, dNumCalc3, dNumCalc4, dNumCalc5, dNumCalc6, dNumCalc7, dNumCalc8, dNumCalc9, dNumCalc10, dNumCalc11, dNumCalc12 As Decimal
        Public dateDateCalc1, dateDateCalc2, dateDateCalc3, dateDateCalc4, dateDateCalc5, dateDateCalc6, dateDateCalc7 As Date
        Public strStrCalc1, strStrCalc2, strStrCalc3, strStrCalc4, strStrCalc5, strStrCalc6, strStrCalc7, strStrCalc8 As String
        Public lUseNumCalc1, lUseNumCalc2, lUseNumCalc3, lUseNumCalc4, lUseNumCalc5, lUseNumCalc6, lUseNumCalc7, lUseNumCalc8, lUseNumCalc9, lUseNumCalc10, lUseNumCalc11, lUseNumCalc12 As Integer
        Public lUseDateCalc1, lUseDateCalc2, lUseDateCalc3, lUseDateCalc4, lUseDateCalc5, lUseDateCalc6, lUseDateCalc7, lUseDateCalc8 As Integer
        Public lUseStrCalc1, lUseStrCalc2, lUseStrCalc3, lUseStrCalc4, lUseStrCalc5, lUseStrCalc6, lUseStrCalc7, lUseStrCalc8 As Integer
        ''' <summary>The spare items.</summary>
        Public dateDumDat, dateDumDat2, dateDumDat3, dateDumDat4, dateDumDat5 As Date
        Public dDumKg, dDumKg2, dDumKg3, dDumKg4, dDumKg5 As Decimal
        Public lDumKgKbn, lDumKg2Kbn, lDumKg3Kbn, lDumKg4Kbn, lDumKg5Kbn As Integer
        Public strDumBuf, strDumBuf2, strDumBuf3, strDumBuf4, strDumBuf5 As String

        Public Sub New(ByVal db As CompanyDb)
            _db = db
        End Sub

        Public Sub ClearBuffer()
            _rows = Nothing
        End Sub

        Private Shared Function SelectList() As String
            Dim items As New List(Of String) From {"TOKUI.CODE AS strMas1Code", "SHOHIN.CODE AS strMas2Code", "C.CALC AS lCalc"}
            For i As Integer = 1 To 12
                items.Add(String.Format("C.NUMCALC{0} / 10000.0 AS dNumCalc{0}, C.USENUMCALC{0} AS lUseNumCalc{0}", i))
            Next
            For i As Integer = 1 To 8
                items.Add(String.Format("C.DATECALC{0} AS dateDateCalc{0}, C.USEDATCALC{0} AS lUseDateCalc{0}, C.STRCALC{0} AS strStrCalc{0}, C.USESTRCALC{0} AS lUseStrCalc{0}", i))
            Next
            For Each n As String In New String() {"", "2", "3", "4", "5"}
                items.Add(String.Format("D.DUMDAT{0} AS dateDumDat{0}, D.DUMKG{0} AS dDumKg{0}, D.DUMKG{0}KBN AS lDumKg{0}Kbn, D.DUMBUF{0} AS strDumBuf{0}", n))
            Next
            Return String.Join(", ", items.ToArray())
        End Function

        Public Sub GetFirst()
            _rows = _db.Table("SELECT " & SelectList() & " FROM ((MASSHOCALC C LEFT JOIN MASSHODUM D ON D.MAS = C.MAS AND D.SHO = C.SHO) " &
                              "JOIN TOKUI ON C.MAS = TOKUI.ICODE) JOIN SHOHIN ON C.SHO = SHOHIN.ICODE ORDER BY TOKUI.CODE, SHOHIN.CODE")
            _position = -1
            GetNext()
        End Sub

        Public Sub GetNext()
            If _rows Is Nothing OrElse _position + 1 >= _rows.Rows.Count Then Throw CompanyDb.Fail("該当するデータがありません。")
            _position += 1
            CompanyDb.Fill(Me, _rows.Rows(_position))
        End Sub
    End Class

End Namespace
