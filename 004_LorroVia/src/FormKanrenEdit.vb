' Lists and removes the pairings in table T_変換 that belong to one received phone number (m_cid).
' The shared Instance property hands out one live form at a time, and the constructor stores the
' phone number and code it was built with. When the form is shown, its caption and phone box are
' set and SetDataGrid fills the grid with kind, code, name and TEL1 from T_変換 joined to the
' customer and supplier masters. The release button deletes the current row's pairing and then
' reloads the grid, and the row headers get 1-based row numbers painted in.
Imports LorroVia.ModKyotu
Imports DatabaseAccess

Public Class FormKanrenEdit
    Private DBPath As String = Common.SettingsMain.Setting().strConnectLink
    Private Shared _instance As FormKanrenEdit
    Private m_cid As String = ("")
    Private m_dCode As String = ("")

    Public Shared ReadOnly Property Instance(ByVal cid As String, ByVal daijinCode As String) As FormKanrenEdit
        Get
            ' A new form is built only when none exists or the last one was disposed; otherwise
            ' the existing form is returned with its original phone number and code, and the
            ' arguments of this call are ignored.
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New FormKanrenEdit(cid, daijinCode)
            End If
            Return _instance
        End Get
    End Property

    Public Sub New(ByVal cid As String, ByVal daijincode As String)
        InitializeComponent()
        m_cid = cid
        m_dCode = daijincode
    End Sub

    Private Sub FormKanrenEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.White
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
    End Sub
    'DataGridView1の行にインデックス（行数）を表示する
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, _
            ByVal e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting

        ' Only row header cells of data rows pass here: the header column has ColumnIndex -1, and
        ' the column header row has RowIndex -1.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim rect As Rectangle = e.CellBounds
            ' Inflate grows the rectangle on both sides, so a left padding of 2 makes it 4 pixels
            ' wider.
            rect.Inflate(e.CellStyle.Padding.Left, _
                      e.CellStyle.Padding.Top)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.CellStyle.Font, rect, e.CellStyle.ForeColor, _
                          TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            ' Marking the paint as handled stops the default header painting from drawing over the
            ' number.
            e.Handled = True
        End If
    End Sub

    '表示されるときに行番号を描画する
    Private Sub DataGridView1_RowPostPaint(ByVal sender As Object, _
            ByVal e As DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        If dgv.RowHeadersVisible Then
            Dim rect As Rectangle = New Rectangle( _
                e.RowBounds.Left, _
                e.RowBounds.Top, _
                dgv.RowHeadersWidth, _
                e.RowBounds.Height)
            ' The row number is drawn right-aligned across the full header width, so row index 0
            ' shows "1".
            rect.Inflate(e.InheritedRowStyle.Padding.Left, _
                e.InheritedRowStyle.Padding.Top)
            ' Mono leaves the inherited row font empty; the grid's own font stands in.
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), If(e.InheritedRowStyle.Font, dgv.Font), _
                rect, e.InheritedRowStyle.ForeColor, _
                TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        End If
    End Sub

    Private Sub SetDataGrid()
        Dim n_count As Integer
        Dim co As String
        Dim nRowCount As Integer = 0
        Dim SQL As String = ("")
        Dim nKubun As Integer = 0
        Dim stKubun As String
        Dim stName As String
        Dim stTelNo As String

        co = ""
        stName = "-------"

        DataGridView1.Rows.Clear()

        Try


            ' Left joins keep pairings whose code has no master row, and those rows then show an
            ' empty name; quotes in the phone number are doubled before it is placed in the
            ' string.
            SQL = "SELECT T_変換.DataCode, T_変換.Kubun, T_変換.RecvTEL, T_変換.Code, T_変換.Tel1, MST_TOKUI.名称1, " & _
                  "MST_SHIIRE.名称1 FROM (T_変換 LEFT JOIN MST_TOKUI ON T_変換.Code = MST_TOKUI.得意先コード) LEFT JOIN " & _
                  "MST_SHIIRE ON T_変換.Code = MST_SHIIRE.仕入先コード WHERE(((T_変換.RecvTEL) = '" & Replace(m_cid, "'", "''") & "')) ORDER BY T_変換.Code;"

            Using mdb As New JetDbAccess(DBPath)
                ' The rows are first counted through a data table, and the query is read again
                ' only when that count is above zero; the same count goes to the status label.
                n_count = mdb.GetDataTable(SQL, "").Rows.Count

                If n_count > 0 Then
                    mdb.Query(SQL)
                    While mdb.Read()
                        nKubun = mdb.GetInt32("Kubun")
                        ' Kubun 0 takes the customer master name, 1 takes the supplier master
                        ' name, and any other value shows dashes for both kind and name.
                        If nKubun = 0 Then      '得意先
                            stKubun = ("得意先")
                            stName = mdb.GetValue("MST_TOKUI.名称1")
                        ElseIf nKubun = 1 Then  '仕入先
                            stKubun = ("仕入先")
                            stName = mdb.GetValue("MST_SHIIRE.名称1")
                        Else
                            stKubun = ("------")
                            stName = "--------"
                        End If
                        co = mdb.GetValue("Code")
                        stTelNo = mdb.GetValue("TEL1")
                        DataGridView1.Rows.Add(New Object() {stKubun, co, stName, stTelNo})
                        '10行処理ごとにイベント処理を実行する
                        If nRowCount Mod 10 = 0 Then
                            Application.DoEvents()
                        End If
                        nRowCount = nRowCount + 1
                    End While
                End If
            End Using
            ToolStripStatusLabel1.Text = "件数:" & n_count.ToString
        Catch ex As Exception
            ' On failure the status label keeps its old text, and the log records the last code
            ' read.
            Err_Write("FormKanrenEdit-SetDataGrid()例外", m_cid, co, "")
        End Try

    End Sub

    Private Sub FormKanrenEdit_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Text = ("関連付け編集")
        TxtTelNo.Text = m_cid
        SetDataGrid()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Close()
        ' Disposing the form makes the next Instance call build a fresh form.
        Dispose()
    End Sub

    Private Sub BtnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRelease.Click
        Dim stCode As String
        Dim SQL As String
        Dim nKubun As Integer
        Dim stKubun As String

        nKubun = -1
        If DataGridView1.SelectedRows.Count > 0 Then
            ' The kind and code are read from columns 0 and 1 of the current row.
            stKubun = DataGridView1(0, DataGridView1.CurrentRow.Index).FormattedValue.ToString
            stCode = DataGridView1(1, DataGridView1.CurrentRow.Index).FormattedValue.ToString
            Try
                If stKubun = ("得意先") Then
                    nKubun = 0
                ElseIf stKubun = ("仕入先") Then
                    nKubun = 1
                End If

                ' Kind text that is neither label leaves Kubun at -1 in the condition; for
                ' example, a "仕入先" row with code A1 deletes Code='A1' with Kubun=1.
                SQL = "DELETE * FROM T_変換 WHERE Code='" & Replace(stCode, "'", "''") & "' AND RecvTEL='" & Replace(m_cid, "'", "''") & "' AND Kubun=" & nKubun.ToString()

                Using jet As New JetDbAccess(DBPath)
                    jet.Execute(SQL)
                End Using
            Catch ex As Exception
                Err_Write("FormKanrenEdit-BtnRelease_Click()例外", m_cid, stCode, "")
            End Try
            ' The grid is reloaded even when the delete failed.
            SetDataGrid()
        End If
    End Sub
End Class
