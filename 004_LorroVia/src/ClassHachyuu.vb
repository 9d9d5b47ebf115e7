' Reads, creates, edits, archives and deletes purchase order slips in a Jet database, keeping a
' header row in t_HatcyuuDen and detail rows in t_HatcyuuDenMei. The header values come from
' ConsignHatcyuuHeader properties. The detail values are parallel lists inherited from
' ConsignHatcyuuDetail, where index i of each list describes one detail row. Each public method
' opens its own JetDbAccess on the configured link and builds its SQL by string concatenation.
' Text values go through SqlText first. Add, Edit, Delete and SetTransferFlag run their statements
' inside one transaction on that connection.
Imports Common.SettingsMain
Imports DatabaseAccess.JetDbAccess

''' <summary>
''' 発注クラス
''' </summary>
''' <remarks></remarks>
Public Class ConsignHatcyuu
    Inherits ConsignHatcyuuHeader
    Implements IDisposable

#Region "定数"
    ''' <summary>
    ''' Read from the shared settings when the instance is created; every method passes it to a new
    ''' JetDbAccess, so no connection outlives a single call.
    ''' </summary>
    Dim dbPath As String = Setting.strConnectLink
#End Region

#Region "メソッド"
    ''' <summary>
    ''' SQLの文字列リテラル用に単一引用符をエスケープする
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        ' Doubling each single quote keeps a value inside its quoted literal, so a value such as
        ' it's is written as 'it''s'.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' 新規登録
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Add() As Boolean

        '登録SQL作成
        Dim sql As String
        sql = "INSERT INTO t_HatcyuuDen (伝票番号,伝票日付,担当者コード,仕入先名,仕入先コード, 倉庫, 納期, 備考1, 備考2, 転送フラグ, 更新日, 作成日) VALUES("
        ' The slip number and the transfer flag are written without quotes as numbers, while dates
        ' are wrapped in # as Jet date literals built from the value's default string form.
        sql += Me.DenNo & ","
        sql += "#" & Me.DenDate & "#,"
        sql += "'" & SqlText(Me.ManagerCode) & "',"
        sql += "'" & SqlText(Me.ShiireName) & "',"
        sql += "'" & SqlText(Me.ShiireCode) & "',"
        sql += "'" & SqlText(Me.SoukoCode) & "',"
        sql += "#" & Me.Nouki & "#,"
        sql += "'" & SqlText(Me.Note1) & "',"
        sql += "'" & SqlText(Me.Note2) & "',"
        sql += Me.Transfer & ","
        sql += "#" & Now() & "#,"
        sql += "#" & Now() & "#)"

        ' The connection is disposed at the end of the Using block on every path, including after
        ' a rethrow from the Catch.
        Using cn As New JetDbAccess(dbPath)
            Try

                ' The transaction starts before the header insert so the header and all of its
                ' details are committed or rolled back together; SELECT @@IDENTITY is read on this
                ' same connection right after the insert to get the autonumber for the new header.
                cn.BeginTransaction()

                'ヘッダーデータを登録する
                If cn.Execute(sql) > 0 Then
                    '自動採番された伝票登録番号を取得
                    Me.AppNo = Convert.ToInt32(Nz(cn.ExecuteScalar("SELECT @@IDENTITY"), Nothing))
                    ' Counts only the detail rows actually written; it selects the row number from
                    ' LineNo.
                    Dim lineNum As Integer = 0
                    '明細データを回して登録していく
                    For i As Integer = 0 To Me.LineNo.Count - 1
                        ' Entries with an empty or Nothing item code are skipped and produce no
                        ' detail row.
                        If Not String.IsNullOrEmpty(Me.ItemCode(i)) Then
                            sql = "INSERT INTO t_HatcyuuDenMei (伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,単位名,単位ID,金額,備考) VALUES("
                            sql += Me.AppNo & ","
                            ' LineNo is indexed by lineNum while the other lists use i, so skipped
                            ' entries close the gap: with item codes "A", "", "B", index 2 is
                            ' written with LineNo(1).
                            sql += Me.LineNo(lineNum) & ","   '行
                            sql += Me.DetailCategory(i) & "," '明細区分
                            sql += "'" & SqlText(Me.ItemCode(i)) & "'," '商品コード
                            sql += "'" & SqlText(Me.ItemName(i)) & "'," '商品名
                            sql += Me.Quantity(i) & ","       '数量
                            sql += Me.Tanka(i) & ","          '単価
                            sql += "'" & SqlText(Me.Unit(i)) & "',"    '単位名
                            sql += Me.UnitId(i) & ","         '単位ID
                            sql += Me.Kingaku(i) & ","        '金額
                            sql += "'" & SqlText(Me.DetailNote(i)) & "')" '備考
                            lineNum = lineNum + 1

                            '明細データを登録する
                            If cn.Execute(sql) < 0 Then
                                ' A negative Execute result is treated as failure; the throw
                                ' reaches the Catch below, which rolls back the header insert as
                                ' well.
                                Throw New Exception(cn.myError)
                            End If
                        End If
                    Next

                    ' Commit happens only after every non-empty detail row has been inserted.
                    cn.CommitTransaction()
                    Return True
                Else
                    ' No header row was inserted, so nothing is kept and the caller gets False
                    ' instead of an exception.
                    cn.RollbackTransaction()
                    Return False
                End If
            Catch ex As Exception
                ' Rolls back and rethrows with the original stack, so the caller sees the
                ' exception rather than False.
                cn.RollbackTransaction()
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' 編集処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Edit() As Boolean

        '更新日を定義
        Dim mDate As DateTime = Now

        '更新SQL作成
        Dim sql As String
        ' The header is matched by slip number, and the same mDate value is written to 更新日 and
        ' then used in the lookup below to find the 登録番号 of the row that was just updated.
        sql = "UPDATE t_HatcyuuDen SET "
        sql += "伝票日付=#" & Me.DenDate & "#,"
        sql += "担当者コード='" & SqlText(Me.ManagerCode) & "',"
        sql += "仕入先名='" & SqlText(Me.ShiireName) & "',"
        sql += "仕入先コード='" & SqlText(Me.ShiireCode) & "',"
        sql += "倉庫='" & SqlText(Me.SoukoCode) & "',"
        sql += "納期=#" & Me.Nouki & "#,"
        sql += "備考1='" & SqlText(Me.Note1) & "',"
        sql += "備考2='" & SqlText(Me.Note2) & "',"
        sql += "転送フラグ=" & Me.Transfer & ","
        sql += "更新日=#" & mDate & "#"
        sql += "WHERE 伝票番号 =" & Me.DenNo

        '登録実行
        Using cn As New JetDbAccess(dbPath)
            Try
                'トランザクション開始
                cn.BeginTransaction()

                'ヘッダーデータを更新する
                If cn.Execute(sql) > 0 Then
                    '有効な伝票登録番号を取得
                    Me.AppNo = Convert.ToInt32(cn.ExecuteScalar("SELECT 登録番号 FROM t_HatcyuuDen WHERE 伝票番号=" & Me.DenNo & " AND 更新日=#" & mDate & "#;"))
                    '取得できたら以降の処理をおこなう
                    If Me.AppNo > 0 Then
                        '一度この伝票の明細データを削除する
                        sql = "DELETE FROM t_HatcyuuDenMei WHERE 伝票登録番号=" & Me.AppNo
                        ' All existing details of the slip are removed and then rewritten from the
                        ' lists, so rows that were dropped from the lists disappear; this
                        ' statement's result is not checked.
                        cn.Execute(sql)

                        '明細を回して登録していく
                        Dim lineNum As Integer = 0
                        ' Same row-building rules as Add: empty item codes are skipped and row
                        ' numbers come from LineNo(lineNum).
                        For i As Integer = 0 To Me.LineNo.Count - 1
                            If Not String.IsNullOrEmpty(Me.ItemCode(i)) Then
                                sql = "INSERT INTO t_HatcyuuDenMei (伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,単位名,単位ID,金額,備考) VALUES("
                                sql += Me.AppNo & ","
                                sql += Me.LineNo(lineNum) & ","   '行
                                sql += Me.DetailCategory(i) & "," '明細区分
                                sql += "'" & SqlText(Me.ItemCode(i)) & "'," '商品コード
                                sql += "'" & SqlText(Me.ItemName(i)) & "'," '商品名
                                sql += Me.Quantity(i) & ","       '数量
                                sql += Me.Tanka(i) & ","          '単価
                                sql += "'" & SqlText(Me.Unit(i)) & "',"    '単位名
                                sql += Me.UnitId(i) & ","         '単位ID
                                sql += Me.Kingaku(i) & ","        '金額
                                sql += "'" & SqlText(Me.DetailNote(i)) & "')"  '備考
                                lineNum = lineNum + 1

                                '明細データを登録していく
                                If cn.Execute(sql) < 0 Then
                                    Throw New Exception(cn.myError)
                                End If
                            End If
                        Next

                        ' Commits the header update and the rebuilt details as one unit.
                        cn.CommitTransaction()
                        Return True
                    End If
                Else
                    ' No header row matched the slip number, so the transaction is rolled back and
                    ' False is returned.
                    cn.RollbackTransaction()
                    Return False
                End If
            Catch ex As Exception
                cn.RollbackTransaction()
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' 発注データの削除（削除テーブルへ待避後に削除）
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Delete(ByVal slipAppNo As Integer) As Boolean

        ' Never changed, so a successful run always returns True; when an exception is caught,
        ' Exit Try leaves the block and the function ends without a Return, giving the Boolean
        ' default False.
        Dim ret As Boolean = True

        '削除用SQL
        Dim sql As String

        '伝票データを削除テーブルへ待避
        Using cn As New JetDbAccess(dbPath)
            Try

                cn.BeginTransaction()

                '伝票ヘッダーを待避する
                sql = "INSERT INTO t_HatcyuuDenDel "
                ' Copies every column of the header into the archive table, so t_HatcyuuDenDel
                ' must have the same leading columns as t_HatcyuuDen, followed by the deletion
                ' columns set below.
                sql += "SELECT t_HatcyuuDen.* "
                sql += "FROM t_HatcyuuDen "
                sql += "WHERE t_HatcyuuDen.登録番号=" & slipAppNo & ";"

                ' A negative result aborts the whole sequence through the Catch, which rolls back
                ' earlier copies.
                If cn.Execute(sql) < 0 Then
                    Throw New Exception(cn.myError)
                End If

                '伝票明細を待避する
                sql = "INSERT INTO t_HatcyuuDenMeiDel "
                ' Details are archived by 伝票登録番号, the header's 登録番号, using the same
                ' column-matching rule as the header copy.
                sql += "SELECT t_HatcyuuDenMei.* "
                sql += "FROM t_HatcyuuDenMei "
                sql += "WHERE t_HatcyuuDenMei.伝票登録番号=" & slipAppNo & ";"
                If cn.Execute(sql) < 0 Then
                    Throw New Exception(cn.myError)
                End If

                '削除した情報を設定
                sql = "UPDATE t_HatcyuuDenDel SET 削除日 = Now() , 削除担当者コード ='" & Setting.InputManagerCode & "' "
                sql += "WHERE 登録番号=" & slipAppNo & ";"

                If cn.Execute(sql) < 0 Then
                    Throw New Exception(cn.myError)
                End If

                ' Only the header row is deleted here, and only after both copies have succeeded.
                sql = "DELETE FROM t_HatcyuuDen WHERE 登録番号=" & slipAppNo
                If cn.Execute(sql) < 0 Then
                    Throw New Exception(cn.myError)
                End If

                ' Commit covers the two copies, the stamp and the delete together.
                cn.CommitTransaction()
                Return ret
            Catch ex As Exception
                ' The exception is not rethrown; after the rollback the caller sees only a False
                ' result.
                cn.RollbackTransaction()
                Exit Try
            End Try
        End Using
    End Function

    ''' <summary>
    ''' 発注データの読み込み
    ''' </summary>
    ''' <param name="denNo">伝票番号</param>
    ''' <param name="code">仕入先コード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Read(ByVal denNo As Integer, Optional ByVal code As String = "") As Boolean
        ' Loads one slip by slip number, optionally limited to a supplier, into the header
        ' properties and appends its details to the parallel lists.
        Dim sql As String
        '伝票番号をキーにして発注伝票ヘッダーデータを取得する
        sql = "SELECT t_HatcyuuDen.登録番号, " & _
        "       t_HatcyuuDen.伝票番号, " & _
        "       t_HatcyuuDen.伝票日付, " & _
        "       t_HatcyuuDen.伝票区分," & _
        "       t_HatcyuuDen.担当者コード, " & _
        "       MST_TANTO.名称 AS 担当者名, " & _
        "       t_HatcyuuDen.納期, " & _
        "       t_HatcyuuDen.仕入先名," & _
        "       t_HatcyuuDen.仕入先コード," & _
        "       t_HatcyuuDen.倉庫," & _
        "       t_HatcyuuDen.備考1," & _
        "       t_HatcyuuDen.備考2," & _
        "       t_HatcyuuDen.転送フラグ," & _
        "       t_HatcyuuDen.更新日, " & _
        "       t_HatcyuuDen.作成日" & _
        " FROM (t_HatcyuuDen LEFT JOIN MST_TANTO ON t_HatcyuuDen.担当者コード = MST_TANTO.コード) " & _
        "WHERE 伝票番号=" & denNo
        ' With a supplier code given, a slip number that exists under another supplier is reported
        ' as not found.
        If code <> "" Then
            sql += " AND 仕入先コード='" & SqlText(code) & "'"
        End If
        Using cn As New JetDbAccess(dbPath)
            ' Any exception is rethrown with its stack, so a failure is not reported as a
            ' missing slip.
            Try
                ' When QueryAndRead reports a row, the header columns are read from it; the 担当者名
                ' column joined from MST_TANTO is selected but not stored.
                If cn.QueryAndRead(sql) Then

                    '取得結果をプロパティにセット
                    Me.AppNo = cn.GetInt32("登録番号")
                    ' DenNo comes from the argument rather than the row; the two are equal because
                    ' the WHERE clause matched on it.
                    Me.DenNo = denNo
                    Me.DenDate = cn.GetDate("伝票日付")
                    Me.ManagerCode = cn.GetValue("担当者コード")
                    Me.ShiireName = cn.GetValue("仕入先名")
                    Me.ShiireCode = cn.GetValue("仕入先コード")
                    Me.SoukoCode = cn.GetValue("倉庫")
                    Me.Transfer = cn.GetInt32("転送フラグ")
                    Me.Nouki = cn.GetDate("納期")
                    Me.Note1 = cn.GetValue("備考1")
                    Me.Note2 = cn.GetValue("備考2")
                    Me.EditDate = cn.GetDate("更新日")
                    Me.AddDate = cn.GetDate("作成日")

                    '同じ伝票番号があるか
                    sql = "SELECT * ,MST_SYOHIN.商品コード AS CODE, MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, MST_SYOHIN.名称4 AS 在庫区分 "
                    ' Details are joined to MST_SYOHIN on the item code; the left join keeps
                    ' detail rows whose item is missing from the master.
                    sql += "FROM t_HatcyuuDenMei "
                    sql += "LEFT JOIN MST_SYOHIN ON t_HatcyuuDenMei.商品コード = MST_SYOHIN.コード "
                    ' Uses the AppNo just read from the header, linking the details through
                    ' 伝票登録番号.
                    sql += "WHERE 伝票登録番号 =" & Me.AppNo & " "
                    ' Ordering by 行 makes list index i follow row-number order.
                    sql += "ORDER BY 行;"

                    '同一伝票番号がある場合は明細データを全取得
                    If cn.Query(sql) Then
                        ' Rows are appended to the lists, which are not cleared here, so a second
                        ' Read on the same instance adds to the rows of the first.
                        While cn.Read
                            '各明細データを取得して、プロパティにセットする
                            Me.HeaderNo = denNo
                            Me.SlipDetailNo.Add(cn.GetInt32("伝票明細番号"))
                            Me.LineNo.Add(cn.GetInt32("行"))
                            Me.DetailCategory.Add(cn.GetInt32("明細区分"))
                            Me.ItemCode.Add(cn.GetValue("商品コード"))
                            Me.ItemName.Add(cn.GetValue("商品名"))
                            Me.Unit.Add(cn.GetValue("単位名"))
                            Me.UnitId.Add(cn.GetInt32("単位ID"))
                            Me.Kingaku.Add(cn.GetDecimal("金額"))
                            Me.Quantity.Add(cn.GetInt32("数量"))
                            Me.Tanka.Add(cn.GetDecimal("単価"))
                            Me.DetailNote.Add(cn.GetValue("備考"))
                        End While
                        Return True
                    Else
                        '明細データ取得失敗
                        Return False
                    End If
                Else
                    '伝票番号が存在しない場合
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' 転送フラグをセットする
    ''' </summary>
    ''' <param name="slipAppNo">登録番号</param>
    ''' <param name="flg">True:転送済</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetTransferFlag(ByVal slipAppNo As Integer, ByVal flg As Boolean) As Boolean
        ' Converts the Boolean into the 0/1 integer stored in 転送フラグ: True gives 1, False gives 0.
        Dim flgNum As Integer
        If flg Then
            flgNum = 1
        Else
            flgNum = 0
        End If
        Dim sql As String
        sql = "UPDATE t_HatcyuuDen SET "
        sql += "転送フラグ=" & flgNum & " "
        sql += "WHERE 登録番号 =" & slipAppNo

        Using cn As New JetDbAccess(dbPath)
            Try
                cn.BeginTransaction()

                ' Only a negative result is treated as failure, so a slip number that matches no
                ' row still returns True.
                If cn.Execute(sql) < 0 Then
                    Throw New Exception(cn.myError)
                End If

                cn.CommitTransaction()
                Return True
            Catch ex As Exception
                ' Rolls back and rethrows, so failures reach the caller as exceptions rather than
                ' False.
                cn.RollbackTransaction()
                Throw
            End Try
        End Using
    End Function
