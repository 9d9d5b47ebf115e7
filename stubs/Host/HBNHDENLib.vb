' Stand-in for HBNHDENLib, the host package's payment slip object (Nhden, Application.Nyuden): the
' payments received from customers, kept in the company database's NYUDEN table (KBN 1). Only the
' members that LorroVia calls, plus AddNew to write a slip from the buffer.
Imports HbHost

Namespace HBNHDENLib

    Public Class Nhden
        Inherits SlipBook

        Public lNo As Integer
        Public dateDenDate As Date
        Public strTokShi As String = ""
        Public lTan As Integer
        Public lBmn1 As Integer
        Public lBmn2 As Integer
        Public lBmn3 As Integer
        Public strTek As String = ""
        Public strDumBuf As String = ""
        ' The amount by way of payment: cash, transfer, cheque, bill, offset, discount, other.
        Public cyGenkinKg As Decimal
        Public cyFurikomiKg As Decimal
        Public cyKogitteKg As Decimal
        Public cyTegataKg As Decimal
        Public cySosaiKg As Decimal
        Public cyNebikiKg As Decimal
        Public cySonotaKg As Decimal

        Public Sub New(ByVal db As CompanyDb)
            MyBase.New(db)
        End Sub

        Protected Overrides ReadOnly Property TableName As String
            Get
                Return "NYUDEN"
            End Get
        End Property

        Protected Overrides ReadOnly Property BookCondition As String
            Get
                Return "KBN = 1"
            End Get
        End Property

        Public Overrides Sub ClearBuffer()
            lNo = 0 : dateDenDate = Nothing : strTokShi = "" : lTan = 0 : lBmn1 = 0 : lBmn2 = 0 : lBmn3 = 0 : strTek = "" : strDumBuf = ""
            cyGenkinKg = 0 : cyFurikomiKg = 0 : cyKogitteKg = 0 : cyTegataKg = 0 : cySosaiKg = 0 : cyNebikiKg = 0 : cySonotaKg = 0
        End Sub

        Protected Overrides Sub Load(ByVal id As Long)
            CompanyDb.Fill(Me, Db.Table("SELECT NO AS lNo, DENDATE AS dateDenDate, TOKSHI AS strTokShi, TAN AS lTan, BMN1 AS lBmn1, BMN2 AS lBmn2, " &
                                        "BMN3 AS lBmn3, TEK AS strTek, DUMBUF AS strDumBuf, GENKINKG / 10000.0 AS cyGenkinKg, " &
                                        "FURIKOMIKG / 10000.0 AS cyFurikomiKg, KOGITTEKG / 10000.0 AS cyKogitteKg, TEGATAKG / 10000.0 AS cyTegataKg, " &
                                        "SOSAIKG / 10000.0 AS cySosaiKg, NEBIKIKG / 10000.0 AS cyNebikiKg, SONOTAKG / 10000.0 AS cySonotaKg " &
                                        "FROM NYUDEN WHERE ID = @p0", id).Rows(0))
        End Sub

        ''' <summary>
        ''' The numbers of the slips that meet the conditions, in sort order, first index 1.
        ''' </summary>
        Public Function Read(ByVal kind As Integer) As Array
            Dim args As New List(Of Object)
            Dim numbers As New List(Of Integer)
            For Each row As DataRow In Db.Table("SELECT NO FROM NYUDEN" & Joken.Where(BookCondition, args) & Joken.OrderBy("ID"), args.ToArray()).Rows
                numbers.Add(Convert.ToInt32(row(0)))
            Next
            Return CompanyDb.OneBased(numbers)
        End Function

        ''' <summary>
        ''' Writes the buffer as a new payment slip; a slip number of 0 takes the next free number.
        ''' </summary>
        Public Sub AddNew()
            If lNo = 0 Then lNo = NextNo()
            Db.Exec("INSERT INTO NYUDEN (KBN, NO, DENDATE, TOKSHI, TAN, BMN1, BMN2, BMN3, TEK, DUMBUF, GENKINKG, FURIKOMIKG, KOGITTEKG, TEGATAKG, " &
                    "SOSAIKG, NEBIKIKG, SONOTAKG, DATETIME2) VALUES (1, @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16)",
                    lNo, dateDenDate.Date, strTokShi, lTan, lBmn1, lBmn2, lBmn3, strTek, strDumBuf, CompanyDb.Scaled(cyGenkinKg), CompanyDb.Scaled(cyFurikomiKg),
                    CompanyDb.Scaled(cyKogitteKg), CompanyDb.Scaled(cyTegataKg), CompanyDb.Scaled(cySosaiKg), CompanyDb.Scaled(cyNebikiKg),
                    CompanyDb.Scaled(cySonotaKg), Now)
            CurrentId = Convert.ToInt64(Db.Scalar("SELECT last_insert_rowid()"))
        End Sub
    End Class

End Namespace
