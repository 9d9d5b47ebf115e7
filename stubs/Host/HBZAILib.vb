' Stand-in for HBZAILib, the host package's stock object (Zaiko, Application.Zai, which LorroVia
' calls late bound): the stock of a product in a warehouse, from the company database's ZAIKO table.
' Only the members that LorroVia calls.
Imports HbHost

Namespace HBZAILib

    Public Class Zaiko
        Private ReadOnly _db As CompanyDb
        Private ReadOnly _joken As New Conditions

        ''' <summary>The stock count of the record read.</summary>
        Public cyTanaSuu As Decimal

        Public Sub New(ByVal db As CompanyDb)
            _db = db
        End Sub

        Public Sub ClearJoken()
            _joken.Clear()
        End Sub

        Public Sub SetJokenSouko(ByVal code As Integer)
            _joken.SetItem("Souko", "SOUKO.CODE = {0}", code)
        End Sub

        Public Sub SetJokenShohin(ByVal code As String)
            _joken.SetItem("Shohin", "SHOHIN.CODE = {0}", code)
        End Sub

        ''' <summary>
        ''' Reads the first stock record that meets the conditions.
        ''' </summary>
        Public Sub GetFirst()
            Dim args As New List(Of Object)
            Dim table As DataTable = _db.Table("SELECT ZAIKO.GENZAIKO / 10000.0 AS cyTanaSuu FROM (ZAIKO JOIN SHOHIN ON ZAIKO.SHOHIN = SHOHIN.ICODE) " &
                                               "JOIN SOUKO ON ZAIKO.SOUKO = SOUKO.ICODE" & _joken.Where("ZAIKO.SHOHIN > 0", args) &
                                               " ORDER BY SOUKO.CODE, SHOHIN.CODE", args.ToArray())
            If table.Rows.Count = 0 Then Throw CompanyDb.Fail("在庫が登録されていません。")
            CompanyDb.Fill(Me, table.Rows(0))
        End Sub

        Public Sub GetByCode(ByVal souko As Integer, ByVal code As String)
            SetJokenSouko(souko)
            SetJokenShohin(code)
            GetFirst()
        End Sub
    End Class

End Namespace
