''' <summary>
''' A dialog for picking one row from a query result. The constructor keeps the caller's SQL as a
''' base. Whenever the end date passes validation, the date range in the two masked boxes is spliced
''' into that SQL as a condition on 伝票日付. ShowListView fills a DataTable through JetDbAccess, and
''' SetListview shows it as a virtual list whose rows are built from that table on demand. Clicking
''' a header rewrites the ORDER BY and reloads the list. Enter on the list or a double-click stores
''' the row's first column in SelectItem and closes the form, so the caller reads SelectItem after
''' the dialog ends.
''' </summary>
Public Class frmSelectJyucyuu

#Region "Indexプロパティ"

    ''' <summary>
    ''' Stays Nothing until SelectList runs; then it holds the first-column text of the chosen row.
    ''' </summary>
    Public Property SelectItem() As String

    Public Property Condition() As String
        Get
            Return m_Condition
        End Get
        Set(ByVal value As String)
            m_Condition = value
        End Set
    End Property

#End Region

#Region "インスタンス変数"

    Private ErrProvider As New System.Windows.Forms.ErrorProvider
    Private SearchForm As System.Windows.Forms.Form
    ''' <summary>
    ''' Month offset from today used by F1, F2 and F3: 0 is the current month, -1 the previous one.
    ''' InitList resets it to 0.
    ''' </summary>
    Private CurrentMonth As Integer = 0
    Private m_Condition As String
    ''' <summary>
    ''' The caller's SQL, never changed. SetConsignDate always builds from it, so date filters never
    ''' pile up, and InitList restores mySQL from it.
    ''' </summary>
    Dim DefSQL As String
    Private Listdt As DataTable
    ''' <summary>
    ''' Wrappers over listItem that SetListview rebuilds after each load; SelectList reads selected
    ''' indices and item text through them.
    ''' </summary>
    Private listViewItemCollection As ListView.ListViewItemCollection
    Private listViewItemSelection As ListView.SelectedIndexCollection
    ''' <summary>
    ''' SQL behind the rows now shown. Date filtering replaces it, and header clicks rewrite its
    ''' ORDER BY.
    ''' </summary>
    Private mySQL As String
    Private FuncButtons As Button()

#End Region

