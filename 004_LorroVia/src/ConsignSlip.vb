' Holds one consignment slip as header values plus per-line lists, and moves it to and from a Jet
' database through JetDbAccess. ConsignSlip inherits ConsignSlipHeader, which inherits
' ConsignSlipDetail, so one object carries the header fields and the detail lists together. Add
' inserts a header into t_ItakuDen, reads back its autonumber into AppNo and then inserts detail
' rows into t_ItakuDenMei under it. Edit updates the header by SlipNo and replaces its details,
' Read fills the object from both tables, and Delete copies rows into the archive tables before
' removing the header. Each method builds SQL by concatenation and opens its own connection from
' dbPath; all except Read write inside one transaction.
Imports LorroVia.torletroDbAccess

''' <summary>
''' Header values of a slip, one value each; inheriting ConsignSlipDetail lets ConsignSlip reach
''' both header and line data through one object.
''' </summary>
Public Class ConsignSlipHeader
    Inherits ConsignSlipDetail

    Private _AppNo As Integer = 1
    ''' <summary>
    ''' Slip number that Edit and Read use to find the header row, while Delete and SetTransferFlag
    ''' match by registration number instead.
    ''' </summary>
    Private _SlipNo As Integer = 1
    ''' <summary>
    ''' Stays Nothing until it is set or read; Add and Edit put its string form between #
    ''' delimiters.
    ''' </summary>
    Private _SlipDate As Date? = Nothing
    Private _SlipCategory As Integer = 0
    Private _ManagerCode As String = String.Empty
    Private _OrderCode As String = String.Empty
    Private _ConsignCode As String = String.Empty
    Private _Note1 As String = String.Empty
    Private _Note2 As String = String.Empty
    ''' <summary>
    ''' Backs the Transfer property; SetTransferFlag writes 1 or 0 to the same database column
    ''' without going through this field.
    ''' </summary>
    Private _Trancefer As Integer = 0
    ''' <summary>
    ''' EditDate and AddDate are filled only by Read; Add and Edit write Now() to those columns and
    ''' ignore these values.
    ''' </summary>
    Private _EditDate As Date? = Nothing
    Private _AddDate As Date? = Nothing

    ''' <summary>
    ''' 委託伝票登録番号
    ''' </summary>
    Protected Friend Property AppNo() As Integer
        Get
            Return _AppNo
        End Get
        Set(ByVal Value As Integer)
            _AppNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 伝票番号
    ''' </summary>
    Protected Friend Property SlipNo() As Integer
        Get
            Return _SlipNo
        End Get
        Set(ByVal Value As Integer)
            _SlipNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 伝票日付
    ''' </summary>
    Protected Friend Property SlipDate() As Date?
        Get
            Return _SlipDate
        End Get
        Set(ByVal Value As Date?)
            _SlipDate = Value
        End Set
    End Property

    ''' <summary>
    ''' 伝票区分
    ''' </summary>
    Protected Friend Property SlipCategory() As Integer
        Get
            Return _SlipCategory
        End Get
        Set(ByVal Value As Integer)
            _SlipCategory = Value
        End Set
    End Property

    ''' <summary>
    ''' 担当者コード
    ''' </summary>
    Protected Friend Property ManagerCode() As String
        Get
            Return _ManagerCode
        End Get
        Set(ByVal Value As String)
            _ManagerCode = Value
        End Set
    End Property

    ''' <summary>
    ''' 委託元コード
    ''' </summary>
    Protected Friend Property OrderCode() As String
        Get
            Return _OrderCode
        End Get
        Set(ByVal Value As String)
            _OrderCode = Value
        End Set
    End Property

    ''' <summary>
    ''' 委託先コード
    ''' </summary>
    Protected Friend Property ConsignCode() As String
        Get
            Return _ConsignCode
        End Get
        Set(ByVal Value As String)
            _ConsignCode = Value
        End Set
    End Property

    ''' <summary>
    ''' 備考１
    ''' </summary>
    Protected Friend Property Note1() As String
        Get
            Return _Note1
        End Get
        Set(ByVal Value As String)
            _Note1 = Value
        End Set
    End Property

    ''' <summary>
    ''' 備考２
    ''' </summary>
    Protected Friend Property Note2() As String
        Get
            Return _Note2
        End Get
        Set(ByVal Value As String)
            _Note2 = Value
        End Set
    End Property

    ''' <summary>
    ''' 転送フラグ
    ''' </summary>
    Protected Friend Property Transfer() As Integer
        Get
            Return _Trancefer
        End Get
        Set(ByVal Value As Integer)
            _Trancefer = Value
        End Set
    End Property

    ''' <summary>
    ''' 更新日
    ''' </summary>
    Protected Friend Property EditDate() As Date?
        Get
            Return _EditDate
        End Get
        Set(ByVal Value As Date?)
            _EditDate = Value
        End Set
    End Property

    ''' <summary>
    ''' 作成日
    ''' </summary>
    Protected Friend Property AddDate() As Date?
        Get
            Return _AddDate
        End Get
        Set(ByVal Value As Date?)
            _AddDate = Value
        End Set
    End Property

    ''' <summary>
    ''' The implicit base call runs ConsignSlipDetail's constructor first, then this class's field
    ''' initializers, so the header defaults are set before any derived initializer such as dbPath
    ''' runs.
    ''' </summary>
    Public Sub New()

    End Sub
End Class

''' <summary>
''' 委託伝票明細クラス
''' </summary>
Public Class ConsignSlipDetail

    ''' <summary>
    ''' Read sets this to the slip number passed in, not to AppNo.
    ''' </summary>
    Private _HeaderNo As Integer
    ''' <summary>
    ''' The lists below describe one detail line per index; Add and Edit loop over 0 to LineNo.Count
    ''' - 1 and read every other list at that index, so none of them may be shorter than LineNo.
    ''' </summary>
    Private _SlipDetailNo As List(Of Integer) = New List(Of Integer)
    Private _LineNo As List(Of Integer) = New List(Of Integer)
    Private _DetailCategory As List(Of Nullable(Of Integer)) = New List(Of Nullable(Of Integer))
    Private _ItemCode As List(Of String) = New List(Of String)
    Private _ItemName As List(Of String) = New List(Of String)
    ''' <summary>
    ''' KoubouName, Length and Breadth are filled only by Read from joined MST_SYOHIN columns; Add
    ''' and Edit never write them.
    ''' </summary>
    Private _KoubouName As List(Of String) = New List(Of String)
    Private _Length As List(Of String) = New List(Of String)
    Private _Breadth As List(Of String) = New List(Of String)
    Private _Quantity As List(Of Integer) = New List(Of Integer)
    Private _Tanka As List(Of Decimal) = New List(Of Decimal)
    Private _DetailNote As List(Of String) = New List(Of String)

    ''' <summary>
    ''' ヘッダー登録番号
    ''' </summary>
    Protected Friend Property HeaderNo() As Integer
        Get
            Return _HeaderNo
        End Get
        Set(ByVal Value As Integer)
            _HeaderNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 委託伝票番号(List)
    ''' </summary>
    Protected Friend Property SlipDetailNo() As List(Of Integer)
        Get
            Return _SlipDetailNo
        End Get
        Set(ByVal Value As List(Of Integer))
            _SlipDetailNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 行番号（List)
    ''' </summary>
    Protected Friend Property LineNo() As List(Of Integer)
        Get
            Return _LineNo
        End Get
        Set(ByVal Value As List(Of Integer))
            _LineNo = Value
        End Set
    End Property

    ''' <summary>
    ''' 明細区分(List)
    ''' </summary>
    Protected Friend Property DetailCategory() As List(Of Nullable(Of Integer))
        Get
            Return _DetailCategory
        End Get
        Set(ByVal Value As List(Of Nullable(Of Integer)))
            _DetailCategory = Value
        End Set
    End Property

    ''' <summary>
    ''' 商品コード(List)
    ''' </summary>
    Protected Friend Property ItemCode() As List(Of String)
        Get
            Return _ItemCode
        End Get
        Set(ByVal Value As List(Of String))
            _ItemCode = Value
        End Set
    End Property

    ''' <summary>
    ''' 商品名(List)
    ''' </summary>
    Protected Friend Property ItemName() As List(Of String)
        Get
            Return _ItemName
        End Get
        Set(ByVal Value As List(Of String))
            _ItemName = Value
        End Set
    End Property

    ''' <summary>
    ''' 工房名(List)
    ''' </summary>
    Protected Friend Property KoubouName() As List(Of String)
        Get
            Return _KoubouName
        End Get
        Set(ByVal Value As List(Of String))
            _KoubouName = Value
        End Set
    End Property

    ''' <summary>
    ''' 長さ(List)
    ''' </summary>
    Protected Friend Property Length() As List(Of String)
        Get
            Return _Length
        End Get
        Set(ByVal Value As List(Of String))
            _Length = Value
        End Set
    End Property

    ''' <summary>
    ''' 巾(List)
    ''' </summary>
    Protected Friend Property Breadth() As List(Of String)
        Get
            Return _Breadth
        End Get
        Set(ByVal Value As List(Of String))
            _Breadth = Value
        End Set
    End Property

    ''' <summary>
    ''' 数量(List)
    ''' </summary>
    Protected Friend Property Quantity() As List(Of Integer)
        Get
            Return _Quantity
        End Get
        Set(ByVal Value As List(Of Integer))
            _Quantity = Value
        End Set
    End Property

    ''' <summary>
    ''' 単価(List)
    ''' </summary>
    Protected Friend Property Tanka() As List(Of Decimal)
        Get
            Return _Tanka
        End Get
        Set(ByVal Value As List(Of Decimal))
            _Tanka = Value
        End Set
    End Property

    ''' <summary>
    ''' 備考(List)
    ''' </summary>
    Protected Friend Property DetailNote() As List(Of String)
        Get
            Return _DetailNote
        End Get
        Set(ByVal Value As List(Of String))
            _DetailNote = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

        ' The lists were already created by their initializers, so after this body every new
        ' object starts with empty lists and HeaderNo 0.
        _HeaderNo = 0
        _SlipDetailNo.Clear()
        _LineNo.Clear()
        _DetailCategory.Clear()
        _ItemCode.Clear()
        _ItemName.Clear()
        _KoubouName.Clear()
        _Length.Clear()
        _Breadth.Clear()
        _Quantity.Clear()
        _Tanka.Clear()
        _DetailNote.Clear()
    End Sub

End Class

''' <summary>
''' 委託伝票クラス
''' </summary>
Public Class ConsignSlip
    Inherits ConsignSlipHeader

    Implements System.IDisposable

    ''' <summary>
    ''' Read from settings once when the object is created; every method opens a fresh JetDbAccess
    ''' with this value and closes it before returning.
    ''' </summary>
    Private dbPath As String = Common.SettingsMain.Setting().strConnectLink

    ''' <summary>
    ''' SQL文字列リテラル用に単一引用符を二重化する
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        ' Doubles each single quote so that it's becomes it''s and stays inside the quoted SQL
        ' literal; numeric and date values are concatenated directly and do not pass through here.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' 委託伝票を登録する
    ''' </summary>
    ''' <returns>登録成功＝true</returns>
    Public Function Add() As Boolean
        ' The column order in this list must match the order in which values are appended below.
        Dim sSql As String = "INSERT INTO t_ItakuDen (伝票番号,伝票日付,伝票区分,担当者コード,委託元コード, 委託先コード, 備考1, 備考2, 転送フラグ, 更新日, 作成日) VALUES("

        sSql &= SlipNo & ","
        ' The # delimiters form a Jet date literal from the date's string form.
        sSql &= "#" & SlipDate & "#,"
        sSql &= SlipCategory & ","
        sSql &= "'" & SqlText(ManagerCode) & "',"
        sSql &= "'" & SqlText(OrderCode) & "',"
        sSql &= "'" & SqlText(ConsignCode) & "',"
        sSql &= "'" & SqlText(Note1) & "',"
        sSql &= "'" & SqlText(Note2) & "',"
        sSql &= Transfer & ","
        ' 更新日 and 作成日 each get their own Now() call, so the two stamps can differ by the time
        ' between the calls.
        sSql &= "#" & Now() & "#,"
        sSql &= "#" & Now() & "#)"

        ' The Using block disposes the connection on every exit path, including the Return and
        ' Throw statements inside it.
        Using oleDb As New JetDbAccess(dbPath)
            Try
                'トランザクションを開始
                oleDb.BeginTransaction()

                ' A result above zero means the header row went in; otherwise the method rolls
                ' back and returns False without writing any lines. On success, @@IDENTITY must
                ' run on this same connection, before any other insert, to return the new header's
                ' autonumber, which the lines use as their key.
                If oleDb.Execute(sSql) > 0 Then
                    '登録した自動採番の登録番号を取得する
                    AppNo = Convert.ToInt32(Nz(oleDb.ExecuteScalar("SELECT @@IDENTITY"), Nothing))

                    Dim count As Integer = 0

                    ' Lines whose ItemCode is Nothing or empty are skipped entirely, so blank rows
                    ' never reach t_ItakuDenMei.
                    For idx As Integer = 0 To LineNo.Count - 1
                        '商品が選択されてないレコードは除く
                        If String.IsNullOrEmpty(ItemCode(idx)) = False Then
                            'データベース書き込み
                            sSql = "INSERT INTO t_ItakuDenMei (伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,備考) VALUES("

                            sSql &= AppNo & ","
                            sSql &= LineNo(count) & ","
                            sSql &= DetailCategory(idx) & ","
                            sSql &= "'" & SqlText(ItemCode(idx)) & "',"
                            sSql &= "'" & SqlText(ItemName(idx)) & "',"
                            sSql &= Quantity(idx) & ","
                            sSql &= Tanka(idx) & ","
                            sSql &= "'" & SqlText(DetailNote(idx)) & "')"

                            count += 1

                            '登録処理　実行
                            If oleDb.Execute(sSql) < 0 Then
                                ' Throwing moves control to the Catch, which rolls back the header
                                ' insert along with any lines already written.
                                Throw New Exception(oleDb.myError)
                            End If
                        End If
                    Next
                    ' The commit runs only after every nonblank line has been inserted.
                    oleDb.CommitTransaction()
                    Return True
                Else
                    oleDb.RollbackTransaction()
                    Return False
                End If
            Catch ex As Exception
                ' The transaction is rolled back and the original exception is rethrown, so the
                ' caller sees the error rather than False.
                oleDb.RollbackTransaction()
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' 委託伝票を変更する
    ''' </summary>
    ''' <returns>変更成功＝true</returns>
    Public Function Edit() As Boolean
        ' Captured once so the same timestamp is written to 更新日 and then used again to find the
        ' updated row.
        Dim upDateTime As Date = Now()
        Dim sSql As String = "UPDATE t_ItakuDen SET "

        sSql &= "伝票日付=#" & SlipDate & "#,"
        sSql &= "伝票区分=" & SlipCategory & ","
        sSql &= "担当者コード='" & SqlText(ManagerCode) & "',"
        sSql &= "委託元コード='" & SqlText(OrderCode) & "',"
        sSql &= "委託先コード='" & SqlText(ConsignCode) & "',"
        sSql &= "備考1='" & SqlText(Note1) & "',"
        sSql &= "備考2='" & SqlText(Note2) & "',"
        sSql &= "転送フラグ=" & Transfer & ","
        sSql &= "更新日=#" & upDateTime & "#"
        ' Rows are matched by SlipNo; AppNo is refreshed afterwards from the row this statement
        ' changed.
        sSql &= "WHERE 伝票番号 =" & SlipNo

        Using oleDb As New JetDbAccess(dbPath)
            Try
                oleDb.BeginTransaction()
                ' Zero affected rows means no slip has this number, so the method rolls back and
                ' returns False.
                If oleDb.Execute(sSql) > 0 Then
                    '登録した自動採番の登録番号を取得する
                    AppNo = Convert.ToInt32(oleDb.ExecuteScalar("SELECT 登録番号 FROM t_ItakuDen WHERE 伝票番号=" & SlipNo & " AND 更新日=#" & upDateTime & "#;"))
                    ' The lookup matched both SlipNo and the exact 更新日 just written, so AppNo now
                    ' holds that row's 登録番号.
                    If AppNo > 0 Then
                        ' All existing lines of the slip are removed and the current lists are
                        ' inserted again, so lines dropped from the lists also disappear from the
                        ' table.
                        sSql = "DELETE FROM t_ItakuDenMei WHERE 伝票登録番号=" & AppNo
                        ' The result is not checked, because a slip with no stored lines deletes
                        ' zero rows and is still valid here.
                        oleDb.Execute(sSql)

                        ' Lines are numbered as in Add: the Nth written line takes LineNo(N), and
                        ' blank item codes are skipped.
                        Dim count As Integer = 0

                        For idx As Integer = 0 To LineNo.Count - 1
                            '商品が選択されてないレコードは除く
                            If String.IsNullOrEmpty(ItemCode(idx)) = False Then
                                'データベース書き込み
                                sSql = "INSERT INTO t_ItakuDenMei (伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,備考) VALUES("

                                sSql &= AppNo & ","
                                sSql &= LineNo(count) & ","
                                sSql &= DetailCategory(idx) & ","
                                sSql &= "'" & SqlText(ItemCode(idx)) & "',"
                                sSql &= "'" & SqlText(ItemName(idx)) & "',"
                                sSql &= Quantity(idx) & ","
                                sSql &= Tanka(idx) & ","
                                sSql &= "'" & SqlText(DetailNote(idx)) & "')"

                                count += 1
                                '登録処理　実行
                                If oleDb.Execute(sSql) < 0 Then
                                    ' Throwing rolls back the header update and the line deletion
                                    ' together in the Catch below.
                                    Throw New Exception(oleDb.myError)
                                End If
                            End If
                        Next
                        ' The commit covers the header update, the deletion of old lines and every
                        ' new insert as one unit.
                        oleDb.CommitTransaction()
                        Return True
                    End If
                Else
                    oleDb.RollbackTransaction()
                    Return False
                End If
            Catch ex As Exception
                ' Rolled back and rethrown, so the caller gets the original exception.
                oleDb.RollbackTransaction()
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' 委託伝票を削除する
    ''' </summary>
    ''' <returns>削除成功＝true</returns>
    Public Function Delete(ByVal slipAppNo As Integer) As Boolean
        Dim sSql As String

        ' Only True is returned from the Try; after an exception the Catch rolls back and the
        ' function ends without a Return, which in Visual Basic yields False.
        Dim blnFlg As Boolean = True

        Using clsDb As New JetDbAccess(dbPath)
            Try
                clsDb.BeginTransaction()

                '委託伝票
                sSql = "INSERT INTO t_ItakuDenDel "
                ' Copies the full header row into t_ItakuDenDel before the source row is removed.
                sSql &= "SELECT t_ItakuDen.* "
                sSql &= "FROM t_ItakuDen "
                sSql &= "WHERE t_ItakuDen.登録番号=" & slipAppNo & ";"

                ' Only a negative result counts as failure, so copying zero rows still lets the
                ' deletion continue.
                If clsDb.Execute(sSql) < 0 Then
                    Throw New Exception(clsDb.myError)
                End If

                '委託伝票明細
                sSql = "INSERT INTO t_ItakuDenMeiDel "
                ' Detail rows are selected by the same registration number, which they hold in
                ' 伝票登録番号.
                sSql &= "SELECT t_ItakuDenMei.* "
                sSql &= "FROM t_ItakuDenMei "
                sSql &= "WHERE t_ItakuDenMei.伝票登録番号=" & slipAppNo & ";"

                ' Any failure here rolls back the header copy made above as well.
                If clsDb.Execute(sSql) < 0 Then
                    Throw New Exception(clsDb.myError)
                End If

                '削除した時間を設定
                sSql = "UPDATE t_ItakuDenDel SET 削除日 = Now() , 削除担当者コード ='" & Common.SettingsMain.Setting().InputManagerCode & "' "
                ' Stamps the archived header with the deletion time and the manager code from
                ' current settings; it runs after the copy so that the archived row exists to
                ' update.
                sSql &= "WHERE 登録番号=" & slipAppNo & ";"

                If clsDb.Execute(sSql) < 0 Then
                    Throw New Exception(clsDb.myError)
                End If

                '削除
                sSql = "DELETE FROM t_ItakuDen WHERE 登録番号=" & slipAppNo

                ' Only t_ItakuDen is deleted here, and only after both copies and the stamp have
                ' succeeded.
                If clsDb.Execute(sSql) < 0 Then
                    Throw New Exception(clsDb.myError)
                End If

                ' Copies, stamp and deletion are committed together, so the archive and the live
                ' table change as one unit.
                clsDb.CommitTransaction()

                Return blnFlg
            Catch ex As Exception
                '失敗で戻す
                clsDb.RollbackTransaction()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' 委託伝票を読み込む
    ''' </summary>
    ''' <param name="targetSlipNo">伝票番号</param>
    ''' <returns>読み込み成功＝true</returns>
    ''' <remarks>読み込んだ値　ClassConsignSlip</remarks>
    Public Function Read(ByVal targetSlipNo As Integer) As Boolean
        Dim sSql As String

        ' The header query matches by 伝票番号, and the LEFT JOIN keeps the slip even when its manager
        ' code has no MST_TANTO row.
        sSql = "SELECT t_ItakuDen.登録番号, t_ItakuDen.伝票番号, t_ItakuDen.伝票日付, " & _
               "t_ItakuDen.伝票区分,t_ItakuDen.担当者コード, MST_TANTO.名称 AS 担当者名, " & _
               "t_ItakuDen.委託元コード, t_ItakuDen.委託先コード, t_ItakuDen.備考1," & _
               "t_ItakuDen.備考2,t_ItakuDen.転送フラグ,t_ItakuDen.更新日, " & _
               "t_ItakuDen.作成日 " & _
               "FROM (t_ItakuDen LEFT JOIN MST_TANTO ON t_ItakuDen.担当者コード = MST_TANTO.コード) " & _
               "WHERE 伝票番号=" & targetSlipNo

        Using oleDb As New JetDbAccess(dbPath)
            Try
                ' A false result returns False before any field has been assigned, so the object
                ' keeps its earlier values.
                If oleDb.QueryAndRead(sSql) Then
                    AppNo = oleDb.GetInt32("登録番号")
                    ' SlipNo takes the requested number, which the WHERE clause makes equal to the
                    ' row's value.
                    SlipNo = targetSlipNo
                    SlipDate = oleDb.GetDate("伝票日付")
                    SlipCategory = oleDb.GetInt32("伝票区分")
                    ManagerCode = oleDb.GetValue("担当者コード")
                    OrderCode = oleDb.GetValue("委託元コード")
                    ConsignCode = oleDb.GetValue("委託先コード")
                    Transfer = oleDb.GetInt32("転送フラグ")
                    Note1 = oleDb.GetValue("備考1")
                    Note2 = oleDb.GetValue("備考2")
                    EditDate = oleDb.GetDate("更新日")
                    AddDate = oleDb.GetDate("作成日")

                    ' The aliases expose MST_SYOHIN's name columns as 工房名, 長さ and 巾 so the loop
                    ' can read them under those names; the join matches 商品コード against
                    ' MST_SYOHIN.コード.
                    sSql = "SELECT * ,MST_SYOHIN.商品コード AS CODE, MST_SYOHIN.名称2 AS 工房名, MST_SYOHIN.名称3 AS 長さ, MST_SYOHIN.名称4 AS 巾 "
                    sSql += "FROM t_ItakuDenMei "
                    sSql += "LEFT JOIN MST_SYOHIN ON t_ItakuDenMei.商品コード = MST_SYOHIN.コード "
                    ' Lines are found by the AppNo just read from the header and ordered by 行, so
                    ' list index order follows line order.
                    sSql += "WHERE 伝票登録番号 =" & AppNo & " "
                    sSql += "ORDER BY 行;"

                    If oleDb.Query(sSql) Then
                        ' Each row is appended to every list, keeping them aligned by index;
                        ' nothing is cleared first, so a second Read on the same object adds to
                        ' the lines already held.
                        Do While oleDb.Read()
                            ' Set on every row; when the slip has no lines, HeaderNo keeps its
                            ' previous value.
                            HeaderNo = targetSlipNo
                            SlipDetailNo.Add(oleDb.GetInt32("伝票明細番号"))
                            LineNo.Add(oleDb.GetInt32("行"))
                            DetailCategory.Add(oleDb.GetInt32("明細区分"))
                            ItemCode.Add(oleDb.GetValue("商品コード"))
                            ItemName.Add(oleDb.GetValue("商品名"))
                            KoubouName.Add(oleDb.GetValue("工房名"))
                            Length.Add(oleDb.GetValue("長さ"))
                            Breadth.Add(oleDb.GetValue("巾"))
                            Quantity.Add(oleDb.GetInt32("数量"))
                            Tanka.Add(oleDb.GetDecimal("単価"))
                            DetailNote.Add(oleDb.GetValue("備考"))
                        Loop
                    Else
                        ' A failed line query returns False even though the header fields were
                        ' already filled.
                        Return False
                    End If
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' Any exception becomes False, so callers cannot tell a database error from a
                ' missing slip.
                Return False
            End Try
        End Using
    End Function

    ''' <summary>
    ''' 転送フラグ設定
    ''' </summary>
    ''' <returns>設定成功＝True。失敗＝False</returns>
    Public Function SetTransferFlag(ByVal slipAppNo As Integer, ByVal flg As Boolean) As Boolean
        '更新フラグを設定
        Dim transFlg As Integer
        ' True is stored as 1 and False as 0 in 転送フラグ.
        If flg = True Then
            transFlg = 1
        Else
            transFlg = 0
        End If

        '更新
        Dim sSql As String = "UPDATE t_ItakuDen SET "

        sSql &= "転送フラグ=" & transFlg & " "
        ' Matches by registration number, unlike Edit, which matches by slip number.
        sSql &= "WHERE 登録番号 =" & slipAppNo

        Using oleDb As New JetDbAccess(dbPath)
            Try
                oleDb.BeginTransaction()
                '実行
                If oleDb.Execute(sSql) < 0 Then
                    ' Only a negative result throws; the Catch then rolls back and rethrows.
                    Throw New Exception(oleDb.myError)
                End If
                ' Zero matched rows is not negative, so the method still commits and returns True.
                oleDb.CommitTransaction()

                Return True
            Catch ex As Exception
                ' The rollback runs before the original exception is passed on to the caller.
                oleDb.RollbackTransaction()
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' デストラクタ
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes repeated calls do nothing more; the disposing branch is empty
        ' because each method closes its own connection in a Using block.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        ' Tells the runtime this object needs no finalization once it has been disposed
        ' explicitly.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
