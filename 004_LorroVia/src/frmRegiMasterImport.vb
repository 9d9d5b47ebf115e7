' Lets the user preview master data read from one or more files, remove unwanted rows, and
' register the rest into a database. When the form is shown, each path in FileList is converted
' through ConvertToDataTable and merged into one table bound to GridMaster. Which branch runs
' depends on Master, so the caller must set both properties before the form is shown. Delete marks
' selected bound rows as deleted in that table, and Import reads the same table back from
' GridMaster.DataSource, counts which rows would be added or updated, asks for confirmation and
' writes them. A successful import closes the form with DialogResult OK, and Cancel closes it with
' Cancel.
Option Strict On
Option Explicit On
Imports System.Windows.Forms
Imports Common.CommonValue

Public Class frmRegiMasterImport

    ''' <summary>取込対象マスタータイプ</summary>
    Public Property Master() As MasterType

    ''' <summary>
    ''' Paths of the files to convert. They are read only in Form_Shown, where each entry is loaded
    ''' in list order into the same merged table.
    ''' </summary>
    Public Property FileList() As List(Of String)

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' One converter instance is reused for every file, so when a conversion throws, the catch
        ' blocks can read ErrorField and ErrorLine for the file that failed.
        Dim ctd As New ConvertToDataTable
        Try
            Select Case Me.Master
                Case MasterType.Nounyu
                    Dim dt As New DataTable
                    For Each Item As String In FileList
                        ctd.FilePath = Item
                        ctd.IsHeaderTitle = True
                        Dim tempDt As DataTable = ctd.Get()
                        ' Keying each file's table on 納入先コード lets Merge match rows by that code,
                        ' so a code repeated across files ends up as one row carrying the later
                        ' file's values.
                        tempDt.PrimaryKey = New DataColumn() {tempDt.Columns("納入先コード")}
                        dt.Merge(tempDt)
                    Next

                    If Not dt Is Nothing Then
                        Me.GridMaster.DataSource = dt
                        GridMaster.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
                    End If
                Case MasterType.YobiCodeAndTanaNo
                    Dim dt As New DataTable
                    For Each Item As String In FileList
                        ctd.FilePath = Item
                        ctd.IsHeaderTitle = True
                        Dim tempDt As DataTable = ctd.Get()
                        ' Unlike the Nounyu branch, no primary key is assigned before merging.
                        dt.Merge(tempDt)
                    Next

                    If Not dt Is Nothing Then
                        Dim view As DataView = dt.DefaultView
                        view.Sort = "商品コード"
                        ' ToTable copies the sorted view into a new DataTable, which keeps the
                        ' grid source a DataTable as ImportButtonClick requires.
                        Me.GridMaster.DataSource = view.ToTable
                        GridMaster.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
                    End If

            End Select
        Catch ex As Common.CsvConvertExceptiorn
            ' Both import and delete are disabled after a failed conversion, so Cancel is the only
            ' way out and nothing from the failed load can be registered.
            btnDelete.Enabled = False
            btnImport.Enabled = False
            Dim errMsg As String = String.Empty
            ' Collects the converter's error field entries, one per line, beneath the failing line
            ' number in the message.
            For Each item As String In ctd.ErrorField
                errMsg &= item & vbCrLf
            Next
            MessageBoxEx.Show(Me, "エラーが発生しました。" & vbCrLf & _
                                  "エラー行数:" & ctd.ErrorLine & vbCrLf & _
                                  "---------------------------------" & vbCrLf & _
                                  errMsg, "変換エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            btnDelete.Enabled = False
            btnImport.Enabled = False
            MessageBoxEx.Show(Me, "テキスト変換中にエラーが発生しました。" & vbCrLf & _
                                  "詳細は以下の通りです。" & vbCrLf & _
                                  "---------------------------------" & vbCrLf & _
                                   ex.Message, "変換エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub DeleteButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim delCnt As Integer = Me.GridMaster.SelectedRows.Count
        Dim delList As New List(Of Integer)
        ' With no rows selected, no prompt is shown and nothing changes.
        If delCnt > 0 Then
            ' The default button is Button2 (No), so pressing Enter cancels the deletion.
            If MessageBoxEx.Show(Me, "選択された[" & delCnt & "]件を削除します。" & vbCrLf & _
                              "よろしいですか？", "確認", MessageBoxButtons.YesNo, _
                              MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Cursor = Cursors.WaitCursor
                For Each row As DataGridViewRow In GridMaster.SelectedRows
                    Dim dv As DataRowView = TryCast(row.DataBoundItem, DataRowView)
                    If Not dv Is Nothing Then
                        Dim dr As DataRow = dv.Row
                        ' Deleting through the bound DataRowView's row changes the table that
                        ' ImportButtonClick later reads from GridMaster.DataSource.
                        dr.Delete()
                    End If
                Next
                Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Sub ImportButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        If Not GridMaster.DataSource Is Nothing Then
            ' Both branches of Form_Shown bind a DataTable, so this check passes for either; any
            ' other kind of source makes Import do nothing.
            If TypeOf (GridMaster.DataSource) Is DataTable Then
                Dim dt As DataTable = DirectCast(GridMaster.DataSource, DataTable)
                Dim dtMaster As DataTable = Nothing
                Dim iAddCnt As Integer = 0
                Dim iUpdateCnt As Integer = 0
                If dt.Rows.Count > 0 Then
                    If Me.Master = MasterType.Nounyu Then
                        dt.TableName = "Nounyu"
                        Using HbDB As New LorroVia.HbOdds
                            HbDB.Connect(False)
                            HbDB.ProgressBaseForm = Me
                            For Each dr As DataRow In dt.Rows
                                ' Each row is checked against the database by its code, converted
                                ' to Int32, only to count adds and updates. For example, 3 rows of
                                ' which 2 codes already exist give 追加:[1] and 変更:[2]. A code that
                                ' cannot be converted throws here.
                                Dim flg As Boolean = HbDB.ExistNounyuData(Convert.ToInt32(dr("納入先コード")))
                                If flg Then
                                    iUpdateCnt += 1
                                Else
                                    iAddCnt += 1
                                End If
                            Next
                            If dt.Rows.Count > 0 Then
                                If MessageBoxEx.Show(Me, "追加:[" & iAddCnt & "] 件" & vbCrLf & _
                                                         "変更:[" & iUpdateCnt & "] 件" & vbCrLf & _
                                                         vbCrLf & _
                                                         "登録を行いますか？", "確認", MessageBoxButtons.YesNo, _
                                              MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                    ' The whole table is handed to RegistMasterNounyu in a single
                                    ' call, and its Boolean result decides which message is shown
                                    ' and whether the form closes.
                                    If HbDB.RegistMasterNounyu(dt) Then
                                        MessageBoxEx.Show(Me, "登録しました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                        Me.DialogResult = Windows.Forms.DialogResult.OK
                                        Me.Close()
                                    Else
                                        MessageBoxEx.Show(Me, "登録に失敗しました。", "", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                    End If
                                End If
                            End If
                        End Using
                    ElseIf Me.Master = MasterType.YobiCodeAndTanaNo Then
                        dt.TableName = "YobiAndTanaNo"
                        Using db As New DatabaseAccess.MsMdb(Common.SettingsMain.Setting.strConnectLink)
                            ' All existing 商品コード values are loaded once, so the per-row checks
                            ' below run in memory rather than querying the database for each row.
                            dtMaster = db.GetDataTable("SELECT 商品コード FROM MST_SYOINFO", "")
                            dtMaster.DefaultView.Sort = "商品コード"
                        End Using
                        For Each dr As DataRow In dt.Rows
                            ' The code is placed inside single quotes in a DataTable.Select
                            ' filter. A match counts the row as an update, and no match counts it
                            ' as an add.
                            Dim flg As Boolean = dtMaster.Select("商品コード='" & Convert.ToString(dr("商品コード")) & "'").Length > 0
                            If flg Then
                                iUpdateCnt += 1
                            Else
                                iAddCnt += 1
                            End If
                        Next

                        If MessageBoxEx.Show(Me, "追加:[" & iAddCnt & "] 件" & vbCrLf & _
                                               "変更:[" & iUpdateCnt & "] 件" & vbCrLf & _
                                               vbCrLf & _
                                               "登録を行いますか？", "確認", MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            ' dtMaster is passed along so that SetSyohinInfo makes the same
                            ' add-or-update decision that produced the counts just shown.
                            If SetSyohinInfo(dt, dtMaster) Then
                                MessageBoxEx.Show(Me, "登録しました。", "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                Me.DialogResult = Windows.Forms.DialogResult.OK
                                Me.Close()
                            Else
                                MessageBoxEx.Show(Me, "登録に失敗しました。", "", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Function SetSyohinInfo(ByVal table1 As DataTable, ByVal table2 As DataTable) As Boolean
        Try
            Using msMdb As New DatabaseAccess.MsMdb(Common.SettingsMain.Setting.strConnectLink)
                Dim sql As String
                ' The time is captured once, so every row written in this call gets the same 更新日.
                Dim nowDate As Date = Now
                For Each dr As DataRow In table1.Rows
                    ' A code already present in table2 gets an UPDATE, and any other code gets an
                    ' INSERT.
                    Dim flg As Boolean = table2.Select("商品コード='" & Convert.ToString(dr("商品コード")) & "'").Length > 0
                    If flg Then
                        sql = "UPDATE MST_SYOINFO SET " & _
                              "予備コード=?," & _
                              "棚番号=?," & _
                              "更新日=? " & _
                              "WHERE 商品コード=? ;"
                    Else
                        ' The INSERT column list uses the same order as the UPDATE placeholders.
                        ' OleDb binds ? markers by position, so the four parameters added below
                        ' fit either statement.
                        sql = "INSERT INTO MST_SYOINFO(予備コード, 棚番号,更新日,商品コード) VALUES(?,?,?,?) ;"

                    End If

                    ' Clearing the parameters for each row stops values from the previous row from
                    ' piling up ahead of this row's four parameters.
                    msMdb.Parameters.Clear()
                    msMdb.Parameters.Add("@予備コード", OleDb.OleDbType.VarChar).Value = Convert.ToString(dr("予備コード"))
                    msMdb.Parameters.Add("@棚番号", OleDb.OleDbType.VarChar).Value = Convert.ToString(dr("棚番号"))
                    msMdb.Parameters.Add("@更新日", OleDb.OleDbType.Date).Value = nowDate
                    msMdb.Parameters.Add("@商品コード", OleDb.OleDbType.VarChar).Value = Convert.ToString(dr("商品コード"))
                    ' Processing stops at the first row whose Execute returns a negative count,
                    ' reporting failure to the caller.
                    If msMdb.Execute(sql) < 0 Then
                        Return False
                    End If
                Next

            End Using
        Catch ex As Exception
            ' Any exception while opening the database or writing a row is reported only as a
            ' False result.
            Return False
        End Try
        Return True
    End Function

    Private Sub CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult tells the caller the import was abandoned, which is distinct from
        ' the OK set after a successful registration.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
