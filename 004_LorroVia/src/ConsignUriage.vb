''' <summary>
''' Stores and loads a sales slip whose header lives in t_UriageDen and whose detail rows live in
''' t_UriageDenMei, building SQL text from the header properties and the parallel detail lists it
''' inherits. Add and Edit write the header first, then take its 登録番号 into AppNo and write one
''' detail row per non-empty item code, all inside one transaction. Delete copies the header and
''' detail rows into the deletion tables, stamps them and removes the header row. Read fills the
''' header properties and appends detail rows to the lists, and SetTransferFlag changes only the
''' transfer flag.
''' </summary>
Public Class ConsignUriage
    Inherits ConsignUriageHeader
    Implements IDisposable

    ''' <summary>
    ''' Read once when the instance is created; every method opens its own JetDbAccess with this
    ''' connection text, so no connection is shared between calls.
    ''' </summary>
    Private dbPath As String = Common.SettingsMain.Setting().strConnectLink
    ''' <summary>
    ''' Lets Dispose(Boolean) tell a first call from a repeated one.
    ''' </summary>
    Private disposedValue As Boolean = False

    Public Sub New()

        MyBase.New()


    End Sub

    'SQL文字列用にシングルクォートをエスケープ
    Private Shared Function Esc(ByVal value As String) As String
        ' Doubling each single quote keeps a value inside its SQL string literal, so "O'Neil"
        ' becomes "O''Neil"; Nothing is passed back unchanged.
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    Public Function Add() As Boolean

        'insert文字列作成
        Dim strSql As String _
        = "INSERT INTO t_UriageDen (伝票番号,伝票日付,伝票区分,担当者コード,得意先名,得意先コード, " _
          & "倉庫, 備考1, 備考2, 転送フラグ, 更新日, 作成日) VALUES("
        ' Numeric fields go in unquoted, dates between # signs as Jet date literals, and text
        ' fields in single quotes after Esc.
        strSql += CStr(DenNo) & ","
        strSql += "#" & DenDate & "#,"
        strSql += CStr(DenCategory) & ","
        strSql += "'" & Esc(ManagerCode) & "',"
        strSql += "'" & Esc(TokuiName) & "',"
        strSql += "'" & Esc(TokuiCode) & "',"
        strSql += "'" & Esc(SoukoCode) & "',"
        strSql += "'" & Esc(Note1) & "',"
        strSql += "'" & Esc(Note2) & "',"
        strSql += CStr(Transfer) & ","
        strSql += "#" & Now & "#,"
        strSql += "#" & Now & "#)"

        Using access As New JetDbAccess(dbPath)
            Try

                'トランザクション開始
                access.BeginTransaction()
                'insert実行
                If access.Execute(strSql) > 0 Then
                    ' @@IDENTITY is read on the same connection right after the insert, so it
                    ' gives the autonumber of the new header; that value becomes 伝票登録番号 on every
                    ' detail row below.
                    AppNo = Convert.ToInt32(
                        Nz(access.ExecuteScalar("SELECT @@IDENTITY"), Nothing))
                Else
                    '更新失敗
                    access.RollbackTransaction()
                    ' Zero inserted rows is the only case where Add returns False; every other
                    ' failure is thrown.
                    Return False
                End If

                ' index counts only the rows actually written, and LineNo is read by index while
                ' the other lists use i. With ItemCode {"A","","B"} and LineNo {1,2,3}, row "A"
                ' gets 行 1 and row "B" gets 行 2.
                Dim index As Integer = 0
                ' The loop length comes from LineNo, so every list read by i must hold at least
                ' that many entries; a shorter one throws, and the catch block rolls back.
                For i As Integer = 0 To LineNo.Count - 1

                    ' Rows whose item code is Nothing or empty are skipped and do not use up a
                    ' LineNo value.
                    If Not String.IsNullOrEmpty(ItemCode(i)) Then
                        strSql = "INSERT INTO t_UriageDenMei (伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,単位名,単位ID,金額,備考) VALUES("
                        strSql += CStr(AppNo) & ","
                        strSql += CStr(LineNo(index)) & ","
                        strSql += DetailCategory(i) & ","
                        strSql += "'" & Esc(ItemCode(i)) & "',"
                        strSql += "'" & Esc(ItemName(i)) & "',"
                        strSql += CStr(Quantity(i)) & ","
                        strSql += CStr(Tanka(i)) & ","
                        strSql += "'" & Esc(Unit(i)) & "',"
                        strSql += CStr(UnitId(i)) & ","
                        strSql += CStr(Kingaku(i)) & ","
                        strSql += "'" & Esc(DetailNote(i)) & "')"
                        index += 1
                        ' Only a negative result from Execute counts as failure; it is turned into
                        ' an exception so the catch block rolls back every insert of this call.
                        If access.Execute(strSql) < 0 Then
                            Throw New Exception(access.myError)
                        End If
                    End If

                Next

                'コミット
                access.CommitTransaction()
                Return True

            Catch ex As Exception
                ' The header and all detail inserts are undone together, and the exception is
                ' passed on to the caller.
                access.RollbackTransaction()
                Throw

            End Try
        End Using

    End Function

    Public Function Edit() As Boolean

        ' One captured time is written to 更新日 and then used to find the row just updated, so both
        ' statements see the same value.
        Dim up As Date = Now
        'update文字列作成
        Dim strSql As String _
            = "UPDATE t_UriageDen SET "
        strSql += "伝票日付=#" & DenDate & "#,"
        strSql += "伝票区分=" & CStr(DenCategory) & ","
        strSql += "担当者コード='" & Esc(ManagerCode) & "',"
        strSql += "得意先名='" & Esc(TokuiName) & "',"
        strSql += "得意先コード='" & Esc(TokuiCode) & "',"
        strSql += "倉庫='" & Esc(SoukoCode) & "',"
        strSql += "備考1='" & Esc(Note1) & "',"
        strSql += "備考2='" & Esc(Note2) & "',"
        strSql += "転送フラグ=" & CStr(Transfer) & ","
        strSql += "更新日=#" & up & "#"
        strSql += "WHERE 伝票番号 =" & DenNo

        Using access As New JetDbAccess(dbPath)
            Try
                'トランザクション開始
                access.BeginTransaction()

                'update実行
                If access.Execute(strSql) > 0 Then
                    ' Looks up the header by slip number and the exact update time; if no row
                    ' matches, Convert.ToInt32 of Nothing gives 0 and the method returns False
                    ' below.
                    AppNo = Convert.ToInt32(
                       access.ExecuteScalar("SELECT 登録番号 FROM t_UriageDen WHERE 伝票番号=" & DenNo &
                                                " AND 更新日=#" & up & "#;"))

                    If AppNo > 0 Then
                        'Appno取得
                        strSql = "DELETE FROM t_UriageDenMei WHERE 伝票登録番号=" & AppNo
                        ' All existing detail rows of this header are removed and then rebuilt
                        ' from the lists, so Edit replaces the whole detail set; the result of
                        ' this delete is not checked.
                        access.Execute(strSql)

                        ' Same mapping as in Add: the nth written row takes the nth LineNo value.
                        Dim index As Integer = 0
                        For i As Integer = 0 To LineNo.Count - 1

                            If Not String.IsNullOrEmpty(ItemCode(i)) Then
                                strSql = "INSERT INTO t_UriageDenMei (伝票登録番号,行,明細区分,商品コード,商品名,数量,単価,単位名,単位ID,金額,備考) VALUES("
                                strSql += CStr(AppNo) & ","
                                strSql += CStr(LineNo(index)) & ","
                                strSql += DetailCategory(i) & ","
                                strSql += "'" & Esc(ItemCode(i)) & "',"
                                strSql += "'" & Esc(ItemName(i)) & "',"
                                strSql += CStr(Quantity(i)) & ","
                                strSql += CStr(Tanka(i)) & ","
                                strSql += "'" & Esc(Unit(i)) & "',"
                                strSql += CStr(UnitId(i)) & ","
                                strSql += CStr(Kingaku(i)) & ","
                                strSql += "'" & Esc(DetailNote(i)) & "')"
                                index += 1
                                If access.Execute(strSql) < 0 Then
                                    Throw New Exception(access.myError)
                                End If
                            End If
                        Next
                        'コミット
                        access.CommitTransaction()
                    Else
                        Return False
                    End If
                Else
                    '更新失敗
                    access.RollbackTransaction()
                    Return False
                End If
                ' Reached only after a commit, because every other path inside the Try returns or
                ' throws first.
                Return True
            Catch ex As Exception
                access.RollbackTransaction()
                Throw
            End Try

        End Using

    End Function

    ''' <summary>
    ''' Header and detail rows are copied with SELECT *, so each deletion table must accept every
    ''' column of its source table. On success True is returned. On an exception the transaction is
    ''' rolled back, the error is not passed on, and the function ends without a Return, which
    ''' yields False.
    ''' </summary>
    Public Function Delete(ByVal slipAppNo As Integer) As Boolean

        Dim errNo As Boolean = True
        Dim query As String

        Using access As New JetDbAccess(dbPath)
            Try
                'トランザクション開始
                access.BeginTransaction()

                query = "INSERT INTO t_UriageDenDel "

                '伝票削除テーブルへレコード追加
                query += "SELECT t_UriageDen.* "
                query += "FROM t_UriageDen "
                query += "WHERE t_UriageDen.登録番号=" & slipAppNo & ";"

                If access.Execute(query) < 0 Then
                    Throw New Exception(access.myError)
                End If

                query = "INSERT INTO t_UriageDenMeiDel "

                '明細削除テーブルへレコード追加
                query += "SELECT t_UriageDenMei.* "
                query += "FROM t_UriageDenMei "
                query += "WHERE t_UriageDenMei.伝票登録番号=" & slipAppNo & ";"

                If access.Execute(query) < 0 Then
                    Throw New Exception(access.myError)
                End If

                '削除日付を更新
                query = "UPDATE t_UriageDenDel SET 削除日 = Now() , " _
                      & "削除担当者コード ='" & Esc(CStr(Common.SettingsMain.Setting().InputManagerCode)) & "' "
                ' The stamp matches every archived row with this 登録番号, so any rows archived for
                ' that number earlier receive the same date and manager code.
                query += "WHERE 登録番号=" & slipAppNo & ";"

                If access.Execute(query) < 0 Then
                    Throw New Exception(access.myError)
                End If

                '伝票テーブルからレコード削除
                query = "DELETE FROM t_UriageDen WHERE 登録番号=" & slipAppNo

                ' Only t_UriageDen is deleted from in this method.
                If access.Execute(query) < 0 Then
                    Throw New Exception(access.myError)
                End If

                'コミット
                access.CommitTransaction()

                ' errNo is never changed after its declaration, so this path always returns True.
                Return errNo

            Catch ex As Exception
                'ロールバック
                access.RollbackTransaction()
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Finds the header by slip number (伝票番号), and by customer code too when code is not empty.
    ''' Detail rows are appended to the lists without clearing them, so a second Read on the same
    ''' instance adds to the rows already held. Returns False when no header is found or the detail
    ''' query fails. An exception is swallowed and also ends in False.
    ''' </summary>
    Public Function Read(ByVal denNo As Integer, Optional ByVal code As String = "") As Boolean

        Dim strSql As String _
            = "SELECT t_UriageDen.登録番号, t_UriageDen.伝票番号, t_UriageDen.伝票日付, t_UriageDen.伝票区分," _
            & "t_UriageDen.担当者コード, MST_TANTO.名称 AS 担当者名, t_UriageDen.得意先名,t_UriageDen.得意先コード,t_UriageDen.倉庫," _
            & "t_UriageDen.備考1,t_UriageDen.備考2,t_UriageDen.転送フラグ,t_UriageDen.更新日, t_UriageDen.作成日 " _
            & "FROM (t_UriageDen LEFT JOIN MST_TANTO ON t_UriageDen.担当者コード = MST_TANTO.コード) " _
            & "WHERE 伝票番号=" & denNo.ToString
        'ヘッダーテーブル読み込み
        If code <> "" Then
            strSql &= " AND 得意先コード='" & Esc(code) & "'"
        End If
        Using access As New JetDbAccess(dbPath)

            Try

                '1行取得
                If access.QueryAndRead(strSql) = True Then
                    ' The header's 登録番号 is kept because the detail query below selects rows by it.
                    AppNo = access.GetInt32("登録番号")
                    ' Me. is required here because Visual Basic ignores case, so without it DenNo
                    ' would refer to the parameter denNo.
                    Me.DenNo = denNo
                    DenDate = access.GetDate("伝票日付")
                    DenCategory = access.GetInt32("伝票区分")
                    ManagerCode = access.GetValue("担当者コード")
                    TokuiName = access.GetValue("得意先名")
                    TokuiCode = access.GetValue("得意先コード")
                    SoukoCode = access.GetValue("倉庫")
                    Transfer = access.GetInt32("転送フラグ")
                    Note1 = access.GetValue("備考1")
                    Note2 = access.GetValue("備考2")
                    EditDate = access.GetDate("更新日")
                    AddDate = access.GetDate("作成日")

                    '明細テーブルをヘッダー情報を使って取得
                    strSql = "SELECT * ,MST_SYOHIN.商品コード AS CODE, " _
                              & "MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, " _
                              & "MST_SYOHIN.名称4 AS 在庫区分 "
                    strSql &= "FROM t_UriageDenMei "
                    strSql &= "LEFT JOIN MST_SYOHIN ON t_UriageDenMei.商品コード = MST_SYOHIN.コード "
                    strSql &= "WHERE 伝票登録番号 =" & CStr(AppNo) & " "
                    ' Sorting by 行 fills the parallel lists in line order.
                    strSql &= "ORDER BY 行;"

                    ' A header with no detail rows still returns True, with the lists left as they
                    ' were.
                    If access.Query(strSql) = True Then
                        While access.Read
                            ' Set to the slip number on each row; the value is the same every
                            ' time.
                            HeaderNo = denNo
                            SlipDetailNo.Add(CInt(access.GetInt32("伝票明細番号")))
                            LineNo.Add(access.GetInt32("行"))
                            DetailCategory.Add(access.GetInt32("明細区分"))
                            ItemCode.Add(access.GetValue("商品コード"))
                            ItemName.Add(access.GetValue("商品名"))
                            Unit.Add(CStr(access.GetValue("単位名")))
                            UnitId.Add(CInt(access.GetInt32("単位ID")))
                            Kingaku.Add(access.GetDecimal("金額"))
                            Quantity.Add(CInt(access.GetInt32("数量")))
                            Tanka.Add(CDec(access.GetDecimal("単価")))
                            DetailNote.Add(access.GetValue("備考"))
                        End While
                        Return True
                    Else
                        Return False
                    End If

                Else
                    Return False
                End If
            Catch ex As Exception
            End Try
        End Using

    End Function

    ''' <summary>
    ''' True is written as 1 and False as 0 to the header row chosen by 登録番号. An update that matches
    ''' no row still returns True. A negative result from Execute is rolled back and thrown.
    ''' </summary>
    Public Function SetTransferFlag(ByVal slipAppNo As Integer, ByVal flg As Boolean, ByVal lno As Long) As Boolean


        Dim ival As Integer = If(flg, 1, 0)
        Dim query As String = "UPDATE t_UriageDen SET "
        query += "転送フラグ=" & CStr(ival) & " "
        query += "WHERE 登録番号 =" & CStr(slipAppNo)

        Using uriageDenWrite As New JetDbAccess(dbPath)
            Try
                uriageDenWrite.BeginTransaction()
                If uriageDenWrite.Execute(query) < 0 Then
                    Throw New Exception(uriageDenWrite.myError)
                End If
                uriageDenWrite.CommitTransaction()
                Return True
            Catch ex As Exception
                uriageDenWrite.RollbackTransaction()
                Throw
            End Try
        End Using
    End Function

