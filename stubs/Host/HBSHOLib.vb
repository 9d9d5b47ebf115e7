' Stand-in for HBSHOLib, the host package's product master object (Shohin, Application.Sho) over the
' company database's SHOHIN table: look a product up, or write the buffer as a new product or over
' the product looked up. Only the members that LorroVia calls.
Imports HbHost

Namespace HBSHOLib

    Public Class Shohin
        Private ReadOnly _db As CompanyDb
        ''' <summary>The product looked up last (its ICODE), 0 when none.</summary>
        Private _icode As Long

        Public strCode As String = ""
        Public strNm1 As String = ""
        Public strNm2 As String = ""
        Public strNm5 As String = ""
        ''' <summary>Product category 1 code.</summary>
        Public lBun1 As Integer
        ''' <summary>Standard price, selling price 1 and cost.</summary>
        Public cyBaraTank As Decimal
        Public cyBaika1BaraTank As Decimal
        Public cyGenBaraTank As Decimal
        ''' <summary>0 tax added, 1 tax included, 2 tax free.</summary>
        Public lZeiKbn As Integer
        Public lIriSuu As Integer
        ''' <summary>Rounding of amounts.</summary>
        Public lKgHasuShori As Integer

        Public Sub New(ByVal db As CompanyDb)
            _db = db
            ClearBuffer()
        End Sub

        Public Sub ClearBuffer()
            strCode = "" : strNm1 = "" : strNm2 = "" : strNm5 = "" : lBun1 = 0
            cyBaraTank = 0 : cyBaika1BaraTank = 0 : cyGenBaraTank = 0 : lZeiKbn = 0 : lIriSuu = 1 : lKgHasuShori = 0
        End Sub

        Public Sub ClearJoken()
            _icode = 0
        End Sub

        Public Sub GetByCode(ByVal code As String)
            Find("SHOHIN.CODE = @p0", code)
        End Sub

        Public Sub GetByID(ByVal id As Integer)
            Find("SHOHIN.ICODE = @p0", id)
        End Sub

        Private Sub Find(ByVal condition As String, ByVal value As Object)
            Dim table As DataTable = _db.Table("SELECT SHOHIN.ICODE, SHOHIN.CODE AS strCode, NM1 AS strNm1, NM2 AS strNm2, NM5 AS strNm5, " &
                                               "COALESCE(SHOBUN1.CODE, 0) AS lBun1, BARATANK / 10000.0 AS cyBaraTank, " &
                                               "BAIKA1BARATANK / 10000.0 AS cyBaika1BaraTank, GENBARATANK / 10000.0 AS cyGenBaraTank, " &
                                               "ZEIKBN AS lZeiKbn, IRISUU AS lIriSuu, KGHASUSHORI AS lKgHasuShori " &
                                               "FROM SHOHIN LEFT JOIN SHOBUN1 ON SHOHIN.BUN1 = SHOBUN1.ICODE WHERE SHOHIN.ICODE > 0 AND " & condition, value)
            If table.Rows.Count = 0 Then Throw CompanyDb.Fail("商品が登録されていません: " & Convert.ToString(value))
            CompanyDb.Fill(Me, table.Rows(0))
            _icode = Convert.ToInt64(table.Rows(0)("ICODE"))
        End Sub

        Private Function Values() As Object()
            Return New Object() {strCode, strNm1, strNm2, strNm5, lBun1, CompanyDb.Scaled(cyBaraTank), CompanyDb.Scaled(cyBaika1BaraTank),
                                 CompanyDb.Scaled(cyGenBaraTank), lZeiKbn, lIriSuu, lKgHasuShori, Now, _icode}
        End Function

        Private Const Bun1ICode As String = "COALESCE((SELECT ICODE FROM SHOBUN1 WHERE ICODE > 0 AND CODE = @p4), 0)"

        ''' <summary>
        ''' Adds the buffer as a new product; the code must not be in use.
        ''' </summary>
        Public Sub AddNew()
            _db.Exec("INSERT INTO SHOHIN (CODE, NM1, NM2, NM5, BUN1, BARATANK, BAIKA1BARATANK, GENBARATANK, ZEIKBN, IRISUU, KGHASUSHORI, DATETIME2) " &
                     "VALUES (@p0, @p1, @p2, @p3, " & Bun1ICode & ", @p5, @p6, @p7, @p8, @p9, @p10, @p11)", Values())
            _icode = Convert.ToInt64(_db.Scalar("SELECT last_insert_rowid()"))
        End Sub

        ''' <summary>
        ''' Writes the buffer over the product looked up last.
        ''' </summary>
        Public Sub Update()
            If _icode = 0 Then Throw CompanyDb.Fail("更新する商品がありません。")
            _db.Exec("UPDATE SHOHIN SET CODE = @p0, NM1 = @p1, NM2 = @p2, NM5 = @p3, BUN1 = " & Bun1ICode & ", BARATANK = @p5, " &
                     "BAIKA1BARATANK = @p6, GENBARATANK = @p7, ZEIKBN = @p8, IRISUU = @p9, KGHASUSHORI = @p10, DATETIME2 = @p11 WHERE ICODE = @p12", Values())
        End Sub
    End Class

End Namespace
