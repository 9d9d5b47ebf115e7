' Stand-in for the host package (sales-management program) that LorroVia works beside: the company
' database that its COM objects (HBODDSLib and the other HB*Lib libraries in this folder) write and
' read. It is one SQLite file per company (DDL: Company.sql), the same file that the SqlClient
' stand-in (stubs/SqlClient) opens for the host's SQL Server catalog, so what is written through
' the COM objects is read back through SQL and the other way round. Failures are raised as
' COMException, as the host's COM objects raise them.
Imports System.IO
Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace HbHost

    ''' <summary>
    ''' One open company database.
    ''' </summary>
    Public Class CompanyDb
        Public Const E_FAIL As Integer = &H80004005

        Private ReadOnly _connection As SqliteConnection

        Public Sub New(ByVal file As String)
            If Not IO.File.Exists(file) Then Throw Fail("会社データがありません: " & file)
            _connection = New SqliteConnection("Data Source=" & file & ";Default Timeout=30")
            _connection.Open()
        End Sub

        ''' <summary>
        ''' Makes an empty company database from the DDL that this assembly carries.
        ''' </summary>
        Public Shared Sub Create(ByVal file As String)
            Dim ddl As String
            Using reader As New StreamReader(GetType(CompanyDb).Assembly.GetManifestResourceStream("Company.sql"))
                ddl = reader.ReadToEnd()
            End Using
            Using con As New SqliteConnection("Data Source=" & file)
                con.Open()
                Using cmd As New SqliteCommand(ddl, con)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Public Shared Function Fail(ByVal message As String) As COMException
            Return New COMException(message, E_FAIL)
        End Function

        ''' <summary>
        ''' The text form that dates are kept in (and that the SQL side compares with).
        ''' </summary>
        Public Shared Function DateText(ByVal value As Date) As String
            Return value.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Amounts, prices and quantities are kept in ten-thousandths.
        ''' </summary>
        Public Shared Function Scaled(ByVal value As Decimal) As Long
            Return CLng(Math.Round(value * 10000D))
        End Function

        Private Function Command(ByVal sql As String, ByVal args() As Object) As SqliteCommand
            Dim cmd As New SqliteCommand(sql, _connection)
            For i As Integer = 0 To args.Length - 1
                Dim value As Object = args(i)
                If TypeOf value Is Date Then value = DateText(CDate(value))
                cmd.Parameters.Add(New SqliteParameter("@p" & i, If(value, DBNull.Value)))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Runs a statement whose values are @p0, @p1... and returns the rows it changed.
        ''' </summary>
        Public Function Exec(ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Using cmd As SqliteCommand = Command(sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function Scalar(ByVal sql As String, ByVal ParamArray args() As Object) As Object
            Using cmd As SqliteCommand = Command(sql, args)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Function Table(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Dim result As New DataTable
            Using cmd As SqliteCommand = Command(sql, args)
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    For i As Integer = 0 To reader.FieldCount - 1
                        result.Columns.Add(reader.GetName(i), GetType(Object))
                    Next
                    While reader.Read()
                        Dim values(reader.FieldCount - 1) As Object
                        For i As Integer = 0 To reader.FieldCount - 1
                            ' The raw stored value: text, integer or real.
                            values(i) = reader.GetValue(i)
                        Next
                        result.Rows.Add(values)
                    End While
                End Using
            End Using
            Return result
        End Function

        ''' <summary>
        ''' Copies each column of the row into the public field or property of the same name of an
        ''' object (not a structure: Visual Basic hands a boxed structure on as a copy).
        ''' </summary>
        Public Shared Sub Fill(ByVal target As Object, ByVal row As DataRow)
            For Each column As DataColumn In row.Table.Columns
                Dim flags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase
                Dim field As FieldInfo = target.GetType().GetField(column.ColumnName, flags)
                Dim prop As PropertyInfo = If(field Is Nothing, target.GetType().GetProperty(column.ColumnName, flags), Nothing)
                Dim type As Type = If(field IsNot Nothing, field.FieldType, If(prop IsNot Nothing, prop.PropertyType, Nothing))
                If type Is Nothing Then Continue For
                Dim value As Object = ToType(row(column), type)
                If field IsNot Nothing Then field.SetValue(target, value) Else prop.SetValue(target, value, Nothing)
            Next
        End Sub

        Public Shared Function ToType(ByVal value As Object, ByVal type As Type) As Object
            If value Is DBNull.Value OrElse value Is Nothing Then
                Return If(type Is GetType(String), "", Activator.CreateInstance(type))
            End If
            If type Is GetType(Date) Then Return Date.Parse(value.ToString(), CultureInfo.InvariantCulture)
            Return Convert.ChangeType(value, type, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' An array whose first index is 1, as the host's COM objects hand out.
        ''' </summary>
        Public Shared Function OneBased(Of T)(ByVal items As List(Of T)) As Array
            Dim result As Array = Array.CreateInstance(GetType(T), New Integer() {items.Count}, New Integer() {1})
            For i As Integer = 0 To items.Count - 1
                result.SetValue(items(i), i + 1)
            Next
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Search conditions ("Joken") and sort keys of a host object, turned into SQL. A condition
    ''' set again replaces the one set before under the same name.
    ''' </summary>
    Public Class Conditions
        Private ReadOnly _items As New Dictionary(Of String, KeyValuePair(Of String, Object()))
        Private ReadOnly _sorts(1) As String

        Public Sub Clear()
            _items.Clear()
            _sorts(0) = Nothing
            _sorts(1) = Nothing
        End Sub

        ''' <summary>
        ''' sql holds {0}, {1}... for the values.
        ''' </summary>
        Public Sub SetItem(ByVal name As String, ByVal sql As String, ByVal ParamArray values() As Object)
            _items(name) = New KeyValuePair(Of String, Object())(sql, values)
        End Sub

        Public Sub SetSort(ByVal index As Integer, ByVal column As String, ByVal order As Integer)
            ' Order 2 is descending, any other ascending.
            _sorts(index) = column & If(order = 2, " DESC", "")
        End Sub

        ''' <summary>
        ''' " WHERE ..." for the base condition and the conditions set; values are appended to args.
        ''' </summary>
        Public Function Where(ByVal baseCondition As String, ByVal args As List(Of Object)) As String
            Dim parts As New List(Of String) From {baseCondition}
            For Each item As KeyValuePair(Of String, Object()) In _items.Values
                Dim names As New List(Of Object)
                For Each value As Object In item.Value
                    names.Add("@p" & args.Count)
                    args.Add(value)
                Next
                parts.Add("(" & String.Format(item.Key, names.ToArray()) & ")")
            Next
            Return " WHERE " & String.Join(" AND ", parts.ToArray())
        End Function

        Public Function OrderBy(ByVal lastKey As String) As String
            Dim keys As New List(Of String)
            For Each key As String In _sorts
                If key IsNot Nothing Then keys.Add(key)
            Next
            keys.Add(lastKey)
            Return " ORDER BY " & String.Join(", ", keys.ToArray())
        End Function
    End Class

    ''' <summary>
    ''' A slip book read record by record: GetFirst selects the slips that meet the conditions in
    ''' sort order, GetNext moves on, and both raise an error when there is no slip left. Delete
    ''' removes the current slip.
    ''' </summary>
    Public MustInherit Class SlipBook
        Protected ReadOnly Db As CompanyDb
        Protected ReadOnly Joken As New Conditions
        Private _ids As New List(Of Long)
        Private _position As Integer
        Protected CurrentId As Long

        Protected Sub New(ByVal db As CompanyDb)
            Me.Db = db
        End Sub

        ''' <summary>
        ''' The table and the condition that picks this book's rows.
        ''' </summary>
        Protected MustOverride ReadOnly Property TableName As String
        Protected MustOverride ReadOnly Property BookCondition As String
        Protected MustOverride Sub Load(ByVal id As Long)
        Public MustOverride Sub ClearBuffer()

        Public Sub ClearJoken()
            Joken.Clear()
        End Sub

        ''' <summary>
        ''' Sort key 1 customer/supplier code, 2 slip number, 3 slip date; order 1 ascending, 2 descending.
        ''' </summary>
        Public Sub SetSort1(ByVal item As Integer, ByVal order As Integer)
            Joken.SetSort(0, SortColumn(item), order)
        End Sub

        Public Sub SetSort2(ByVal item As Integer, ByVal order As Integer)
            Joken.SetSort(1, SortColumn(item), order)
        End Sub

        Private Shared Function SortColumn(ByVal item As Integer) As String
            Select Case item
                Case 1 : Return "TOKSHI"
                Case 2 : Return "NO"
                Case Else : Return "DENDATE"
            End Select
        End Function

        ''' <summary>
        ''' The extraction kind (3 = every slip of the book); the stand-in keeps no other kind.
        ''' </summary>
        Public Sub SetJokenKbn(ByVal kbn As Integer)
        End Sub

        Public Sub SetJokenDenDate(ByVal fromDate As Date, ByVal toDate As Date)
            Joken.SetItem("DenDate", "DENDATE BETWEEN {0} AND {1}", fromDate.Date, toDate.Date.AddDays(1).AddSeconds(-1))
        End Sub

        Public Sub SetJokenTokShi(ByVal code As String)
            Joken.SetItem("TokShi", "TOKSHI = {0}", code)
        End Sub

        Public Sub SetJokenTan(ByVal code As Integer)
            Joken.SetItem("Tan", "TAN = {0}", code)
        End Sub

        Public Sub SetJokenBmn1(ByVal code As Integer)
            Joken.SetItem("Bmn1", "BMN1 = {0}", code)
        End Sub

        Public Sub SetJokenBmn2(ByVal code As Integer)
            Joken.SetItem("Bmn2", "BMN2 = {0}", code)
        End Sub

        Public Sub SetJokenBmn3(ByVal code As Integer)
            Joken.SetItem("Bmn3", "BMN3 = {0}", code)
        End Sub

        ''' <summary>
        ''' Match kind 1 is the whole text, any other a part of it.
        ''' </summary>
        Public Sub SetJokenTek(ByVal value As String, ByVal kind As Integer)
            Joken.SetItem("Tek", If(kind = 1, "TEK = {0}", "TEK LIKE '%' || {0} || '%'"), value)
        End Sub

        Public Sub SetJokenDumBuf(ByVal value As String, ByVal kind As Integer)
            Joken.SetItem("DumBuf", If(kind = 1, "DUMBUF = {0}", "DUMBUF LIKE '%' || {0} || '%'"), value)
        End Sub

        Protected Function SelectIds() As List(Of Long)
            Dim args As New List(Of Object)
            Dim sql As String = "SELECT ID FROM " & TableName & Joken.Where(BookCondition, args) & Joken.OrderBy("ID")
            Dim ids As New List(Of Long)
            For Each row As DataRow In Db.Table(sql, args.ToArray()).Rows
                ids.Add(Convert.ToInt64(row(0)))
            Next
            Return ids
        End Function

        Public Sub GetFirst()
            _ids = SelectIds()
            _position = -1
            GetNext()
        End Sub

        Public Sub GetNext()
            If _position + 1 >= _ids.Count Then Throw CompanyDb.Fail("該当するデータがありません。")
            _position += 1
            ClearBuffer()
            CurrentId = _ids(_position)
            Load(CurrentId)
        End Sub

        Public Overridable Sub Delete()
            If CurrentId = 0 Then Throw CompanyDb.Fail("削除する伝票がありません。")
            Db.Exec("DELETE FROM " & TableName & " WHERE ID = @p0", CurrentId)
            CurrentId = 0
        End Sub

        ''' <summary>
        ''' The next free slip number of the book.
        ''' </summary>
        Protected Function NextNo() As Integer
            Return Convert.ToInt32(Db.Scalar("SELECT COALESCE(MAX(NO), 0) + 1 FROM " & TableName & " WHERE " & BookCondition))
        End Function
    End Class

    ''' <summary>
    ''' The receivable (sales book U, payments KBN 1) or payable (purchase book S, payments KBN 2)
    ''' of one customer or supplier over a period, from the slips and payments: the balance before
    ''' the period, the payments, the carried balance, the slips (amount and tax) and the closing
    ''' balance. Cash slips (kind 52) are settled at once: they count, as slips and as payments of
    ''' the period, only when withCash is set.
    ''' </summary>
    Public Class Ledger
        Public Const CashKind As Integer = 52
        Public Zenzan, NyukinKei, KuriZan, Uriage, Zei, KonkaiZan As Decimal

        Public Sub New(ByVal db As CompanyDb, ByVal book As String, ByVal kbn As Integer, ByVal code As String,
                       ByVal fromDate As Date, ByVal toDate As Date, ByVal withCash As Boolean)
            Dim before As Date = fromDate.Date
            Dim last As Date = toDate.Date.AddDays(1).AddSeconds(-1)
            Dim slips As String = "SELECT COALESCE(SUM({0}), 0) / 10000.0 FROM DENMEI JOIN DENPYO ON DENPYO.ID = DENMEI.DEN " &
                                  "WHERE BOOK = @p0 AND TOKSHI = @p1 AND {1}"
            Dim payments As String = "SELECT COALESCE(SUM(GENKINKG + FURIKOMIKG + KOGITTEKG + TEGATAKG + SOSAIKG + NEBIKIKG + SONOTAKG), 0) / 10000.0 " &
                                     "FROM NYUDEN WHERE KBN = @p0 AND TOKSHI = @p1 AND {0}"
            Dim credit As String = "DSHU <> " & CashKind
            Dim kinds As String = If(withCash, "1 = 1", credit)
            Zenzan = Sum(db, String.Format(slips, "KG + SKG", "DENDATE < @p2 AND " & credit), book, code, before) -
                     Sum(db, String.Format(payments, "DENDATE < @p2"), kbn, code, before)
            NyukinKei = Sum(db, String.Format(payments, "DENDATE BETWEEN @p2 AND @p3"), kbn, code, before, last)
            If withCash Then NyukinKei += Sum(db, String.Format(slips, "KG + SKG", "DENDATE BETWEEN @p2 AND @p3 AND DSHU = " & CashKind), book, code, before, last)
            Uriage = Sum(db, String.Format(slips, "KG", "DENDATE BETWEEN @p2 AND @p3 AND " & kinds), book, code, before, last)
            Zei = Sum(db, String.Format(slips, "SKG", "DENDATE BETWEEN @p2 AND @p3 AND " & kinds), book, code, before, last)
            KuriZan = Zenzan - NyukinKei
            KonkaiZan = KuriZan + Uriage + Zei
        End Sub

        Private Shared Function Sum(ByVal db As CompanyDb, ByVal sql As String, ByVal ParamArray args() As Object) As Decimal
            Return Convert.ToDecimal(db.Scalar(sql, args))
        End Function
    End Class

End Namespace
