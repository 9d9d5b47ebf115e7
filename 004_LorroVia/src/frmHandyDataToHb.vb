Imports Common

''' <summary>
''' ハンディデータ転送: turns the received sales (t_HtUri) or purchase (t_HtShi) handy data into
''' 販売大臣 slips, one slip per date, partner, staff and warehouse, with the slip types the
''' settings give for handy data (HtUriDenSyu, HtShiDenSyu). Sales go slip by slip through
''' HbOdds.HjjUriageToHbDirect, purchases all at once through HbOdds.HjjShiireToHb. The rows of
''' each slip sent move to the backup table (t_HtUri_Bk, t_HtShi_Bk). Consignment handy data goes
''' to 販売大臣 through its consignment slips (frmHandyData, frmInputItaku) instead.
''' </summary>
Public Class frmHandyDataToHb

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmHandyDataToHb = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmHandyDataToHb
        ' The shared reference can outlive the window. A closed and disposed form cannot be shown
        ' again, so a fresh instance replaces it; otherwise the caller gets the open one back.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmHandyDataToHb()
        End If
        Return instance
    End Function

    ''' <summary>
    ''' Clearing the shared field here makes the next GetInstance build a new form instead of
    ''' handing back a disposed one.
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

    ''' <summary>
    ''' Holds the rows of the kind currently selected, as last loaded by ShowGrid. GetSlips and
    ''' DataTransfer work on this copy, not on the database, so it is reloaded after every switch
    ''' and every transfer.
    ''' </summary>
    Private HtTable As DataTable

    ''' <summary>売上データか（False なら仕入データ）</summary>
    Private ReadOnly Property IsUriage As Boolean
        Get
            Return Me.rbUriage.Checked
        End Get
    End Property

    ''' <summary>
    ''' TableName and PartnerColumn both follow the radio button, so the SQL, the grid columns and
    ''' the slip keys all change together when the kind is switched.
    ''' </summary>
    Private ReadOnly Property TableName As String
        Get
            Return If(IsUriage, "t_HtUri", "t_HtShi")
        End Get
    End Property

    Private ReadOnly Property PartnerColumn As String
        Get
            Return If(IsUriage, "得意先CD", "仕入先CD")
        End Get
    End Property

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ShowGrid()
    End Sub

    Private Sub rbUriage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbUriage.CheckedChanged
        ' Raised once for each switch between the two kinds; the first list comes from Load.
        If Me.IsHandleCreated Then ShowGrid()
    End Sub

    '------------------------------------------------
    '一覧表示
    '------------------------------------------------
    Private Sub ShowGrid()
        ' Only the two fixed table and column names are concatenated in. The ORDER BY lists the
        ' same fields GetSlips groups by, so the rows of one slip sit together in the list and
        ' keep their ID order as detail lines. The LEFT JOIN keeps handy rows whose product code
        ' is not in MST_SYOHIN, leaving 商品名 null.
        Dim sql As String = "SELECT t.ID AS ID, t.日付 AS 日付, t.担当CD AS 担当CD, t." & PartnerColumn & " AS " & PartnerColumn & ", " & _
                            "t.倉庫CD AS 倉庫CD, t.商品CD AS 商品CD, MST_SYOHIN.名称1 AS 商品名, t.数量 AS 数量, t.単価 AS 単価 " & _
                            "FROM " & TableName & " AS t LEFT JOIN MST_SYOHIN ON t.商品CD = MST_SYOHIN.コード " & _
                            "ORDER BY t.日付, t." & PartnerColumn & ", t.担当CD, t.倉庫CD, t.ID"
        Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
            HtTable = db.GetDataTable(sql, TableName)
        End Using
        ' Binding before the null check empties the grid when loading fails, so no rows of the
        ' other kind stay on screen.
        Me.gridList.DataSource = HtTable
        If HtTable Is Nothing Then
            MenuUtils.StatusToolStrip("ハンディデータの取得に失敗しました。", False, Me.ParentForm, False)
            Exit Sub
        End If
        Me.gridList.Columns("ID").Visible = False
        Me.gridList.Columns("日付").DefaultCellStyle.Format = "yyyy/MM/dd"
        Me.gridList.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        MenuUtils.StatusToolStrip(String.Format("{0}件", HtTable.Rows.Count), False, Me.ParentForm, False)
    End Sub

    ''' <summary>日付・取引先・担当者・倉庫ごとに１伝票（一覧の並び順のまま）</summary>
    Private Function GetSlips() As List(Of List(Of DataRow))
        Dim slips As New List(Of List(Of DataRow))
        Dim keys As New Dictionary(Of String, List(Of DataRow))
        ' Rows are grouped by date, partner, staff and warehouse joined with tabs; a null code
        ' becomes an empty string, so such rows group together. Example: on one date, rows A and B
        ' with partner 10, staff 1, warehouse 1 and row C with partner 11 give two slips, [A, B]
        ' then [C], in first-seen order.
        For Each row As DataRow In HtTable.Rows
            Dim key As String = String.Join(vbTab, New String() {Convert.ToString(row("日付")), Convert.ToString(row(PartnerColumn)), _
                                                               Convert.ToString(row("担当CD")), Convert.ToString(row("倉庫CD"))})
            If Not keys.ContainsKey(key) Then
                keys.Add(key, New List(Of DataRow))
                slips.Add(keys(key))
            End If
            keys(key).Add(row)
        Next
        Return slips
    End Function

    ''' <summary>
    ''' Null quantities or prices count as zero, so a row with no price is sent with price 0 and
    ''' amount 0.
    ''' </summary>
    Private Shared Function Num(ByVal value As Object) As Decimal
        If IsDBNull(value) Then Return 0
        Return Convert.ToDecimal(value)
    End Function

    ''' <summary>転送済みの行をバックアップテーブルへ移す</summary>
    Private Sub MoveToBackup(ByVal rows As List(Of DataRow))
        Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
            ' One transaction covers all the rows given, so a failure leaves none of them moved.
            db.BeginTransaction()
            For Each row As DataRow In rows
                ' The copy must run before the delete, or the row would be gone before it reaches
                ' the _Bk table. Because the INSERT uses SELECT * with no column list, the backup
                ' table must have the same columns as the source.
                For Each sql As String In New String() {"INSERT INTO " & TableName & "_Bk SELECT " & TableName & ".* FROM " & TableName & " WHERE ID=?", _
                                                        "DELETE FROM " & TableName & " WHERE ID=?"}
                    ' OleDb binds ? placeholders by position, so the single ID parameter is
                    ' rebuilt for each statement.
                    db.Parameters.Clear()
                    db.Parameters.Add("@ID", System.Data.OleDb.OleDbType.Integer).Value = Convert.ToInt32(row("ID"))
                    ' Execute is treated as failed when it returns a negative value. The rollback
                    ' undoes the rows already moved in this call, and the exception carries the
                    ' database message up to DataTransfer.
                    If db.Execute(sql) < 0 Then
                        db.RollbackTransaction()
                        Throw New Exception(db.myError)
                    End If
                Next
            Next
            db.Parameters.Clear()
            db.CommitTransaction()
        End Using
    End Sub

    ''' <summary>売上データを１伝票ずつ販売大臣へ登録する</summary>
    Private Function UriageToHb(ByVal hb As HbOdds, ByVal slips As List(Of List(Of DataRow))) As Integer
        Dim sent As Integer = 0
        For Each slip As List(Of DataRow) In slips
            ' Each slip gets its own ConsignUriage, which is disposed when the iteration ends,
            ' including on Exit For.
            Using cUri As New ConsignUriage
                Dim head As DataRow = slip(0)
                cUri.DenNo = 0
                cUri.DenDate = Convert.ToDateTime(head("日付"))
                cUri.DenCategory = SettingsMain.Setting.HtUriDenSyu
                cUri.TokuiCode = Convert.ToString(head("得意先CD"))
                cUri.TokuiName = CommonUtil.GetTokui(cUri.TokuiCode)
                cUri.ManagerCode = Convert.ToString(head("担当CD"))
                cUri.SoukoCode = Convert.ToString(head("倉庫CD"))
                ' Detail and line numbers start at 1 within each slip. The amount is quantity
                ' times price, e.g. 3 × 120 = 360.
                For i As Integer = 0 To slip.Count - 1
                    cUri.SlipDetailNo.Add(i + 1)
                    cUri.LineNo.Add(i + 1)
                    cUri.DetailCategory.Add(1)
                    cUri.ItemCode.Add(Convert.ToString(slip(i)("商品CD")))
                    cUri.ItemName.Add(Convert.ToString(slip(i)("商品名")))
                    cUri.Unit.Add("")
                    cUri.UnitId.Add(0)
                    cUri.Quantity.Add(Convert.ToInt32(Num(slip(i)("数量"))))
                    cUri.Tanka.Add(Num(slip(i)("単価")))
                    cUri.Kingaku.Add(Num(slip(i)("数量")) * Num(slip(i)("単価")))
                    cUri.DetailNote.Add("")
                Next
                ' On the first refused slip the loop stops. Earlier slips are already backed up
                ' and counted; this one and all later ones stay in the handy table for another
                ' run.
                If Not hb.HjjUriageToHbDirect(cUri, True) Then Exit For
            End Using
            ' A slip that has reached 販売大臣 leaves the handy table at once, so a later failure
            ' cannot send it twice.
            MoveToBackup(slip)
            sent += 1
        Next
        Return sent
    End Function

    ''' <summary>仕入データを仕入伝票の形にまとめて販売大臣へ登録する</summary>
    Private Function ShiireToHb(ByVal hb As HbOdds, ByVal slips As List(Of List(Of DataRow))) As Integer
        Dim ds As New DataSet
        ' The header and detail tables are built with fixed column types, and the values passed to
        ' Rows.Add below must follow the column order given here.
        Dim den As DataTable = ds.Tables.Add("t_ShiireDen")
        For Each clm As String In New String() {"登録番号", "伝票日付", "伝票区分", "仕入先コード", "仕入先名", "担当者コード", "倉庫", "備考1", "備考2"}
            den.Columns.Add(clm, If(clm = "伝票日付", GetType(Date), If(clm = "登録番号" OrElse clm = "伝票区分", GetType(Integer), GetType(String))))
        Next
        Dim mei As DataTable = ds.Tables.Add("t_ShiireDenMei")
        For Each clm As String In New String() {"伝票登録番号", "行", "明細区分", "商品コード", "商品名", "数量", "単位名", "単価", "金額", "備考"}
            mei.Columns.Add(clm, If(clm = "伝票登録番号" OrElse clm = "行" OrElse clm = "明細区分", GetType(Integer), _
                                    If(clm = "数量" OrElse clm = "単価" OrElse clm = "金額", GetType(Decimal), GetType(String))))
        Next

        Dim sent As New List(Of DataRow)
        For n As Integer = 0 To slips.Count - 1
            Dim head As DataRow = slips(n)(0)
            Dim code As String = Convert.ToString(head("仕入先CD"))
            ' 登録番号 is the slip's position plus one, and 伝票登録番号 in the details repeats it, which
            ' ties each line to its header. For example, two slips of two rows and one row give
            ' the details (1,1), (1,2), (2,1).
            den.Rows.Add(n + 1, Convert.ToDateTime(head("日付")), SettingsMain.Setting.HtShiDenSyu, code, CommonUtil.GetShiire(code), _
                         Convert.ToString(head("担当CD")), Convert.ToString(head("倉庫CD")), "", "")
            For i As Integer = 0 To slips(n).Count - 1
                Dim row As DataRow = slips(n)(i)
                mei.Rows.Add(n + 1, i + 1, 1, Convert.ToString(row("商品CD")), Convert.ToString(row("商品名")), Num(row("数量")), "", _
                             Num(row("単価")), Num(row("数量")) * Num(row("単価")), "")
                sent.Add(row)
            Next
        Next
        ' All or nothing: 販売大臣 rolls every slip back when one fails.
        If Not hb.HjjShiireToHb(ds) Then Return 0
        MoveToBackup(sent)
        Return slips.Count
    End Function

    ''' <summary>販売大臣へ転送する</summary>
    Private Sub DataTransfer()
        ' The check uses the loaded list, so rows added to the table since the last reload are not
        ' seen until F8 or a switch reloads it.
        If HtTable Is Nothing OrElse HtTable.Rows.Count = 0 Then
            MessageBoxEx.Show(Me.ParentForm, "ハンディデータがありません。", "データ無", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim slips As List(Of List(Of DataRow)) = GetSlips()
        Dim title As String = If(IsUriage, "売上", "仕入")
        ' The confirmation shows both the row count and the slip count from GetSlips.
        If MessageBoxEx.Show(Me.ParentForm, String.Format("{0}データ{1}件を{2}件の{0}伝票として販売大臣に転送します。" & vbCrLf & "よろしいですか？", title, HtTable.Rows.Count, slips.Count), _
                             "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
            Exit Sub
        End If

        ' Declared outside the Try so the error message can report how many slips went through
        ' before a failure.
        Dim sent As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        Try
            MenuUtils.StatusToolStrip("販売大臣へデータを転送しています。しばらくお待ち下さい....", True, Me.ParentForm, False)
            Using hb As New HbOdds()
                hb.Connect(False)
                hb.ProgressBaseForm = Me.ParentForm
                If IsUriage Then
                    sent = UriageToHb(hb, slips)
                Else
                    sent = ShiireToHb(hb, slips)
                End If
            End Using
            ' The log entry names the input staff from the settings and the number of slips sent.
            CommonUtil.WriteLog(CommonUtil.GetTanto(SettingsMain.Setting.InputManagerCode.ToString), title & "ハンディデータ転送 " & sent & "件")
            MessageBoxEx.Show(Me.ParentForm, String.Format("{0}件の伝票を転送しました。販売大臣を開いてデータを確認して下さい。", sent), "転送完了", _
                              MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As NothingDataException
            MessageBoxEx.Show(Me.ParentForm, "データが1件もありませんでした。", "データ無", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As CancelException
            MessageBoxEx.Show(Me.ParentForm, ex.Message & "データ確認して下さい。", "キャンセル処理")
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, String.Format("{0}件の伝票を転送した後にエラーが発生しました。" & vbCrLf & "{1}", sent, ex.Message), "エラー")
        Finally
            Me.Cursor = Cursors.Default
            ' Reloading in Finally drops rows already moved to backup from the list, after success
            ' and failure alike.
            ShowGrid()
        End Try
    End Sub

    ''' <summary>
    ''' F8 reloads the list and F9 starts the transfer; other keys go to the base form.
    ''' </summary>
    Protected Overrides Sub FunctionKey(ByVal keyNo As Integer)
        Select Case keyNo
            Case 8
                ShowGrid()
            Case 9
                DataTransfer()
            Case Else
                MyBase.FunctionKey(keyNo)
        End Select
    End Sub

End Class