#Region "コンストラクタ"

    Public Sub New(ByVal strSQL As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        DefSQL = strSQL
        ' Both start equal, so a header click before any filtering sorts the caller's SQL.
        mySQL = strSQL
    End Sub

#End Region

#Region "フォームイベント"

    Private Sub frmSelectJyucyuu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '画面項目の初期化
        InitList()
        ' Every button shares FuncButton_Click, which tells them apart by each button's Tag rather
        ' than by its place in this array.
        Me.FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}
        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf Me.FuncButton_Click
        Next
    End Sub

    Private Sub frmSelectJyucyuu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Selecting the whole date means typing replaces it instead of inserting into the mask.
        mtxtStartDate.SelectAll()
        mtxtStartDate.Select()
    End Sub

    Private Sub frmSelectJyucyuu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode

            Case Keys.Enter
                'リストビューにフォーカスあり・一覧での選択
                If Me.listItem.Focused Then
                    Me.SelectList()
                Else
                    'それ以外はデフォルトのエンター動作
                    Dim isCtrlEnter As Boolean = False

                    If TypeOf Me.ActiveControl Is TextBox Then
                        ' Ctrl+Enter in a multiline TextBox is not turned into a focus move.
                        If (e.Modifiers And Keys.Control) = Keys.Control Then
                            If CType(Me.ActiveControl, TextBox).Multiline Then
                                'マルチラインテキストボックス上でのCtrl+Enter
                                isCtrlEnter = True
                            End If
                        End If
                    End If

                    If Not isCtrlEnter Then
                        Dim IsForward As Boolean
                        ' Shift+Enter moves focus backward and any other Enter moves it forward.
                        ' SelectNextControl stops only on tab stops, goes into nested controls and
                        ' wraps at the ends.
                        IsForward = Not (e.Modifiers = Keys.Shift)
                        IsForward = IsForward AndAlso Not (e.KeyCode = Keys.Up)
                        Me.SelectNextControl(Me.ActiveControl, IsForward, True, True, True)
                    End If
                End If

            Case Keys.Escape
                ' Closing here leaves SelectItem as it was, so the caller sees no new choice.
                Me.Close()

                'F1～F12キーの処理
            Case Keys.F1    '**　前月　　**
                ' Keys call the same handler as clicks, passing the matching button. The handler
                ' never reads e, so Nothing is enough.
                Me.FuncButton_Click(ButtonF1, Nothing)
            Case Keys.F2    '**　当月　　**
                Me.FuncButton_Click(ButtonF2, Nothing)
            Case Keys.F3    '**　翌月　　**
                Me.FuncButton_Click(ButtonF3, Nothing)
            Case Keys.F4
                Me.FuncButton_Click(ButtonF4, Nothing)
            Case Keys.F5
                Me.FuncButton_Click(ButtonF5, Nothing)
            Case Keys.F6
                Me.FuncButton_Click(ButtonF6, Nothing)
            Case Keys.F7
                Me.FuncButton_Click(ButtonF7, Nothing)
            Case Keys.F8
                Me.FuncButton_Click(ButtonF8, Nothing)
            Case Keys.F9
                Me.FuncButton_Click(ButtonF9, Nothing)
            Case Keys.F10
                Me.FuncButton_Click(ButtonF10, Nothing)
            Case Keys.F11   '**　入力クリア**
                Me.FuncButton_Click(ButtonF11, Nothing)
            Case Keys.F12   '**　終了　　**
                Me.FuncButton_Click(ButtonF12, Nothing)
            Case Keys.ShiftKey
        End Select
    End Sub

    Private Sub NextPage()

    End Sub

    Private Sub PrevPage()

    End Sub

    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        ' The action is chosen by the number in the button's Tag, 1 to 12.
        Select Case CInt(btn.Tag)
            Case 1
                ' Offsets add up: from 0, pressing F1 twice gives -2, so SetDate shows the month
                ' two before today.
                Me.CurrentMonth -= 1
                SetDate(Me.CurrentMonth)
            Case 2
                Me.CurrentMonth = 0
                SetDate(Me.CurrentMonth)
            Case 3
                Me.CurrentMonth += 1
                SetDate(Me.CurrentMonth)
            Case 4

            Case 5

            Case 6

            Case 7

            Case 8
                ' Only moves focus back to the start date for a new range.
                SetCondition()
                Dim NowCondition As Boolean = False
                If NowCondition Then
                    ButtonF8.BackColor = Color.SkyBlue
                Else
                    ButtonF8.BackColor = SystemColors.Control
                End If
            Case 9

            Case 10

            ' Resets dates, offset, count label and SQL, then empties the list.
            Case 11
                'クリア
                InitList()

                listItem.BeginUpdate()
                ' Virtual mode is switched off first, as in SetListview, since item operations are
                ' not allowed on a virtual list.
                listItem.VirtualMode = False
                listItem.Clear()
                listItem.EndUpdate()
            Case 12
                Me.Close()
        End Select
    End Sub

#End Region

#Region "月移動処理"

    Private Sub SetDate(ByVal distance As Integer)
        ' AddMonths carries over the year. With distance 1 in December, the start becomes the
        ' first of January of the next year.
        mtxtStartDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & "01"
        ' DaysInMonth supplies the last day and follows leap years, so February ends on the 28th
        ' or 29th.
        mtxtLastDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & DateTime.DaysInMonth(Now.AddMonths(distance).Year, Now.AddMonths(distance).Month)
        mtxtStartDate.Select()
        mtxtStartDate.SelectAll()
    End Sub

#End Region

#Region "画面設定クラス"

    ' CLASS_NAME     : frmSelectJyucyuu
    ' FUNCTION_NAME  : 画面項目の初期化
    ' FUNCTION       : 画面項目の初期値を設定する
    ' PARAM          : none
    Private Sub InitList()
        ' Puts the form back to its opening state: current month, empty count, and the caller's
        ' SQL.
        CurrentMonth = 0
        mtxtStartDate.Text = Now.ToString("yyyy/MM/") & "01"
        mtxtLastDate.Text = Now.ToString("yyyy/MM/") & DateTime.DaysInMonth(Now.Year, Now.Month)
        lblKensu.Text = ""
        mySQL = DefSQL
        mtxtStartDate.Select()
        ' Clears the parent form's status strip, which InputCheck can fill with an error text.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

