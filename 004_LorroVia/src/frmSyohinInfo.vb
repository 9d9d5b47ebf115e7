' Shows every product with its two classification names and its shelf number from the database in
' a grid, lets the user edit shelf numbers, and saves, filters, prints or exports the list.
' Buttons F1 to F12, and the matching keys, all go through FuncButton_Click, which picks an action
' by the button's Tag. ShowGrid rebuilds GridTable and accepts its changes, so rows the user then
' edits are the only Modified rows. GetEditingRecords counts those rows, and saving, closing,
' filtering and export check that count first. DataEdit writes the edited rows to MST_SYOINFO in
' one transaction and then reloads the grid.
Option Explicit On
Public Class frmSyohinInfo
    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmSyohinInfo = Nothing
    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    ''' <returns>frmSyohinInfo</returns>
    ''' <remarks>フォームが別のプロセスから呼び出される場合はこのメソッドを使用します</remarks>
    Public Shared Function GetInstance() As frmSyohinInfo
        ' A disposed form cannot be shown again, so a new one is built when none exists and also
        ' after the previous one was closed and disposed.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmSyohinInfo()
        End If
        Return instance
    End Function
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles Me.Disposed
        ' Clearing the shared reference makes the next GetInstance create a fresh form.
        instance = Nothing
    End Sub

    ''' <summary>
    ''' One condition form is kept for this form's lifetime, so entered conditions survive between
    ''' F4 dialogs until Clear calls ClearCondition.
    ''' </summary>
    Private FilterConditionForm As New frmSearchTanaNo()
    ''' <summary>
    ''' Extra RowFilter text appended after "1=1 " in ShowGrid; empty means every row is shown.
    ''' </summary>
    Private MyFilter As String
    Private MessageDeleted As Boolean = True
    Private FuncButtons() As Button
    Public Sub New()
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。

        Me.FuncButtons = New Button() {Me.ButtonF1, Me.ButtonF2, Me.ButtonF3, Me.ButtonF4, Me.ButtonF5, Me.ButtonF6, Me.ButtonF7, Me.ButtonF8, Me.ButtonF9, Me.ButtonF10, Me.ButtonF11, Me.ButtonF12}
        Dim i As Integer
        ' All twelve buttons share one handler, which tells them apart only by Tag.
        For i = 0 To Me.FuncButtons.Length - 1
            AddHandler Me.FuncButtons(i).Click, AddressOf Me.FuncButton_Click
        Next

        ''データグリッドの列自動生成を無効化
        Me.gridList.AutoGenerateColumns = False
        ''データグリッド列の項目指定
        Me.gridList.Columns(Me.gridList.Columns("clmSyoCode").Index).DataPropertyName = "商品コード"
        ' Each designer column is bound by name to an alias produced by GetSqlString, so renaming
        ' an alias there means changing it here too.
        Me.gridList.Columns(Me.gridList.Columns("clmYobiCode").Index).DataPropertyName = "予備コード"
        Me.gridList.Columns(Me.gridList.Columns("clmTanaNo").Index).DataPropertyName = "棚番号"
        Me.gridList.Columns(Me.gridList.Columns("clmSyoName1").Index).DataPropertyName = "商品名1"
        Me.gridList.Columns(Me.gridList.Columns("clmSyoName2").Index).DataPropertyName = "商品名2"
        Me.gridList.Columns(Me.gridList.Columns("clmSyoName3").Index).DataPropertyName = "商品名3"
        Me.gridList.Columns(Me.gridList.Columns("clmKensaku").Index).DataPropertyName = "検索コード"
        Me.gridList.Columns(Me.gridList.Columns("clmTekiyo").Index).DataPropertyName = "摘要"
        Me.gridList.Columns(Me.gridList.Columns("clmSyoBunCode1").Index).DataPropertyName = "商品分類1コード"
        Me.gridList.Columns(Me.gridList.Columns("clmSyoBun1").Index).DataPropertyName = "商品分類1"
        Me.gridList.Columns(Me.gridList.Columns("clmSyoBunCode2").Index).DataPropertyName = "商品分類2コード"
        Me.gridList.Columns(Me.gridList.Columns("clmSyoBun2").Index).DataPropertyName = "商品分類2"
        Me.gridList.Columns(Me.gridList.Columns("clmUpdated").Index).DataPropertyName = "更新日"

        ' The grid is already loaded from the database when construction finishes, because
        ' Initialize calls Clear, which calls ShowGrid.
        Initialize()

    End Sub

    Private Sub Initialize()
        Clear()
    End Sub

    ''' <summary>
    ''' Returns to the unfiltered list: drops the filter and saved conditions, reloads from the
    ''' database (discarding unsaved grid edits without asking) and leaves no cell current.
    ''' </summary>
    Private Sub Clear()
        Me.MessageDeleted = True
        Me.ButtonF4.BackColor = SystemColors.Control
        MyFilter = String.Empty
        ''検索条件初期化
        FilterConditionForm.ClearCondition()
        ShowGrid()
        Me.gridList.CurrentCell = Nothing
        MenuUtils.StatusToolStrip("右クリックで列幅自動調整を行います。", False, Me.ParentForm, False)
    End Sub

    ''' <summary>
    ''' Rows shown in the grid; replaced on every ShowGrid, and its Modified rows are the pending
    ''' edits used by GetEditingRecords and DataEdit.
    ''' </summary>
    Private GridTable As DataTable
    '------------------------------------------------
    '一覧表示
    '------------------------------------------------
    Private Sub ShowGrid()

        Using Cn As New DatabaseAccess.MsMdb(Common.SettingsMain.Setting.strConnectLink)
            GridTable = Cn.GetDataTable(GetSqlString, "")
        End Using

        ' When GetDataTable gives Nothing, the grid keeps its previous source and only the column
        ' widths are refreshed.
        If GridTable IsNot Nothing Then
            Dim vw As New DataView(GridTable)
            ' The leading "1=1 " lets MyFilter be empty or a continuation of the condition; with
            ' MyFilter empty, every row passes.
            vw.RowFilter = "1=1 " + MyFilter
            ' ToTable copies only the rows passing the filter into a new table, so the grid,
            ' printing and export all see the filtered set.
            GridTable = vw.ToTable

            Me.gridList.DataSource = GridTable
            Me.gridList.ClearSelection() 'カーソルが表示されるのを防ぐ

            ' Marks every loaded row Unchanged, so a row becomes Modified only after the user
            ' edits it.
            GridTable.AcceptChanges()
        End If
        '列幅自動調整
        Me.gridList.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
    End Sub

    Private Function GetSqlString() As String
        Dim sql As String

        ' LEFT JOINs keep products that lack a classification or a MST_SYOINFO row; those columns
        ' come back null. CDBL orders codes numerically, so "9" comes before "10", where text
        ' order would put "10" first.
        sql = "SELECT MST_SYOHIN.商品コード AS 商品コード, 名称1 AS 商品名1, 名称2 AS 商品名2, 名称3 AS 商品名3, " _
& "検索コード, 摘要, MST_SYOHIN.商品分類1コード, MST_SYOBUN1.名称 AS 商品分類1, " _
& "MST_SYOHIN.商品分類2コード, MST_SYOBUN2.名称 AS 商品分類2, " _
& "MST_SYOINFO.棚番号 AS 棚番号, MST_SYOINFO.予備コード AS 予備コード, MST_SYOINFO.更新日 AS 更新日 " _
& "FROM ((MST_SYOHIN LEFT JOIN MST_SYOBUN1 ON MST_SYOHIN.商品分類1コード=MST_SYOBUN1.コード) " _
& "LEFT JOIN MST_SYOBUN2 ON MST_SYOHIN.商品分類2コード=MST_SYOBUN2.コード) " _
& "LEFT JOIN MST_SYOINFO ON MST_SYOHIN.商品コード = MST_SYOINFO.商品コード ORDER BY CDBL(MST_SYOHIN.商品コード)"

        Return sql
    End Function

    Private Sub FuncButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

        Dim btnClicked As Button = DirectCast(sender, Button)

        ' Tags with an empty Case, such as 3 or 5, do nothing.
        Select Case CInt(btnClicked.Tag)
            Case 1
                ' Holding Shift when the action fires prints as a preview instead.
                Print(My.Computer.Keyboard.ShiftKeyDown)
            Case 2
                OutPutData()
            Case 3
            Case 4
                SetCondition()
                ' F4 is aqua while a filter is active; if the dialog was cancelled or refused,
                ' MyFilter is unchanged and the colour matches it again.
                If Not String.IsNullOrEmpty(MyFilter) Then
                    Me.ButtonF4.BackColor = Color.Aqua
                Else
                    Me.ButtonF4.BackColor = SystemColors.Control
                End If
            Case 5
            Case 6
            Case 7
            Case 8
            Case 9
                ' True asks the user to confirm, showing the number of changed rows.
                DataEdit(True)
            Case 10
            Case 11
                Clear()
            Case 12
                ' Closing runs Form_FormClosing, which checks for unsaved edits.
                Me.Close()


        End Select

    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result As DialogResult
        ' Yes saves without a second prompt, Cancel keeps the form open, and No closes and drops
        ' the edits.
        If GetEditingRecords() > 0 Then
            result = MessageBoxEx.Show(Me, "変更途中のデータが見つかりました。" & vbCrLf _
                            & "変更を保存して終了しますか？", _
                             "確認", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result = DialogResult.Yes Then
                DataEdit(False)
            ElseIf result = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Keys reuse the button handler by passing the matching button, whose Tag selects the
        ' action; Enter does nothing.
        Select Case e.KeyCode
            Case Keys.Enter
            Case Keys.Escape
                Me.Close()

            Case Keys.F1
                FuncButton_Click(Me.ButtonF1, Nothing)
            Case Keys.F2
                FuncButton_Click(Me.ButtonF2, Nothing)
            Case Keys.F3
                FuncButton_Click(Me.ButtonF3, Nothing)
            Case Keys.F4
                FuncButton_Click(Me.ButtonF4, Nothing)
            Case Keys.F5
                FuncButton_Click(Me.ButtonF5, Nothing)
            Case Keys.F6
                FuncButton_Click(Me.ButtonF6, Nothing)
            Case Keys.F7
                FuncButton_Click(Me.ButtonF7, Nothing)
            Case Keys.F8
                FuncButton_Click(Me.ButtonF8, Nothing)
            Case Keys.F9
                FuncButton_Click(Me.ButtonF9, Nothing)
            Case Keys.F10
                FuncButton_Click(Me.ButtonF10, Nothing)
            Case Keys.F11
                FuncButton_Click(Me.ButtonF11, Nothing)
            Case Keys.F12
                FuncButton_Click(Me.ButtonF12, Nothing)
            Case Keys.ShiftKey
                ' The caption shows preview while Shift is held; Form_KeyUp restores it.
                ButtonF1.Text = "プレビュー(&P)"
        End Select

    End Sub

    Private Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.ShiftKey
                ButtonF1.Text = "印 刷(&P)"
        End Select
    End Sub


    Private Sub DataGridView_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles gridList.CellMouseClick
        Dim Grid As DataGridView = DirectCast(sender, DataGridView)
        ' RowIndex is -1 for a header click, so header clicks are ignored.
        If Grid.Rows.Count > 0 AndAlso e.RowIndex >= 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
            ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
                ' A left click in any column of a row moves the current cell to that row's 棚番号
                ' column.
                Grid.CurrentCell = Grid(Grid.Columns("clmTanaNo").Index, e.RowIndex)
            End If
        End If
    End Sub

    Private Sub DataGridView_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles gridList.CellBeginEdit

        ' Light yellow marks the cell under edit until DataGridView_CellEndEdit resets it.
        Me.gridList.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MessageDeleted = False

        Select Case e.ColumnIndex
            Case Me.gridList.Columns("clmTanaNo").Index
                MenuUtils.StatusToolStrip("棚番号を入力して下さい。", False, Me.ParentForm, False)
            Case Else
                MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
        End Select
    End Sub

    Private Sub DataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridList.CellEndEdit
        Try
            ' Restores the background by row parity: row 0 gives (0+1) Mod 2 = 1, so white; row 1
            ' gives 0, so the alternating colour. Any exception here is ignored.
            If (e.RowIndex + 1) Mod 2 = 1 Then
                Me.gridList.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = System.Drawing.Color.White
            Else
                Me.gridList.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = DirectCast(sender, DataGridView).AlternatingRowsDefaultCellStyle.SelectionBackColor
            End If
        Catch
        End Try
    End Sub


    Private Sub DataEdit(ByVal showMessage As Boolean)

        ' With no Modified rows, nothing is written and only a status message appears.
        Dim target As Integer = GetEditingRecords()

        If target > 0 Then
            If showMessage Then
                Dim result As Windows.Forms.DialogResult = MessageBoxEx.Show(Me.ParentForm, String.Format("{0}件変更されています。" & vbCrLf & "この変更を確定しますか？", target), "確認", _
                  MessageBoxButtons.YesNo, _
                   MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1)
                '「いいえ」が選択された時は中止
                If result = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' One timestamp is shared by every row written in this save.
            Dim edatetime As DateTime = Now

            Dim sql As String
            'DB更新
            Using oleDb As New DatabaseAccess.MsMdb(Common.SettingsMain.Setting.strConnectLink)
                oleDb.BeginTransaction()
                Dim syohin_cnt As Integer

                Dim row As DataRow
                For Each row In GridTable.Rows
                    If row.RowState = DataRowState.Modified Then
                        Dim key As String = Convert.ToString(row("商品コード", DataRowVersion.Current))
                        ''1レコード書込み
                        syohin_cnt = Convert.ToInt32(oleDb.ExecuteScalar("SELECT COUNT(*) FROM MST_SYOINFO WHERE 商品コード='" & key.Replace("'", "''") & "'"))
                        If syohin_cnt > 0 Then
                            'レコードあれば、更新
                            sql = "UPDATE MST_SYOINFO SET 棚番号=?, 更新日=? WHERE 商品コード=?"
                        Else
                            ' The ? placeholders are positional, so parameters are added in the
                            ' order 棚番号, 更新日, 商品コード, which matches both statements.
                            sql = "INSERT INTO MST_SYOINFO(棚番号, 更新日,商品コード) VALUES(?,?,?)"
                        End If

                        'oledbコマンドの全パラメータ削除
                        oleDb.Parameters.Clear()
                        'パラメータ追加
                        oleDb.Parameters.Add("@棚番号", System.Data.OleDb.OleDbType.VarChar).Value = Convert.ToString(row("棚番号", DataRowVersion.Current))
                        oleDb.Parameters.Add("@更新日", System.Data.OleDb.OleDbType.Date).Value = edatetime
                        oleDb.Parameters.Add("@商品コード", System.Data.OleDb.OleDbType.VarChar).Value = Convert.ToString(row("商品コード", DataRowVersion.Current))
                        ' A negative result shows an error and leaves before CommitTransaction is
                        ' reached.
                        If oleDb.Execute(sql) < 0 Then
                            MessageBoxEx.Show(Me.ParentForm, "登録に失敗しました。", "エラー", MessageBoxButtons.OK)
                            Exit Sub
                        End If
                    End If
                Next
                oleDb.CommitTransaction()
                ' Once committed, the written rows stop counting as edits.
                GridTable.AcceptChanges()
            End Using

            ' Reloading rebuilds GridTable from the database, so the saved 更新日 values appear.
            ShowGrid()

            MenuUtils.StatusToolStrip("登録しました", False, Me.ParentForm, False)
        Else
            MenuUtils.StatusToolStrip("変更されていません。", False, Me.ParentForm, False)
        End If
    End Sub

    ''' <summary>
    ''' 表示中の一覧を棚番号リスト(Rpt_TanaNoList)で印刷する
    ''' </summary>
    Private Sub Print(ByVal preview As Boolean)
        ' Nothing to print when the list was never loaded or the filter left no rows.
        If GridTable Is Nothing OrElse GridTable.Rows.Count = 0 Then
            MenuUtils.StatusToolStrip("印刷するデータがありません。", False, Me.ParentForm, False)
            Exit Sub
        End If
        ' Prints the rows currently in GridTable, i.e. the filtered list, as a preview or to the
        ' printer.
        Dim rp As New Report.RptPrint(Report.RptPrint.PrintInfo.TanaNoList, preview)
        rp.DataTableSource = GridTable
        rp.Print()
    End Sub

    Public Sub OutPutData()

        ''''確認メッセージ
        If GetEditingRecords() > 0 Then
            ' The question is asked only when edits are pending; No cancels the export.
            If MessageBoxEx.Show(Me.ParentForm, "変更が保存されていないデータがありますが、" & vbCrLf _
                                      & "ファイルは以前の値で出力されます。" & vbCrLf _
                                      & vbCrLf & "出力を行いますか？", "確認", MessageBoxButtons.YesNo, _
                                          MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) _
                 = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If


        ''''エクスポート
        Try
            Using sfd As New SaveFileDialog
                sfd.FileName = "棚番号表"
                sfd.InitialDirectory = Common.SettingsMain.Setting.OutPutFolder
                sfd.Filter =
                    "カンマ区切り(*.csv)|*.csv|TAB区切り(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
                sfd.Title = "保存先とファイル名を指定してください"
                sfd.RestoreDirectory = True
                'ダイアログを表示する
                If sfd.ShowDialog() = DialogResult.OK Then
                    Using excelWord As New ToText
                        excelWord.ExportFilePath = sfd.FileName

                        ' FilterIndex starts at 1: 2 is the .txt entry and gets tabs, while the
                        ' .csv and all-files entries get commas.
                        If sfd.FilterIndex = 2 Then
                            excelWord.Delimiter = ToText.DelimiterType.TAB
                        Else
                            excelWord.Delimiter = ToText.DelimiterType.Comma
                        End If

                        ' Removing columns from a copy keeps the two classification code columns
                        ' in the grid while leaving them out of the file.
                        Dim ExportTable As DataTable = Me.GridTable.Copy
                        ExportTable.Columns.Remove("商品分類1コード")
                        ExportTable.Columns.Remove("商品分類2コード")

                        ' The saved-file status appears only when Put reports success.
                        If excelWord.Put(ExportTable) Then
                            'テキスト出力成功
                            MenuUtils.StatusToolStrip(String.Format("[{0}]を保存しました。", sfd.FileName), False, Me.ParentForm, False)
                        End If
                    End Using
                End If
            End Using
        Catch ex As Exception
            ' Any exception from the dialog or the export is shown as a message instead of
            ' propagating.
            MessageBoxEx.Show(Me.ParentForm, ex.Message, "エラーが発生しました。", _
                              MessageBoxButtons.OK, _
                               MessageBoxIcon.Hand, _
                                MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub SetCondition()
        ''''確認メッセージ
        If Me.GetEditingRecords > 0 Then
            If MessageBoxEx.Show(Me, "変更途中のデータが見つかりました。" & vbCrLf _
                                     & "条件を指定した場合、現在変更中の値は元に戻ります。" & vbCrLf _
                                      & vbCrLf & "条件指定を行いますか？", "確認", MessageBoxButtons.YesNo, _
                                          MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' Modal; control returns only after the condition form closes.
        Me.FilterConditionForm.ShowDialog(Me)

        ' A confirmed condition replaces the filter and reloads from the database, which drops
        ' unsaved edits as the prompt warned; a cancel changes nothing.
        If Me.FilterConditionForm.IsCanceled = False Then
            Me.MyFilter = FilterConditionForm.GetCondition()
            ShowGrid()
        End If
    End Sub


    ''' <summary>
    ''' Counts rows the user changed since the last AcceptChanges in ShowGrid or DataEdit; 0 means
    ''' nothing is pending.
    ''' </summary>
    Public Function GetEditingRecords() As Integer
        Dim cnt As Integer
        Dim row As DataRow
        For Each row In GridTable.Rows
            If row.RowState = DataRowState.Modified Then
                cnt += 1
            End If
        Next
        Return cnt
    End Function

End Class
