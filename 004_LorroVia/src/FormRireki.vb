' Shows incoming-call history records from a Jet database in a grid, for one day or for a date
' range, and paints a row number in each row header. SetDataGrid is the one loader. It runs for
' today when the form is first shown, for the day held in gDate when the previous/next/today
' buttons are used, and for the two masked fields once both parse. Choosing a row opens
' FormCustomerInfo with that call's number and date and time. The CSV button saves the grid as it
' is displayed. Instance hands out a single live form and builds a new one after it is disposed.
Imports DatabaseAccess
Imports System.IO
Imports CommLib.NET
Imports System.Text

Public Class FormRireki

#Region "初期設定"
    ''' <summary>
    ''' Read once, when the form object is built, so a changed setting reaches only forms created
    ''' later.
    ''' </summary>
    Dim DBPath As String = Common.SettingsMain.Setting.strConnectLink
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region

#Region "関数"
    Dim giDeleteFlg As Integer         '削除フラグ　01:顧客　03:担当　04:操作員　10:年金　11:推奨　12:ブランド
    Dim gKikanFlg As Boolean           '期間指定がある：True　ない：False
    '↓フォームをロードしたときの処理が記述されています。
    Private Sub FormRireki_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "通信事務次官 <着信履歴>"
        TxtDate.Text = Now.ToString("yyyy/MM/dd (dddd)")
        ' Seeds the day that the previous/next buttons step from.
        gDate = Now
        ' Both range fields start as today's bare eight digits, the same form that BtnSyukei
        ' parses with yyyyMMdd.
        MtxtDate1.Text = Format(Now, "yyyyMMdd")
        MtxtDate2.Text = Format(Now, "yyyyMMdd")
        DataGridView1.RowsDefaultCellStyle.BackColor = Color.White
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        gKikanFlg = False
    End Sub
    Public Shared ReadOnly Property Instance() As FormRireki
        Get
            ' Reuses the current form unless there is none or it has been disposed, as BtnClose
            ' does; in either case the next call builds a fresh form.
            If _instance Is Nothing OrElse _
                 _instance.IsDisposed Then _
                _instance = New FormRireki
            Return _instance
        End Get
    End Property
    Private Shared _instance As FormRireki

#End Region

#Region "閉じる"
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close() '自フォームを破棄
        Me.Dispose() ' 自フォームを破棄
    End Sub
#End Region

#Region "フォームロード後の終了"
    Private Sub FormRireki_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated runs each time the form gains focus, so these settings are applied again on
        ' every activation and not only the first.
        Me.ControlBox = False             'フォームのフレームでコントロールボタン(x)を消す。
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.WindowState = FormWindowState.Maximized
    End Sub
#End Region

