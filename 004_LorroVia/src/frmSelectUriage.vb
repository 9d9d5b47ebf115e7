' Shows a date-filtered list of records from t_UriageDen and lets the user pick one, returning the
' first-column text of the chosen row through SelectItem. The constructor stores a base SQL
' statement. Each time the end-date box is validated, a WHERE clause for the entered dates is
' spliced into that statement and the result is loaded into a DataTable, which a virtual-mode
' ListView reads row by row. Column clicks rebuild the ORDER BY of the current query. Function
' keys and buttons share one handler, keyed on each button's Tag, that shifts the month range,
' clears the list or closes the form.
Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports System.Data.OleDb
Imports Common
Imports DatabaseAccess


Public Class frmSelectUriage

    Inherits System.Windows.Forms.Form

#Region "プロパティ"
    Private _SelectItem As String
    ''' <summary>
    ''' Set only by SelectList, just before the form closes, so a caller reads it after the form has
    ''' closed. It keeps its previous value when the form closes with nothing chosen.
    ''' </summary>
    Public Property SelectItem() As String
        Get
            Return _SelectItem
        End Get
        Set(ByVal value As String)
            _SelectItem = value
        End Set
    End Property

    Private m_Condition As String
    Public Property Condition() As String
        Get
            Return m_Condition
        End Get
        Set(ByVal value As String)
            m_Condition = value
        End Set
    End Property

#End Region

    Private ErrProvider As New System.Windows.Forms.ErrorProvider
    Private SearchForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Offset in months from the current month, so 0 means this month and -1 last month. F1 to F3
    ''' change it, and InitList resets it to 0.
    ''' </summary>
    Private CurrentMonth As Integer = 0               '月送り用カウンタ

    ''' <summary>
    ''' The same statement seeds DefSQL, which is never changed later, and mySQL, which holds the
    ''' current filtered or sorted query. SetConsignDate inserts its date clause before "ORDER BY",
    ''' so strSQL needs to contain that text or the insert throws and the error is shown in a
    ''' message box.
    ''' </summary>
    Public Sub New(ByVal strSQL As String)

        '' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '' InitializeComponent() 呼び出しの後で初期化を追加します。
        DefSQL = strSQL

        mySQL = strSQL
    End Sub

    ''' <summary>
    ''' The date boxes get their current-month range and mySQL is reset before the buttons are wired
    ''' up.
    ''' </summary>
    Private Sub frmSelectUriage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '一覧・商品マスタの準備
        InitList()

        'ファンクションボタンのコレクションを作る
        FuncButtons = New Button() {ButtonF1, _
                                    ButtonF2, _
                                    ButtonF3, _
                                    ButtonF4, _
                                    ButtonF5, _
                                    ButtonF6, _
                                    ButtonF7, _
                                    ButtonF8, _
                                    ButtonF9, _
                                    ButtonF10, _
                                    ButtonF11, _
                                    ButtonF12}

        ' Mouse clicks and the F1–F12 keys in the KeyDown handler both end up in FuncButton_Click.
        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

    End Sub

    ' フォームが表示されたとき
    Private Sub frmSelectUriage_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '表示直後のコントロールがフォーカスを持つようにする(2006/8/31)
        mtxtStartDate.SelectAll()
        mtxtStartDate.Select()
    End Sub

#Region "キー"
    ' カーソル・キーのサポート用
    Private Sub frmSelectUriage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' キーが押されたときの処理

        Dim bShiftButtonEnabled As Boolean
        ' Enter in the list picks the selected row. Elsewhere, Enter moves focus like Tab, and
        ' Escape closes the form.
        Select Case e.KeyCode
            Case Keys.Enter
                If listItem.Focused Then
                    '★★★エンターで選択する
                    SelectList()
                Else

                    Dim cancel As Boolean = False
                    '[Ctrl]+[Enter]で改行が入るようにした
                    If TypeOf Me.ActiveControl Is TextBox _
                    AndAlso (e.Modifiers And Keys.Control) = Keys.Control _
                    AndAlso DirectCast(Me.ActiveControl, TextBox).Multiline Then

                        cancel = True
                    Else

                        '[Shift]+[Enter]を逆順に
                        bShiftButtonEnabled = e.Modifiers <> Keys.Shift

                        '[↑]も逆順に
                        bShiftButtonEnabled = bShiftButtonEnabled AndAlso e.KeyCode <> Keys.Up
                        ' Moves forward unless exactly Shift is held. Only tab-stop controls are
                        ' visited, nested containers are entered, and focus wraps from the last
                        ' control to the first.
                        Me.SelectNextControl(Me.ActiveControl, bShiftButtonEnabled, True, True, True)
                    End If
                End If

            Case Keys.Escape
                '終了ボタン押下処理
                Me.Close()

            ' A null EventArgs is passed because FuncButton_Click reads only sender, which selects
            ' the case through its Tag.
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

            Case Keys.F12    ' 終了
                FuncButton_Click(Me.ButtonF12, Nothing)

            Case Keys.ShiftKey
        End Select
    End Sub

    Private Sub NextPage()

    End Sub

    Private Sub PrevPage()

    End Sub
