' Lets the user link a phone number to an existing customer or supplier by picking a record from a
' searchable list and saving the link to T_変換. The form is reused through the shared Instance
' property, which stores the phone number (m_cid) and the customer/supplier mode (m_kubun) each
' time it is read. The Shown event, the search button and the clear button all reload the grid
' through SetDataGrid or SetDataGridShiire, chosen by m_kubun. Selecting a row, by button or
' double-click, passes the row's code and phone to Henkan_Put, which inserts the link, and then
' closes the form.
Imports DatabaseAccess
Imports Common

Public Class FormKanrenAdd
    ''' <summary>
    ''' Read once, when the form instance is created, so a change to the setting reaches only forms
    ''' created after it.
    ''' </summary>
    Private DBPath As String = SettingsMain.Setting.strConnectLink
    'インスタンス変数
    Private Shared _instance As FormKanrenAdd
    Dim m_cid As String = ""
    ''' <summary>
    ''' Any value other than 0, including this initial -1, makes the form show the supplier list and
    ''' save that value as Kubun.
    ''' </summary>
    Dim m_kubun As Integer = -1 '0=得意先変換 1=仕入先変換

    ''' <summary>
    ''' Reuses the single form until it is disposed after closing, and overwrites both fields on
    ''' every call, so an open form switches to the new phone number and mode the next time it
    ''' reloads.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal cid As String, ByVal kubun As Integer) As FormKanrenAdd
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New FormKanrenAdd(cid, kubun)
            End If
            'TEL番号を登録
            _instance.m_cid = cid
            _instance.m_kubun = kubun
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Both arguments are ignored; only the Instance property stores them.
    ''' </summary>
    Public Sub New(ByVal cid As String, ByVal kubun As Integer)
        InitializeComponent()
    End Sub


    '行ヘッダーに行番号をはめ込む
    Private Sub DataGridView1_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        ' Handles only row header cells of data rows, so column headers and the corner cell keep
        ' their default painting.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            '描画が必要
            '背景の描画をする
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            '行番号を描く範囲を決定する
            Dim indexRect As Rectangle = e.CellBounds
            ' Inflate grows the rectangle on every side by the padding amounts rather than
            ' shrinking it.
            indexRect.Inflate(e.CellStyle.Padding.Left, e.CellStyle.Padding.Top)
            '行番号を描画する
            'DataGridView1.RowHeadersDefaultCellStyle.Fontや
            'DataGridView1.RowHeadersDefaultCellStyle.ForeColorを
            '使用する
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), _
                e.CellStyle.Font, indexRect, e.CellStyle.ForeColor, _
                TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)

            ' Marking the event handled stops the grid from painting the header over the number.
            e.Handled = True
        End If
    End Sub
    '行ヘッダーの行番号を再描画
    Private Sub DataGridView1_RowPostPaint(ByVal sender As Object, ByVal _
        e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint

        ' Draws the 1-based row number into the header area after each row is painted, so it also
        ' appears alongside the CellPainting handler above.
        Dim dgv As DataGridView = CType(sender, DataGridView)
        '行ヘッダーが表示されていない時は、描画しない
        If dgv.RowHeadersVisible = False Then
            Return
        End If

        '行番号を描く範囲を決定する
        Dim indexRect As New Rectangle(e.RowBounds.Left, _
            e.RowBounds.Top, _
            dgv.RowHeadersWidth, _
            e.RowBounds.Height)
        '上下のマージンはHeaderのPaddingの値とする
        indexRect.Inflate(e.InheritedRowStyle.Padding.Left, e.InheritedRowStyle.Padding.Top)
        '行番号を描く
        ' Mono leaves the inherited row font empty; the grid's own font stands in.
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), _
            If(e.InheritedRowStyle.Font, dgv.Font), indexRect, _
            e.InheritedRowStyle.ForeColor, _
            TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
    End Sub

    Private Sub BtnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub FormKanrenAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'DataGridViewの色指定
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.White
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke

    End Sub

    '得意先DataGrid RS
    Private Sub SetDataGrid(Optional ByVal fillter As String = "")
        ' rsCount is the total from a separate counting query. RecCount counts only the rows added
        ' in this loop, to pace DoEvents.
        Dim rsCount As Integer
        Dim TourokuNO As String
        Dim RecCount As Integer
        Dim f_strZipCode As String
        Dim f_strKanji1 As String
        Dim f_strKanji2 As String
        Dim f_strAddress1 As String
        Dim f_strTel1 As String
        Dim db_Sql As String = ""
        RecCount = 0

        ' Clears the grid before the query, so an error leaves the grid empty instead of showing
        ' the previous results.
        DataGridView1.Rows.Clear()
        Try
            Using jdb As New JetDbAccess(DBPath)
                ' The filter is pasted directly after the table name. It must be empty or start
                ' with "WHERE", as BtnSearch_Click builds it.
                db_Sql = "SELECT * FROM(MST_TOKUI) " & fillter & " ORDER BY 得意先コード"
                ' The statement runs twice: first to get the count, then through a reader to fill
                ' the grid.
                rsCount = jdb.GetDataTable(db_Sql, "").Rows.Count
                If rsCount > 0 Then
                    jdb.Query(db_Sql)
                    Do Until jdb.Read = False
                        TourokuNO = jdb.GetValue("得意先コード")
                        f_strKanji1 = jdb.GetValue("名称1")
                        f_strKanji2 = jdb.GetValue("名称2")
                        f_strZipCode = jdb.GetValue("郵便番号")
                        ' Inserts a hyphen only into 7-character codes, e.g. "1234567" becomes
                        ' "123-4567"; any other length is shown unchanged.
                        If f_strZipCode.Length = 7 Then
                            f_strZipCode = f_strZipCode.Substring(0, 3) & "-" & f_strZipCode.Substring(3, 4)
                        End If
                        f_strAddress1 = jdb.GetValue("住所1")
                        f_strTel1 = jdb.GetValue("電話番号")
                        DataGridView1.Rows.Add(TourokuNO, f_strKanji1, f_strKanji2, f_strZipCode, f_strAddress1, f_strTel1)
                        ' Because RecCount starts at 0, the UI is pumped at rows 1, 11, 21 and so
                        ' on, which keeps the form responsive during long loads.
                        If RecCount Mod 10 = 0 Then
                            Application.DoEvents()
                        End If
                        RecCount += 1
                    Loop
                End If
            End Using
            ' Skipped when an exception occurs, so the label keeps its previous count.
            ToolStripStatusLabel1.Text = "件数:" & rsCount.ToString
        Catch ex As Exception
            Err_Write("FormkanrenAdd-SetDataGrid例外", fillter, rsCount, "")
        End Try
    End Sub

    '仕入先DataGrid RS
    Private Sub SetDataGridShiire(Optional ByVal fillter As String = "")
        Dim rsCount As Integer
        Dim TourokuNO As String
        Dim RecCount As Integer
        Dim f_strZipCode As String
        Dim f_strKanji1 As String
        Dim f_strKanji2 As String
        Dim f_strAddress1 As String
        Dim f_strTel1 As String
        Dim db_Sql As String = ""
        RecCount = 0

        DataGridView1.Rows.Clear()
        Try
            Using jdb As New JetDbAccess(DBPath)
                ' The same as SetDataGrid, but it reads the supplier table, which is keyed by
                ' 仕入先コード.
                db_Sql = "SELECT * FROM(MST_SHIIRE) " & fillter & " ORDER BY 仕入先コード"
                rsCount = jdb.GetDataTable(db_Sql, "").Rows.Count
                If rsCount > 0 Then
                    jdb.Query(db_Sql)
                    Do Until jdb.Read = False
                        TourokuNO = jdb.GetValue("仕入先コード")
                        f_strKanji1 = jdb.GetValue("名称1")
                        f_strKanji2 = jdb.GetValue("名称2")
                        f_strZipCode = jdb.GetValue("郵便番号")
                        If f_strZipCode.Length = 7 Then
                            f_strZipCode = f_strZipCode.Substring(0, 3) & "-" & f_strZipCode.Substring(3, 4)
                        End If
                        f_strAddress1 = jdb.GetValue("住所1")
                        f_strTel1 = jdb.GetValue("電話番号")
                        DataGridView1.Rows.Add(TourokuNO, f_strKanji1, f_strKanji2, f_strZipCode, f_strAddress1, f_strTel1)
                        If RecCount Mod 10 = 0 Then
                            Application.DoEvents()
                        End If
                        RecCount += 1
                    Loop
                End If
            End Using
            ToolStripStatusLabel1.Text = "件数:" & rsCount.ToString
        Catch ex As Exception
            Err_Write("FormkanrenAdd-SetDataGrid例外", fillter, rsCount, "")
        End Try
    End Sub

    Private Sub FormKanrenAdd_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The title shows the phone number stored through Instance.
        Me.Text = "関連付け追加" & " TEL:" & m_cid
        If m_kubun = 0 Then
            Call SetDataGrid("")
        Else
            Call SetDataGridShiire("")
        End If
    End Sub

    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        Dim fillter As String = ""
        Dim i As Integer
        ' The array holds six slots. At most four are filled, and the loop below reads indexes 0
        ' to 4.
        Dim FillTerItems As String() = New String(5) {}
        i = 0
        If TxtName.Text <> "" Then
            ' Doubling single quotes keeps the typed text inside the SQL string literal.
            FillTerItems(i) = "名称1 Like '%" & TxtName.Text.Replace("'", "''") & "%'"
            i = i + 1
        End If
        If TxtKana.Text <> "" Then
            FillTerItems(i) = "名称2 Like '%" & TxtKana.Text.Replace("'", "''") & "%'"
            i = i + 1
        End If
        If TxtAddr.Text <> "" Then
            FillTerItems(i) = "住所1 Like '%" & TxtAddr.Text.Replace("'", "''") & "%'"
            i = i + 1
        End If
        If TxtTel.Text <> "" Then
            ' The phone condition does not advance i, which is harmless only because it is the
            ' last condition.
            FillTerItems(i) = "電話番号 Like '%" & TxtTel.Text.Replace("'", "''") & "%'"
        End If

        For i = 0 To 4
            ' Unfilled slots are Nothing, which VB treats as equal to "", so they are skipped. For
            ' example, a name of "abc" plus a phone of "03" gives "WHERE 名称1 Like '%abc%' AND 電話番号
            ' Like '%03%'".
            If FillTerItems(i) <> "" Then
                If fillter = "" Then
                    fillter = "WHERE " & FillTerItems(i)
                Else
                    fillter += " AND " & FillTerItems(i)
                End If
            End If
        Next i
        If m_kubun = 0 Then
            Call SetDataGrid(fillter)
        Else
            Call SetDataGridShiire(fillter)
        End If
    End Sub

    Private Sub BtnClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClr.Click
        TxtAddr.Text = ""
        TxtKana.Text = ""
        TxtName.Text = ""
        TxtTel.Text = ""
        If m_kubun = 0 Then
            ' With no argument the default empty filter is used, which reloads the full list.
            Call SetDataGrid()
        Else
            Call SetDataGridShiire()
        End If
    End Sub

    Private Sub BtnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelect.Click
        Add_Henkan()
    End Sub

    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        Add_Henkan()
    End Sub

    Private Sub Add_Henkan()
        Dim DefDCode As String
        Dim DefTel1 As String
        If DataGridView1.SelectedRows.Count > 0 Then
            ' Uses the current row, not the first selected row. Column 0 holds the code and column
            ' 5 holds the phone, in the order used by Rows.Add.
            DefDCode = DataGridView1(0, DataGridView1.CurrentRow.Index).FormattedValue
            DefTel1 = DataGridView1(5, DataGridView1.CurrentRow.Index).FormattedValue
            Call Henkan_Put(m_kubun, m_cid, DefDCode, DefTel1)
            ' Runs even if the insert failed, because Henkan_Put catches its own exceptions.
            Me.Close()
        End If
    End Sub


    Sub Henkan_Put(ByVal kubun As Integer, ByVal cid As String, ByVal dcode As String, ByVal tel1 As String)
        Dim db_Sql As String
        Dim DBRet As Boolean = True
        Try
            Using jdb As New JetDbAccess(DBPath)
                db_Sql = "INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code,Tel1) " & _
                          "VALUES('001'," & kubun & ",'" & Replace(cid, "'", "''") & "','" & Replace(dcode, "'", "''") & "','" & Replace(tel1, "'", "''") & "')"
                jdb.Execute(db_Sql)
            End Using
        Catch ex As Exception
            Err_Write("Henkan_Put()例外", cid, dcode, "")
            DBRet = False
        End Try
        ' Set only when no exception occurred.
        If DBRet Then ToolStripStatusLabel2.Text = "関連付けを追加しました"
    End Sub

End Class