#Region "Dispose処理"

    ''' <summary>
    ''' No resources of this class are released here; the method only records that disposal has run.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
            '自クラスの破棄処理をここに記述

        End If

        disposedValue = True
    End Sub

    '後片付けのコード (手動)
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

''' <summary>
''' Header fields of one slip, read and written by ConsignUriage. AppNo and DenNo start at 1 and the
''' dates start as Nothing until Read fills them.
''' </summary>
Public Class ConsignUriageHeader
    Inherits ConsignUriageDetail


    ''' <summary>
    ''' The database-assigned 登録番号 that links the header to its detail rows; Add and Edit overwrite
    ''' it after writing the header.
    ''' </summary>
    Protected Friend Property AppNo As Integer = 1
    ''' <summary>
    ''' Slip number used as the key in Edit and Read.
    ''' </summary>
    Protected Friend Property DenNo As Integer = 1
    Protected Friend Property DenCategory As Integer
    Protected Friend Property DenDate As Date? = Nothing
    Protected Friend Property TokuiCode As String = String.Empty
    Protected Friend Property TokuiName As String = String.Empty
    Protected Friend Property ManagerCode As String = String.Empty
    Protected Friend Property SoukoCode As String = String.Empty
    Protected Friend Property Note1 As String = String.Empty
    Protected Friend Property Note2 As String = String.Empty
    ''' <summary>
    ''' Holds 0 or 1 as written by SetTransferFlag; Add and Edit write it as a plain number.
    ''' </summary>
    Protected Friend Property Transfer As Integer = 0
    Protected Friend Property EditDate As Date? = Nothing
    Protected Friend Property AddDate As Date? = Nothing