#End Region

#Region "ファンクション・ボタン"
    ' ファンクションボタン
    Private FuncButtons() As Button

    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        ' Each button's Tag must hold a value that CInt can convert to a number from 1 to 12.
        ' Otherwise the conversion throws, or the click falls through with no action.
        Select Case CInt(btn.Tag)
            Case 1      '[F1]前月
                ' Repeated presses accumulate: pressing F1 twice from this month gives -2, so the
                ' range covers the month two months back. F2 returns to 0.
                CurrentMonth -= 1
                SetDate(CurrentMonth)
            Case 2      '&[F2]当月
                CurrentMonth = 0
                SetDate(CurrentMonth)
            Case 3      '[F3]翌月
                CurrentMonth += 1
                SetDate(CurrentMonth)
            Case 4
            Case 5
            Case 6
            Case 7
            Case 8      '[F8]
                SetCondition()
                Dim _ConditionExists As Boolean = False        'プレースホルダーで実装・[フィルタ]ボタンが絞り込み画面を呼び出すようになったとき用
                If _ConditionExists Then
                    '絞込や並び順が効いている場合にはボタンを目立たせる
                    ButtonF8.BackColor = Color.SkyBlue
                Else
                    ButtonF8.BackColor = SystemColors.Control
                End If
                Exit Select
            Case 9
            Case 10
            Case 11    'クリア(&C)
                ' InitList restores the dates, the count label and mySQL. The rows are then
                ' removed from the screen.
                InitList()
                listItem.BeginUpdate()
                ' Virtual mode is turned off first, because a ListView in virtual mode does not
                ' support clearing its Items collection.
                listItem.VirtualMode = False
                listItem.Clear()
                listItem.EndUpdate()
            Case 12    '終了(&E)
                Me.Close()
        End Select
    End Sub
#End Region

#Region "検索条件・日付"
    '日付のセット
    Private Sub SetDate(ByVal distance As Integer)
        ' The start is always day 01. The end day comes from DaysInMonth for the shifted year and
        ' month, so a shifted February ends on 28 or 29. Only the boxes change here; the list
        ' reloads once the end date is validated.
        mtxtStartDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & "01"
        mtxtLastDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & System.DateTime.DaysInMonth(Now.AddMonths(distance).Year, Now.AddMonths(distance).Month)

        mtxtStartDate.Select()      '開始日セット後開始日にフォーカスを戻す(20080427追加)
        mtxtStartDate.SelectAll()   '開始日セット後、開始日内容反転(20080427追加)
    End Sub
#End Region


    ''' <summary>
    ''' Runs on load and on F11. It puts the form back into its starting state: month offset 0, the
    ''' current month's range, an empty count, and the base query.
    ''' </summary>
    Private Sub InitList()
        '月送りカウンタもリセット
        CurrentMonth = 0
        '一覧を初期状態・リスト・データセットに戻す
        'といっても入荷データなので最初は空にしておく

        mtxtStartDate.Text = Now.ToString("yyyy/MM/") & "01"
        mtxtLastDate.Text = Now.ToString("yyyy/MM/") & System.DateTime.DaysInMonth(Now.Year, Now.Month)

        lblKensu.Text = ""

        ' Drops any date filter or column sort built up since the form opened.
        mySQL = DefSQL            'SQL文の初期化
        mtxtStartDate.Select()
        'スティタスバーのクリア
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

    End Sub

