' Lets the user pick one order slip from a list filled by SQL, and stores that slip's first column
' in SelectItem as the form closes. The constructor's SQL is kept in DefSQL and copied to mySQL,
' the working query. Validating the last-date box filters DefSQL by 伝票日付, and clicking a column
' header rewrites mySQL's ORDER BY tail; both reload through ShowListView and SetListview into a
' virtual ListView. The F1–F12 keys and buttons share FuncButton_Click, which moves the date range
' by months, resets the list or closes the form. Filtering and sorting both depend on the query
' containing "ORDER BY".
Imports System.ComponentModel

Public Class frmSelectHatcyuu


    '' プロパティ
    Property SelectItem As String

    Private m_Condition As String
    Public Property Condition As String
        Get
            Return m_Condition
        End Get
        Set(value As String)
            m_Condition = value
        End Set
    End Property

    Dim ErrProvider As New ErrorProvider
    Private SearchForm As Form  '検索した社員を表示する親フォーム

    'フッダボタン用変数
    Private CurrentMonth As Integer = 0

    ''' <summary>
    ''' Base query from the constructor and never reassigned, so SetConsignDate always filters a
    ''' fresh copy and InitList can restore mySQL from it.
    ''' </summary>
    Private DefSQL As String

    Public Sub New(strSQL As String)
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DefSQL = strSQL
        mySQL = strSQL
    End Sub


    Private Sub frmSelectHatcyuu_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        '一覧の初期化
        Call InitList()

        'F1〜F12ボタンの設定
        FuncButtons = New System.Windows.Forms.Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, _
                                                         ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}
        ' Each Click goes to FuncButton_Click, which dispatches on the button's Tag rather than on
        ' which button was clicked.
        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

    End Sub

    Private Sub frmSelectHatcyuu_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        mtxtStartDate.SelectAll()
        mtxtStartDate.Select()
    End Sub

    Private Sub frmSelectHatcyuu_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter on the list picks the selected row. Anywhere else it acts like Tab.
                If listItem.Focused Then
                    Call SelectList()
                Else
                    Dim Multi As Boolean = False

                    ' Ctrl+Enter in a multiline TextBox does not move focus, so that box keeps the
                    ' key.
                    If TypeOf Me.ActiveControl Is TextBox AndAlso (e.Modifiers And Keys.Control) = Keys.Control Then
                        If DirectCast(Me.ActiveControl, TextBox).Multiline Then
                            Multi = True
                        End If
                    End If

                    If Multi = False Then
                        Dim forward As Boolean
                        ' Shift+Enter moves focus backwards; any other modifier moves it forwards.
                        ' SelectNextControl visits tab stops only, includes nested controls and
                        ' wraps at the ends.
                        forward = e.Modifiers <> Keys.Shift AndAlso
                                  e.KeyCode <> Keys.Up
                        Me.SelectNextControl(Me.ActiveControl, forward, True, True, True)
                    End If
                End If

            Case Keys.Escape
                Me.Close()

            Case Keys.F1
                ' The function keys reuse the button handler with e as Nothing, which
                ' FuncButton_Click never reads.
                Call FuncButton_Click(ButtonF1, Nothing)

            Case Keys.F2
                Call FuncButton_Click(ButtonF2, Nothing)

            Case Keys.F3
                Call FuncButton_Click(ButtonF3, Nothing)

            Case Keys.F4
                Call FuncButton_Click(ButtonF4, Nothing)

            Case Keys.F5
                Call FuncButton_Click(ButtonF5, Nothing)

            Case Keys.F6
                Call FuncButton_Click(ButtonF6, Nothing)

            Case Keys.F7
                Call FuncButton_Click(ButtonF7, Nothing)

            Case Keys.F8
                Call FuncButton_Click(ButtonF8, Nothing)

            Case Keys.F9
                Call FuncButton_Click(ButtonF9, Nothing)

            Case Keys.F10
                Call FuncButton_Click(ButtonF10, Nothing)

            Case Keys.F11
                Call FuncButton_Click(ButtonF11, Nothing)

            Case Keys.F12
                Call FuncButton_Click(ButtonF12, Nothing)

            Case Keys.ShiftKey
                '' フォーカス移動

            Case Else
        End Select
    End Sub

    Private Sub NextPage()
        Exit Sub
    End Sub

    Private Sub PrevPage()
        Exit Sub
    End Sub

    Private FuncButtons() As Button

    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)


        ' The Tag set on each button decides the action; a Tag of Nothing converts to 0 and
        ' matches no case, and several tags deliberately do nothing.
        Select Case CInt(btn.Tag)
            Case 1
                ' Offsets accumulate: two F1 presses from the start give -2, and SetDate then
                ' shows the range for two months before this one.
                CurrentMonth = CurrentMonth - 1
                SetDate(CurrentMonth)
            Case 2
                CurrentMonth = 0
                SetDate(CurrentMonth)
            Case 3
                CurrentMonth = CurrentMonth + 1
                SetDate(CurrentMonth)
            Case 4
            Case 5
            Case 6
            Case 7
            Case 8
                Call SetCondition()
                Dim isSetCondition As Boolean = False

                '条件が設定されていたら
                If isSetCondition = True Then
                    ButtonF8.BackColor = Color.SkyBlue
                Else
                    ButtonF8.BackColor = SystemColors.Control
                End If

            Case 9
            Case 10
            Case 11
                '一覧の初期化
                Call InitList()
                ' Virtual mode is turned off before Clear so that the Items collection can be
                ' cleared; SetListview turns it back on when data is reloaded.
                listItem.BeginUpdate()
                listItem.VirtualMode = False
                listItem.Clear()
                listItem.EndUpdate()
            Case 12
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Fills both date boxes with the whole month that lies distance months from today. For
    ''' example, distance 1 in a month followed by a 30-day month gives the first day and day 30 of
    ''' that next month, because DaysInMonth supplies the last day.
    ''' </summary>
    Private Sub SetDate(ByVal distance As Integer)
        mtxtStartDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") + "01"
        mtxtLastDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & _
                                     System.DateTime.DaysInMonth(Now.AddMonths(distance).Year, Now.AddMonths(distance).Month)
        mtxtStartDate.Select()
        mtxtStartDate.SelectAll()
    End Sub

    ''' <summary>
    ''' Returns the form to its opening state: current month, empty count label and the unsorted,
    ''' unfiltered base query. The list itself is not cleared here.
    ''' </summary>
    Private Sub InitList()
        CurrentMonth = 0
        mtxtStartDate.Text = Now.ToString("yyyy/MM/") + "01"
        mtxtLastDate.Text = Now.ToString("yyyy/MM/") & _
                                    System.DateTime.DaysInMonth(Now.Year, Now.Month)

        lblKensu.Text = ""
        mySQL = DefSQL

        mtxtStartDate.Select()
        'ステータスバー非表示
        Call MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

    ''' <summary> listViewのSQL </summary>
    Dim mySQL As String

    ''' <summary> ListView表示用のデータテーブル </summary>
    Private Listdt As DataTable
    ''' <summary> リストビューに表示されているアイテムの一覧 </summary>
    Private listViewItemCollection As ListView.ListViewItemCollection
    ''' <summary> リストビューアイテムの選択 </summary>
    Private listViewItemSelection As ListView.SelectedIndexCollection

    ''' <summary>
    ''' 項目別データ表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub listItem_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles listItem.ColumnClick
        ' Static, so the direction persists between clicks on this form and is shared by all
        ' columns; the first sort is ascending.
        Static IsDESC As Boolean
        Try
            Dim ListItemOrderBy As String = ""
            Dim ListItemOrder As String
            If IsDESC Then
                ListItemOrder = " DESC"
            Else
                ListItemOrder = " ASC"
            End If

            ' Headers come from the column names of the query result, so these texts must match
            ' the names the SQL returns; the ORDER BY uses table-qualified fields where names are
            ' ambiguous.
            Select Case listItem.Columns(e.Column).Text
                Case "伝票番号"
                    ListItemOrderBy = "ORDER BY 伝票番号"
                Case "伝票日付"
                    ListItemOrderBy = "ORDER BY 伝票日付"
                Case "仕入先名"
                    ListItemOrderBy = "ORDER BY 仕入先名"
                Case "担当者名"
                    ListItemOrderBy = "ORDER BY MST_TANTO.名称"
                Case "倉庫"
                    ListItemOrderBy = "ORDER BY MST_SOUKO.名称"
                Case "納期"
                    ListItemOrderBy = "ORDER BY 納期"
                Case "データ転送"
                    ListItemOrderBy = "ORDER BY 転送フラグ"
                Case "備考"
                    ListItemOrderBy = "ORDER BY 備考"
                Case "更新日"
                    ListItemOrderBy = "ORDER BY t_HatcyuuDen.更新日"
                Case "作成日"
                    ListItemOrderBy = "ORDER BY t_HatcyuuDen.作成日"
            End Select

            ' A header with no mapping leaves the query and the direction unchanged.
            If String.IsNullOrEmpty(ListItemOrderBy) Then Exit Sub

            ListItemOrderBy &= ListItemOrder
            Dim strOrderBy As String = "ORDER BY"
            ' Everything from the first "ORDER BY" is replaced. For example, "... ORDER BY 伝票番号"
            ' becomes "... ORDER BY 仕入先名 ASC". If there is no ORDER BY, the query is reloaded
            ' unchanged but the direction still flips.
            Dim indexOf As Integer = mySQL.IndexOf(strOrderBy)
            If indexOf >= 0 Then
                mySQL = mySQL.Remove(indexOf, mySQL.Length - indexOf) & ListItemOrderBy
            End If

            Call ShowListView(listItem, mySQL)

            IsDESC = Not IsDESC

        Catch ex As Exception
            Call MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    Private Sub listItem_DoubleClick(sender As Object, e As EventArgs) Handles listItem.DoubleClick
        Call SelectList()
    End Sub

    Private Sub SelectList()
        If listViewItemSelection IsNot Nothing Then
            If listViewItemSelection.Count > 0 Then
                ' The loop overwrites SelectItem, so with several rows selected the last index
                ' wins.
                For Each i As Integer In listViewItemSelection
                    Me.SelectItem = listViewItemCollection(i).SubItems(0).Text
                Next
                Me.Close()
            End If
        End If
    End Sub
    Private Sub lvwRead_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        Dim lvItemArray As String()
        Dim lvi As System.Windows.Forms.ListViewItem

        Try
            If Not Listdt Is Nothing Then
                If Listdt.Rows.Count > 0 Then
                    ' ItemIndex lies below VirtualListSize, which SetListview sets to this table's
                    ' row count.
                    Dim row As DataRow = Listdt.Rows(e.ItemIndex)

                    Dim intColEnd As Integer
                    intColEnd = Listdt.Columns.Count - 1
                    ReDim lvItemArray(intColEnd)

                    Dim i As Integer
                    For i = 0 To intColEnd
                        ' Nulls are shown as empty text instead of failing in the conversion.
                        If row.Item(i) Is DBNull.Value Then
                            lvItemArray(i) = ""
                        Else
                            lvItemArray(i) = Convert.ToString(row.Item(i))
                        End If
                    Next

                    lvi = New System.Windows.Forms.ListViewItem(lvItemArray)
                    e.Item = lvi
                End If
            End If

        Catch ex As Exception
            Call MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' リストのSQLs
    ''' </summary>
    ''' <param name="list"></param>
    ''' <param name="strSQL"></param>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal strSQL As String) As Double
        Try
            Listdt = New DataTable
            'DBから読込
            Using db As LorroVia.JetDbAccess = New LorroVia.JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
                Listdt = db.GetDataTable(strSQL, "")
            End Using

            '件数表示
            With Me
                'リスト表
                Call .SetListview(listItem)
                Return Listdt.Rows.Count
            End With
        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function

    ''' <summary>
    ''' リストへデータセット
    ''' </summary>
    ''' <param name="list"></param>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal dt As DataTable) As Double
        Try
            Listdt = New DataTable()
            Listdt = dt

            'リスト表
            With Me
                Call .SetListview(listItem)
                Return Listdt.Rows.Count
            End With
        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds columns from Listdt (200 pixels wide, then resized to their headers) and switches
    ''' the list into virtual mode, where rows are produced on demand by
    ''' lvwRead_RetrieveVirtualItem. Hiding the list and Begin/EndUpdate avoid redrawing during the
    ''' rebuild.
    ''' </summary>
    Private Sub SetListview(ByRef list As ListViewEx)
        Try
            With list

                .Visible = False

                .BeginUpdate()
                ' Items and Columns can only be cleared while virtual mode is off; VirtualListSize
                ' is set after the columns exist.
                .VirtualMode = False
                .Items.Clear()
                .Columns.Clear()
                'Column
                For colct As Integer = 0 To Listdt.Columns.Count - 1
                    .Columns.Add(Listdt.Columns(colct).ColumnName, 200, HorizontalAlignment.Left)
                Next
                .Dock = DockStyle.None
                .View = View.Details
                'Virtual
                .GridLines = True
                .VirtualMode = True
                .VirtualListSize = Listdt.Rows.Count

                AddHandler .RetrieveVirtualItem, AddressOf lvwRead_RetrieveVirtualItem

                .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                .EndUpdate()
                .Visible = True

                ' These collections wrap the live list, so SelectList later sees whatever is
                ' selected at that moment.
                listViewItemCollection = New ListView.ListViewItemCollection(listItem)
                listViewItemSelection = New ListView.SelectedIndexCollection(listItem)
            End With

        Catch ex As Exception
            Call MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' F8 sends focus back to the start date with its text selected, ready to be typed over.
    ''' </summary>
    Private Sub SetCondition()
        mtxtStartDate.SelectAll()
        mtxtStartDate.Focus()
    End Sub

    ''' <summary>
    ''' 納期抽出
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetConsignDate()
        Try
            Dim drStartDate As String = ""
            Dim drEndDate As String = ""
            Dim drClause As String = ""

            Dim dt As Date

            ' The text must parse as yyyyMMdd; a box that fails leaves out its bound, so one date
            ' gives an open-ended range.
            If Date.TryParseExact(mtxtStartDate.Text, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dt) Then
                drStartDate = dt.ToString("yyyy/MM/dd")
            End If
            If Date.TryParseExact(mtxtLastDate.Text, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dt) Then
                drEndDate = dt.ToString("yyyy/MM/dd")
            End If

            If Not String.IsNullOrEmpty(drStartDate) AndAlso Not String.IsNullOrEmpty(drEndDate) Then
                ' The # delimiters write date literals in the Jet/Access SQL dialect.
                drClause = "WHERE t_HatcyuuDen.伝票日付 >=#" & drStartDate & "# AND t_HatcyuuDen.伝票日付 <=#" & drEndDate & "# "
            ElseIf Not String.IsNullOrEmpty(drStartDate) Then
                drClause = "WHERE t_HatcyuuDen.伝票日付 >=#" & drStartDate & "# "
            ElseIf Not String.IsNullOrEmpty(drEndDate) Then
                drClause = "WHERE t_HatcyuuDen.伝票日付 <=#" & drEndDate & "# "
            End If

            Dim strWhere As String = "WHERE"
            Dim strOrderBy As String = "ORDER BY"
            Dim strWholeConsignDateClause As String = ""

            Dim indexOf As Integer = DefSQL.IndexOf(strWhere)
            If indexOf > -1 AndAlso Not String.IsNullOrEmpty(drClause) Then
                ' When the base query already has WHERE, the leading WHERE is cut and AND is used
                ' instead. Example: "... WHERE x ORDER BY y" becomes "... WHERE x AND
                ' t_HatcyuuDen.伝票日付 >=#...# ORDER BY y". Without a WHERE, the Else branch inserts
                ' the clause with its WHERE. With no "ORDER BY", IndexOf is -1, Insert throws, and
                ' the catch reports it.
                strWholeConsignDateClause = DefSQL.Insert(DefSQL.IndexOf(strOrderBy), "AND " & drClause.Remove(0, strWhere.Length))
            Else
                ' When neither date parsed, drClause is empty and DefSQL is used as is, so every
                ' row is listed.
                strWholeConsignDateClause = DefSQL.Insert(DefSQL.IndexOf(strOrderBy), drClause)
            End If

            ' mySQL changes only after the insert succeeds. Any exception is reported and leaves
            ' the previous query and list in place.
            mySQL = strWholeConsignDateClause

            Dim column As String = ""

            ' The returned row count becomes the count label text.
            lblKensu.Text = Me.ShowListView(listItem, mySQL).ToString

        Catch ex As Exception
            Call MessageBoxEx.Show(Me, ex.ToString)
        End Try

    End Sub

#Region "日付処理コントロール制御関係"

    ''' <summary>
    ''' リストビューエンターイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub listItem_Enter(sender As Object, e As EventArgs)
        ' While the list is in virtual mode, Items.Count equals VirtualListSize.
        If listItem.Items.Count > 0 Then
            listItem.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Runs only after Validating passes, so the list reloads as focus leaves the last-date box
    ''' with an accepted value.
    ''' </summary>
    Private Sub mtxtLastDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtxtLastDate.Validated
        Call SetConsignDate()
    End Sub

    ''' <summary>
    ''' 入力値検証時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtDateCheck_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles mtxtStartDate.Validating, mtxtLastDate.Validating
        Dim txt As MaskedTextBoxEx = DirectCast(sender, MaskedTextBoxEx)
        ' Cancelling keeps focus in the date box until InputCheck returns True.
        If InputCheck() = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>入力した内容が正しいかチェックし、不正な場合はその旨を知らせる</remarks>
    Private Function InputCheck() As Boolean
        Dim myRtn As Boolean = True         'メソッド呼び出し元へ返す戻り値
        Dim myControl As Control = Nothing  '検証に失敗したコントロール
        Dim myDate As Date = Nothing        '日付チェック用変数
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink 'エラーマーク状態
        Dim myMSG As String = ""

        '日付として認識できるか？
        myMSG = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"

        'エラー処理
        If Not myRtn Then
            Call MenuUtils.StatusToolStrip("入力しているデータに不正なデータが見つかりました。", False, Me.ParentForm, False)
            If TypeOf myControl Is TextBox Then
                DirectCast(myControl, TextBox).SelectAll()
            End If
            myControl.Focus()
        End If

        Return myRtn
    End Function
#End Region

End Class
