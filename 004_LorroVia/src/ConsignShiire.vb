''' <summary>
''' Saves, loads, archives and flags slips: header values live in the inherited properties, line
''' values in the inherited parallel lists, stored in t_ShiireDen and t_ShiireDenMei. Add and Edit
''' build SQL text from those properties, write the header in a transaction, put the header's 登録番号
''' into AppNo, then insert one t_ShiireDenMei row per line whose ItemCode is not empty. Read fills
''' the same properties and lists, so a loaded instance can be changed and passed to Edit. Delete
''' and SetTransferFlag take a 登録番号 argument instead of using the instance's fields. Each database
''' method opens and disposes its own JetDbAccess connection.
''' </summary>
Public Class ConsignShiire
    Inherits ConsignShiireHeader
    Implements IDisposable

    '接続文字列
    Private dbPath As String

    '********************************************************************************
    '機能      : コンストラクタ
    '
    '返り値    : なし
    '
    '機能説明  : 
    '
    '備考      : 
    '********************************************************************************
    Public Sub New()
        '接続文字列
        dbPath = Common.SettingsMain.Setting.strConnectLink
    End Sub


    '********************************************************************************
    '機能      : 仕入伝票追加
    '
    '返り値    : True  - 正常、　False - エラー
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Public Function Add() As Boolean

        ' Returns True after the commit and False after a rollback when the header insert touches
        ' no rows; any other failure is rolled back and rethrown to the caller.
        Dim sql As String

        ' The header SQL is built from the instance's current property values, so every property
        ' must be set before this call.
        sql = "INSERT INTO t_ShiireDen " & _
        "(伝票番号,伝票区分,伝票日付,担当者コード,仕入先名,仕入先コード, 倉庫, 備考1, 備考2, 転送フラグ, 更新日, 作成日)" & _
        " VALUES("

        ' DenNo and DenCategory go in unquoted as numbers.
        sql = sql & Me.DenNo & ","
        sql = sql & Me.DenCategory & ","
        ' Dates are written as #...# literals, using the default string form of the DateTime
        ' value.
        sql = sql & "#" & Me.DenDate & "#" & ","
        ' Each text value is quoted, and its single quotes are doubled so they stay inside the
        ' literal: O'Hara becomes 'O''Hara'.
        sql = sql & "'" & Replace(Me.ManagerCode, "'", "''") & "',"
        sql = sql & "'" & Replace(Me.ShiireName, "'", "''") & "',"
        sql = sql & "'" & Replace(Me.ShiireCode, "'", "''") & "',"
        sql = sql & "'" & Replace(Me.SoukoCode, "'", "''") & "',"
        sql = sql & "'" & Replace(Me.Note1, "'", "''") & "',"
        sql = sql & "'" & Replace(Me.Note2, "'", "''") & "',"
        ' Transfer is written as a plain integer; SetTransferFlag stores it as 0 or 1.
        sql = sql & Me.Transfer & ","
        ' 更新日 and 作成日 get the local time at the moment the SQL text is built, not when it runs.
        sql = sql & "#" & Now() & "#" & ","
        sql = sql & "#" & Now() & "#" & ")"

        ' The Using block disposes the connection whether the method returns or throws.
        Using grdDB As New LorroVia.JetDbAccess(dbPath)

            Try
                '     sql文実行（sql文は上記で作成）
                grdDB.BeginTransaction()

                ' The code treats a positive Execute result as a row count and a negative one as a
                ' failure whose text is in myError.
                If grdDB.Execute(sql) > 0 Then

                    '挿入されたデータのユニークキー取得
                    Me.AppNo() = Convert.ToInt32(Nz(grdDB.ExecuteScalar("SELECT @@IDENTITY"), Nothing))
                    '↑アクセス特有の書き方でSQLServerはSELECT SCOPE_IDENTITY()

                    Dim wCnt As Integer = 0
                    ' The loop runs over every index of LineNo, and the other lists are read at
                    ' the same index, so none of them may be shorter than LineNo.
                    For i As Integer = 0 To Me.LineNo.Count - 1

                        ' A line with a null or empty ItemCode is skipped and gets no row.
                        If String.IsNullOrEmpty(Me.ItemCode(i)) Then Continue For

                        sql = "INSERT INTO t_ShiireDenMei" & _
                        "(伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,単位名,単位ID,金額,備考)" & _
                        " VALUES("

                        ' AppNo ties each line row to the header row inserted above.
                        sql = sql & Me.AppNo & ","
                        ' 行 takes LineNo at wCnt, a counter that advances only for written lines,
                        ' while the other columns use i. Example: with LineNo 1,2,3 and index 1
                        ' skipped, the line at index 2 is stored with 行 = 2.
                        sql = sql & Me.LineNo.Item(wCnt) & ","
                        sql = sql & Me.DetailCategory.Item(i) & ","
                        sql = sql & "'" & Replace(Me.ItemCode(i), "'", "''") & "',"
                        sql = sql & "'" & Replace(Me.ItemName.Item(i), "'", "''") & "',"
                        sql = sql & Me.Quantity.Item(i) & ","
                        sql = sql & Me.Tanka(i) & ","
                        sql = sql & "'" & Replace(Me.Unit(i), "'", "''") & "',"
                        sql = sql & Me.UnitId(i) & ","
                        sql = sql & Me.Kingaku.Item(i) & ","
                        sql = sql & "'" & Replace(Me.DetailNote(i), "'", "''") & "')"

                        ' The counter moves only after a line has been built, so skipped indexes
                        ' do not advance it.
                        wCnt += 1

                        ' A negative result throws into the Catch block, which rolls back the
                        ' header and every line written so far.
                        If grdDB.Execute(sql) < 0 Then
                            Throw New Exception(grdDB.myError)
                        End If

                    Next

                    ' The commit happens only after every line insert has succeeded.
                    grdDB.CommitTransaction()

                    Return True

                Else
                    ' Nothing was inserted; the rollback still closes the transaction that was
                    ' opened.
                    grdDB.RollbackTransaction()
                    Return False
                End If

            Catch ex As Exception
                ' The rollback runs before the rethrow so the connection is not disposed with an
                ' open transaction; the original exception reaches the caller unchanged.
                grdDB.RollbackTransaction()
                Throw
            End Try
        End Using

    End Function


    '********************************************************************************
    '機能      : 仕入伝票編集
    '
    '返り値    : True  - 正常、　False - エラー
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Public Function Edit() As Boolean

        ' Updates the header found by 伝票番号 = DenNo, reads its 登録番号 back, deletes all of its line
        ' rows and inserts the current lists again, so lines removed from the lists disappear from
        ' the table.
        Dim sql As String

        ' One timestamp is used both in the UPDATE and in the lookup below, so the lookup finds
        ' the row this call has just stamped.
        Dim nDate As DateTime = Now()

        sql = "UPDATE t_ShiireDen SET "
        sql = sql & "伝票日付=#" & Me.DenDate & "#" & ","
        sql = sql & "伝票区分=" & Me.DenCategory & ","
        sql = sql & "担当者コード='" & Replace(Me.ManagerCode, "'", "''") & "',"
        sql = sql & "仕入先名='" & Replace(Me.ShiireName, "'", "''") & "',"
        sql = sql & "仕入先コード='" & Replace(Me.ShiireCode, "'", "''") & "',"
        sql = sql & "倉庫='" & Replace(Me.SoukoCode, "'", "''") & "',"
        sql = sql & "備考1='" & Replace(Me.Note1, "'", "''") & "',"
        sql = sql & "備考2='" & Replace(Me.Note2, "'", "''") & "',"
        sql = sql & "転送フラグ=" & Me.Transfer & ","
        sql = sql & "更新日=#" & nDate & "#"
        ' The header is matched by 伝票番号 (DenNo), not by AppNo.
        sql = sql & "WHERE 伝票番号 =" & Me.DenNo

        Using grdDB As New LorroVia.JetDbAccess(dbPath)

            Try

                '     sql文実行（sql文は上記で作成）
                grdDB.BeginTransaction()

                ' Zero affected rows means no header has this DenNo; the method rolls back and
                ' returns False.
                If grdDB.Execute(sql) > 0 Then

                    '更新したヘッダー部のレコードのユニークキー取得
                    Me.AppNo = Convert.ToInt32(grdDB.ExecuteScalar("SELECT 登録番号 FROM t_ShiireDen WHERE 伝票番号=" & Me.DenNo & " AND 更新日=#" & nDate & "#;"))
                    ' Convert.ToInt32 turns a null scalar into 0, so when the lookup finds no row,
                    ' the method leaves here and returns False before touching any lines.
                    If Me.AppNo <= 0 Then
                        Exit Function
                    End If

                    '明細部を一度削除してから、登録
                    sql = "DELETE FROM t_ShiireDenMei WHERE 伝票登録番号=" & Me.AppNo

                    ' The result is not checked; deleting zero rows is normal for a slip that had
                    ' no lines.
                    grdDB.Execute(sql)

                    Dim wCnt As Integer = 0
                    ' The same rules as in Add apply: lists are indexed by i, empty ItemCode lines
                    ' are skipped, and 行 comes from LineNo at wCnt.
                    For i As Integer = 0 To Me.LineNo.Count - 1

                        If String.IsNullOrEmpty(Me.ItemCode(i)) Then Continue For

                        sql = "INSERT INTO t_ShiireDenMei" & _
                        "(伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,単位名,単位ID,金額,備考)" & _
                        " VALUES("

                        sql = sql & Me.AppNo & ","
                        sql = sql & Me.LineNo.Item(wCnt) & ","
                        sql = sql & Me.DetailCategory.Item(i) & ","
                        sql = sql & "'" & Replace(Me.ItemCode(i), "'", "''") & "',"
                        sql = sql & "'" & Replace(Me.ItemName.Item(i), "'", "''") & "',"
                        sql = sql & Me.Quantity.Item(i) & ","
                        sql = sql & Me.Tanka(i) & ","
                        sql = sql & "'" & Replace(Me.Unit(i), "'", "''") & "',"
                        sql = sql & Me.UnitId(i) & ","
                        sql = sql & Me.Kingaku.Item(i) & ","
                        sql = sql & "'" & Replace(Me.DetailNote.Item(i), "'", "''") & "')"

                        wCnt += 1

                        ' A failed line insert throws, and the Catch block rolls back the header
                        ' update and the line delete together.
                        If grdDB.Execute(sql) < 0 Then
                            Throw New Exception(grdDB.myError)
                        End If

                    Next
                    ' The header update, line delete and line inserts are committed as one unit.
                    grdDB.CommitTransaction()

                    Return True

                Else
                    grdDB.RollbackTransaction()
                    Return False
                End If

            Catch ex As Exception
                ' The rollback comes before the rethrow so the transaction never outlives the
                ' connection.
                grdDB.RollbackTransaction()
                Throw
            End Try
        End Using

    End Function


    '********************************************************************************
    '機能      : 仕入伝票削除
    '
    '引数      : slipAppNo  - 伝票登録番号
    '
    '返り値    : True  - 正常、　False - エラー
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Public Overloads Function Delete(ByVal slipAppNo As Integer) As Boolean

        ' Copies the header row with 登録番号 = slipAppNo into t_ShiireDenDel and its lines into
        ' t_ShiireDenMeiDel, stamps the deletion on the copy, and then deletes the header row.
        Dim sql As String
        ' rtn is never changed, so a successful run returns True; after a caught exception the
        ' method falls through and returns the default False.
        Dim rtn As Boolean = True

        '接続
        Using grdDB As New LorroVia.JetDbAccess(dbPath)

            ' Any negative Execute result throws into the Catch block, which rolls back every
            ' step, so neither the copies nor the delete stay behind.
            Try
                'トランザクション開始
                grdDB.BeginTransaction()

                'SQL(ヘッダー部削除レコード用テーブル作成）
                sql = "INSERT INTO t_ShiireDenDel "
                ' SELECT t_ShiireDen.* copies every column of the header, so t_ShiireDenDel must
                ' accept all of them.
                sql += "SELECT t_ShiireDen.* "
                sql += "FROM t_ShiireDen "
                sql = sql & "WHERE t_ShiireDen.登録番号=" & slipAppNo & ";"

                'クエリー実行
                If grdDB.Execute(sql) < 0 Then
                    Throw New Exception(grdDB.myError)
                End If

                'SQL(明細部削除レコード用テーブル作成）
                sql = "INSERT INTO t_ShiireDenMeiDel "
                ' The lines are selected by 伝票登録番号, which Add and Edit fill with the header's
                ' 登録番号.
                sql += "SELECT t_ShiireDenMei.* "
                sql += "FROM t_ShiireDenMei "
                sql = sql & "WHERE t_ShiireDenMei.伝票登録番号=" & slipAppNo & ";"

                'クエリー実行
                If grdDB.Execute(sql) < 0 Then
                    Throw New Exception(grdDB.myError)
                End If

                'SQL
                '削除日、担当者設定
                sql = "UPDATE t_ShiireDenDel SET 削除日 = Now() , 削除担当者コード ='" & Common.SettingsMain.Setting.InputManagerCode & "' "
                ' 削除日 comes from the database's Now(), and 削除担当者コード comes from the current
                ' settings, not from this instance.
                sql = sql & "WHERE 登録番号=" & slipAppNo & ";"

                'クエリー実行
                If grdDB.Execute(sql) < 0 Then
                    Throw New Exception(grdDB.myError)
                End If

                'SQL(ヘッダー部)
                sql = "DELETE FROM t_ShiireDen WHERE 登録番号=" & slipAppNo

                'クエリー実行
                If grdDB.Execute(sql) < 0 Then
                    ' The header is deleted last, only after both copies and the stamp have
                    ' succeeded.
                    Throw New Exception(grdDB.myError)
                End If

                'コミット
                grdDB.CommitTransaction()

                Return rtn

            Catch ex As Exception

                '2014/11/10 ロールバック追加
                'トランザクションロールバック
                grdDB.RollbackTransaction()

            End Try
        End Using
    End Function

    '********************************************************************************
    '機能      : 仕入伝票取得
    '
    '引数      : denNo  - 伝票番号
    '          : code   - 仕入先コード
    '
    '返り値    : True  - 正常、　False - エラー
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Public Function Read(ByVal denNo As Integer, Optional ByVal code As String = "") As Boolean

        ' Loads the header by slip number, optionally narrowed by supplier code, then its lines
        ' ordered by 行. It returns False when no header matches and rethrows any exception. Line
        ' values are appended to the lists, so this should be called on a fresh instance.
        Dim sql As String

        ' The LEFT JOIN keeps the header even when no MST_TANTO row matches its 担当者コード.
        sql = "SELECT t_ShiireDen.登録番号, " & _
        "t_ShiireDen.伝票番号, " & _
        "t_ShiireDen.伝票日付, " & _
        "t_ShiireDen.伝票区分," & _
        "t_ShiireDen.担当者コード, " & _
        "MST_TANTO.名称 AS 担当者名, " & _
        "t_ShiireDen.仕入先名," & _
        "t_ShiireDen.仕入先コード," & _
        "t_ShiireDen.倉庫," & _
        "t_ShiireDen.備考1," & _
        "t_ShiireDen.備考2," & _
        "t_ShiireDen.転送フラグ," & _
        "t_ShiireDen.更新日, " & _
        "t_ShiireDen.作成日" & _
        " FROM (t_ShiireDen" & _
        " LEFT JOIN MST_TANTO " & _
            "ON t_ShiireDen.担当者コード = MST_TANTO.コード)" & _
            " WHERE 伝票番号=" & denNo
        ' An empty code means no filter on the supplier code.
        If code <> "" Then
            sql = sql & " AND 仕入先コード='" & Replace(code, "'", "''") & "'"
        End If

        Using grdDB As New LorroVia.JetDbAccess(dbPath)

            Try
                'データ読み込み

                If grdDB.QueryAndRead(sql) = True Then
                    '登録番号(末尾の数字)、伝票番号、コードを取得
                    Me.AppNo = grdDB.GetInt32("登録番号")
                    ' DenNo is taken from the argument, not from the row.
                    Me.DenNo = denNo
                    Me.DenDate = grdDB.GetDate("伝票日付")
                    Me.DenCategory = grdDB.GetInt32("伝票区分")
                    Me.ManagerCode = grdDB.GetValue("担当者コード")
                    Me.ShiireName = grdDB.GetValue("仕入先名")
                    Me.ShiireCode = grdDB.GetValue("仕入先コード")
                    Me.SoukoCode = grdDB.GetValue("倉庫")
                    Me.Transfer = grdDB.GetInt32("転送フラグ")
                    Me.Note1 = grdDB.GetValue("備考1")
                    Me.Note2 = grdDB.GetValue("備考2")
                    Me.EditDate = grdDB.GetDate("更新日")        '2012/03/08
                    Me.AddDate = grdDB.GetDate("作成日")


                    ' The LEFT JOIN keeps lines whose 商品コード has no MST_SYOHIN row, and ORDER BY 行
                    ' puts the list entries in line order.
                    sql = "SELECT *" _
                    & " ,MST_SYOHIN.商品コード AS CODE" _
                    & " , MST_SYOHIN.名称2 AS 型番" _
                        & ", MST_SYOHIN.名称3 AS JAN" _
                        & ", MST_SYOHIN.名称4 AS 在庫区分 "
                    sql = sql & " FROM t_ShiireDenMei "
                    sql = sql & " LEFT JOIN MST_SYOHIN ON t_ShiireDenMei.商品コード = MST_SYOHIN.コード "
                    ' The lines are found through the 登録番号 just read into AppNo.
                    sql = sql & " WHERE 伝票登録番号 =" & Me.AppNo & " "
                    sql = sql & " ORDER BY 行;"


                    '明細データを取得
                    If grdDB.Query(sql) = True Then
                        ' Each row appends one entry to every list, so one index refers to the
                        ' same line across all lists, as Add and Edit expect.
                        Do While grdDB.Read()
                            'スーパークラスに保存すべき項目をセット
                            Me.HeaderNo = denNo
                            Me.SlipDetailNo.Add(grdDB.GetInt32("伝票明細番号"))
                            Me.LineNo.Add(grdDB.GetInt32("行"))

                            ' The value read by GetInt32 is cast to Integer? to match the element
                            ' type of DetailCategory.
                            Me.DetailCategory.Add(CType(grdDB.GetInt32("明細区分"), Int32?)) '20190813 顧客から明細区分が消えていることがあり修正
                            Me.ItemCode.Add(grdDB.GetValue("商品コード"))
                            Me.ItemName.Add(grdDB.GetValue("商品名"))
                            Me.Unit.Add(grdDB.GetValue("単位名"))
                            Me.UnitId.Add(grdDB.GetInt32("単位ID"))
                            Me.Kingaku.Add(grdDB.GetDecimal("金額"))
                            Me.Quantity.Add(grdDB.GetInt32("数量"))
                            Me.Tanka.Add(grdDB.GetDecimal("単価"))
                            Me.DetailNote.Add(grdDB.GetValue("備考"))
                        Loop
                        ' True is returned even when the header has no lines, because a loop that
                        ' runs zero times still succeeds.
                        Return True
                    Else
                        Return False
                    End If
                Else
                    ' No header matched the slip number (and code, if one was given).
                    Return False
                End If

            Catch ex As Exception
                ' Read opens no transaction, so the exception is rethrown without a rollback.
                Throw
            End Try
        End Using

    End Function

    '********************************************************************************
    '機能      : 転送フラグ設定
    '
    '引数      : slipAppNo : 伝票登録番号
    '          : flg : True or False
    '
    '返り値    : True  - 正常、　False - エラー
    '
    '機能説明  : 指定されたフラグ値をタグにセット
    '
    '備考      : 
    '********************************************************************************
    Public Function SetTransferFlag(ByVal slipAppNo As Integer, ByVal flg As Boolean) As Boolean

        ' True maps to 1 and False maps to 0.
        Dim iFlg As Integer = If(flg = False, 0, 1)

        Dim sql As String

        '転送フラグを設定
        sql = "UPDATE t_ShiireDen SET "
        sql = sql & "転送フラグ=" & iFlg & " "
        ' The row is matched by 登録番号, unlike Edit, which matches by 伝票番号.
        sql = sql & "WHERE 登録番号 =" & slipAppNo

        Using grdDB As New LorroVia.JetDbAccess(dbPath)
            'トランザクション開始
            Try
                grdDB.BeginTransaction()

                'クエリの実行
                If grdDB.Execute(sql) < 0 Then
                    Throw New Exception(grdDB.myError)
                End If

                'コミット
                grdDB.CommitTransaction()

                ' True is also returned when no row matched, because a zero result is not
                ' negative.
                Return True
            Catch ex As Exception
                'トランザクションロールバック
                grdDB.RollbackTransaction()
                Throw
            End Try

        End Using

    End Function

#Region " IDisposable Support "
    'オーバーライドする
    'Dispose() メソッドを呼ばれても GC が行われるよう Finalize が呼ばれないようにする。
    Protected Overridable Overloads Sub Dispose( _
            ByVal disposing As Boolean)
        ' disposedValue makes repeated calls harmless; nothing is released here, because each
        ' database method disposes its own connection.
        If Not disposedValue Then
            If disposing Then
            End If
        End If
        disposedValue = True
    End Sub

    ' Visual Basic は正しく実装された Dispose パターンを提供するために
    ' このコードを追加しました。
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードは上の Dispose(ByVal 
        ' bDispose As Boolean) に記述します。
        Dispose(True)
        ' Tells the garbage collector that no finalizer needs to run for this instance.
        GC.SuppressFinalize(Me)
    End Sub

    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

#End Region

End Class
