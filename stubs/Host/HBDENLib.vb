' Stand-in for HBDENLib, the host package's slip object (Denpyo) used for the sales, order,
' purchase-order, purchase and warehouse-transfer books (Application.Uriden/Jyuden/Hatden/Shiden/
' Souden), and its list record arrayReadData. Slips live in the company database (DENPYO, lines in
' DENMEI). Only the members that LorroVia calls.
Imports HbHost

Namespace HBDENLib

    ''' <summary>
    ''' One slip in the list that Read returns.
    ''' </summary>
    Public Structure arrayReadData
        Public plNo As Integer
        Public pdateDenDate As Date
        Public pdateSeiDate As Date
        Public plDshu As Integer
        Public pbstrTokShi As String
        Public pbstrTokShiNm1 As String
        Public pbstrSoukoName As String
        Public pbstrTek As String
    End Structure

    Public Class Denpyo
        Inherits SlipBook

        ''' <summary>
        ''' U sales, J orders, H purchase orders, S purchases, W warehouse transfers.
        ''' </summary>
        Private ReadOnly _book As String

        ' The slip buffer: the current slip after GetFirst/GetNext, or the slip that AddNew writes.
        Public lNo As Integer
        Public dateDenDate As Date
        ''' <summary>Delivery date (orders, purchase orders) or billing date.</summary>
        Public dateSei As Date
        ''' <summary>Slip kind, e.g. 51 credit sale, 52 cash sale, 59 provisional sale.</summary>
        Public lDshu As Integer
        ''' <summary>Customer (U, J) or supplier (H, S) code and name.</summary>
        Public strTokShi As String = ""
        Public strNm1 As String = ""
        Public lTan As Integer
        Public lSouko As Integer
        ''' <summary>The receiving warehouse of a transfer.</summary>
        Public lNyuSouko As Integer
        Public lBmn1 As Integer
        Public lBmn2 As Integer
        Public lBmn3 As Integer
        Public strTek As String = ""
        Public strDumBuf As String = ""
        Public lDumKg As Integer
        Private _mei As Object

        Public Sub New(ByVal db As CompanyDb, ByVal book As String)
            MyBase.New(db)
            _book = book
            ClearBuffer()
        End Sub

        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "DENPYO"
            End Get
        End Property

        Protected Overrides ReadOnly Property BookCondition As String
            Get
                Return "BOOK = '" & _book & "'"
            End Get
        End Property

        Private ReadOnly Property IsPurchase As Boolean
            Get
                Return _book = "H" OrElse _book = "S"
            End Get
        End Property

        ''' <summary>
        ''' The lines of the slip: HBSHMEILib.ShmeiS for purchases and purchase orders,
        ''' HBUJMEILib.UjmeiS for the other books.
        ''' </summary>
        Public ReadOnly Property Mei As Object
            Get
                Return _mei
            End Get
        End Property

        Public Overrides Sub ClearBuffer()
            lNo = 0 : dateDenDate = Nothing : dateSei = Nothing : lDshu = 0
            strTokShi = "" : strNm1 = "" : lTan = 0 : lSouko = 0 : lNyuSouko = 0 : lBmn1 = 0 : lBmn2 = 0 : lBmn3 = 0
            strTek = "" : strDumBuf = "" : lDumKg = 0
            If IsPurchase Then _mei = New HBSHMEILib.ShmeiS Else _mei = New HBUJMEILib.UjmeiS
            CurrentId = 0
        End Sub

        Public Sub SetJokenNo(ByVal no As Integer)
            Joken.SetItem("No", "NO = {0}", no)
        End Sub

        ''' <summary>
        ''' The kind of number condition; the stand-in knows only 0, the slip number.
        ''' </summary>
        Public Sub SetJokenNoFlg(ByVal flag As Integer)
        End Sub

        Public Sub SetJokenDshu(ByVal kind As Integer)
            Joken.SetItem("Dshu", "DSHU = {0}", kind)
        End Sub

        Public Sub SetJokenSouko(ByVal code As Integer)
            Joken.SetItem("Souko", "SOUKO = {0}", code)
        End Sub

        Public Sub SetJokenDumKg(ByVal fromValue As Integer, ByVal toValue As Integer)
            Joken.SetItem("DumKg", "DUMKG BETWEEN {0} AND {1}", fromValue, toValue)
        End Sub

        Protected Overrides Sub Load(ByVal id As Long)
            Dim header As DataTable = Db.Table("SELECT NO AS lNo, DENDATE AS dateDenDate, SEIDATE AS dateSei, DSHU AS lDshu, TOKSHI AS strTokShi, " &
                                               "NM1 AS strNm1, TAN AS lTan, SOUKO AS lSouko, NYUSOUKO AS lNyuSouko, BMN1 AS lBmn1, BMN2 AS lBmn2, BMN3 AS lBmn3, " &
                                               "TEK AS strTek, DUMBUF AS strDumBuf, DUMKG AS lDumKg FROM DENPYO WHERE ID = @p0", id)
            CompanyDb.Fill(Me, header.Rows(0))
            Dim lines As DataTable = Db.Table("SELECT GYO, MSHU AS lMshu, SHO AS strSho, NAME AS strName, NAME2 AS strName2, SUU / 10000.0 AS dSuu, " &
                                              "TANI AS strTani, TANICODE AS lTani, TANK / 10000.0 AS cyTank, KG / 10000.0 AS cyKg, " &
                                              "SKG / 10000.0 AS cySkg, BIKOU AS strBikou FROM DENMEI WHERE DEN = @p0 ORDER BY GYO", id)
            For Each row As DataRow In lines.Rows
                CompanyDb.Fill(_mei.Item(Convert.ToInt32(row("GYO"))), row)
            Next
        End Sub

        ''' <summary>
        ''' The number of line positions of the current slip (lines of kind 0 are empty).
        ''' </summary>
        Public Function GetMaxLine() As Integer
            Return _mei.Count
        End Function

        ''' <summary>
        ''' Every slip that meets the conditions, in sort order, as a list whose first index is 1.
        ''' kind 1 is the slip list; the stand-in has no other.
        ''' </summary>
        Public Function Read(ByVal kind As Integer) As Array
            Dim args As New List(Of Object)
            Dim table As DataTable = Db.Table("SELECT NO AS plNo, DENDATE AS pdateDenDate, SEIDATE AS pdateSeiDate, DSHU AS plDshu, " &
                                              "TOKSHI AS pbstrTokShi, DENPYO.NM1 AS pbstrTokShiNm1, COALESCE(SOUKO.NAME, '') AS pbstrSoukoName, " &
                                              "TEK AS pbstrTek FROM DENPYO LEFT JOIN SOUKO ON SOUKO.ICODE > 0 AND SOUKO.CODE = DENPYO.SOUKO" &
                                              Joken.Where(BookCondition, args) & Joken.OrderBy("ID"), args.ToArray())
            Dim items As New List(Of arrayReadData)
            For Each row As DataRow In table.Rows
                items.Add(New arrayReadData With {
                    .plNo = CInt(row("plNo")), .pdateDenDate = CompanyDb.ToType(row("pdateDenDate"), GetType(Date)),
                    .pdateSeiDate = CompanyDb.ToType(row("pdateSeiDate"), GetType(Date)), .plDshu = CInt(row("plDshu")),
                    .pbstrTokShi = CStr(row("pbstrTokShi")), .pbstrTokShiNm1 = CStr(row("pbstrTokShiNm1")),
                    .pbstrSoukoName = CStr(row("pbstrSoukoName")), .pbstrTek = CStr(row("pbstrTek"))})
            Next
            Return CompanyDb.OneBased(items)
        End Function

        Public Function Read02(ByVal kind As Integer) As Array
            Return Read(kind)
        End Function

        ''' <summary>
        ''' Writes the buffer as a new slip with its lines of a kind other than 0. A slip number of 0
        ''' takes the next free number; the name is taken from the customer or supplier master when
        ''' it is empty.
        ''' </summary>
        Public Sub AddNew()
            If lNo = 0 Then lNo = NextNo()
            Db.Exec("INSERT INTO DENPYO (BOOK) VALUES (@p0)", _book)
            CurrentId = Convert.ToInt64(Db.Scalar("SELECT last_insert_rowid()"))
            Update()
        End Sub

        ''' <summary>
        ''' Writes the buffer over the current slip (read by GetFirst/GetNext), lines included.
        ''' </summary>
        Public Sub Update()
            If CurrentId = 0 Then Throw CompanyDb.Fail("更新する伝票がありません。")
            Dim master As String = If(IsPurchase, "SHIIRE", "TOKUI")
            Db.Exec("UPDATE DENPYO SET NO = @p1, DENDATE = @p2, SEIDATE = @p3, DSHU = @p4, TOKSHI = @p5, " &
                    "NM1 = COALESCE(NULLIF(@p6, ''), (SELECT NM1 FROM " & master & " WHERE CODE = @p5), ''), TAN = @p7, SOUKO = @p8, NYUSOUKO = @p9, " &
                    "BMN1 = @p10, BMN2 = @p11, BMN3 = @p12, TEK = @p13, DUMBUF = @p14, DUMKG = @p15, DATETIME2 = @p16 WHERE ID = @p0",
                    CurrentId, lNo, dateDenDate.Date, dateSei.Date, lDshu, strTokShi, strNm1, lTan, lSouko, lNyuSouko, lBmn1, lBmn2, lBmn3, strTek, strDumBuf, lDumKg, Now)
            Db.Exec("DELETE FROM DENMEI WHERE DEN = @p0", CurrentId)
            For i As Integer = 1 To GetMaxLine()
                Dim line As Object = _mei.Item(i)
                If line.lMshu = 0 Then Continue For
                Db.Exec("INSERT INTO DENMEI (DEN, GYO, MSHU, SHO, NAME, NAME2, SUU, TANI, TANICODE, TANK, KG, SKG, BIKOU) " &
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)",
                        CurrentId, i, line.lMshu, line.strSho, line.strName, If(IsPurchase, line.strName2, ""), CompanyDb.Scaled(CDec(line.dSuu)),
                        line.strTani, If(IsPurchase, 0, line.lTani), CompanyDb.Scaled(line.cyTank), CompanyDb.Scaled(line.cyKg),
                        If(IsPurchase, 0L, CompanyDb.Scaled(line.cySkg)), line.strBikou)
            Next
        End Sub

        Public Overrides Sub Delete()
            Db.Exec("DELETE FROM DENMEI WHERE DEN = @p0", CurrentId)
            MyBase.Delete()
        End Sub
    End Class

End Namespace
