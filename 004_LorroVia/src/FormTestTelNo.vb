Imports Common

''' <summary>
''' 着信テスト用のプリセット番号選択。Lists the telephone numbers of the customers and suppliers
''' in the local masters, so a test call comes from a number the line status can look up. The
''' chosen number is left in mSelectTel (empty when nothing was chosen).
''' </summary>
Public Class FormTestTelNo

    ''' <summary>選択された電話番号</summary>
    Public mSelectTel As String = ""

    Private Sub FormTestTelNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sql As String = _
            "SELECT '得意先' AS 区分, 得意先コード AS コード, 名称1 AS 名称, 電話番号 FROM MST_TOKUI WHERE 電話番号<>'' " & _
            "UNION ALL " & _
            "SELECT '仕入先' AS 区分, 仕入先コード AS コード, 名称1 AS 名称, 電話番号 FROM MST_SHIIRE WHERE 電話番号<>'' " & _
            "ORDER BY 区分 DESC, コード"
        Try
            Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
                Me.gridTel.DataSource = db.GetDataTable(sql, "")
            End Using
            Me.gridTel.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        Catch ex As Exception
            Err_Write("FormTestTelNo_Load()例外", ex.Message, "", "")
        End Try
    End Sub

    Private Sub SelectTel()
        If Me.gridTel.CurrentRow Is Nothing Then Exit Sub
        mSelectTel = Convert.ToString(Me.gridTel.CurrentRow.Cells("電話番号").Value)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub gridTel_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridTel.CellDoubleClick
        If e.RowIndex >= 0 Then SelectTel()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SelectTel()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