#Region "リストビュー"

    ''' <summary>
    ''' Both wrappers are created over listItem in SetListview and read the control's live items and
    ''' selection. They stay Nothing until the first load, which is what SelectList checks.
    ''' </summary>
    Private listViewItemCollection As System.Windows.Forms.ListView.ListViewItemCollection
    Private listViewItemSelection As System.Windows.Forms.ListView.SelectedIndexCollection

    ''' <summary>
    ''' Current query, reused by column sorting so that a re-sort keeps the date filter.
    ''' </summary>
    Private mySQL As String

    ''' <summary>
    ''' Re-queries the data with the clicked column's sort instead of sorting rows in memory.
    ''' </summary>
    Private Sub listItem_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listItem.ColumnClick

        Dim setOrderStr As String = ""           'ソート文を格納
        ' Static, so one flag is shared by all columns and survives between clicks. The first
        ' click sorts ascending, and the next click on any column sorts descending.
        Static ascFlg As Boolean                 'ソート順フラグ(昇順・降順設定用)
        Dim AscDescStr As String                 '昇順・降順文字格納用変数
        Try
            setOrderStr = ""

            If ascFlg Then
                AscDescStr = " DESC"
            Else
                AscDescStr = " ASC"
            End If

            ' Matching is by header text, and the headers are the DataTable column names. Only
            ' these captions are sortable; the team-member and warehouse columns sort on joined
            ' master-table fields.
            Select Case listItem.Columns(e.Column).Text
                Case "伝票番号"
                    setOrderStr = "ORDER BY 伝票番号"
                Case "伝票種"
                    setOrderStr = "ORDER BY 伝票種"
                Case "伝票日付"
                    setOrderStr = "ORDER BY 伝票日付"
                Case "得意先名"
                    setOrderStr = "ORDER BY 得意先名"
                Case "担当者名"
                    setOrderStr = "ORDER BY MST_TANTO.名称"
                Case "倉庫"
                    setOrderStr = "ORDER BY MST_SOUKO.名称"
                Case "データ転送"
                    setOrderStr = "ORDER BY 転送フラグ"
                Case "備考"
                    setOrderStr = "ORDER BY 備考"
                Case "更新日"
                    setOrderStr = "ORDER BY t_UriageDen.更新日"
                Case "作成日"
                    setOrderStr = "ORDER BY t_UriageDen.作成日"
            End Select

            '属性列以外が選択されたら処理をぬける
            If String.IsNullOrEmpty(setOrderStr) Then Exit Sub

            setOrderStr &= AscDescStr

            '現在のSELECT文にORDER BYがついているかを確認して場合は取り除く
            Dim strORDER As String = "ORDER BY"
            Dim tMax As Integer

            ' Everything from the first "ORDER BY" to the end is replaced by the new order. If the
            ' query has no "ORDER BY", mySQL is left as it is and only the reload happens.
            tMax = mySQL.IndexOf(strORDER)
            '既にOrderがある
            If tMax >= 0 Then
                'SQL文中の"ORDER BY"を除去し、選択された列に基づいた"ORDER BY"を追加する
                mySQL = mySQL.Remove(tMax, mySQL.Length - tMax) & setOrderStr
            End If

            ' If the reload throws, control jumps to the Catch, so the direction flag below is not
            ' flipped.
            ShowListView(listItem, mySQL)

            '昇順降順フラグ反転
            ascFlg = Not ascFlg

        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)

        End Try
    End Sub

    Private Sub listItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listItem.DoubleClick
        SelectList()
    End Sub

    ''' <summary>
    ''' Does nothing until a list has been loaded and a row is selected. Otherwise it closes the
    ''' form after recording the choice.
    ''' </summary>
    Private Sub SelectList()
        If listViewItemSelection IsNot Nothing AndAlso listViewItemSelection.Count > 0 Then
            ' Each selected index overwrites SelectItem, so with several rows selected the last
            ' one in the collection is kept.
            For Each index As Integer In listViewItemSelection
                SelectItem = listViewItemCollection.Item(index).SubItems.Item(0).Text
            Next
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Called by the ListView for each row it needs to draw. The row index maps directly to the
    ''' same index in Listdt, because VirtualListSize was set to Listdt's row count.
    ''' </summary>
    Private Sub lvwRead_RetrieveVirtualItem(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        Try
            If Listdt IsNot Nothing AndAlso Listdt.Rows.Count > 0 Then
                Dim Dr As DataRow = Listdt.Rows.Item(e.ItemIndex)
                Dim colMax As Integer = Listdt.Columns.Count - 1
                Dim tmpLVI(colMax) As String
                For col As Integer = 0 To colMax
                    ' Database nulls become empty strings, so every cell is a string and the
                    ' column count matches the headers.
                    If Dr(col) Is System.DBNull.Value Then
                        tmpLVI(col) = ""
                    Else
                        tmpLVI(col) = Convert.ToString(Dr(col))
                    End If
                Next
                e.Item = New System.Windows.Forms.ListViewItem(tmpLVI)
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    '一覧データの保持
    Dim Listdt As DataTable

    '一覧データの設定 文字列
    Public Function ShowListView(ByRef list As ListViewEx, ByVal strSQL As String) As Double
        Try
            'ListViewにデータをセット
            Listdt = New DataTable
            ' The connection string comes from the shared settings, and the connection is disposed
            ' as soon as the table has been read.
            Using db As New JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
                Listdt = db.GetDataTable(strSQL, "")
            End Using

            'ListView設定
            SetListview(listItem)
            ' The row count is returned as a Double and shown in lblKensu. The list that is filled
            ' is always the form's listItem, whichever list is passed in.
            Return Listdt.Rows.Count
        Catch ex As Exception
            ' Rethrows to the caller, and SetConsignDate and the column-click handler show the
            ' exception in a message box.
            Throw
        End Try
    End Function
    '一覧データの設定 データテーブルを直接渡す
    Public Function ShowListView(ByRef list As ListViewEx, ByVal dt As DataTable) As Double
        Try
            'ListViewにデータをセット
            Listdt = New DataTable
            ' The caller's table is used directly as the list source.
            Listdt = dt

            'ListView設定
            SetListview(listItem)
            Return Listdt.Rows.Count
        Catch ex As Exception
            ' On error, a message box is shown and the function ends without a Return, so it
            ' yields the default value 0.
            MsgBox("エラー")
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the columns from Listdt, then switches to virtual mode so rows are made on demand
    ''' rather than added as items.
    ''' </summary>
    Private Sub SetListview(ByRef list As ListViewEx)
        '一覧の作成
        Try
            list.Visible = False
            list.BeginUpdate()

            ' Virtual mode must be off before Items.Clear, which a virtual ListView does not
            ' allow.
            list.VirtualMode = False
            list.Items.Clear()
            list.Columns.Clear()

            'カラム追加処理（列として一度に作成してみた）
            For i As Integer = 0 To Listdt.Columns.Count - 1
                ' 200 is only a starting width; AutoResizeColumns below resizes each column to fit
                ' its header.
                list.Columns.Add(Listdt.Columns(i).ColumnName, 200, HorizontalAlignment.Left)
            Next

            list.Dock = DockStyle.None
            list.View = View.Details
            list.GridLines = True
            list.VirtualMode = True

            ' Gives the ListView its row count; each row is then requested through
            ' RetrieveVirtualItem.
            list.VirtualListSize = Listdt.Rows.Count

            'イベントハンドラ追加
            AddHandler list.RetrieveVirtualItem, AddressOf lvwRead_RetrieveVirtualItem

            list.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            list.EndUpdate()
            list.Visible = True

            ' Wrappers over listItem used by SelectList to read the selected indices and their
            ' items.
            listViewItemCollection = New ListView.ListViewItemCollection(listItem)
            listViewItemSelection = New ListView.SelectedIndexCollection(listItem)

        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Base query from the constructor, never modified. InitList and SetConsignDate both start from
    ''' it.
    ''' </summary>
    Dim DefSQL As String

    '条件設定に移動
    Private Sub SetCondition()
        '開始日にセット
        mtxtStartDate.SelectAll()
        ' F8 only moves the cursor to the start date, with its text selected, so the range can be
        ' typed again.
        mtxtStartDate.Focus()
    End Sub

    '日付の設定
    Private Sub SetConsignDate()
        ' Builds the date filter from the two boxes, merges it into DefSQL, stores the result in
        ' mySQL and reloads the list. Because it starts from DefSQL, any column sort chosen before
        ' is dropped.
        Dim strWhereCode, strOrderHead, mWhereStr, strSQL As String
        Dim myIdx As Integer
        Try
            '処理の始まり
            '検索条件
            Dim StartDateStr As String = ""                 '開始日検索用文字列
            Dim LastDateStr As String = ""                 '終了日検索用文字列
            mWhereStr = ""

            '開始日の入力チェック
            Dim dt As Date
            ' Each box is used only if its text parses exactly as yyyyMMdd. A box that fails to
            ' parse adds no bound, and if neither parses, no date filter is added.
            If DateTime.TryParseExact(mtxtStartDate.Text, _
                                      "yyyyMMdd", _
                                      System.Globalization.CultureInfo.InvariantCulture, _
                                      System.Globalization.DateTimeStyles.None, dt) Then

                StartDateStr = dt.ToString("yyyy/MM/dd")
            End If

            '終了日の入力チェック
            If DateTime.TryParseExact(mtxtLastDate.Text, _
                                      "yyyyMMdd", _
                                      System.Globalization.CultureInfo.InvariantCulture, _
                                      System.Globalization.DateTimeStyles.None, dt) Then

                LastDateStr = dt.ToString("yyyy/MM/dd")
            End If

            '選択した日付でwhere文作成
            If Not String.IsNullOrEmpty(StartDateStr) AndAlso Not String.IsNullOrEmpty(LastDateStr) Then
                ' Dates are wrapped in # for a Jet date literal. With both bounds, the rows are
                ' limited to dates from the start to the end, both included; with one bound, only
                ' that side is limited.
                mWhereStr = "WHERE t_UriageDen.伝票日付 >=#" & StartDateStr & "# AND t_UriageDen.伝票日付 <=#" & LastDateStr & "# "
            ElseIf Not String.IsNullOrEmpty(StartDateStr) Then
                mWhereStr = "WHERE t_UriageDen.伝票日付 >=#" & StartDateStr & "# "
            ElseIf Not String.IsNullOrEmpty(LastDateStr) Then
                mWhereStr = "WHERE t_UriageDen.伝票日付 <=#" & LastDateStr & "# "
            End If


            '既に作成しているSQL文に文書として追加してく
            strWhereCode = "WHERE"
            strOrderHead = "ORDER BY"
            strSQL = ""

            ' Case-sensitive search for "WHERE" in the base query, to decide whether the new
            ' clause must be joined with AND.
            myIdx = DefSQL.IndexOf(strWhereCode)
            If myIdx > -1 AndAlso mWhereStr.Length > 0 Then
                ' Example: if the base query already has a WHERE, the clause "WHERE x >=#d# "
                ' loses its first five characters and becomes "AND  x >=#d# ". It is inserted just
                ' before the first "ORDER BY".
                strSQL = DefSQL.Insert(DefSQL.IndexOf(strOrderHead), "AND " & mWhereStr.Remove(0, strWhereCode.Length))
            Else
                ' When there is no date filter, mWhereStr is empty, so this inserts nothing and
                ' the query equals DefSQL.
                strSQL = DefSQL.Insert(DefSQL.IndexOf(strOrderHead), mWhereStr)
            End If

            'SQL文は強制的に変数に代入する
            mySQL = strSQL

            'カウント初期化
            lblKensu.Text = ShowListView(listItem, mySQL).ToString()

        Catch ex As Exception
            ' Parsing and query errors both end here, and the list keeps its previous contents.
            MessageBoxEx.Show(Me, ex.ToString)
        End Try
    End Sub

    Private Sub listItem_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Highlights the first row when the list has rows.
        If listItem.Items.Count > 0 Then
            listItem.Items(0).Selected = True
        End If
    End Sub

    '日付 終了日検証時の処理
    Private Sub mtxtLastDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtxtLastDate.Validated
        ' Runs only after validation has passed, so leaving the end-date box is what loads the
        ' data.
        SetConsignDate()
    End Sub


    ''' <summary>
    ''' Setting e.Cancel keeps focus in the date box until InputCheck returns True.
    ''' </summary>
    Private Sub txtDateCheck_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles mtxtStartDate.Validating, mtxtLastDate.Validating
        Dim obj As MaskedTextBoxEx = DirectCast(sender, MaskedTextBoxEx)

        ' 入力チェック呼び出し
        Dim blnRet As Boolean         '入力チェックの戻り値格納用
        blnRet = InputCheck()
        If Not blnRet Then
            e.Cancel = True
        End If
    End Sub

    Private Function InputCheck() As Boolean
        ' The function's result starts as True and is returned unless it is set to False before
        ' the end.
        InputCheck = True
        Dim targetControl As System.Windows.Forms.Control = Nothing
        ' Error icons next to controls are shown steadily, without blinking.
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        '必要に応じてピュアDateTimeに変換する
        Dim AlterDate As DateTime
        AlterDate = New DateTime

        Dim strMessage As String = ""   '表示文字列格納用変数
        strMessage = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"

        If Not InputCheck Then
            MenuUtils.StatusToolStrip("入力しているデータに不正なデータが見つかりました。", False, Me.ParentForm, False)
            '入力エラー時にSelectAllメソッドが使えないのでその対応
            If TypeOf targetControl Is TextBox Then
                DirectCast(targetControl, TextBox).SelectAll()
            End If

            targetControl.Focus()
        End If
    End Function

End Class
