' Saves an order slip as one header row in t_JyucyuuDen plus detail rows in t_JyucyuuDenMei. The
' data comes from the header fields and parallel detail lists inherited from ConsignJyucyuuHeader
' and ConsignJyucyuuDetail. Add and Edit build SQL from those fields, Read fills them from the
' database, and Delete and SetTransferFlag act by registration number alone. Add and Edit write
' the header first, put its registration number into AppNo, and use it as the key of each detail
' row; Read likewise finds details through the AppNo it has just loaded. Each call opens its own
' JetDbAccess from dbPath in a Using block, and every method except Read runs its statements in
' one transaction.
#Region " Imports "

Imports common.ModKyotu

#End Region

Public Class ConsignJyucyuu
    Inherits ConsignJyucyuuHeader
    Implements IDisposable

#Region " Fields "

    ''' <summary>
    ''' Read once per instance from the main settings; every method opens a fresh connection with
    ''' it, so no connection outlives a single call.
    ''' </summary>
    Dim dbPath As String = Common.SettingsMain.Setting().strConnectLink

#End Region

#Region " Methods "

    ''' <summary>
    ''' データを追加します。
    ''' </summary>
    ''' <returns>成功した場合はtrueを返します。</returns>
    ''' <remarks></remarks>
    Public Function Add() As Boolean

        ' ヘッダーのSQL文
        Dim slipSQL As String = "INSERT INTO t_JyucyuuDen " & _
                                 "(伝票番号,伝票日付,担当者コード,得意先名,得意先コード, 倉庫, 納期, 備考1, 備考2, 転送フラグ, 更新日, 作成日)" & _
                                 " VALUES("
        ' Each text value has its single quotes doubled so it stays inside its SQL literal;
        ' numbers are appended bare and dates are wrapped in # as Jet date literals, in the same
        ' order as the column list above.
        slipSQL &= DenNo & ","
        slipSQL &= "#" & DenDate & "#,"
        slipSQL &= "'" & Replace(ManagerCode, "'", "''") & "',"
        slipSQL &= "'" & Replace(TokuiName, "'", "''") & "',"
        slipSQL &= "'" & Replace(TokuiCode, "'", "''") & "',"
        slipSQL &= "'" & Replace(SoukoCode, "'", "''") & "',"
        slipSQL &= "#" & Nouki & "#,"
        slipSQL &= "'" & Replace(Note1, "'", "''") & "',"
        slipSQL &= "'" & Replace(Note2, "'", "''") & "',"

        slipSQL &= Transfer & ","
        ' A new slip takes the current time for both its update date and its creation date.
        slipSQL &= "#" & Now & "#,"
        slipSQL &= "#" & Now & "#)"

        Using db As New JetDbAccess(dbPath)
            Try
                ' Header and detail inserts share one transaction, so a failing detail insert also
                ' removes the header; AppNo is then read with @@IDENTITY on this same connection
                ' straight after the header insert.
                db.BeginTransaction()

                ' ヘッダー情報を保存
                If db.Execute(slipSQL) > 0 Then
                    ' 追加した登録番号を取得
                    AppNo = Convert.ToInt32(Nz(db.ExecuteScalar("SELECT @@IDENTITY"), Nothing))

                    '  明細情報を登録

                    Dim rowIndex As Integer = 0

                    ' 各行をINSERT
                    For i As Integer = 0 To LineNo.Count - 1

                        ' Rows with an empty or missing item code are skipped. rowIndex counts
                        ' only written rows, so the k-th written row takes LineNo(k) while its
                        ' other columns come from index i: if rows 0 and 2 have codes and row 1 is
                        ' blank, row 2's data is stored with LineNo(1).
                        If Not String.IsNullOrEmpty(ItemCode(i)) Then
                            Dim itemSQL As String
                            itemSQL = "INSERT INTO t_JyucyuuDenMei " & _
                                     "(伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,単位名,単位ID,金額,備考) VALUES("
                            itemSQL &= AppNo & ","
                            itemSQL &= LineNo(rowIndex) & ","
                            itemSQL &= DetailCategory(i) & ","
                            itemSQL &= "'" & Replace(ItemCode(i), "'", "''") & "',"
                            itemSQL &= "'" & Replace(ItemName(i), "'", "''") & "',"
                            itemSQL &= Quantity(i) & ","
                            itemSQL &= Tanka(i) & ","
                            itemSQL &= "'" & Replace(Unit(i), "'", "''") & "',"
                            itemSQL &= UnitId(i) & ","
                            itemSQL &= Kingaku(i) & ","
                            itemSQL &= "'" & Replace(DetailNote(i), "'", "''") & "')"

                            rowIndex += 1

                            ' 行を追加
                            If db.Execute(itemSQL) < 0 Then
                                ' A negative result from Execute counts as failure; the exception
                                ' carries db.myError to the catch, which rolls back and rethrows.
                                Throw New Exception(db.myError)
                            End If

                        End If

                    Next

                    db.CommitTransaction()
                    Return True
                Else
                    ' The header insert affected no row, so nothing has been written; the
                    ' transaction is rolled back and False is returned without an exception.
                    db.RollbackTransaction()
                    Return False
                End If

            Catch ex As Exception
                ' Any exception, including one from a detail insert, undoes the whole slip before
                ' being passed on to the caller.
                db.RollbackTransaction()
                Throw
            End Try

        End Using


    End Function

    ''' <summary>
    ''' データを編集します。
    ''' </summary>
    ''' <returns>成功した場合はtrueを返します。</returns>
    ''' <remarks></remarks>
    Public Function Edit() As Boolean

        ' Captured once because the same value is written to 更新日 and then used, together with
        ' 伝票番号, to find the row again; two separate Now calls could fail to match.
        Dim updateDate As DateTime = Now

        ' ヘッダーのSQL文を作成
        Dim slipSQL As String = "UPDATE t_JyucyuuDen SET "
        slipSQL &= "伝票日付=#" & DenDate & "#,"
        slipSQL &= "担当者コード='" & Replace(ManagerCode, "'", "''") & "',"
        slipSQL &= "得意先名='" & Replace(TokuiName, "'", "''") & "',"
        slipSQL &= "得意先コード='" & Replace(TokuiCode, "'", "''") & "',"
        slipSQL &= "倉庫='" & Replace(SoukoCode, "'", "''") & "',"
        slipSQL &= "納期=#" & Nouki & "#,"
        slipSQL &= "備考1='" & Replace(Note1, "'", "''") & "',"
        slipSQL &= "備考2='" & Replace(Note2, "'", "''") & "',"
        slipSQL &= "転送フラグ=" & Transfer & ","
        slipSQL &= "更新日=#" & updateDate & "#"
        ' The header is found by slip number, not registration number, so DenNo must already hold
        ' the number of the slip being edited.
        slipSQL &= "WHERE 伝票番号 =" & DenNo

        Using db As New JetDbAccess(dbPath)
            Try
                db.BeginTransaction()

                ' セーブ
                If db.Execute(slipSQL) > 0 Then

                    ' 作成してきたSQL文にある伝票を於いて登録番号を返す
                    AppNo = Convert.ToInt32(db.ExecuteScalar("SELECT 登録番号 FROM t_JyucyuuDen WHERE 伝票番号=" & DenNo & " AND 更新日=#" & updateDate & "#;"))

                    ' When no positive registration number comes back, the method returns False.
                    ' Otherwise details are replaced as a whole: all existing rows for this
                    ' registration number are deleted and the current lists are inserted afresh,
                    ' without their SlipDetailNo values.
                    If AppNo > 0 Then

                        ' 明細の削除処理
                        slipSQL = "DELETE FROM t_JyucyuuDenMei WHERE 伝票登録番号=" & AppNo
                        ' The row count of this delete is not checked; a slip with no existing
                        ' details simply deletes nothing.
                        db.Execute(slipSQL)


                        ' 各行をINSERT
                        Dim rowIndex As Integer = 0

                        For i As Integer = 0 To LineNo.Count - 1

                            ' Same filtering and LineNo(rowIndex) pairing as in Add.
                            If Not String.IsNullOrEmpty(ItemCode(i)) Then


                                slipSQL = "INSERT INTO t_JyucyuuDenMei " & _
                                         "(伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,単位名,単位ID,金額,備考) VALUES("
                                slipSQL &= AppNo & ","
                                slipSQL &= LineNo(rowIndex) & ","
                                slipSQL &= DetailCategory(i) & ","
                                slipSQL &= "'" & Replace(ItemCode(i), "'", "''") & "',"
                                slipSQL &= "'" & Replace(ItemName(i), "'", "''") & "',"
                                slipSQL &= Quantity(i) & ","
                                slipSQL &= Tanka(i) & ","
                                slipSQL &= "'" & Replace(Unit(i), "'", "''") & "',"
                                slipSQL &= UnitId(i) & ","
                                slipSQL &= Kingaku(i) & ","
                                slipSQL &= "'" & Replace(DetailNote(i), "'", "''") & "')"
                                rowIndex += 1

                                ' 行を追加
                                If db.Execute(slipSQL) < 0 Then
                                    Throw New Exception(db.myError)
                                End If

                            End If
                        Next

                        db.CommitTransaction()
                        Return True
                    End If
                Else
                    ' No header row matched DenNo, so nothing changed and the transaction is
                    ' rolled back.
                    db.RollbackTransaction()
                    Return False
                End If

            Catch ex As Exception
                ' Header update and detail changes are undone together before the exception is
                ' rethrown.
                db.RollbackTransaction()
                Throw

            End Try


        End Using


    End Function


    ''' <param name="slipAppNo">伝票登録番号</param>
    ''' <returns>成功した場合はtrueを返します</returns>
    ''' <remarks></remarks>
    Public Function Delete(ByVal slipAppNo As Integer) As Boolean

        ' result is never changed, so a completed delete returns True; when any step throws, the
        ' catch rolls back and the function ends without a Return, which gives False.
        Dim result As Boolean = True
        Dim slipSQL As String

        ''削除処理
        Using db As New JetDbAccess(dbPath)

            Try

                ' The archive copies are made before the delete and in the same transaction,
                ' because the INSERT ... SELECT statements read the rows that the last statement
                ' removes; a failure at any step leaves both the live and the archive tables as
                ' they were.
                db.BeginTransaction()

                ' ヘッダーのバックアップを作成
                slipSQL = "INSERT INTO t_JyucyuuDenDel "
                slipSQL &= "SELECT t_JyucyuuDen.* "
                slipSQL &= "FROM t_JyucyuuDen "
                slipSQL &= "WHERE t_JyucyuuDen.登録番号=" & slipAppNo & ";"
                ' Each statement's result is checked only for a negative count, so a registration
                ' number that matches nothing still completes and returns True.
                If db.Execute(slipSQL) < 0 Then Throw New Exception(db.myError)

                ' 明細のバックアップを作成
                slipSQL = "INSERT INTO t_JyucyuuDenMeiDel "
                slipSQL &= "SELECT t_JyucyuuDenMei.* "
                slipSQL &= "FROM t_JyucyuuDenMei "
                slipSQL &= "WHERE t_JyucyuuDenMei.伝票登録番号=" & slipAppNo & ";"
                If db.Execute(slipSQL) < 0 Then Throw New Exception(db.myError)

                ' 削除日を更新
                slipSQL = "UPDATE t_JyucyuuDenDel SET 削除日 = Now() , 削除担当者コード ='" & common.SettingsMain.Setting.InputManagerCode & "' "
                slipSQL &= "WHERE 登録番号=" & slipAppNo & ";"
                ' Stamps the archived header with the database's Now() and the current
                ' InputManagerCode; the WHERE matches every archived row that carries this
                ' registration number.
                If db.Execute(slipSQL) < 0 Then Throw New Exception(db.myError)

                ' 伝票情報を削除
                slipSQL = "DELETE FROM t_JyucyuuDen WHERE 登録番号=" & slipAppNo
                If db.Execute(slipSQL) < 0 Then Throw New Exception(db.myError)


                db.CommitTransaction()

                Return result

            Catch ex As Exception
                db.RollbackTransaction()

            End Try
        End Using

    End Function

    ''' <summary>
    ''' データを読み込みます。
    ''' </summary>
    ''' <param name="slipDenNo">伝票番号</param>
    ''' <returns>成功した場合はtrueを返します。</returns>
    ''' <remarks></remarks>
    Public Function Read(ByVal slipDenNo As Integer, Optional ByVal code As String = "") As Boolean
        ' The slip is selected by 伝票番号, and MST_TANTO is LEFT JOINed so that a header whose
        ' manager code has no master row is still found.
        Dim slipSQL As String = "SELECT t_JyucyuuDen.登録番号, t_JyucyuuDen.伝票番号, t_JyucyuuDen.伝票日付, " & _
         "t_JyucyuuDen.伝票区分,t_JyucyuuDen.担当者コード, MST_TANTO.名称 AS 担当者名, " & _
         "t_JyucyuuDen.納期, t_JyucyuuDen.得意先名,t_JyucyuuDen.得意先コード,t_JyucyuuDen.倉庫," & _
         "t_JyucyuuDen.備考1,t_JyucyuuDen.備考2,t_JyucyuuDen.転送フラグ,t_JyucyuuDen.更新日, " & _
         "t_JyucyuuDen.作成日 FROM (t_JyucyuuDen " & _
         "LEFT JOIN MST_TANTO ON t_JyucyuuDen.担当者コード = MST_TANTO.コード) WHERE 伝票番号=" & slipDenNo

        ' With a non-empty code the slip must also belong to that customer; otherwise Read returns
        ' False as if the slip did not exist.
        If code <> "" Then
            slipSQL &= " AND 得意先コード='" & Replace(code, "'", "''") & "'"
        End If

        Using db As New JetDbAccess(dbPath)
            ' Any exception is passed on to the caller.
            Try
                ' ヘッダー情報を読み込み
                If db.QueryAndRead(slipSQL) Then
                    ' QueryAndRead positions on the first matching header; AppNo is loaded first
                    ' because the detail query below keys on it, not on the slip number.
                    AppNo = db.GetInt32("登録番号")
                    DenNo = slipDenNo
                    DenDate = db.GetDate("伝票日付")
                    ManagerCode = db.GetValue("担当者コード")
                    TokuiName = db.GetValue("得意先名")
                    TokuiCode = db.GetValue("得意先コード")
                    SoukoCode = db.GetValue("倉庫")
                    Transfer = db.GetInt32("転送フラグ")
                    Nouki = db.GetDate("納期")
                    Note1 = db.GetValue("備考1")
                    Note2 = db.GetValue("備考2")
                    EditDate = db.GetDate("更新日")
                    AddDate = db.GetDate("作成日")

                    ' 明細情報を読み込み

                    slipSQL = "SELECT * ,MST_SYOHIN.商品コード AS CODE, MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, MST_SYOHIN.名称4 AS 在庫区分 "
                    ' Details are joined to MST_SYOHIN on product code and ordered by 行, so the
                    ' lists are filled in line order.
                    slipSQL &= "FROM t_JyucyuuDenMei "
                    slipSQL &= "LEFT JOIN MST_SYOHIN ON t_JyucyuuDenMei.商品コード = MST_SYOHIN.コード "
                    slipSQL &= "WHERE 伝票登録番号 =" & AppNo & " "
                    slipSQL &= "ORDER BY 行;"

                    If db.Query(slipSQL) Then
                        While db.Read()

                            ' Each row is appended to the inherited parallel lists at the same
                            ' index; nothing clears them first, so a second Read on the same
                            ' instance adds to the rows already held.
                            HeaderNo = slipDenNo
                            SlipDetailNo.Add(db.GetInt32("伝票明細番号"))                           ' 明細番号
                            LineNo.Add(db.GetInt32("行"))                                           ' 行番号
                            DetailCategory.Add(db.GetInt32("明細区分"))
                            ItemCode.Add(db.GetValue("商品コード"))                                 ' 商品
                            ItemName.Add(db.GetValue("商品名"))
                            Unit.Add(db.GetValue("単位名"))
                            UnitId.Add(db.GetInt32("単位ID"))
                            Kingaku.Add(db.GetDecimal("金額"))
                            Quantity.Add(db.GetInt32("数量"))
                            Tanka.Add(db.GetDecimal("単価"))                                        ' 単価
                            DetailNote.Add(db.GetValue("備考"))

                        End While
                        ' A header that is found with zero detail rows still returns True.
                        Return True
                    Else
                        Return False
                    End If
                Else
                    ' No header matched the number, or the customer code when one was given.
                    Return False
                End If

            Catch ex As Exception
                Throw
            End Try
        End Using
    End Function


    ''' <summary>
    ''' 転送フラグを設定します。
    ''' </summary>
    ''' <param name="slipAppNo">伝票登録番号</param>
    ''' <param name="flg">転送フラグ</param>
    ''' <returns>成功した場合はtrueを返します。</returns>
    ''' <remarks></remarks>
    Public Function SetTransferFlag(ByVal slipAppNo As Integer, ByVal flg As Boolean) As Boolean
        ' The Boolean is stored as 1 or 0 in 転送フラグ, the same column that Add and Edit fill from
        ' Transfer.
        Dim trFlag As Integer = If(flg, 1, 0)
        Dim updSQL As String

        updSQL = "UPDATE t_JyucyuuDen SET "
        updSQL &= "転送フラグ=" & trFlag & " "
        updSQL &= "WHERE 登録番号 =" & slipAppNo

        Using db As New JetDbAccess(dbPath)
            Try
                db.BeginTransaction()

                If db.Execute(updSQL) < 0 Then Throw New Exception(db.myError)

                db.CommitTransaction()

                ' True is returned whatever the row count, so a registration number that matches
                ' no slip still succeeds.
                Return True
            Catch ex As Exception
                db.RollbackTransaction()
                Throw
            End Try
        End Using

    End Function

#End Region

#Region " IDisposable "
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Nothing is released here; the method only records that disposal happened, since each
        ' data method closes its own connection through Using.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に入れます。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class
