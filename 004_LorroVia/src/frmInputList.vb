Imports Common

''' <summary>
''' 入力伝票一覧: the slips of one kind kept in the local tables (t_XDen), or their lines (t_XDen
''' joined to t_XDenMei), narrowed by the kind's frmSearch*Mei condition dialog. Each menu entry is
''' a small class built on this one (frmInputUriageList, frmInputUriageMeiList, ...). A double-click
''' or Enter opens the slip in its input screen.
''' </summary>
Public Class frmInputList

    ''' <summary>
    ''' Set once by the kind's constructor. Every Select Case below branches on Den, and Itaku or
    ''' any other value falls to Case Else.
    ''' </summary>
    Private Den As CommonUtil.DenType
    Private IsMei As Boolean
    ''' <summary>
    ''' The kind's condition dialog lives as long as this screen, so F4 shows the last condition;
    ''' F11 replaces it with a fresh one.
    ''' </summary>
    Private FilterConditionForm As Form
    ''' <summary>
    ''' WHERE fragment written in MeiSql's column names. Nothing means no filter.
    ''' </summary>
    Private Condition As String
    ''' <summary>
    ''' The last fetched result. It is bound to the grid and read by the F2 export and by OpenSlip.
    ''' </summary>
    Private GridTable As DataTable

    ''' <summary>
    ''' Protected, so only the per-kind classes create this screen.
    ''' </summary>
    Protected Sub New(ByVal den As CommonUtil.DenType, ByVal isMei As Boolean)
        MyBase.New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        Me.Den = den
        Me.IsMei = isMei
        ' For example, Hatcyuu with True gives the title 発注伝票明細一覧, which F2 also uses as the
        ' default export file name.
        Me.Text = DenName() & If(isMei, "伝票明細一覧", "伝票一覧")
    End Sub

    ''' <summary>
    ''' Clear creates the condition dialog and fills the grid for the first time.
    ''' FilterConditionForm stays Nothing until Load runs.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Clear()
    End Sub

    Private Function DenName() As String
        Select Case Den
            Case CommonUtil.DenType.Uriage : Return "売上"
            Case CommonUtil.DenType.Jyucyuu : Return "受注"
            Case CommonUtil.DenType.Hatcyuu : Return "発注"
            Case CommonUtil.DenType.Shiire : Return "仕入"
            Case Else : Return "委託"
        End Select
    End Function

    Private Function TableName() As String
        Select Case Den
            Case CommonUtil.DenType.Uriage : Return "t_UriageDen"
            Case CommonUtil.DenType.Jyucyuu : Return "t_JyucyuuDen"
            Case CommonUtil.DenType.Hatcyuu : Return "t_HatcyuuDen"
            Case CommonUtil.DenType.Shiire : Return "t_ShiireDen"
            Case Else : Return "t_ItakuDen"
        End Select
    End Function

    ''' <summary>相手先の列（得意先・仕入先・委託元/委託先）</summary>
    Private Function PartnerColumns() As String()
        ' The first column is the code passed to the input screen by OpenSlip. For consignment the
        ' second column is 委託先コード, not a name.
        Select Case Den
            Case CommonUtil.DenType.Uriage, CommonUtil.DenType.Jyucyuu : Return {"得意先コード", "得意先名"}
            Case CommonUtil.DenType.Hatcyuu, CommonUtil.DenType.Shiire : Return {"仕入先コード", "仕入先名"}
            Case Else : Return {"委託元コード", "委託先コード"}
        End Select
    End Function

    Private Function NewConditionForm() As Form
        Select Case Den
            Case CommonUtil.DenType.Uriage : Return New frmSearchUriageMei
            Case CommonUtil.DenType.Jyucyuu : Return New frmSearchJyucyuuMei
            Case CommonUtil.DenType.Hatcyuu : Return New frmSearchHatcyuuMei
            Case CommonUtil.DenType.Shiire : Return New frmSearchShiireMei
            Case Else : Return New frmSearchItakuMei
        End Select
    End Function

    ''' <summary>"table.column AS column" for each column, so the names stay plain in the joins.</summary>
    Private Shared Function Columns(ByVal table As String, ByVal ParamArray names() As String) As String
        ' For example, Columns("m", "行", "数量") gives "m.行 AS 行, m.数量 AS 数量".
        Return String.Join(", ", names.Select(Function(n) table & "." & n & " AS " & n))
    End Function

    ''' <summary>
    ''' One row per slip line, with the column names the condition dialogs compare: 伝票番号,
    ''' 商品コード, 単価 (原価 for orders and purchases, 委託金額 for consignment), 明細備考, 更新日, 作成日.
    ''' </summary>
    Private Function MeiSql() As String
        ' Joins each slip header h to its lines table, which is the header table name plus "Mei",
        ' on 登録番号 = 伝票登録番号.
        Dim tbl As String = TableName()
        Dim price As String
        Select Case Den
            Case CommonUtil.DenType.Hatcyuu, CommonUtil.DenType.Shiire
                price = "m.単価 AS 原価, m.金額 AS 金額"
            Case CommonUtil.DenType.Itaku
                ' The consignment amount is computed as quantity times unit price, not read from a
                ' stored 金額.
                price = "m.単価 AS 単価, m.数量*m.単価 AS 委託金額"
            Case Else
                price = "m.単価 AS 単価, m.金額 AS 金額"
        End Select
        ' 登録番号 is included so the slip list's IN subquery can match on it. The grid hides this
        ' column.
        Return "SELECT " & Columns("h", "登録番号", "伝票番号", "伝票日付") & ", " & Columns("h", PartnerColumns()) & ", " & _
               Columns("m", "行", "商品コード", "商品名", "数量") & ", " & price & ", m.備考 AS 明細備考, " & _
               Columns("h", "更新日", "作成日") & " " & _
               "FROM " & tbl & " AS h INNER JOIN " & tbl & "Mei AS m ON h.登録番号 = m.伝票登録番号"
    End Function

    ''' <summary>
    ''' In line mode MeiSql is wrapped as derived table q, so Condition can use the aliased names.
    ''' </summary>
    Private Function GetSqlString() As String
        Dim where As String = ""
        If IsMei Then
            If Not String.IsNullOrEmpty(Condition) Then where = "WHERE " & Condition & " "
            ' The lines are ordered by slip number, then line.
            Return "SELECT * FROM (" & MeiSql() & ") AS q " & where & "ORDER BY 伝票番号, 行"
        End If

        Dim tbl As String = TableName()
        ' A slip is listed when one of its lines meets the condition.
        If Not String.IsNullOrEmpty(Condition) Then
            ' The IN subquery lists a slip once even when several of its lines match, which a
            ' plain join would not.
            where = "WHERE " & tbl & ".登録番号 IN (SELECT 登録番号 FROM (" & MeiSql() & ") AS q WHERE " & Condition & ") "
        End If
        Dim head As String = Columns(tbl, "伝票番号", "伝票日付") & ", " & Columns(tbl, PartnerColumns())
        ' Only orders and order receipts have a 納期 column.
        If Den = CommonUtil.DenType.Hatcyuu OrElse Den = CommonUtil.DenType.Jyucyuu Then head &= ", " & Columns(tbl, "納期")
        ' LEFT JOIN keeps slips whose 担当者コード has no MST_TANTO row, with an empty 担当者名. IIf shows
        ' 転送済 when 転送フラグ is 1 and leaves the cell blank otherwise.
        Return "SELECT " & head & ", MST_TANTO.名称 AS 担当者名, " & Columns(tbl, "備考1", "備考2") & ", " & _
               "IIf(" & tbl & ".転送フラグ=1,'転送済','') AS データ転送, " & Columns(tbl, "更新日", "作成日") & " " & _
               "FROM " & tbl & " LEFT JOIN MST_TANTO ON " & tbl & ".担当者コード = MST_TANTO.コード " & _
               where & "ORDER BY " & tbl & ".伝票番号"
    End Function

    '------------------------------------------------
    '一覧表示
    '------------------------------------------------
    Private Sub ShowGrid()
        Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
            ' The columns are generated from this table, so the formatting below matches on the
            ' query's alias names.
            GridTable = db.GetDataTable(GetSqlString(), TableName())
        End Using
        ' On failure only a status message is shown, and the grid is not rebound.
        If GridTable Is Nothing Then
            MenuUtils.StatusToolStrip("一覧の取得に失敗しました。", False, Me.ParentForm, False)
            Exit Sub
        End If

        Me.gridList.DataSource = GridTable
        For Each clm As DataGridViewColumn In Me.gridList.Columns
            Select Case clm.Name
                Case "登録番号"
                    clm.Visible = False
                Case "伝票番号"
                    ' Pads the slip number to ten digits, for example 123 becomes 0000000123.
                    clm.DefaultCellStyle.Format = "0000000000"
                Case "伝票日付", "納期"
                    clm.DefaultCellStyle.Format = "yyyy/MM/dd"
                Case "数量", "単価", "原価", "金額", "委託金額"
                    clm.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' Thousands separators with up to two decimals, for example 1234.5 becomes
                    ' 1,234.5 and 1000 becomes 1,000.
                    clm.DefaultCellStyle.Format = "#,##0.##"
            End Select
        Next
        Me.gridList.ClearSelection()
        Me.gridList.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        MenuUtils.StatusToolStrip(String.Format("{0}件", GridTable.Rows.Count), False, Me.ParentForm, False)
    End Sub

    Private Sub Clear()
        ' Disposing the old dialog drops its stored entries, so the new dialog starts empty and no
        ' filter remains.
        If Me.FilterConditionForm IsNot Nothing Then Me.FilterConditionForm.Dispose()
        Me.FilterConditionForm = NewConditionForm()
        Me.Condition = Nothing
        Me.ButtonF4.BackColor = SystemColors.Control
        ShowGrid()
    End Sub

    Private Sub SetCondition()
        ' A form closed after ShowDialog is hidden, not disposed, so the same dialog keeps its
        ' entries for the next F4.
        Me.FilterConditionForm.ShowDialog(Me)
        ' Each dialog leaves its condition in ExtractSQL (Nothing when none is set): OK builds it
        ' from the entries, Cancel from the stored ones, and Esc leaves it as it was.
        Me.Condition = CObj(Me.FilterConditionForm).ExtractSQL
        ' F4 stays Aqua while a filter is active.
        If String.IsNullOrEmpty(Me.Condition) Then
            Me.ButtonF4.BackColor = SystemColors.Control
        Else
            Me.ButtonF4.BackColor = Color.Aqua
        End If
        ' The grid is reloaded even when the condition did not change.
        ShowGrid()
    End Sub

    ''' <summary>選択行の伝票を入力画面で開く</summary>
    Private Sub OpenSlip(ByVal rowIndex As Integer)
        ' A click on a header row gives RowIndex -1. Such a click, or an index out of range, opens
        ' nothing.
        If rowIndex < 0 OrElse rowIndex >= Me.gridList.Rows.Count Then Exit Sub
        ' A row with no bound DataRowView, such as the grid's new-row placeholder, is ignored.
        Dim row As DataRowView = TryCast(Me.gridList.Rows(rowIndex).DataBoundItem, DataRowView)
        If row Is Nothing Then Exit Sub
        ' A DBNull slip number is passed to the input screen as 0.
        Dim denNo As Integer = If(IsDBNull(row("伝票番号")), 0, Convert.ToInt32(row("伝票番号")))
        Dim code As String = Convert.ToString(row(PartnerColumns()(0)))
        ' The input screens are opened under this list's MDI parent.
        Dim parent As Form = Me.MdiParent
        Select Case Den
            Case CommonUtil.DenType.Uriage : MenuUtils.RunInputConsignUriage(parent, False, code, denNo)
            Case CommonUtil.DenType.Jyucyuu : MenuUtils.RunInputConsignJyucyuu(parent, False, code, denNo)
            Case CommonUtil.DenType.Hatcyuu : MenuUtils.RunInputConsignHatcyuu(parent, code, denNo)
            Case CommonUtil.DenType.Shiire : MenuUtils.RunInputConsignShiire(parent, code, denNo)
            Case Else : MenuUtils.RunInputConsignSlip(parent, denNo)
        End Select
    End Sub

    Private Sub OutPutData()
        ' Export needs a fetched result with at least one row.
        If GridTable Is Nothing OrElse GridTable.Rows.Count = 0 Then
            MenuUtils.StatusToolStrip("出力するデータがありません。", False, Me.ParentForm, False)
            Exit Sub
        End If
        Try
            Using sfd As New SaveFileDialog
                sfd.FileName = Me.Text
                sfd.InitialDirectory = SettingsMain.Setting.OutPutFolder
                sfd.Filter = "カンマ区切り(*.csv)|*.csv|TAB区切り(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
                sfd.Title = "保存先とファイル名を指定してください"
                sfd.RestoreDirectory = True
                If sfd.ShowDialog() = DialogResult.OK Then
                    Using excelWord As New ToText
                        excelWord.ExportFilePath = sfd.FileName
                        ' FilterIndex counts from 1, so 2 is the TAB choice. The csv choice and
                        ' the all-files choice both use commas.
                        If sfd.FilterIndex = 2 Then
                            excelWord.Delimiter = ToText.DelimiterType.TAB
                        Else
                            excelWord.Delimiter = ToText.DelimiterType.Comma
                        End If
                        ' The copy is what loses the hidden 登録番号 column, so the bound GridTable
                        ' keeps it for the join and for OpenSlip.
                        Dim ExportTable As DataTable = GridTable.Copy
                        If ExportTable.Columns.Contains("登録番号") Then ExportTable.Columns.Remove("登録番号")
                        If excelWord.Put(ExportTable) Then
                            MenuUtils.StatusToolStrip(String.Format("[{0}]を保存しました。", sfd.FileName), False, Me.ParentForm, False)
                        End If
                    End Using
                End If
            End Using
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.Message, "エラーが発生しました。", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' F2 exports the list, F4 sets the condition, F8 runs the same query again, and F11 removes
    ''' the condition and reloads.
    ''' </summary>
    Protected Overrides Sub FunctionKey(ByVal keyNo As Integer)
        Select Case keyNo
            Case 2
                OutPutData()
            Case 4
                SetCondition()
            Case 8
                ShowGrid()
            Case 11
                Clear()
            Case Else
                MyBase.FunctionKey(keyNo)
        End Select
    End Sub

    Private Sub gridList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridList.CellDoubleClick
        OpenSlip(e.RowIndex)
    End Sub

    Private Sub gridList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles gridList.KeyDown
        ' Handled stops the grid from also moving to the next row on Enter.
        If e.KeyCode = Keys.Enter AndAlso Me.gridList.CurrentRow IsNot Nothing Then
            OpenSlip(Me.gridList.CurrentRow.Index)
            e.Handled = True
        End If
    End Sub

    Private Sub gridList_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles gridList.CellMouseClick
        ' 右クリックで列幅自動調整
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.gridList.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        End If
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The condition dialog is not owned by this form, so it is disposed here explicitly when
        ' the list closes.
        Me.FilterConditionForm.Dispose()
    End Sub

End Class