End Class


''' <summary>
''' Detail rows kept as parallel lists, where position i in each list describes the same row, so the
''' lists must stay the same length.
''' </summary>
Public Class ConsignUriageDetail

    Protected Friend Property HeaderNo As Integer
    Protected Friend Property SlipDetailNo As List(Of Integer) = New List(Of Integer)
    Protected Friend Property LineNo As List(Of Integer) = New List(Of Integer)
    Protected Friend Property DetailCategory As List(Of Integer?) = New List(Of Integer?)
    Protected Friend Property ItemCode As List(Of String) = New List(Of String)
    Protected Friend Property ItemName As List(Of String) = New List(Of String)
    Protected Friend Property Unit As List(Of String) = New List(Of String)
    Protected Friend Property UnitId As List(Of Integer) = New List(Of Integer)
    Protected Friend Property Kingaku As List(Of Decimal) = New List(Of Decimal)
    Protected Friend Property Quantity As List(Of Integer) = New List(Of Integer)
    Protected Friend Property Tanka As List(Of Decimal) = New List(Of Decimal)
    Protected Friend Property DetailNote As List(Of String) = New List(Of String)

    ''' <summary>
    ''' The list initializers already create empty lists, so these calls leave an empty detail set
    ''' with HeaderNo set to 0.
    ''' </summary>
    Public Sub New()

        HeaderNo = 0
        SlipDetailNo.Clear()
        LineNo.Clear()
        DetailCategory.Clear()
        ItemCode.Clear()
        ItemName.Clear()
        Unit.Clear()
        UnitId.Clear()
        Quantity.Clear()
        Tanka.Clear()
        Kingaku.Clear()
        DetailNote.Clear()

    End Sub

End Class
