''' <summary>
''' Lets the user pick one purchase slip from a list filtered by a date range. The constructor keeps
''' the query as DefSQL and puts a working copy in mySQL. Leaving the end-date box rebuilds mySQL by
''' inserting a date WHERE clause before ORDER BY, and clicking a column header swaps the ORDER BY
''' of mySQL; either way the rows are loaded into Listdt and shown in a virtual-mode ListView. The
''' function keys and buttons F1–F12 share one handler that dispatches on each button's Tag.
''' Confirming a row stores its first column in SelectItem and closes the form.
''' </summary>
Public Class frmSelectShiire
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing unless SelectList runs with a selection, so callers should read it after the
    ''' form closes and treat Nothing as no choice.
    ''' </summary>
    Public Property SelectItem As String
    Public Property Condition As String
        Get
            Return m_Condition
        End Get
        Set(value As String)
            m_Condition = value
        End Set
    End Property
    ''' <summary>
    ''' One instance is reused by InputCheck, which sets its blink style on every call.
    ''' </summary>
    Private ErrProvider As New ErrorProvider()

    Private SearchForm As Form
    ''' <summary>
    ''' Month offset from today used by SetDate: F1 subtracts one, F3 adds one, and F2 and InitList
    ''' reset it to 0, so two F1 presses give -2, the month two before the current one.
    ''' </summary>
    Private CurrentMonth As Integer = 0

    Dim m_Condition As String

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="strSQL">デフォルトＳＱＬ</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal strSQL As String)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DefSQL = strSQL
        ' DefSQL stays the base that every date filter is rebuilt from, while mySQL carries the
        ' current filter and sort.
        mySQL = strSQL
    End Sub

    Private DefSQL As String
    Private Listdt As DataTable
    Private listViewItemCollection As ListView.ListViewItemCollection
    Private listViewItemSelection As ListView.SelectedIndexCollection
    Private mySQL As String
    Private FuncButtons As Button()

    ''' <summary>
    ''' ロード時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmSelectShiire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the date boxes with the current month before the button handlers are wired.
        InitList()
        FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}
        Dim i As Integer
        For i = 0 To FuncButtons.Length - 1
            ' Each button's Tag must hold its number 1 to 12, because FuncButton_Click dispatches
            ' on CInt(btn.Tag) rather than on the button itself.
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next i
    End Sub

    Private Sub frmSelectShiire_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Selecting the start-date text on show lets the first typed digits replace it.
        mtxtStartDate.SelectAll()
        mtxtStartDate.Select()
    End Sub

    ''' <summary>
    ''' キーダウン処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmSelectShiire_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter confirms the choice when the list has focus; anywhere else it acts like
                ' Tab.
                If listItem.Focused Then
                    SelectList()
                Else
                    '入力項目テキストチェック
                    Dim bc As Boolean = False
                    '複数行テキストボックスの場合
                    If TypeOf Me.ActiveControl Is TextBox Then
                        ' Ctrl+Enter inside a multiline TextBox sets bc, so focus does not move
                        ' and the box keeps the key.
                        If (e.Modifiers And Keys.Control) = Keys.Control Then
                            If (CType(Me.ActiveControl, TextBox)).Multiline Then
                                bc = True
                            End If
                        End If
                    End If
                    If bc = False Then
                        ' Only Shift alone moves focus backward; no modifier, or any other
                        ' combination such as Ctrl+Shift, moves it forward, skipping non-tab-stop
                        ' controls and wrapping at the ends.
                        Dim bf As Boolean = If((e.Modifiers = Keys.Shift), False, True)
                        bf = bf AndAlso Not e.KeyCode = Keys.Up
                        Me.SelectNextControl(Me.ActiveControl, bf, True, True, True)
                    End If
                End If
            Case Keys.Escape
                Me.Close()
            Case Keys.F1
                ' Passing the button lets its Tag choose the action exactly as a mouse click
                ' would; the handler never reads e, so Nothing is fine.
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
            Case Keys.F11
                FuncButton_Click(ButtonF11, Nothing)
            Case Keys.F12
                FuncButton_Click(ButtonF12, Nothing)
            Case Keys.ShiftKey
        End Select
    End Sub

    ''' <summary>
    ''' 次の頁へ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NextPage()

    End Sub

    ''' <summary>
    ''' 前の頁へ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrevPage()

    End Sub

    ''' <summary>
    ''' ファンクションボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FuncButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        Select Case CInt(btn.Tag)
            Case 1
                ' F1 shows the previous month: if today is in March, the offset becomes -1 and the
                ' boxes show the first and last day of February.
                CurrentMonth -= 1
                SetDate(CurrentMonth)
            Case 2
                CurrentMonth = 0
                SetDate(CurrentMonth)
            Case 3
                CurrentMonth += 1
                SetDate(CurrentMonth)
            Case 4
            Case 5
            Case 6
            Case 7
            Case 8
                ' F8 only returns focus to the start-date box with its text selected.
                SetCondition()    '条件設定
                Dim bf As Boolean = False
                If bf Then
                    ButtonF8.BackColor = Color.SkyBlue
                Else
                    ButtonF8.BackColor = SystemColors.Control
                End If
            Case 9
            Case 10
            Case 11
                ' F11 restores the current month, clears the count label and resets mySQL to
                ' DefSQL. The list is emptied with VirtualMode off, because a virtual ListView's
                ' items can't be cleared, and Clear also removes its columns.
                InitList()
                listItem.BeginUpdate()
                listItem.VirtualMode = False
                listItem.Clear()
                listItem.EndUpdate()
            Case 12
                ' F12 closes without touching SelectItem.
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' 日付設定
    ''' </summary>
    ''' <param name="distance"></param>
    ''' <remarks></remarks>
    Private Sub SetDate(ByVal distance As Integer)
        ' Builds the first and last day of the month at the given offset. AddMonths clamps the
        ' day, so from the 31st an offset of -1 still lands in the previous month. DaysInMonth
        ' supplies 28, 29, 30 or 31 for the end date.
        mtxtStartDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & "01"
        mtxtLastDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & DateTime.DaysInMonth(Now.AddMonths(distance).Year, Now.AddMonths(distance).Month)
        mtxtStartDate.Select()
        mtxtStartDate.SelectAll()
    End Sub

    ''' <summary>
    ''' 初期値設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitList()
        CurrentMonth = 0
        mtxtStartDate.Text = Now.ToString("yyyy/MM/") & "01"
        mtxtLastDate.Text = Now.ToString("yyyy/MM/") & DateTime.DaysInMonth(Now.Year, Now.Month)
        lblKensu.Text = ""
        ' Drops any date filter or column sort held in mySQL.
        mySQL = DefSQL
        mtxtStartDate.Select()
        ' Clears the status message on the parent form.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

    '降順フラグ
    Dim flgDESC_ As Boolean

    ''' <summary>
    ''' リストビューの列クリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub listItem_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listItem.ColumnClick
        Try
            Dim orderBy As String = ""
            Dim DESC As String
            If flgDESC_ Then
                DESC = " DESC"
            Else
                DESC = " ASC"
                '初期値
            End If
            ' Maps the clicked header text to a sort expression; joined columns are qualified with
            ' their table. Any header not listed leaves orderBy empty, and the click is ignored.
            Select Case listItem.Columns(e.Column).Text
                Case "伝票番号"
                    orderBy = "ORDER BY 伝票番号"
                Case "伝票種"
                    orderBy = "ORDER BY 伝票種"
                Case "伝票日付"
                    orderBy = "ORDER BY 伝票日付"
                Case "仕入先名"
                    orderBy = "ORDER BY 仕入先名"
                Case "担当者名"
                    orderBy = "ORDER BY MST_TANTO.名称"
                Case "倉庫"
                    orderBy = "ORDER BY MST_SOUKO.名称"
                Case "データ転送"
                    orderBy = "ORDER BY 転送フラグ"
                Case "備考"
                    orderBy = "ORDER BY 備考"
                Case "更新日"
                    orderBy = "ORDER BY t_ShiireDen.更新日"
                Case "作成日"
                    orderBy = "ORDER BY t_ShiireDen.作成日"
            End Select

            '表示項目がクリックされたときorderByを作成
            If String.IsNullOrEmpty(orderBy) Then
                Exit Sub
            End If

            orderBy += DESC
            '既にSQL文にORDER BYがある場合、削除する
            Const mo As String = "ORDER BY"
            ' Everything from the first ORDER BY to the end is replaced: "… ORDER BY 伝票番号 ASC"
            ' becomes "… ORDER BY 備考 DESC" on a click on 備考 while the flag is True. If mySQL has
            ' no ORDER BY, it is reloaded unchanged.
            Dim j As Integer = mySQL.IndexOf(mo)
            If 0 <= j Then
                mySQL = mySQL.Remove(j, mySQL.Length - j) + orderBy
            End If
            '再検索
            ShowListView(listItem, mySQL)
            ' Flipped only after the reload, so the next click sorts the other way; an exception
            ' raised earlier in this handler leaves it as it was.
            flgDESC_ = Not flgDESC_
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' データが複数選択状態でダブルクリックされた場合、すべてが選択対象
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub listItem_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listItem.DoubleClick
        SelectList()
    End Sub

    Private Sub SelectList()
        If listViewItemSelection IsNot Nothing AndAlso listViewItemSelection.Count > 0 Then
            For Each Index As Integer In listViewItemSelection
                ' Each pass overwrites SelectItem, so with several rows selected it ends up
                ' holding the last index enumerated.
                SelectItem = listViewItemCollection(Index).SubItems(0).Text
            Next
            ' Closes only when at least one row is selected; otherwise Enter or a double-click
            ' does nothing.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' リストビューに対する仮想モード処理リクエスト（Item設定）
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub lvwRead_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        Try
            ' Builds each row on demand from Listdt at e.ItemIndex, which stays below
            ' VirtualListSize, the table's row count. DBNull becomes an empty string, and the
            ' columns keep table order, so subitem 0 is the value SelectList returns.
            If Listdt IsNot Nothing AndAlso Listdt.Rows.Count > 0 Then
                Dim dr As DataRow = Listdt.Rows(e.ItemIndex)
                Dim ColumnMax As Integer = Listdt.Columns.Count - 1
                Dim ary(ColumnMax) As String
                For i As Integer = 0 To ColumnMax
                    If dr(i) Is DBNull.Value Then
                        ary(i) = ""
                    Else
                        ary(i) = Convert.ToString(dr(i))
                    End If
                Next
                'リストビュー項目作成
                e.Item = New ListViewItem(ary)
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' リストにデータを表示する
    ''' </summary>
    ''' <param name="list">対象ListView名</param>
    ''' <param name="strSQL">SQL文字列</param>
    ''' <remarks></remarks>
    Function ShowListView(ByRef list As ListViewEx, ByVal strSQL As String) As Double
        ' Loads the query into Listdt and rebuilds listItem, returning the row count as a Double
        ' for the count label. On an exception it shows a generic message and returns 0, the
        ' Double default.
        Try
            'リスト設定
            Listdt = New DataTable
            'データ取得
            Using MdbAccess As New LorroVia.JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Listdt = MdbAccess.GetDataTable(strSQL, "")
            End Using
            'リストビュー設定
            SetListview(listItem)
            Return Listdt.Rows.Count
        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function
    ''' <summary>
    ''' リストにデータを表示する
    ''' </summary>
    ''' <param name="list">対象ListView名</param>
    ''' <param name="dt">DataTable</param>
    ''' <remarks></remarks>
    Function ShowListView(ByRef list As ListViewEx, ByVal dt As DataTable) As Double
        Try
            'リスト設定
            Listdt = New DataTable
            ' Listdt refers to the caller's table itself, so later changes to dt show up in the
            ' list.
            Listdt = dt
            'リストビュー設定
            SetListview(listItem)
            Return Listdt.Rows.Count
        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function

    ''' <summary>
    ''' リストビューの設定
    ''' </summary>
    ''' <param name="list">対象listview</param>
    ''' <remarks></remarks>
    Private Sub SetListview(ByRef list As ListViewEx)
        Try
            With list
                ' Hidden and inside BeginUpdate while the columns are rebuilt, so the list doesn't
                ' repaint for each change.
                .Visible = False
                .BeginUpdate()
                ' Virtual mode is switched off first, because items can't be cleared while the
                ' list is virtual.
                .VirtualMode = False
                .Items.Clear()
                .Columns.Clear()
                For i As Integer = 0 To Listdt.Columns.Count - 1
                    ' Header text is the DataTable column name, which is what listItem_ColumnClick
                    ' matches against.
                    .Columns.Add(Listdt.Columns(i).ColumnName, 200, HorizontalAlignment.Left)
                Next
                .Dock = DockStyle.None
                .View = View.Details
                .GridLines = True
                .VirtualMode = True
                ' Tells the list how many rows exist; each visible row is then fetched through
                ' lvwRead_RetrieveVirtualItem.
                .VirtualListSize = Listdt.Rows.Count
                AddHandler list.RetrieveVirtualItem, AddressOf lvwRead_RetrieveVirtualItem
                ' Resizing to the header text overrides the 200-pixel width given above.
                .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                .EndUpdate()
                .Visible = True
            End With
            ' SelectList reads these wrappers, so selection does nothing until a first load has
            ' run this.
            listViewItemCollection = New ListView.ListViewItemCollection(listItem)
            listViewItemSelection = New ListView.SelectedIndexCollection(listItem)
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 絞込み条件設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetCondition()
        mtxtStartDate.SelectAll()
        mtxtStartDate.Focus()
    End Sub

    Private Sub SetConsignDate()
        Try
            Dim status As String = ""
            Dim sDate As String = ""
            Dim eDate As String = ""

            Dim tmpDate As Date
            ' Each box is read as eight digits in yyyyMMdd form; a box that doesn't parse is
            ' simply left out of the filter.
            If DateTime.TryParseExact(mtxtStartDate.Text, "yyyyMMdd",
                              System.Globalization.CultureInfo.InvariantCulture,
                              System.Globalization.DateTimeStyles.None, tmpDate) Then
                sDate = tmpDate.ToString("yyyy/MM/dd")
            End If

            If DateTime.TryParseExact(mtxtLastDate.Text, "yyyyMMdd",
                       System.Globalization.CultureInfo.InvariantCulture,
                       System.Globalization.DateTimeStyles.None, tmpDate) Then
                eDate = tmpDate.ToString("yyyy/MM/dd")
            End If

            ' Both bounds give a closed range, one bound gives an open-ended range, and neither
            ' leaves status empty, so there is no date filter.
            If Not String.IsNullOrEmpty(sDate) AndAlso Not String.IsNullOrEmpty(eDate) Then
                status = "WHERE t_ShiireDen.伝票日付 >=#" & sDate & "# AND t_ShiireDen.伝票日付 <=#" & eDate & "# "
            ElseIf Not String.IsNullOrEmpty(sDate) Then
                status = "WHERE t_ShiireDen.伝票日付 >=#" & sDate & "# "
            ElseIf Not String.IsNullOrEmpty(eDate) Then
                status = "WHERE t_ShiireDen.伝票日付 <=#" & eDate & "# "
            End If

            Const where As String = "WHERE"
            Const order As String = "ORDER BY"
            'SQLパラメータに応じて動的にSQL文を生成
            Dim insertSQL As String = ""
            ' When DefSQL already has a WHERE, the leading WHERE of status is replaced with AND,
            ' giving "AND t_ShiireDen.伝票日付 >=#…# "; this is inserted before ORDER BY, after the
            ' existing conditions.
            Dim j As Integer = DefSQL.IndexOf(where)
            If j > -1 AndAlso Not String.IsNullOrEmpty(status) Then
                ' DefSQL must contain ORDER BY, because the clause is inserted just before it. Any
                ' exception here is shown, and the list and count stay as they were.
                insertSQL = DefSQL.Insert(DefSQL.IndexOf(order), "AND " & status.Remove(0, where.Length))
            Else
                ' With no WHERE in DefSQL, status, possibly empty, is inserted as is before ORDER
                ' BY.
                insertSQL = DefSQL.Insert(DefSQL.IndexOf(order), status)
            End If
            ' Rebuilding from DefSQL drops any sort chosen by a header click, but flgDESC_ keeps
            ' its current value.
            mySQL = insertSQL
            Dim msg As String = ""
            lblKensu.Text = ShowListView(listItem, mySQL).ToString()
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.ToString)
        End Try
    End Sub

    Private Sub listItem_Enter(sender As Object, e As EventArgs)
        If listItem.Items.Count > 0 Then
            listItem.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the end-date box with input that passes validation runs the search; leaving the
    ''' start-date box alone does not.
    ''' </summary>
    Private Sub mtxtLastDate_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtxtLastDate.Validated
        SetConsignDate()
    End Sub

    ''' <summary>
    ''' Cancelling keeps focus in whichever date box failed InputCheck.
    ''' </summary>
    Private Sub txtDateCheck_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mtxtStartDate.Validating, mtxtLastDate.Validating
        Dim txt As MaskedTextBoxEx = CType(sender, MaskedTextBoxEx)

        If Not InputCheck() Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' 日付チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputCheck() As Boolean
        Dim blnRet As Boolean = True
        Dim objError As Control = Nothing

        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        '日付
        Dim tempDate As Date = Nothing
        Dim Messege As String = ""
        Messege = "日付として認識できません" & vbCrLf & _
                  "正しく入力されているか確認して下さい。"

        ' On failure, a message is posted on the parent form's status strip and focus returns to
        ' objError, so objError must be set whenever blnRet is cleared.
        If Not blnRet Then
            MenuUtils.StatusToolStrip("入力しているデータに不正なデータが見つかりました。", False, Me.ParentForm, False)
            If TypeOf objError Is TextBox Then
                CType(objError, TextBox).SelectAll()
            End If
            objError.Focus()
        End If

        Return blnRet
    End Function


End Class