#End Region

#Region "リストビュー関連処理項目"

    ''' <summary>
    ''' One flag shared by all columns and flipped after each sorted reload. The first sort is
    ''' ascending; clicking another column next sorts that one descending.
    ''' </summary>
    Private isDesc As Boolean
    Private Sub listItem_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listItem.ColumnClick
        '列クリック時にアイテムをソートする
        Try
            Dim orderBy As String = ""
            Dim OrderType As String
            Dim orderColum As String
            If Me.isDesc Then
                OrderType = " DESC"
            Else
                OrderType = " ASC"
            End If

            ' Headers come from the DataTable's column names (see SetListview), so the match is on
            ' the query's result column names.
            orderColum = listItem.Columns(e.Column).Text
            If orderColum = "伝票番号" Then
                orderBy = "ORDER BY 伝票番号"
            ElseIf orderColum = "伝票日付" Then
                orderBy = "ORDER BY 伝票日付"
            ElseIf orderColum = "仕入先名" Then
                orderBy = "ORDER BY 仕入先名"
            ElseIf orderColum = "担当者名" Then
                ' Header text and sort column differ here, so the ORDER BY names a column of a
                ' specific table.
                orderBy = "ORDER BY MST_TANTO.名称"
            ElseIf orderColum = "倉庫" Then
                orderBy = "ORDER BY MST_SOUKO.名称"
            ElseIf orderColum = "納期" Then
                orderBy = "ORDER BY 納期"
            ElseIf orderColum = "データ転送" Then
                orderBy = "ORDER BY 転送フラグ"
            ElseIf orderColum = "備考" Then
                orderBy = "ORDER BY 備考"
            ElseIf orderColum = "更新日" Then
                orderBy = "ORDER BY t_JyucyuuDen.更新日"
            ElseIf orderColum = "作成日" Then
                orderBy = "ORDER BY t_JyucyuuDen.作成日"
            End If


            ' Headers not listed above do nothing, and isDesc is left unchanged.
            If String.IsNullOrEmpty(orderBy) Then
                Exit Sub
            End If

            orderBy &= OrderType

            'SQLの作成
            Dim wordOrderBy As String = "ORDER BY"
            'SQLのORDER BY句の開始位置
            Dim foundOrderBy As Integer = mySQL.IndexOf(wordOrderBy)

            ' Everything from the first ORDER BY to the end is replaced. For example, "... ORDER
            ' BY 伝票番号 ASC" becomes "... ORDER BY 納期 DESC". If mySQL has no ORDER BY, it is
            ' reloaded unchanged.
            If foundOrderBy >= 0 Then
                mySQL = mySQL.Remove(foundOrderBy, mySQL.Length - foundOrderBy) + orderBy
            End If
            'ListViewに追加
            Me.ShowListView(listItem, mySQL)
            '降順だったら昇順にする
            isDesc = Not (isDesc)

        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try

    End Sub

    Private Sub listItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listItem.DoubleClick
        Me.SelectList()
    End Sub

    Private Sub SelectList()
        ' With no list loaded yet or nothing selected, the form stays open.
        If Me.listViewItemSelection Is Nothing OrElse Me.listViewItemSelection.Count <= 0 Then
            Exit Sub
        End If

        ' With several rows selected, the last index visited decides SelectItem.
        For Each index As Integer In Me.listViewItemSelection
            Me.SelectItem = Me.listViewItemCollection.Item(index).SubItems(0).Text
        Next

        Me.Close()

    End Sub