#End Region

#Region "IDisposable"
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Nothing is released in this block; the method only records that Dispose has run.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
        Dispose(True)
        ' Skips finalization for this instance once Dispose has run.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' 発注ヘッダークラス
''' </summary>
''' <remarks></remarks>
Public Class ConsignHatcyuuHeader
    Inherits ConsignHatcyuuDetail

#Region "プロパティ"
    'プライベート変数
    Private _AppNo As Integer = 1
    ''' <summary>
    ''' Both key fields start at 1, not 0; Add replaces AppNo with the generated number, and Read
    ''' replaces AppNo and DenNo.
    ''' </summary>
    Private _DenNo As Integer = 1
    ''' <summary>
    ''' The date fields are nullable; Add and Edit put them into # date literals through their
    ''' string form, and Read fills them from the stored columns.
    ''' </summary>
    Private _DenDate As DateTime? = Nothing
    Private _ShiireCode As String = String.Empty
    Private _ShiireName As String = String.Empty
    Private _ManagerCode As String = String.Empty
    Private _Nouki As DateTime? = Nothing
    Private _SoukoCode As String = String.Empty
    Private _Note1 As String = String.Empty
    Private _Note2 As String = String.Empty
    ''' <summary>
    ''' Holds the 転送フラグ value exposed as Transfer; Add and Edit write it unquoted, so it must be the
    ''' integer stored in that column.
    ''' </summary>
    Private _Trancefer As Integer = 0
    Private _EditDate As DateTime? = Nothing
    Private _AddDate As DateTime? = Nothing

    '''<summary>発注登録番号</summary>
    Protected Friend Property AppNo() As Integer
        Get
            Return Me._AppNo
        End Get
        Set(ByVal value As Integer)
            Me._AppNo = value
        End Set
    End Property

    ''' <summary>伝票番号番号</summary>
    Protected Friend Property DenNo() As Integer
        Get
            Return Me._DenNo
        End Get
        Set(ByVal value As Integer)
            Me._DenNo = value
        End Set
    End Property

    '''<summary>伝票日付</summary>
    Protected Friend Property DenDate() As DateTime?
        Get
            Return Me._DenDate
        End Get
        Set(ByVal value As DateTime?)
            Me._DenDate = value
        End Set
    End Property

    '''<summary>仕入先コード</summary>
    Protected Friend Property ShiireCode() As String
        Get
            Return Me._ShiireCode
        End Get
        Set(ByVal value As String)
            Me._ShiireCode = value
        End Set
    End Property

    '''<summary>仕入先名</summary>
    Protected Friend Property ShiireName() As String
        Get
            Return Me._ShiireName
        End Get
        Set(ByVal value As String)
            Me._ShiireName = value
        End Set
    End Property

    '''<summary>担当者コード</summary> 
    Protected Friend Property ManagerCode() As String
        Get
            Return Me._ManagerCode
        End Get
        Set(ByVal value As String)
            Me._ManagerCode = value
        End Set
    End Property

    '''<summary>倉庫</summary> 
    Protected Friend Property SoukoCode() As String
        Get
            Return Me._SoukoCode
        End Get
        Set(ByVal value As String)
            Me._SoukoCode = value
        End Set
    End Property

    '''<summary>備考1	</summary> 
    Protected Friend Property Note1() As String
        Get
            Return Me._Note1
        End Get
        Set(ByVal value As String)
            Me._Note1 = value
        End Set
    End Property

    '''<summary>備考2	</summary> 
    Protected Friend Property Note2() As String
        Get
            Return Me._Note2
        End Get
        Set(ByVal value As String)
            Me._Note2 = value
        End Set
    End Property

    '''<summary>転送フラグ</summary> 
    Protected Friend Property Transfer() As Integer
        Get
            Return Me._Trancefer
        End Get
        Set(ByVal value As Integer)
            Me._Trancefer = value
        End Set
    End Property

    '''<summary>納期</summary> 
    Protected Friend Property Nouki() As DateTime?
        Get
            Return Me._Nouki
        End Get
        Set(ByVal value As DateTime?)
            Me._Nouki = value
        End Set
    End Property

    '''<summary>更新日</summary> 
    Protected Friend Property EditDate() As DateTime?
        Get
            Return Me._EditDate
        End Get
        Set(ByVal value As DateTime?)
            Me._EditDate = value
        End Set
    End Property

    '''<summary>作成日</summary>
    Protected Friend Property AddDate() As DateTime?
        Get
            Return Me._AddDate
        End Get
        Set(ByVal value As DateTime?)
            Me._AddDate = value
        End Set
    End Property
#End Region

End Class