#Region "グリッドに行番号をつける"
    'グリッドに行番号を表示させる。
    '日付、時間、電話番号、区分、氏名、PC
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        ''セル内に行番号を表示する。
        '列ヘッダーのセル、行ヘッダーのセルは対象外
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then

            'セルを描画する
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            '行番号を描画する範囲を決定する
            Dim indexRect As Rectangle = e.CellBounds
            ' Inflate grows the rectangle by the padding on both sides: Left 2 and Top 1 turn a
            ' 40x22 header into 44x24, moved up and left by 2 and 1.
            Dim p As Integer = e.CellStyle.Padding.Top
            Dim p2 As Integer = e.CellStyle.Padding.Left
            indexRect.Inflate(p2, p)

            '行番号を描画する
            TextRenderer.DrawText(e.Graphics, _
               (e.RowIndex + 1).ToString(), e.CellStyle.Font, _
               indexRect, e.CellStyle.ForeColor, _
               TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)

            '描画が完了したことを知らせる
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs after each row is painted and draws its 1-based number right-aligned in the row header
    ''' area.
    ''' </summary>
    Private Sub DataGridView1_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        'RowHeaderが表示されていない時は、行番号も表示されない
        If Not dgv.RowHeadersVisible Then
            Exit Sub
        End If

        '行番号を描画する範囲を決定する
        '上下左右に少し隙間を空ける
        Dim headerBounds As New Rectangle(e.RowBounds.Left, e.RowBounds.Top, _
            dgv.RowHeadersWidth, e.RowBounds.Height)

        '行番号を描画する
        Dim p As Integer = e.InheritedRowStyle.Padding.Top
        Dim p2 As Integer = e.InheritedRowStyle.Padding.Left
        ' Inflate works as in CellPainting, so the text box grows outward by the row's padding.
        headerBounds.Inflate(p2, p)
        ' Mono leaves the inherited row font empty; the grid's own font stands in.
        TextRenderer.DrawText(e.Graphics, _
            (e.RowIndex + 1).ToString(), If(e.InheritedRowStyle.Font, dgv.Font), _
            headerBounds, e.InheritedRowStyle.ForeColor, _
            TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
    End Sub
#End Region

#Region "初期値としての今日"
    Private Sub FormRireki_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Shown fires once, after the first display, so the grid opens holding today's calls.
        SetDataGrid(Now, Now)     '開いたとき、今日の日付でデータを表示
    End Sub
#End Region

#Region "日付検索"
    '日付指定で履歴を表示させる。
    Private Sub SetDataGrid(ByVal date1 As DateTime, ByVal date2 As DateTime)
        ' Empties the grid, then queries 着信日 with Between, which includes both ends. Only the date
        ' part of each argument is used, written inside Jet # delimiters. Rows come newest first
        ' by date, then time. The query runs twice: once to count the rows, once to read them.
        Dim iCount As Integer                 '読み込んだレコードカウント用
        Dim sSQL As String = ""

        ' Cleared before the Try, so a failed query leaves an empty grid rather than the previous
        ' results.
        DataGridView1.Rows.Clear()
        Try
            Using Jdb As New JetDbAccess(DBPath)
                '着信履歴からデータを取得する
                sSQL = "SELECT T_着信履歴.* " & _
                        "FROM(T_着信履歴) " & _
                        "WHERE (((T_着信履歴.着信日) Between #" & date1.ToShortDateString & "# And #" & date2.ToShortDateString & "#)) " & _
                        "ORDER BY 着信日 DESC,着信時刻 DESC ;"
                ' The count shown in the status label comes from this first run, not from the
                ' number of rows added below.
                iCount = Jdb.GetDataTable(sSQL, "").Rows.Count
                Dim kubun As String                           '区分表示用
                Dim iKubun As Integer                 '区分用
                If iCount > 0 Then
                    ' Reruns the same SQL as a forward reader; Read returns False after the last
                    ' row.
                    Jdb.Query(sSQL)
                    Dim dateS As Date
                    Dim timeT As Date
                    Do While Jdb.Read
                        dateS = Jdb.GetDate("着信日")
                        timeT = Jdb.GetDate("着信時刻")
                        '呼び出し番号、名前、区分、端末
                        Dim call_ As String = Jdb.GetValue("着信番号")
                        Dim name_ As String = Jdb.GetValue("名前")
                        Dim pc_ As String = Jdb.GetValue("端末")
                        ' Code 0 shows as 得意先, code 1 as 仕入先, and any other value as ----.
                        iKubun = Jdb.GetInt32("区分")
                        If iKubun = 0 Then
                            kubun = "得意先"
                        ElseIf iKubun = 1 Then
                            kubun = "仕入先"
                        Else
                            kubun = "----"
                        End If
                        ' Values go in column order. Column 6 keeps the raw code, selectEdit reads
                        ' columns 0, 1, 2 and 6, and the CSV export writes only columns 0 to 5.
                        DataGridView1.Rows.Add(New Object() {dateS, timeT, call_, kubun, name_, pc_, iKubun})
                    Loop
                End If
            End Using
            ' Reached only on success; after an error the label keeps its previous count.
            ToolStripStatusLabel1.Text = "件数:" & iCount.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "日付操作関連"
    ''' <summary>
    ''' The single day shown in TxtDate; Before and Next move it and Today resets it, while a range
    ''' search leaves it untouched.
    ''' </summary>
    Dim gDate As DateTime                      '日付操作用
    Private Sub BtnToday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnToday.Click
        gDate = Now
        TxtDate.Text = gDate.ToString("yyyy/MM/dd (dddd)")
        SetDataGrid(Now, Now)
    End Sub
    Private Sub BtnBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBefore.Click
        ' AddDays rolls over month and year ends, so stepping back from the first of a month shows
        ' the last day of the month before. Both ends are the same day, so exactly one day is
        ' listed.
        gDate = gDate.AddDays(-1)
        TxtDate.Text = gDate.ToString("yyyy/MM/dd (dddd)")
        SetDataGrid(gDate, gDate)
    End Sub
    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.Click
        gDate = gDate.AddDays(+1)
        TxtDate.Text = gDate.ToString("yyyy/MM/dd (dddd)")
        SetDataGrid(gDate, gDate)
    End Sub
    Private Sub BtnSyukei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSyukei.Click
        ' Each field must be exactly eight digits in year-month-day order and name a real date;
        ' the two ends are passed on in the order they were typed.
        Dim format As String = "yyyyMMdd"
        Dim provider As System.Globalization. _
            CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Dim resultDate1 As DateTime
        Dim resultDate2 As DateTime
        ' A field that does not parse stops the search with a message. The mask's
        ' ExcludePromptAndLiterals setting makes Text the bare digits, which is what the
        ' yyyyMMdd format needs.
        If Not DateTime.TryParseExact(MtxtDate1.Text, format, provider, _
            Globalization.DateTimeStyles.None, resultDate1) OrElse _
           Not DateTime.TryParseExact(MtxtDate2.Text, format, provider, _
            Globalization.DateTimeStyles.None, resultDate2) Then
            MessageBox.Show("日付を正しく入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' gDate and TxtDate are not changed, so Before and Next still step from the day shown
        ' before this search.
        SetDataGrid(resultDate1, resultDate2)
    End Sub
#End Region

#Region "選んだ行の情報に更新"
    Private Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        selectEdit()
    End Sub
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub
    ''' <summary>
    ''' Acts only when at least one row is selected, but reads the cells of CurrentRow. It uses
    ''' formatted text, so the date and time reach FormCustomerInfo as the grid shows them. Each
    ''' call opens a new FormCustomerInfo.
    ''' </summary>
    Private Sub selectEdit()
        '■履歴選択時の処理
        If DataGridView1.SelectedRows.Count > 0 Then
            '時刻、着信番号、区分を得る
            Dim time_ As String = DataGridView1(1, DataGridView1.CurrentRow.Index).FormattedValue.ToString
            Dim call_ As String = DataGridView1(2, DataGridView1.CurrentRow.Index).FormattedValue.ToString
            Dim data As String = DataGridView1(6, DataGridView1.CurrentRow.Index).FormattedValue.ToString
            Dim date_ As String = DataGridView1(0, DataGridView1.CurrentRow.Index).FormattedValue.ToString
            Dim FC As New FormCustomerInfo
            FC.CallByRireki = True
            FC.SetTimeCallByRireki = date_ & " " & time_          '時刻までつける
            FC.ShowX(call_, -1, Nothing, False)
        End If

    End Sub
    ''' <summary>
    ''' A double-click anywhere in the grid does the same as the edit button, using whichever row is
    ''' current.
    ''' </summary>
    Private Sub DataGridView1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        selectEdit()
    End Sub
#End Region

#Region "検索期間の設定"
    Private Sub MtxtDate1_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MtxtDate1.Validating
        ' Leaving the field empty puts today back, so the range search never starts from a blank
        ' field.
        If String.IsNullOrEmpty(MtxtDate1.Text) Then
            MtxtDate1.Text = Now.ToString("yyyy/MM/dd")
        End If
    End Sub
    Private Sub MtxtDate2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MtxtDate2.Validating
        If String.IsNullOrEmpty(MtxtDate2.Text) Then
            MtxtDate2.Text = Now.ToString("yyyy/MM/dd")
        End If
    End Sub
#End Region

#Region "CSV出力"
    ''' <summary>
    ''' Nothing happens on an empty grid or if the dialog is cancelled. Otherwise the chosen file is
    ''' created or replaced, never appended to.
    ''' </summary>
    Private Sub BtnCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCSV.Click
        'グリッドにデータが表示されているかどうか
        If DataGridView1.Rows.Count = 0 Then
            Return
        End If
        '「ファイルを保存する」で選択された項目の取得と設定
        SaveDlg.OverwritePrompt = True '上書確認
        SaveDlg.Filter = "CSVファイル(*.csv)|*.csv|テキストファイル(*.txt)|*.txt|全てのファイル(*.*)|*.*"
        SaveDlg.FileName = "着信履歴.csv"

        '行数
        Dim RecCnt As Integer = DataGridView1.Rows.Count
        If SaveDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim strWrite As String
            ' False replaces any existing file, and the Shift_JIS encoding keeps the Japanese text
            ' as the files' other consumers expect.
            Using writer As New StreamWriter(SaveDlg.FileName, False, Encoding.GetEncoding("shift_jis"))

            ' No heading row is written, and the raw type code column is left out. Each cell is
            ' written as displayed, in Shift_JIS; one holding a comma is put in double quotes.
            For r As Integer = 0 To RecCnt - 1
                ''見出し行はいらない
                ''データを作成
                strWrite = CsvField(DataGridView1(0, DataGridView1.Rows(r).Index).FormattedValue.ToString) + ","
                strWrite += CsvField(DataGridView1(1, DataGridView1.Rows(r).Index).FormattedValue.ToString) + ","
                strWrite += CsvField(DataGridView1(2, DataGridView1.Rows(r).Index).FormattedValue.ToString) + ","
                strWrite += CsvField(DataGridView1(3, DataGridView1.Rows(r).Index).FormattedValue.ToString) + ","
                strWrite += CsvField(DataGridView1(4, DataGridView1.Rows(r).Index).FormattedValue.ToString) + ","
                strWrite += CsvField(DataGridView1(5, DataGridView1.Rows(r).Index).FormattedValue.ToString)
                writer.WriteLine(strWrite)  '書き込み
            Next
            writer.Close()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Quotes a value only when it holds a comma, and doubles any quote inside it, so a,"b" becomes
    ''' "a,""b""". A value with quotes but no comma is written unchanged.
    ''' </summary>
    Private Function CsvField(ByVal value As String) As String
        If value.IndexOf(","c) >= 0 Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function
#End Region

End Class
