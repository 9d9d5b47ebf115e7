' Lets the user edit, delete and filter the rows of five tab grids of handheld data, and edit the
' 単価 cells of gridItaku in place. The selected tab index picks the grid, the edit dialog's type,
' the Ht* class and the table, because HtDataType values equal the tab indexes. DataEdit copies a
' row into frmHandyDataEdit and writes the confirmed values back through that type's Edit, then
' reloads and resizes the grid. For gridItaku, CellValidating stores PreviousValue and CellEndEdit
' compares against it before issuing an UPDATE. CellEnter records colNo for the KeyPress digit
' filter, which EditingControlShowing attaches and CellEndEdit detaches.
Imports Common
Imports DATAGRID.Plugin.Win
Imports LorroVia.MenuUtils

Partial Public Class frmHandyData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 行のダブルクリック時又はF5キー設定時、データ修正処理を行う
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <remarks></remarks>
    Private Sub DataEdit(ByVal rowIndex As Integer)
        ' Any exception in the steps below is caught, including a failed conversion of a row value
        ' or a failed write, and ends in an error box with no further action.
        Try

            ' A header double-click reports row -1, so negative indexes are ignored.
            If rowIndex < 0 Then Return

            Dim gView As DataGridView = Nothing

            Dim htType As HtDataType = CType(tabControl1.SelectedIndex, HtDataType)
            Select Case htType
                Case HtDataType.Uriage
                    gView = gridUri
                Case HtDataType.Shiire
                    gView = gridShi
                Case HtDataType.Furikae
                    gView = gridFuri
                Case HtDataType.Tana
                    gView = gridTana
                Case HtDataType.Itaku
                    gView = gridItaku
            End Select

            ' TryCast gives Nothing for a row that is not bound to a DataRowView, and the first
            ' drv(...) access then throws into the Catch.
            Dim drv As DataRowView = TryCast(gView.Rows(rowIndex).DataBoundItem, DataRowView)

            Using frm As New frmHandyDataEdit
                ' The dialog's two code fields mean different things by type. For Uriage and
                ' Shiire they hold the 倉庫コード and the partner code. For Furikae and Itaku, 入庫倉庫コード
                ' goes into KoumokuCode1 and 出庫倉庫コード into KoumokuCode2. Tana fills only
                ' KoumokuCode1, and only Uriage, Shiire and Itaku pass a Tanka.
                Select Case htType
                    Case HtDataType.Uriage
                        frm.HtDataType = frmHandyDataEdit.DenSyu.Uri
                        frm.KoumokuCode1 = Convert.ToString(drv("倉庫コード"))
                        frm.KoumokuCode2 = Convert.ToString(drv("得意先コード"))
                        frm.Tanka = CommonUtil.Nz(drv("単価"), Nothing)
                    Case HtDataType.Shiire
                        frm.HtDataType = frmHandyDataEdit.DenSyu.Shiire
                        frm.KoumokuCode1 = Convert.ToString(drv("倉庫コード"))
                        frm.KoumokuCode2 = Convert.ToString(drv("仕入先コード"))
                        frm.Tanka = CommonUtil.Nz(drv("単価"), Nothing)
                    Case HtDataType.Furikae
                        frm.HtDataType = frmHandyDataEdit.DenSyu.Furikae
                        frm.KoumokuCode1 = Convert.ToString(drv("入庫倉庫コード"))
                        frm.KoumokuCode2 = Convert.ToString(drv("出庫倉庫コード"))
                    Case HtDataType.Tana
                        frm.HtDataType = frmHandyDataEdit.DenSyu.Tana
                        frm.KoumokuCode1 = Convert.ToString(drv("倉庫コード"))
                    Case HtDataType.Itaku
                        frm.HtDataType = frmHandyDataEdit.DenSyu.Itaku
                        frm.KoumokuCode1 = Convert.ToString(drv("入庫倉庫コード"))
                        frm.KoumokuCode2 = Convert.ToString(drv("出庫倉庫コード"))
                        frm.Tanka = CommonUtil.Nz(drv("単価"), Nothing)
                End Select

                ' These four fields are common to every type. A DBNull in 日付 or 数量 makes Convert
                ' throw, which ends in the Catch before any dialog opens.
                frm.DenDate = Convert.ToDateTime(drv("日付"))
                frm.TantoCode = Convert.ToString(drv("担当者コード"))
                frm.SyoCode = Convert.ToString(drv("使用コード"))
                frm.Suryo = Convert.ToInt32(drv("数量"))

                ' The dialog is modal with this form as owner, so everything below runs only after
                ' it closes. The Using block keeps its values readable until End Using.
                frm.ShowDialog(Me)

                ' Only OK writes anything, so a cancelled dialog leaves both the table and the
                ' grid unchanged.
                If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                    Dim sql As String = ""
                    ' flg stays False unless an Edit call returns True, so an unmatched tab index
                    ' reports a failure.
                    Dim flg As Boolean = False


                    Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
                        db.Parameters.Clear()
                        Dim inputDate As Date
                        Select Case htType
                            Case HtDataType.Uriage
                                ' Each Ht* object is built with TableType.Table and takes the
                                ' edited values from the dialog. InputDate and TerminalNo come
                                ' from the original row because the dialog does not carry them.
                                ' Edit receives the row's ID and returns success.
                                Using ht As New HtUriage(HtUriage.TableType.Table)
                                    With ht
                                        ' If 入力日付 does not parse as a date, InputDate gets
                                        ' Nothing, which for a Date is Date.MinValue.
                                        .InputDate = If(Date.TryParse(drv("入力日付").ToString, inputDate), inputDate, Nothing)
                                        .TerminalNo = Convert.ToString(drv("端末ID"))
                                        .DenDate = frm.DenDate
                                        .TantoCode = frm.TantoCode
                                        .SoukoCode = frm.KoumokuCode1
                                        .TokuiCode = frm.KoumokuCode2
                                        .SyohinCode = frm.SyoCode
                                        .Suryo = frm.Suryo
                                        .Tanka = frm.Tanka
                                        flg = .Edit(Convert.ToInt32(drv("ID")))
                                    End With
                                End Using
                            Case HtDataType.Shiire
                                Using ht As New HtShiire(HtShiire.TableType.Table)
                                    With ht
                                        .InputDate = If(Date.TryParse(drv("入力日付").ToString, inputDate), inputDate, Nothing)
                                        .TerminalNo = Convert.ToString(drv("端末ID"))
                                        .DenDate = frm.DenDate
                                        .TantoCode = frm.TantoCode
                                        .SoukoCode = frm.KoumokuCode1
                                        .ShiireCode = frm.KoumokuCode2
                                        .SyohinCode = frm.SyoCode
                                        .Suryo = frm.Suryo
                                        .Tanka = frm.Tanka
                                        flg = .Edit(Convert.ToInt32(drv("ID")))
                                    End With
                                End Using

                            Case HtDataType.Furikae
                                Using ht As New HtFurikae(HtFurikae.TableType.Table)
                                    With ht
                                        .InputDate = If(Date.TryParse(drv("入力日付").ToString, inputDate), inputDate, Nothing)
                                        .TerminalNo = Convert.ToString(drv("端末ID"))
                                        .DenDate = frm.DenDate
                                        .TantoCode = frm.TantoCode
                                        .SyohinCode = frm.SyoCode
                                        .SyuSoukoCode = frm.KoumokuCode2
                                        .NyuSoukoCode = frm.KoumokuCode1
                                        .Suryo = frm.Suryo
                                        flg = .Edit(Convert.ToInt32(drv("ID")))
                                    End With
                                End Using
                            Case HtDataType.Tana

                                Using ht As New HtTana(HtTana.TableType.Table)
                                    With ht
                                        .InputDate = If(Date.TryParse(drv("入力日付").ToString, inputDate), inputDate, Nothing)
                                        .TerminalNo = Convert.ToString(drv("端末ID"))
                                        .DenDate = frm.DenDate
                                        .TantoCode = frm.TantoCode
                                        .SoukoCode = frm.KoumokuCode1
                                        .SyohinCode = frm.SyoCode
                                        .Suryo = frm.Suryo
                                        flg = .Edit(Convert.ToInt32(drv("ID")))
                                    End With
                                End Using

                            ' Itaku maps the warehouses like Furikae and also writes the edited
                            ' Tanka.
                            Case HtDataType.Itaku

                                Using ht As New HtItaku(HtItaku.TableType.Table)
                                    With ht
                                        .InputDate = If(Date.TryParse(drv("入力日付").ToString, inputDate), inputDate, Nothing)
                                        .TerminalNo = Convert.ToString(drv("端末ID"))
                                        .DenDate = frm.DenDate
                                        .TantoCode = frm.TantoCode
                                        .SyohinCode = frm.SyoCode
                                        .SyuSoukoCode = frm.KoumokuCode2
                                        .NyuSoukoCode = frm.KoumokuCode1
                                        .Suryo = frm.Suryo
                                        .Tanka = frm.Tanka
                                        flg = .Edit(Convert.ToInt32(drv("ID")))
                                    End With
                                End Using
                        End Select

                    End Using
                    ' The result goes to the ParentForm status strip rather than to a message box.
                    If flg Then
                        StatusToolStrip("データを更新しました。", False, ParentForm)
                    Else
                        StatusToolStrip("データ更新に失敗しました。", False, ParentForm)
                    End If

                    ' The grid is reloaded for the same type whether or not the edit succeeded,
                    ' and its columns are then re-fitted to the new data.
                    SetDatatable(htType)
                    GridColumnsSizeResize(htType)
                End If
            End Using
        Catch ex As Exception
            ' Shown with this form as owner. Cancelling or a failed dialog never reaches this box,
            ' only exceptions do.
            MessageBoxEx.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    ''' <summary>
    ''' グリッドの選択すべての行の選択又は選択を解除する
    ''' </summary>
    ''' <param name="flg"></param>
    ''' <remarks></remarks>
    Private Sub SelectGridRows(ByVal flg As Boolean)
        Dim i As Integer
        ' Loops over every grid in dgv, not just the visible tab. True selects all of each grid
        ' and False clears each grid's selection.
        For i = 0 To dgv.Length - 1
            If flg Then
                dgv(i).SelectAll()
            Else
                dgv(i).ClearSelection()
            End If
        Next
    End Sub

    ''' <summary>
    ''' タブ押下時、グリッド関連の処理を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabControl1.SelectedIndexChanged

        ' Initialize runs first on every tab change, before the per-tab labels and buttons are
        ' set.
        Initialize()
        ' SelectedIndex is an Integer compared directly with the enum values. The partner panel is
        ' shown only for Uriage and Shiire, with a label matching the partner kind. ButtonF5 gets
        ' a caption only on the Itaku tab and is blanked on the others.
        Select Case tabControl1.SelectedIndex
            Case HtDataType.Uriage
                lblTorihiki.Text = "得意先名"
                pnlTorihiki.Visible = True
                ButtonF5.Text = ""
                GridColumnsSizeResize(HtDataType.Uriage)
            Case HtDataType.Shiire
                lblTorihiki.Text = "仕入先名"
                pnlTorihiki.Visible = True
                ButtonF5.Text = ""
                GridColumnsSizeResize(HtDataType.Shiire)
            Case HtDataType.Furikae
                pnlTorihiki.Visible = False
                ButtonF5.Text = ""
                GridColumnsSizeResize(HtDataType.Furikae)
            Case HtDataType.Tana
                pnlTorihiki.Visible = False
                ButtonF5.Text = ""
                GridColumnsSizeResize(HtDataType.Tana)
            Case HtDataType.Itaku
                pnlTorihiki.Visible = False
                ButtonF5.Text = "委託伝票作成(&M)"
                GridColumnsSizeResize(HtDataType.Itaku)
        End Select


    End Sub

    ''' <summary>
    ''' グリッドのカラム幅を調整する
    ''' </summary>
    ''' <param name="index"></param>
    ''' <remarks></remarks>
    Private Sub GridColumnsSizeResize(ByVal index As HtDataType)
        ' DisplayedCells sizes columns only to the rows currently on screen, so rows scrolled into
        ' view later can be wider than the fitted width.
        Select Case index
            Case HtDataType.Uriage
                gridUri.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
            Case HtDataType.Shiire
                gridShi.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
            Case HtDataType.Furikae
                gridFuri.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
            Case HtDataType.Tana
                gridTana.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
            Case HtDataType.Itaku
                gridItaku.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        End Select
    End Sub

    ''' <summary>
    ''' 選択された行のデータを削除する。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SelectLineDelete()
        Dim grid As DataGridView = Nothing
        Select Case tabControl1.SelectedIndex
            Case HtDataType.Uriage
                grid = gridUri
            Case HtDataType.Shiire
                grid = gridShi
            Case HtDataType.Furikae
                grid = gridFuri
            Case HtDataType.Tana
                grid = gridTana
            Case HtDataType.Itaku
                grid = gridItaku
        End Select


        ' The count is taken before the confirmation, and the same number appears in the prompt
        ' and in the status message.
        Dim selectCount As Integer = grid.SelectedRows.Count
        Dim drv As DataRow = Nothing
        Dim delIdList As New List(Of Long)

        Try
            If selectCount > 0 Then
                ' The default button is No (Button2), so pressing Enter on the prompt does not
                ' delete.
                If MessageBoxEx.Show(Me, "選択された[" & selectCount & "]件を削除します。" & vbCrLf & "よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ' Each bound row is first marked Deleted in its DataTable. Its ID is then read
                    ' through DataRowVersion.Original, because a deleted row's current version can
                    ' no longer be read.
                    For Each dgVRow As DataGridViewRow In grid.SelectedRows
                        Dim drv1 As DataRowView = TryCast(dgVRow.DataBoundItem, DataRowView)
                        If drv1 IsNot Nothing Then
                            drv = drv1.Row
                            drv.Delete()
                            delIdList.Add(Convert.ToInt64(drv("ID", DataRowVersion.Original)))
                        End If
                    Next
                    Dim deleteSql As String = ""
                    Dim delIds As String = ""
                    ' Joins the IDs with commas and closes the list after the last one. For IDs 3,
                    ' 7 and 9 this gives "3,7,9);", so the statement becomes "... WHERE ID IN
                    ' (3,7,9);". The IDs come from Int64 values, so only digits enter the SQL.
                    For i As Integer = 0 To delIdList.Count - 1
                        If i = delIdList.Count - 1 Then
                            delIds &= delIdList(i) & ");"
                        Else
                            delIds &= delIdList(i) & ","
                        End If
                    Next

                    Select Case tabControl1.SelectedIndex
                        Case HtDataType.Uriage
                            deleteSql = "DELETE FROM t_HtUri WHERE ID IN (" & delIds
                        Case HtDataType.Shiire
                            deleteSql = "DELETE FROM t_HtShi WHERE ID IN (" & delIds
                        Case HtDataType.Furikae
                            deleteSql = "DELETE FROM t_HtFuri WHERE ID IN (" & delIds
                        Case HtDataType.Tana
                            deleteSql = "DELETE FROM t_HtTana WHERE ID IN (" & delIds
                        Case HtDataType.Itaku
                            deleteSql = "DELETE FROM t_HtItaku WHERE ID IN (" & delIds
                    End Select

                    ' A result of zero or more counts as success and the change is accepted.
                    ' Otherwise the change is rejected and the exception's message ends in the
                    ' Catch below.
                    If CommonUtil.ExecuteSQL(deleteSql, SettingsMain.Setting.strConnectLink) >= 0 Then
                        drv.AcceptChanges()
                    Else
                        drv.RejectChanges()
                        Throw New Exception("削除に失敗しました。")
                    End If


                    ' The selection is cleared so the deleted rows no longer count as selected.
                    grid.ClearSelection()
                    StatusToolStrip(selectCount & "件削除しました", False, ParentForm, True)

                End If
            End If

        Catch ex As Exception
            MessageBoxEx.Show(ParentForm, ex.Message, "エラーが発生しました。", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' 得意先コードのダブルクリックイベント時、マスター入力画面で得意先コードの検索を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTorihikiCode_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTorihikiCode.DoubleClick
        Try
            ' Only Uriage opens the customer lookup and only Shiire opens the supplier lookup. The
            ' other tabs do nothing here, and their partner panel is hidden anyway.
            Select Case tabControl1.SelectedIndex
                Case HtDataType.Uriage
                    FindTokuiCode()
                Case HtDataType.Shiire
                    FindShiireCode()
                Case HtDataType.Furikae

                Case HtDataType.Tana
            End Select

        Catch ex As Exception
            MessageBoxEx.Show(ParentForm, ex.Message, _
                            "エラー", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' 得意先の選択画面を表示、選択された得意先をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FindTokuiCode()
        ' The LEFT JOIN keeps customers that have no matching category row, so they still appear
        ' with an empty category. The customer コード is exposed as 使用コード and the list is ordered by
        ' it.
        Dim sql As String = _
            "SELECT MST_TOKUI.コード AS 使用コード, MST_TOKUI.得意先コード," & _
            "MST_TOKUI.検索コード, MST_TOKUIBUN1.名称 AS 得意先分類1, " & _
            "MST_TOKUI.名称1, MST_TOKUI.名称2, MST_TOKUI.住所1, MST_TOKUI.住所2, MST_TOKUI.電話番号 " & _
            "FROM MST_TOKUI LEFT JOIN MST_TOKUIBUN1 ON MST_TOKUI.得意先分類1コード = MST_TOKUIBUN1.コード " & _
            "ORDER BY MST_TOKUI.コード;"

        ' The selection form is modal, and SelectKoumoku is read after it closes.
        Using sel As New frmSelect(sql)
            sel.SelectMst = frmSelect.SelectMaster.Tokui
            sel.ShowDialog(Me)
            Dim cd As String = sel.SelectKoumoku

            ' A null or empty result is treated as no selection, which leaves the code box and the
            ' name label as they were.
            If Not String.IsNullOrEmpty(cd) Then
                txtTorihikiCode.Text = cd
                Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
                    ' Single quotes are doubled, so a code containing an apostrophe stays inside
                    ' the SQL string literal while looking up 名称1.
                    lblTorihikiNm.Text = Convert.ToString(db.ExecuteScalar("SELECT 名称1 FROM MST_TOKUI WHERE コード ='" & cd.Replace("'", "''") & "'"))
                End Using

            End If
        End Using
    End Sub

    ''' <summary>
    ''' 仕入先の選択画面を表示、選択された仕入先をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FindShiireCode()
        ' Same shape as FindTokuiCode, but against MST_SHIIRE and its category table
        ' MST_SHIIREBUN1.
        Dim sql As String = _
            "SELECT MST_SHIIRE.コード AS 使用コード, MST_SHIIRE.仕入先コード," & _
            "MST_SHIIRE.検索コード, MST_SHIIREBUN1.名称 AS 仕入先分類1, " & _
            "MST_SHIIRE.名称1, MST_SHIIRE.名称2, MST_SHIIRE.住所1, MST_SHIIRE.住所2, MST_SHIIRE.電話番号 " & _
            "FROM MST_SHIIRE LEFT JOIN MST_SHIIREBUN1 ON MST_SHIIRE.仕入先分類1コード = MST_SHIIREBUN1.コード " & _
            "ORDER BY MST_SHIIRE.コード;"

        Using sel As New frmSelect(sql)
            sel.SelectMst = frmSelect.SelectMaster.Shiire
            sel.ShowDialog(Me)
            Dim cd As String = sel.SelectKoumoku

            If Not String.IsNullOrEmpty(cd) Then
                txtTorihikiCode.Text = cd
                Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
                    lblTorihikiNm.Text = Convert.ToString(db.ExecuteScalar("SELECT 名称1 FROM MST_SHIIRE WHERE コード ='" & cd.Replace("'", "''") & "'"))
                End Using

            End If
        End Using
    End Sub

    ''' <summary>
    ''' 担当者コードエンターキー押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbTanto_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTanto.KeyDown
        ' Enter in the 担当者 filter re-runs Setdataview for the current tab, cast from the tab
        ' index.
        If e.KeyCode = Keys.Enter Then
            Setdataview(CType(tabControl1.SelectedIndex, HtDataType))
        End If
    End Sub

    ''' <summary>
    ''' 取引先コードエンターキー押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTorihikiCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTorihikiCode.KeyDown
        ' Enter in the partner code box triggers the same refresh as cmbTanto_KeyDown.
        If e.KeyCode = Keys.Enter Then
            Setdataview(CType(tabControl1.SelectedIndex, HtDataType))
        End If
    End Sub

    ''' <summary>
    ''' 日付エンターキー押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mtxtDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtxtDate.KeyDown
        ' Enter in the date box triggers the same refresh, so all three filter inputs behave
        ' alike.
        If e.KeyCode = Keys.Enter Then
            Setdataview(CType(tabControl1.SelectedIndex, HtDataType))
        End If
    End Sub

    ''' <summary>
    ''' セルの編集を開始する 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>背景色を変える</remarks>
    Private Sub DataGridView_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles gridItaku.CellBeginEdit
        ' Marks the cell being edited with GridSelectColor, which CellEndEdit later resets to
        ' White. A hint appears in the status strip only for the clmItakuTank column, and the
        ' strip is cleared for any other column.
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If grid Is gridItaku Then
            grid(e.ColumnIndex, e.RowIndex).Style.BackColor = GridSelectColor
            Select Case e.ColumnIndex
                ' VB allows a non-constant Case expression, so the column index is looked up by
                ' name each time.
                Case grid.Columns("clmItakuTank").Index
                    StatusToolStrip("単価を入力して下さい。", False, ParentForm, False)
                Case Else
                    StatusToolStrip("", False, ParentForm, False)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' データビューのセルがクリックされたときのイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridItaku.CellClick
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If grid Is gridItaku Then
            ' Clicking any body cell outside the price column moves the current cell to
            ' clmItakuTank in the same row. For example, a click on column 2 of row 5 lands on
            ' (clmItakuTank, 5). Header clicks (row -1) are left alone.
            If e.RowIndex > -1 AndAlso e.ColumnIndex <> grid.Columns("clmItakuTank").Index Then
                grid.CurrentCell = grid.Rows(e.RowIndex).Cells(grid.Columns("clmItakuTank").Index)
            End If
        End If
    End Sub

    ''' <summary>
    ''' セルの編集を終了する 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridItaku.CellEndEdit
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If grid Is gridItaku Then
            Try
                grid(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
                ' PreviousValue was captured in CellValidating, which fires before this event. An
                ' unchanged price therefore causes no database write.
                Dim currentValue As Decimal = Convert.ToDecimal(CommonUtil.Nz(grid(e.ColumnIndex, e.RowIndex).Value, Nothing))
                If PreviousValue <> currentValue Then
                    Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
                        ' For a value of 1200 and an ID of 15, this builds "UPDATE t_HtItaku SET
                        ' 単価=1200 WHERE ID=15". The ID is read from the hidden-named clmItakuId
                        ' cell of the same row.
                        Dim sql = "UPDATE t_HtItaku SET 単価=" & currentValue _
                                    & " WHERE ID=" & Convert.ToInt32(CommonUtil.Nz(grid(grid.Columns("clmItakuId").Index, e.RowIndex).Value, Nothing))
                        ' A negative result from Execute is treated as failure, and db.myError
                        ' becomes the message shown by the Catch.
                        If db.Execute(sql) < 0 Then
                            Throw New Exception(db.myError)
                        End If
                    End Using
                End If

            Catch ex As Exception
                MessageBoxEx.Show(Me.ParentForm, ex.Message, "エラー")
            End Try
            ' Detaches the KeyPress filter that EditingControlShowing attached, so the handler
            ' does not pile up on the reused editing control. It runs after End Try, so it
            ' detaches even when the update failed.
            RemoveHandler TextEditCtrl.KeyPress, AddressOf TextEditCtrl_KeyPress
        End If
    End Sub

    ''' <summary>
    ''' セルに移動した時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridItaku.CellEnter
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If grid Is gridItaku Then
            ' colNo is what TextEditCtrl_KeyPress uses to decide whether to filter keys.
            colNo = e.ColumnIndex
            rowNo = e.RowIndex
            Select Case colNo
                Case grid.Columns("clmItakuTank").Index
                    ' Disabling the IME on the price column keeps typed input as plain characters
                    ' that the digit filter can check.
                    grid.ImeMode = Windows.Forms.ImeMode.Disable
            End Select
        End If
    End Sub

    ''' <summary>
    ''' セル検証時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridItaku.CellValidating
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        If grid Is gridItaku Then
            If grid.Columns(e.ColumnIndex).Name = "clmItakuTank" Then
                ' Inside CellValidating the cell's Value still holds the committed old value, and
                ' the new text is only in e.FormattedValue. This therefore stores the price from
                ' before the edit.
                PreviousValue = Convert.ToDecimal(CommonUtil.Nz(grid(grid.Columns("clmItakuTank").Index, e.RowIndex).Value, Nothing))
            End If

        End If
    End Sub

    Private Sub DataGridView_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
        If Not e.Exception Is Nothing Then
            ' The message shows the column index, the row index and the exception text, for
            ' example "(3, 1)" for column 3 of row 1, with a blank line before the description.
            MessageBoxEx.Show(Me.ParentForm, [String].Format("({0}, {1}) のセルでエラーが発生しました。" & vbCr & vbLf & vbCr & vbLf & "説明: {2}", e.ColumnIndex, e.RowIndex, e.Exception.Message), "エラーが発生しました", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            e.Cancel = False
        End If
    End Sub

    'クリックされたセルのキーイベントハンドと
    Private Sub DataGridView_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridItaku.EditingControlShowing
        ' Only text box editors get the filter. The control is kept in TextEditCtrl so CellEndEdit
        ' can detach the same handler.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            TextEditCtrl = TryCast(e.Control, DataGridViewTextBoxEditingControl)
            AddHandler TextEditCtrl.KeyPress, AddressOf TextEditCtrl_KeyPress
        End If
    End Sub


    Private Sub TextEditCtrl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The filter applies only while colNo is the price column. Only digits and Backspace pass,
        ' and every other key is marked Handled. As a result '.', '-' and ',' cannot be typed, so
        ' keyboard input gives whole, non-negative prices.
        Select Case colNo
            Case gridItaku.Columns("clmItakuTank").Index
                Select Case e.KeyChar
                    Case "0"c To "9"c, ControlChars.Back
                        ' Exit Select leaves the key unhandled, so the editor accepts it.
                        Exit Select
                    Case Else
                        e.Handled = True
                        Exit Select
                End Select
        End Select
    End Sub

    Private Sub DataGridView_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs)
        ' Clears only the Focus flag from PaintParts, so the dotted focus rectangle is not drawn
        ' while the rest of the row paints normally.
        e.PaintParts = e.PaintParts And Not DataGridViewPaintParts.Focus
    End Sub

    ''' <summary>
    ''' These values equal the tab indexes of tabControl1. Several handlers cast SelectedIndex to
    ''' this enum or compare SelectedIndex with its values.
    ''' </summary>
    Public Enum HtDataType As Integer
        Uriage = 0
        Shiire = 1
        Furikae = 2
        Tana = 3
        Itaku = 4
    End Enum

    ''' <summary>
    ''' All three fields are Strings, so any date held here is text rather than a Date.
    ''' </summary>
    Private Structure StructCondition
        Public DenDate As String
        Public TantoCode As String
        Public TorihikiCode As String
    End Structure

End Class
