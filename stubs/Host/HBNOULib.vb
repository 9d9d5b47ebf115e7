' Stand-in for HBNOULib, the host package's delivery-place master object (Nounyu, Application.Nou)
' over the company database's NOUNYU table: look a delivery place up, or write the buffer as a new
' one or over the one looked up. Only the members that LorroVia calls.
Imports HbHost

Namespace HBNOULib

    Public Class Nounyu
        Private ReadOnly _db As CompanyDb
        Private _icode As Long

        Public lCode As Integer
        Public strNm1 As String = ""
        Public strNm2 As String = ""
        Public strKcode As String = ""
        Public strKei As String = ""
        Public strZip As String = ""
        Public strAdd1 As String = ""
        Public strAdd2 As String = ""
        Public strTel As String = ""
        Public strFax As String = ""

        Public Sub New(ByVal db As CompanyDb)
            _db = db
        End Sub

        Public Sub ClearBuffer()
            lCode = 0 : strNm1 = "" : strNm2 = "" : strKcode = "" : strKei = "" : strZip = "" : strAdd1 = "" : strAdd2 = "" : strTel = "" : strFax = ""
        End Sub

        Public Sub ClearJoken()
            _icode = 0
        End Sub

        Public Sub GetByCode(ByVal code As Integer)
            Dim table As DataTable = _db.Table("SELECT ICODE, CODE AS lCode, NM1 AS strNm1, NM2 AS strNm2, KCODE AS strKcode, KEI AS strKei, ZIP AS strZip, " &
                                               "ADD1 AS strAdd1, ADD2 AS strAdd2, TEL AS strTel, FAX AS strFax FROM NOUNYU WHERE ICODE > 0 AND CODE = @p0", code)
            If table.Rows.Count = 0 Then Throw CompanyDb.Fail("納入先が登録されていません: " & code)
            CompanyDb.Fill(Me, table.Rows(0))
            _icode = Convert.ToInt64(table.Rows(0)("ICODE"))
        End Sub

        Private Function Values() As Object()
            Return New Object() {lCode, strNm1, strNm2, strKcode, strKei, strZip, strAdd1, strAdd2, strTel, strFax, Now, _icode}
        End Function

        Public Sub AddNew()
            _db.Exec("INSERT INTO NOUNYU (CODE, NM1, NM2, KCODE, KEI, ZIP, ADD1, ADD2, TEL, FAX, DATETIME2) " &
                     "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)", Values())
            _icode = Convert.ToInt64(_db.Scalar("SELECT last_insert_rowid()"))
        End Sub

        Public Sub Update()
            If _icode = 0 Then Throw CompanyDb.Fail("更新する納入先がありません。")
            _db.Exec("UPDATE NOUNYU SET CODE = @p0, NM1 = @p1, NM2 = @p2, KCODE = @p3, KEI = @p4, ZIP = @p5, ADD1 = @p6, ADD2 = @p7, " &
                     "TEL = @p8, FAX = @p9, DATETIME2 = @p10 WHERE ICODE = @p11", Values())
        End Sub
    End Class

End Namespace
