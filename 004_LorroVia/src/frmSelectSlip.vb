' Shows a list of slips from a Jet database in a virtual-mode ListView, filtered by a date range,
' and lets the user pick one; the first column of the chosen row is left in SelectItem when the
' form closes. The SQL passed to the constructor is kept unchanged in DefSQL, while mySQL is a
' working copy that date filtering (run on leaving the end-date box) and column-header sorting
' rewrite. Each rewrite goes through ShowListView, which fills Listdt and hands it to SetListview.
' Rows are never copied into the ListView: lvwRead_RetrieveVirtualItem builds each item from
' Listdt when it is drawn. Function keys are routed to FuncButton_Click by button Tag, and
' InitList restores the current month and the base query.
Imports LorroVia.Common.EnumData
Imports Common
Imports System.Data.OleDb
Imports System.Globalization

Public Class frmSelectSlip

    ''' <summary>
    ''' Shared by the input check, which sets it to never blink before reporting a bad date.
    ''' </summary>
    Private ErrProvider As New ErrorProvider()
#Region "プロパティ"

    ''' <summary>
    ''' Set by SelectList just before the form closes, so a caller reads it after the form is
    ''' dismissed; it stays Nothing if the form is closed without a selection.
    ''' </summary>
    Public Property SelectItem As String

    Public Property Condition() As String
        Get
            Return m_Condition
        End Get
        Set(ByVal value As String)
            m_Condition = value
        End Set
    End Property
#End Region

    Private SearchForm As Form
    ''' <summary>
    ''' Month offset from today that F1/F3 step and F2 or InitList reset to 0; SetDate turns it into
    ''' the first and last day of that month.
    ''' </summary>
    Private CurrentMonth As Integer = 0

    ''' <summary>
    ''' Both queries start from the same text; DefSQL is the base that date filtering inserts into,
    ''' and mySQL is what sorting edits and re-runs.
    ''' </summary>
    Public Sub New(ByVal strSQL As String)
        InitializeComponent()
        DefSQL = strSQL
        mySQL = strSQL
    End Sub

    Private m_Condition As String
    Private DefSQL As String
    Private Listdt As DataTable
    Private listViewItemCollection As System.Windows.Forms.ListView.ListViewItemCollection
    Private listViewItemSelection As System.Windows.Forms.ListView.SelectedIndexCollection
    Private mySQL As String

    Private FuncButtons() As Button

    ''' <summary>
    ''' InitList runs before the buttons are wired, so the date boxes hold the current month before
    ''' any key or button can act.
    ''' </summary>
    Private Sub frmSelectSlip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        '画面表示時に初期化しても問題ないものはここに移す．
        '通常は<InitList>を呼ぶ
        InitList()

        ' Array order matters only for wiring; FuncButton_Click dispatches on each button's Tag,
        ' so the Tags must convert to the numbers 1 to 12.
        FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, _
                                    ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, _
                                    ButtonF11, ButtonF12}

        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

    End Sub

    ''' <summary>
    ''' Runs after Load, once the form is visible, so the start-date box actually takes focus with
    ''' its text selected.
    ''' </summary>
    Private Sub frmSelectSlip_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '開始日入力BOXに全選択状態で遷移する
        mtxtStartDate.SelectAll()
        mtxtStartDate.Select()
    End Sub


    ''' <summary>
    ''' キー押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmSelectSlip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'ファンクションキーの操作を有効にする
        Select Case e.KeyCode
            Case Keys.Enter
                If listItem.Focused = True Then
                    SelectList()
                Else

                    Dim boolReturn As Boolean = False

                    ' Ctrl+Enter inside a multiline TextBox is left to the TextBox; any other
                    ' Enter moves focus between controls.
                    If TypeOf Me.ActiveControl Is TextBox Then
                        If (e.Modifiers And Keys.Control) = Keys.Control Then
                            If CType(Me.ActiveControl, TextBox).Multiline = True Then
                                boolReturn = True
                            End If
                        End If
                    End If

                    If boolReturn = False Then

                        ' Enter alone moves forward in tab order, Shift+Enter moves backward; with
                        ' the list focused, Enter selects the row instead.
                        Dim forward As Boolean = CBool(e.Modifiers <> Keys.Shift)
                        forward = forward AndAlso CBool(e.KeyCode <> Keys.Up)
                        Me.SelectNextControl(Me.ActiveControl, forward, True, True, True)

                    End If

                End If
            ' Escape and F12 both close the form without setting SelectItem.
            Case Keys.Escape
                Me.Close()
            Case Keys.F1
                FuncButton_Click(ButtonF1, Nothing)
            Case Keys.F2
                FuncButton_Click(ButtonF2, Nothing)
            Case Keys.F3
                FuncButton_Click(ButtonF3, Nothing)
            Case Keys.F4
                FuncButton_Click(ButtonF4, Nothing)
            Case Keys.F5
                FuncButton_Click(ButtonF5, Nothing)
            Case Keys.F6
                FuncButton_Click(ButtonF6, Nothing)
            Case Keys.F7
                FuncButton_Click(ButtonF7, Nothing)
            Case Keys.F8
                FuncButton_Click(ButtonF8, Nothing)
            Case Keys.F9
                FuncButton_Click(ButtonF9, Nothing)
            Case Keys.F10
                FuncButton_Click(ButtonF10, Nothing)
            Case Keys.F11 'クリア
                FuncButton_Click(ButtonF11, Nothing)
            Case Keys.F12 '終了
                FuncButton_Click(ButtonF12, Nothing)
            Case Keys.ShiftKey

        End Select

    End Sub

#Region "ページスクロール"

    Private Sub NextPage()
    End Sub

    Private Sub PrevPage()
    End Sub

#End Region


#Region "ファンクションボタン"

    ''' <summary>
    ''' Buttons and F keys both end here, because KeyDown passes the matching button as sender; CInt
    ''' on a missing or non-numeric Tag would throw.
    ''' </summary>
    Private Sub FuncButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)

        Select Case CInt(btn.Tag)
            Case 1
                'F1 前月
                CurrentMonth -= 1
                ' Each press moves one month, so two presses of F1 from the current month give -2,
                ' and SetDate fills in the first and last day of the month two months back.
                SetDate(CurrentMonth)
            Case 2
                'F2 当月
                CurrentMonth = 0
                SetDate(CurrentMonth)
            Case 3
                'F3 翌月
                CurrentMonth += 1
                SetDate(CurrentMonth)
            Case 4
            Case 5
            Case 6
            Case 7
            Case 8
                '検索
                Call SetCondition()
                Dim boolCondition As Boolean = False
                If boolCondition Then
                    ButtonF8.BackColor = Color.SkyBlue
                Else
                    ButtonF8.BackColor = SystemColors.Control
                End If
            Case 9
            Case 10

            ' InitList resets the dates and the working query; the list is then emptied with
            ' virtual mode switched off so Clear can remove items and columns.
            Case 11
                'クリア
                InitList()

                listItem.BeginUpdate()            ' ListView の再描画を一旦停止する
                listItem.VirtualMode = False
                listItem.Clear()                           ' 全てのアイテムを削除する
                listItem.EndUpdate()
            Case 12
                '閉じる
                Me.Close()
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' 日付を設定する
    ''' 　開始日は引数の月数だけずらした月の月初日
    ''' 　終了日は同じ月の月末日
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetDate(ByVal distance As Integer)
        '開始日
        mtxtStartDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & "01"
        '終了日
        mtxtLastDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & System.DateTime.DaysInMonth(Now.AddMonths(distance).Year, Now.AddMonths(distance).Month)

        '開始日にフォーカスを移す
        mtxtStartDate.Select()
        ' Each of the two SetDate boxes is filled from Now.AddMonths(distance), and DaysInMonth
        ' supplies the last day, so a February in a leap year ends on 29.
        mtxtStartDate.SelectAll()
    End Sub

    ''' <summary>
    ''' Returns the form to its opening state: offset 0, current month's first and last day, empty
    ''' count label, and the unfiltered, unsorted base query.
    ''' </summary>
    Private Sub InitList()

        '月カウンター
        CurrentMonth = 0

        '開始日
        mtxtStartDate.Text = Now.ToString("yyyy/MM/") & "01"
        '終了日
        mtxtLastDate.Text = Now.ToString("yyyy/MM/") & System.DateTime.DaysInMonth(Now.Year, Now.Month)

        lblKensu.Text = ""
        ' Restoring DefSQL drops any date filter or ORDER BY change made since the last reset.
        mySQL = DefSQL

        '開始日にフォーカスを移す
        mtxtStartDate.Select()

        ' Clears the parent form's status strip message.
        Call MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

    End Sub

    ''' <summary>
    ''' Sort direction for the next header click; it flips after every sorted click whatever the
    ''' column, so the first click sorts ascending and the next descending.
    ''' </summary>
    Private flg As Boolean
    Private Sub listItem_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listItem.ColumnClick
        Try
            Dim buf As String = ""
            Dim sort As String
            Dim findstr1 As String = "ORDER BY"
            Dim idx As Integer


            '判定
            If flg = True Then
                '降順
                sort = " DESC"
            Else
                '昇順
                sort = " ASC"
            End If

            ' Maps the header caption to a sort column; any caption not listed leaves buf empty
            ' and the click does nothing, without flipping the direction.
            Select Case listItem.Columns(e.Column).Text
                Case "伝票番号"
                    buf = "ORDER BY 伝票番号"
                Case "伝票日付"
                    buf = "ORDER BY 伝票日付"
                Case "担当者名"
                    buf = "ORDER BY MST_TANTO.名称"
                Case "委託先名"
                    buf = "ORDER BY MST_SOUKO.名称"
                Case "データ転送"
                    buf = "ORDER BY 転送フラグ"
                Case "備考"
                    buf = "ORDER BY 備考"
                Case "更新日"
                    buf = "ORDER BY t_ItakuDen.更新日"
                Case "作成日"
                    buf = "ORDER BY t_ItakuDen.作成日"
            End Select

            If String.IsNullOrEmpty(buf) Then
                Exit Sub
            End If

            buf &= sort

            ' Everything from "ORDER BY" to the end of mySQL is replaced, so date conditions
            ' placed before it survive a re-sort; if mySQL has no ORDER BY, the query is re-run
            ' unsorted.
            idx = mySQL.IndexOf(findstr1)

            If idx >= 0 Then
                mySQL = mySQL.Remove(idx, mySQL.Length - idx) & buf
            End If

            Call ShowListView(listItem, mySQL)

            flg = Not flg

        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    Private Sub listItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listItem.DoubleClick
        SelectList()
    End Sub

    ''' <summary>
    ''' Reads the selection through the collections SetListview creates, so nothing happens until a
    ''' list has been loaded.
    ''' </summary>
    Private Sub SelectList()
        '選択されている行番号（ListView.SelectedIndexCollection）      
        If listViewItemSelection IsNot Nothing Then
            If listViewItemSelection.Count > 0 Then
                '選択されている行の先頭列の値を取得
                For Each index As Integer In listViewItemSelection
                    ' With several rows selected each pass overwrites SelectItem, so the last
                    ' index in the collection wins; in virtual mode each lookup is answered by
                    ' RetrieveVirtualItem.
                    SelectItem = listViewItemCollection(index).SubItems(0).Text
                Next index

                Me.Close()
            End If
        End If
    End Sub

    '仮想モードで項目が要求された時に発生するイベント（仮想モードのList Viewで必要）
    Private Sub lvwRead_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        ' Called by the ListView for each row it needs to draw; e.ItemIndex is a row position in
        ' Listdt, since VirtualListSize is set to its row count.
        Dim tmp_arr() As String
        Dim tmpDataRow As DataRow
        Dim colcount As Integer

        Try
            ' With no data e.Item is left unset.
            If Not Listdt Is Nothing AndAlso Listdt.Rows.Count > 0 Then
                '要求されたデータが描画されている行にある場合
                tmpDataRow = Listdt.Rows(e.ItemIndex)

                '配列作成
                colcount = Listdt.Columns.Count - 1
                ReDim tmp_arr(colcount)

                For ix As Integer = 0 To colcount
                    ' Null database values are shown as empty text rather than passed to Convert.
                    If tmpDataRow.Item(ix) Is DBNull.Value Then
                        tmp_arr(ix) = ""
                    Else
                        tmp_arr(ix) = Convert.ToString(tmpDataRow.Item(ix))
                    End If

                Next ix

                'サブアイテムを生成する
                e.Item = New ListViewItem(tmp_arr)

            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 画面に一覧を表示
    ''' </summary>
    ''' <param name="list">表示するグリッド一覧</param>
    ''' <param name="strSQL">検索用SQL文</param>
    ''' <remarks></remarks>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal strSQL As String) As Double

        ' Returns the row count for the count label; on any failure it shows a plain error box and
        ' returns 0, the Double default.
        Try

            '表示するデータ取得

            Listdt = New DataTable

            'DBへ
            Using base As New JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
                ' The connection string comes from the shared settings; the data goes into
                ' listItem whatever list is passed in.
                Listdt = base.GetDataTable(strSQL, "")
            End Using

            '取得したデータをグリッドにセット
            Call SetListview(listItem)

            '件数を計上するので取得件数を返す
            ShowListView = Listdt.Rows.Count

        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function

    ''' <summary>
    ''' 画面に一覧を表示
    ''' </summary>
    ''' <param name="list">表示するグリッド一覧</param>
    ''' <param name="dt">一覧表示データ</param>
    ''' <remarks></remarks>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal dt As DataTable) As Double

        Try

            '表示するデータ取得

            Listdt = New DataTable

            ' Displays a table the caller already holds instead of querying; the result and error
            ' handling match the SQL overload.
            Listdt = dt

            '取得したデータをグリッドにセット
            Call SetListview(listItem)

            '件数を計上するので取得件数を返す
            ShowListView = Listdt.Rows.Count

        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the columns from Listdt and puts the ListView in virtual mode; it is hidden and
    ''' update-suspended meanwhile to avoid redrawing.
    ''' </summary>
    Private Sub SetListview(ByRef list As ListViewEx)
        Try
            With list

                .Visible = False
                .BeginUpdate()
                ' Virtual mode is turned off before Items.Clear and Columns.Clear and on again
                ' only after the columns exist.
                .VirtualMode = False
                .Items.Clear()
                .Columns.Clear()

                For ix As Integer = 0 To Listdt.Columns.Count - 1
                    .Columns.Add(Listdt.Columns.Item(ix).ColumnName, 200, HorizontalAlignment.Left)
                Next ix

                '画面へ表示
                .Dock = DockStyle.None
                .View = View.Details
                .GridLines = True

                ' VirtualListSize must follow VirtualMode = True; it tells the control how many
                ' rows to request from Listdt.
                .VirtualMode = True
                .VirtualListSize = Listdt.Rows.Count

                AddHandler .RetrieveVirtualItem, AddressOf lvwRead_RetrieveVirtualItem

                ' The 200-pixel width set when adding each column is replaced here by one sized to
                ' its header text.
                .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

                .EndUpdate()
                .Visible = True

                ' Both collections read listItem live, so SelectList sees the current selection
                ' without being refreshed.
                listViewItemCollection = New ListView.ListViewItemCollection(Me.listItem)
                listViewItemSelection = New ListView.SelectedIndexCollection(Me.listItem)

            End With

        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' F8 only puts focus back in the start-date box; the search itself runs when the end-date box
    ''' is validated.
    ''' </summary>
    Private Sub SetCondition()

        mtxtStartDate.SelectAll()
        mtxtStartDate.Focus()
    End Sub

    ''' <summary>
    ''' Builds a WHERE clause on 伝票日付 from the two boxes, puts it into DefSQL before ORDER BY,
    ''' stores the result as mySQL, runs it and shows the row count.
    ''' </summary>
    Private Sub SetConsignDate()

        Try
            Dim buf As String
            Dim root As String
            Dim root2 As String

            Dim SQL As String
            Dim idx As Integer

            Dim startdt As String = ""
            Dim lastdt As String = ""
            Dim datestr As String = ""
            Dim work As Date

            ' Each box must hold exactly eight digits in yyyyMMdd order; a box that fails to parse
            ' is left out of the filter, and if both fail no date condition is added.
            If Date.TryParseExact(mtxtStartDate.Text, "yyyyMMdd", _
                                  CultureInfo.InvariantCulture, DateTimeStyles.None, _
                                  work) = True Then
                startdt = work.ToString("yyyy/MM/dd")
            End If

            If Date.TryParseExact(mtxtLastDate.Text, "yyyyMMdd", _
                                  CultureInfo.InvariantCulture, DateTimeStyles.None, _
                                  work) = True Then
                lastdt = work.ToString("yyyy/MM/dd")
            End If

            '日付を条件に
            If Not String.IsNullOrEmpty(startdt) AndAlso Not String.IsNullOrEmpty(lastdt) Then
                ' Dates go in as Jet #...# literals in yyyy/MM/dd form; both bounds use >= and <=,
                ' so the end day is included.
                datestr = "WHERE t_ItakuDen.伝票日付 >=#" & startdt & "# AND t_ItakuDen.伝票日付 <=#" & lastdt & "# "
            ElseIf Not String.IsNullOrEmpty(startdt) Then
                datestr = "WHERE t_ItakuDen.伝票日付 >=#" & startdt & "# "
            ElseIf Not String.IsNullOrEmpty(lastdt) Then
                datestr = "WHERE t_ItakuDen.伝票日付 <=#" & lastdt & "# "
            End If

            'SQL文字列の ORDER BY の前に日付条件を挿入
            root = "WHERE"
            root2 = "ORDER BY"
            SQL = ""
            ' If DefSQL already has a WHERE, the leading "WHERE" is stripped and the condition is
            ' joined with AND, giving "... AND  t_ItakuDen.伝票日付 >=#...#".
            idx = DefSQL.IndexOf(root)
            If idx > -1 AndAlso Not String.IsNullOrEmpty(datestr) Then   'WHEREが有れば
                SQL = DefSQL.Insert(DefSQL.IndexOf(root2), "AND " & datestr.Remove(0, root.Length))
            Else
                ' DefSQL must contain "ORDER BY"; otherwise IndexOf returns -1, Insert throws and
                ' the catch shows the exception.
                SQL = DefSQL.Insert(DefSQL.IndexOf(root2), datestr)
            End If

            mySQL = SQL

            buf = ""


            ' Filtering always starts again from DefSQL, so any sort chosen earlier is replaced by
            ' the base ORDER BY.
            Me.lblKensu.Text = Me.ShowListView(listItem, mySQL).ToString()

        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the first row when the list gets focus, provided it has any.
    ''' </summary>
    Private Sub listItem_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        '先頭行を選択
        If listItem.Items.Count > 0 Then
            listItem.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the end-date box after it passes validation is what runs the date search.
    ''' </summary>
    Private Sub mtxtLastDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtxtLastDate.Validated
        SetConsignDate()
    End Sub

    ''' <summary>
    ''' Cancelling keeps focus in the date box until InputCheck passes.
    ''' </summary>
    Private Sub txtDateCheck_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mtxtStartDate.Validating, mtxtLastDate.Validating
        Dim txt As MaskedTextBoxEx = CType(sender, MaskedTextBoxEx)

        If Not (InputCheck()) Then
            '入力チェックエラー
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <returns>True:正常 False:再入力</returns>
    ''' <remarks></remarks>
    Private Function InputCheck() As Boolean

        ' result starts as True; the error branch below runs only when it has been set False with
        ' errcontrol pointing at the box to focus.
        Dim result As Boolean = True     'チェック結果
        Dim errcontrol As Control = Nothing

        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        '日付変換用
        Dim work As Date

        Dim message As String = ""

        message = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"

        If result = False Then
            '入力チェックエラー
            '画面下部のステータス、メッセージ表示部にエラーを表示
            '処理はここで終了
            MenuUtils.StatusToolStrip("入力しているデータに不正なデータが見つかりました。", False, Me.ParentForm, False)

            '入力チェックエラーがあった場合カーソルをそのコントロールに移す

            '全選択
            If TypeOf errcontrol Is TextBox Then
                CType(errcontrol, TextBox).SelectAll()
            End If

            errcontrol.Focus()

        End If


        ' True lets the date box lose focus; False makes the Validating handler cancel.
        Return result

    End Function

End Class