#Region "ListViewに描写関連処理項目"
    Private Sub lvwRead_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        Try
            ' With no rows, e.Item is left unset.
            If Listdt Is Nothing OrElse Listdt.Rows.Count <= 0 Then
                Exit Sub
            End If

            ' ItemIndex is below VirtualListSize, which SetListview sets to this table's row
            ' count.
            Dim dr As DataRow = Listdt.Rows(e.ItemIndex)
            Dim colCount As Integer = Listdt.Columns.Count - 1
            Dim LItem(colCount) As String
            For i As Integer = 0 To colCount
                ' DBNull cells show as empty text.
                If dr(i) Is DBNull.Value Then
                    LItem(i) = ""
                Else
                    LItem(i) = Convert.ToString(dr(i))
                End If
            Next

            e.Item = New ListViewItem(LItem)
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the SQL, redraws listItem and returns the row count. On an error it shows a message and
    ''' returns 0, and Listdt stays the fresh empty table if the read itself failed.
    ''' </summary>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal strSQL As String) As Double
        Try
            '取得データをテーブルへ格納
            Me.Listdt = New DataTable

            ' Using disposes the database object as soon as the table is read.
            Using dba As New JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
                Me.Listdt = dba.GetDataTable(strSQL, "")
            End Using

            'リストビュー表示項目設定メソッド呼び出し
            Me.SetListview(listItem)
            Return Me.Listdt.Rows.Count
        Catch Exp As Exception
            MsgBox("エラー")
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Same as above, but shows a table the caller already has, with no database access.
    ''' </summary>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal dt As DataTable) As Double
        Try
            '取得データをテーブルへ格納
            Me.Listdt = New DataTable
            Me.Listdt = dt

            'リストビュー表示項目設定メソッド呼び出し
            Me.SetListview(listItem)
            Return Me.Listdt.Rows.Count
        Catch Exp As Exception
            MsgBox("エラー")
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Rebuilds columns from Listdt and switches the list to virtual mode, so rows are made only
    ''' when drawn.
    ''' </summary>
    Private Sub SetListview(ByRef list As ListViewEx)

        Try
            With list
                .Visible = False
                '流し込みじゃなくてフェッチ方式に変更
                .BeginUpdate()
                ' Virtual mode is turned off before clearing, since Items.Clear is not allowed on
                ' a virtual list.
                .VirtualMode = False
                .Items.Clear()
                .Columns.Clear()
                '各フィールドをヘッダーカラムへセット
                For i As Integer = 0 To Listdt.Columns.Count - 1
                    ' 200 is a starting width; AutoResizeColumns below fits each column to its
                    ' header.
                    .Columns.Add(Listdt.Columns(i).ColumnName, 200, HorizontalAlignment.Left)
                Next
                .Dock = DockStyle.None
                .View = View.Details
                .GridLines = True
                '仮想モードの指定
                .VirtualMode = True
                '仮想数の指定
                .VirtualListSize = Listdt.Rows.Count
                '仮想アイテムの要求を受信するイベント宣言
                AddHandler .RetrieveVirtualItem, AddressOf Me.lvwRead_RetrieveVirtualItem
                '表示更新
                .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                .EndUpdate()
                .Visible = True

                ' Recreated after each load so SelectList reads the current list.
                listViewItemCollection = New ListView.ListViewItemCollection(Me.listItem)
                listViewItemSelection = New ListView.SelectedIndexCollection(Me.listItem)

            End With

        Catch exp As Exception
            MessageBoxEx.Show(Me.ParentForm, exp.ToString)
        End Try

    End Sub
#End Region

#End Region

#Region "他コントロールの処理"

    Private Sub SetCondition()
        mtxtStartDate.SelectAll()
        mtxtStartDate.Focus()
    End Sub

    ''' <summary>
    ''' Turns the two date boxes into a 伝票日付 condition, merges it into the caller's SQL and reloads
    ''' the list.
    ''' </summary>
    Private Sub SetConsignDate()
        Try
            Dim strStartDate As String = ""
            Dim strLastDate As String = ""
            Dim strF As String = ""
            Dim wordWhere As String

            Dim dt As DateTime
            ' A box counts only if its text parses exactly as eight digits yyyyMMdd; otherwise
            ' that bound is dropped.
            If DateTime.TryParseExact(mtxtStartDate.Text, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dt) = True Then
                strStartDate = dt.ToString("yyyy/MM/dd")
            End If
            If DateTime.TryParseExact(mtxtLastDate.Text, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dt) = True Then
                strLastDate = dt.ToString("yyyy/MM/dd")
            End If

            ' Both dates give a range, one date gives a one-sided bound, and neither leaves strF
            ' empty, so no filter is added.
            If Not String.IsNullOrEmpty(strStartDate) AndAlso Not String.IsNullOrEmpty(strLastDate) Then

                ' The # marks are the Jet/Access form for date literals.
                strF = "WHERE t_JyucyuuDen.伝票日付 >=#" & strStartDate & "# AND t_JyucyuuDen.伝票日付 <=#" & strLastDate & "# "
            ElseIf Not String.IsNullOrEmpty(strStartDate) Then
                strF = "WHERE t_JyucyuuDen.伝票日付 >=#" & strStartDate & "# "
            ElseIf Not String.IsNullOrEmpty(strLastDate) Then
                strF = "WHERE t_JyucyuuDen.伝票日付 <=#" & strLastDate & "# "
            End If

            'SQLの作成
            wordWhere = "WHERE"
            Dim wordOrederBy As String = "ORDER BY"
            Dim tmp As String = ""
            'SQLのWhere条件の開始位置
            Dim foundWhere As Integer = DefSQL.IndexOf(wordWhere)
            ' When the base SQL already has a WHERE, the new WHERE is cut and the rest is added
            ' with AND. For example, "WHERE t_JyucyuuDen.伝票日付 >=#...# " becomes "AND
            ' t_JyucyuuDen.伝票日付 >=#...# ".
            If foundWhere > -1 AndAlso Not String.IsNullOrEmpty(strF) Then
                ' The condition goes right before "ORDER BY". If DefSQL lacks that clause, IndexOf
                ' gives -1, Insert throws, and the Catch shows the error and leaves the list as it was.
                tmp = DefSQL.Insert(DefSQL.IndexOf(wordOrederBy), "AND " & strF.Remove(0, wordWhere.Length))
            Else
                ' With an empty strF this inserts nothing, so the base SQL runs unfiltered.
                tmp = DefSQL.Insert(DefSQL.IndexOf(wordOrederBy), strF)
            End If

            ' Replacing mySQL drops any ORDER BY a header click had set.
            mySQL = tmp
            Dim condition As String = ""

            '作成したSQLでリストビューに書き込み
            Me.lblKensu.Text = Me.ShowListView(Me.listItem, mySQL).ToString()


        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the first row gives Enter something to pick as soon as the list has focus.
    ''' </summary>
    Private Sub listItem_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.listItem.Items.Count > 0 Then
            Me.listItem.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Validated fires only when Validating was not cancelled, so the list reloads only after the
    ''' date check passes.
    ''' </summary>
    Private Sub mtxtLastDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtxtLastDate.Validated
        SetConsignDate()
    End Sub


#End Region

#Region "入力チェックコード"

    ''' <summary>
    ''' Both date boxes share this check; cancelling keeps focus in the box.
    ''' </summary>
    Private Sub txtDateCheck_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mtxtStartDate.Validating, mtxtLastDate.Validating
        Dim InputTextBox As MaskedTextBoxEx = DirectCast(sender, MaskedTextBoxEx)
        If InputCheck() = False Then
            e.Cancel = True
        End If
    End Sub

    Private Function InputCheck() As Boolean
        ' The result starts True; the caller cancels validation only when it ends False.
        InputCheck = True
        Dim temp As Control = Nothing

        '全てのエラーを消す
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        Dim dt As Date
        dt = Nothing

        Dim strErr As String = ""

        strErr = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"
        ' On failure, the status strip shows the message and focus returns to the failing control.
        If InputCheck = False Then
            MenuUtils.StatusToolStrip("入力しているデータに不正なデータが見つかりました。", False, Me.ParentForm, False)
            If TypeOf temp Is TextBox Then CType(temp, TextBox).SelectAll()
            temp.Focus()
        End If

    End Function


#End Region

End Class
