' Lets the user pick one received-order slip from a date-ranged list and hands the chosen date,
' slip number and customer code back to the caller. A caller gets the single shared form through
' GetInstance with a customer-code filter, shows it, then reads IsSelect and the p_Select
' properties after it closes. Load resets the date range to today and wires the F1–F12 buttons,
' and Shown runs the first search. Function keys and buttons both go through FuncButton_Click,
' which moves a month or day offset, rewrites the two date boxes and calls ListDenpyo to refetch
' rows through HbOdds. A double-click copies the row into the selection fields and closes the
' form.
Option Explicit On

Imports System.ComponentModel

Public Class frmSelectDaijinJyucyuu

    Private ErrProvider As New ErrorProvider

    Private SearchForm As Form

    ''' <summary>
    ''' Month offset from the current month, used by the previous/current/next-month actions; the
    ''' day offset below is kept apart, so moving by month leaves it unchanged.
    ''' </summary>
    Private CurrentMonth As Integer = 0 '現在表示月
    Private CurrentDay As Integer = 0 '現在表示日

    ''' <summary>
    ''' Shown while ListDenpyo fetches slips and stopped before any error message appears.
    ''' </summary>
    Private wd As WaitDisplay = New WaitDisplay(Me)

    Private _SelectDate As DateTime
    Private _SelectCode As Int32
    Private _SelectTokui As String
    Private _IsSelect As Boolean

    Private Listdt As DataTable
    Private listViewItemCollection As ListView.ListViewItemCollection
    Private listViewItemSelection As ListView.SelectedIndexCollection
    Private mySQL As String
    ''' <summary>
    ''' Filled by GetHbJyucyuuDenByDate in ListDenpyo and read from index 1 up to its Length to
    ''' build the rows.
    ''' </summary>
    Private denBuf As System.Array
    ''' <summary>
    ''' Holds F1 to F12 in index order 0 to 11.
    ''' </summary>
    Private FuncButtons As Button()

    ''' <summary>
    ''' The one shared form; Form_Disposed clears it so the next GetInstance builds a fresh form.
    ''' </summary>
    Private Shared instance As frmSelectDaijinJyucyuu = Nothing

    Public Property p_SelectDate As DateTime
        Get
            Return _SelectDate
        End Get
        Set(value As DateTime)
            _SelectDate = value
        End Set
    End Property

    Public Property p_SelectCode As Int32
        Get
            Return _SelectCode
        End Get
        Set(value As Int32)
            _SelectCode = value
        End Set
    End Property

    Public Property p_SelectTokui As String
        Get
            Return _SelectTokui
        End Get
        Set(value As String)
            _SelectTokui = value
        End Set
    End Property

    Public ReadOnly Property IsSelect() As Boolean
        Get
            Return _IsSelect
        End Get
    End Property

    ''' <summary>
    ''' Creates the form only when none exists, and overwrites the customer-code filter on every
    ''' call; an empty code gives the unfiltered title and wait text.
    ''' </summary>
    Public Shared Function GetInstance(ByVal tCode As String) As frmSelectDaijinJyucyuu
        If instance Is Nothing Then
            instance = New frmSelectDaijinJyucyuu
        End If
        instance._SelectTokui = tCode
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        frmSelectDaijinJyucyuu.instance = Nothing
    End Sub

    ''' <summary>
    ''' These defaults (not selected, code 0, date Now) are what a caller reads when the form closes
    ''' without a choice. _SelectTokui is not set here, yet Load reads its Length, so GetInstance
    ''' must set it first.
    ''' </summary>
    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _IsSelect = False
        _SelectCode = 0
        _SelectDate = Now
    End Sub

    Private Sub frmSelectDaijinJyucyuu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs first so both date boxes hold today's date before Shown starts the first search.
        InitList()

        '功能键
        FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, _
                               ButtonF5, ButtonF6, ButtonF7, ButtonF8, _
                               ButtonF9, ButtonF10, ButtonF11, ButtonF12}
        Dim i As Integer
        For i = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

        ' The title shows the filter code only when one was given.
        If p_SelectTokui.Length > 0 Then
            Me.Text = "受注伝票検索 得意先コード[" & p_SelectTokui & "]"
        Else
            Me.Text = "受注伝票検索"
        End If
    End Sub

    Private Sub frmSelectDaijinJyucyuu_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        mtxtStartDate.SelectAll()
        mtxtStartDate.Select()
        ' Focuses the start date box and lists the slips for today's range as soon as the form
        ' appears.
        ListDenpyo()
    End Sub

    Private Sub frmSelectDaijinJyucyuu_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim isSendKeys As Boolean
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter on the list is left alone, so focus stays on the list.
                If listItem.Focused Then
                    Exit Sub
                End If

                isSendKeys = False
                ' Ctrl+Enter inside a multiline TextBox is not turned into a focus move.
                If TypeOf Me.ActiveControl Is TextBox AndAlso _
                  (e.Modifiers And Keys.Control) = Keys.Control AndAlso _
                  CType(Me.ActiveControl, TextBox).Multiline Then
                    isSendKeys = True
                End If

                If Not isSendKeys Then
                    Dim forward As Boolean
                    ' Shift+Enter moves focus backward; any other Enter moves forward, wrapping
                    ' and including nested controls.
                    forward = Not (e.Modifiers = Keys.Shift)
                    forward = forward AndAlso Not (e.KeyCode = Keys.Up)
                    Me.SelectNextControl(Me.ActiveControl, forward, True, True, True)
                End If
            Case Keys.Escape
                Close()
            Case Keys.F1
                ' Key presses pass Nothing as the EventArgs; FuncButton_Click reads only the
                ' sender's Tag, so a key and its button act the same.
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
            Case Else
        End Select
    End Sub

    Private Sub NextPage()

    End Sub


    Private Sub PrevPage()
    End Sub

    Private Sub FuncButton_Click(sender As Object, e As EventArgs)
        Dim btn As Button = CType(sender, Button)
        ' The button's Tag must convert to Integer and picks the action; 4, 9 and 10 do nothing.
        Select Case CInt(btn.Tag)
            Case 1 '前月
                ' Each press moves the month range by one, e.g. two presses from offset 0 give -2,
                ' and SetDate then spans that month from day 01 to its last day.
                CurrentMonth -= 1
                SetDate(CurrentMonth)
                ListDenpyo()
            Case 2 '当月
                CurrentMonth = 0
                SetDate(CurrentMonth)
                ListDenpyo()
            Case 3 '翌月
                CurrentMonth += 1
                SetDate(CurrentMonth)
                ListDenpyo()
            Case 4 '指定
            Case 5 '前日
                ' Each press moves both dates by one day from today, e.g. offset -1 sets both
                ' boxes to yesterday.
                CurrentDay -= 1
                SetDateDay(CurrentDay)
                ListDenpyo()
            Case 6 '本日
                CurrentDay = 0
                SetDateDay(CurrentDay)
                ListDenpyo()
            Case 7 '翌日
                CurrentDay += 1
                SetDateDay(CurrentDay)
                ListDenpyo()
            Case 8 '検索
                ListDenpyo()
            Case 9

            Case 10

            Case 11 'クリア
                ' InitList resets both offsets and the dates to today; ListView.Clear removes the
                ' columns as well as the items.
                InitList()
                listItem.BeginUpdate()
                listItem.Clear()
                listItem.EndUpdate()
            Case 12
                Me.Close()
        End Select

    End Sub

    Private Sub ListDenpyo()
        Dim ListArray As HBDENLib.arrayReadData
        Dim sdate As String = ""
        Dim edate As String = ""

        Dim denshu As String = ""

        ' ListView.Clear drops the columns too, so the seven headers below are rebuilt on every
        ' search; SelectList relies on this column order.
        listItem.Clear()

        listItem.Columns.Add("伝票日付", 120, HorizontalAlignment.Center)
        listItem.Columns.Add("伝票番号", 100, HorizontalAlignment.Right)
        listItem.Columns.Add("伝票種別", 100, HorizontalAlignment.Center)
        listItem.Columns.Add("得意先コード", 150, HorizontalAlignment.Center)
        listItem.Columns.Add("得意先名", 300, HorizontalAlignment.Center)
        listItem.Columns.Add("納期", 120, HorizontalAlignment.Center)
        listItem.Columns.Add("摘要", 200, HorizontalAlignment.Left)

        Dim stdate As DateTime
        Dim eddate As DateTime

        ' Each box must parse exactly as yyyyMMdd in the invariant culture; a parsed value is
        ' rewritten as yyyy/MM/dd and turned back into a Date by CDate.
        If DateTime.TryParseExact(mtxtStartDate.Text, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, stdate) Then
            sdate = stdate.ToString("yyyy/MM/dd")
        End If

        If DateTime.TryParseExact(mtxtLastDate.Text, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, eddate) Then
            edate = eddate.ToString("yyyy/MM/dd")
        End If

        ' If either date fails, the list stays empty, since it was already cleared, and nothing is
        ' fetched.
        If sdate = "" OrElse edate = "" Then
            MessageBoxEx.Show(Me, "日付として認識できません")
            Exit Sub
        End If

        Dim sdate_ As Date = CDate(sdate)
        Dim edate_ As Date = CDate(edate)

        If p_SelectTokui.Length > 0 Then
            wd.WaitString = "得意先コード:" & p_SelectTokui & "の売上伝票を取得中"
        Else
            wd.WaitString = "売上伝票一覧を取得中"
        End If
        wd.Start()

        Dim fetchError As Exception = Nothing
        ' Any error is caught and kept so the wait display is stopped before the message box; the
        ' list and the count are then reset.
        Try
            Using odds As New HbOdds
                odds.Connect(False)
                odds.ProgressBaseForm = Me
                ' A count above zero means denBuf holds rows; the label shows denBuf.Length as the
                ' slip count.
                If odds.GetHbJyucyuuDenByDate(sdate_, edate_, denBuf, p_SelectTokui) > 0 Then '受注伝票を取得
                    lblKensu.Text = denBuf.Length.ToString
                    ' The array is read from index 1, while the ListView row just added sits at ii
                    ' - 1.
                    For ii As Integer = 1 To denBuf.Length
                        ListArray = CType(denBuf.GetValue(ii), HBDENLib.arrayReadData)
                        listItem.Items.Add(ListArray.pdateDenDate.ToShortDateString)
                        listItem.Items(ii - 1).SubItems.Add(ListArray.plNo.ToString)

                        ' Known slip-type codes become labels; any other code gives an empty cell.
                        Select Case ListArray.plDshu
                            Case 51 '掛売
                                denshu = "掛売"
                            Case 52 '現金売
                                denshu = "現金売"
                            Case 59 '仮売上
                                denshu = "仮売上"
                            Case 71 '受注
                                denshu = "受注"
                            Case Else
                                denshu = ""
                        End Select
                        listItem.Items(ii - 1).SubItems.Add(denshu)

                        listItem.Items(ii - 1).SubItems.Add(ListArray.pbstrTokShi)
                        listItem.Items(ii - 1).SubItems.Add(ListArray.pbstrTokShiNm1)
                        ' The due-date column shows pdateSeiDate.
                        listItem.Items(ii - 1).SubItems.Add(ListArray.pdateSeiDate.ToShortDateString)
                        listItem.Items(ii - 1).SubItems.Add(ListArray.pbstrTek)
                    Next
                Else
                    lblKensu.Text = "0"
                End If
            End Using
        Catch ex As Exception
            fetchError = ex
        End Try

        wd.Stop()
        If fetchError IsNot Nothing Then
            listItem.Items.Clear()
            lblKensu.Text = "0"
            MessageBoxEx.Show(Me, fetchError.Message)
        End If
    End Sub

    Private Sub SetDate(distance As Integer)

        ' Example: with Now in March and distance -1, the boxes get February 01 and February's
        ' last day from DaysInMonth, 28 or 29.
        mtxtStartDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & "01"
        mtxtLastDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & DateTime.DaysInMonth(Now.AddMonths(distance).Year, Now.AddMonths(distance).Month)
        mtxtStartDate.Select()
        mtxtStartDate.SelectAll()

    End Sub

    Private Sub SetDateDay(distance As Integer)
        mtxtStartDate.Text = Now.AddDays(distance).ToString("yyyy/MM/dd")
        mtxtLastDate.Text = Now.AddDays(distance).ToString("yyyy/MM/dd")
        mtxtStartDate.Select()
        mtxtStartDate.SelectAll()
    End Sub
    ''' <summary>
    ''' 一覧を初期状態にする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitList()
        ' Resets both offsets so the next month or day action counts from today again.
        CurrentMonth = 0
        CurrentDay = 0
        mtxtStartDate.Text = Now.ToString("yyyy/MM/dd")
        mtxtLastDate.Text = Now.ToString("yyyy/MM/dd")
        lblKensu.Text = ""
        mtxtStartDate.Select()
        ' Clears the parent form's status strip.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub




    Private Sub listItem_DoubleClick(sender As Object, e As EventArgs) Handles listItem.DoubleClick
        ' Uses only the first selected row, then closes so the caller can read the result.
        If listItem.SelectedItems.Count > 0 Then
            SelectList(listItem.SelectedItems(0))
            Close()
        End If
    End Sub

    Private Sub SelectList(item As ListViewItem)
        ' Reads the columns by position: date text from ToShortDateString parsed back with CDate,
        ' slip number from column 1, customer code from column 3.
        _SelectDate = CDate(item.SubItems(0).Text)
        _SelectCode = CInt(item.SubItems(1).Text)
        _SelectTokui = item.SubItems(3).Text
        _IsSelect = True
    End Sub
#Region "ListViewを明細にする為の関数"
    ''' <summary>
    ''' Virtual-mode handler that builds the requested row from Listdt on demand; when Listdt is
    ''' empty, e.Item stays unset.
    ''' </summary>
    Private Sub lvwRead_RetrieveVirtualItem(sender As Object, e As RetrieveVirtualItemEventArgs)
        Try
            If Listdt IsNot Nothing AndAlso Listdt.Rows.Count > 0 Then
                Dim dr As DataRow = Listdt.Rows(e.ItemIndex)
                Dim iColmnCount As Integer = Listdt.Columns.Count - 1
                Dim stritem(iColmnCount) As String
                'ListViewItemに値を設定する
                For i As Integer = 0 To iColmnCount
                    ' DBNull cells show as empty text.
                    If dr(i) Is DBNull.Value Then
                        stritem(i) = ""
                    Else
                        stritem(i) = Convert.ToString(dr(i))
                    End If
                Next

                e.Item = New ListViewItem(stritem)
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' listviewを作成する
    ''' </summary>
    ''' <param name="list">ListView</param>
    ''' <param name="strSQL">SQL文</param>
    ''' <remarks></remarks>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal strSQL As String) As Double
        ' Loads the rows through JetDbAccess, binds them via SetListview and returns the row
        ' count; on an exception it shows a message and falls through, returning the Double
        ' default of 0.
        Try
            Listdt = New DataTable
            Using aJDB As New JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
                Listdt = aJDB.GetDataTable(strSQL, "")
            End Using
            SetListview(list)
            Return Listdt.Rows.Count
        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function

    ''' <summary>
    ''' listviewを作成する
    ''' </summary>
    ''' <param name="list">ListView</param>
    ''' <param name="dt">DataTable</param>
    ''' <remarks></remarks>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal dt As DataTable) As Double
        ' Binds the given table directly, with the same count-or-0 result as the SQL overload.
        Try
            Listdt = New DataTable
            Listdt = dt
            SetListview(list)
            Return Listdt.Rows.Count
        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function

    ''' <summary>
    ''' Hides the list while it rebuilds one 200-wide column per table column, then switches to
    ''' virtual mode so rows are drawn through lvwRead_RetrieveVirtualItem.
    ''' </summary>
    Private Sub SetListview(ByRef list As ListViewEx)
        Try
            With list
                .Visible = False
                .BeginUpdate()
                .Items.Clear()
                .Columns.Clear()
                For i As Integer = 0 To Listdt.Columns.Count - 1
                    .Columns.Add(Listdt.Columns(i).ColumnName, 200, HorizontalAlignment.Left)
                Next
                .Dock = DockStyle.None
                .View = View.Details
                .GridLines = True
                .VirtualMode = True
                ' The virtual size must equal the table's row count, since the handler indexes
                ' Listdt.Rows by e.ItemIndex.
                .VirtualListSize = Listdt.Rows.Count
                AddHandler .RetrieveVirtualItem, AddressOf lvwRead_RetrieveVirtualItem
                .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                .EndUpdate()
                .Visible = True

                listViewItemCollection = New ListView.ListViewItemCollection(Me.listItem)
                listViewItemSelection = Me.listItem.SelectedIndices
            End With
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub
#End Region

    Private Sub SetCondition()
        mtxtStartDate.SelectAll()
        ' Puts focus back in the start date box with its text selected for retyping.
        mtxtStartDate.Focus()

    End Sub

    Private Sub listItem_Enter(sender As Object, e As EventArgs)
        ' Selects the first row, when there is one, so keyboard work starts from a row.
        If listItem.Items.Count > 0 Then
            listItem.Items(0).Selected = True
        End If
    End Sub

    Private Sub mtxtLastDate_Validated(sender As Object, e As EventArgs) Handles mtxtLastDate.Validated

    End Sub

    ''' <summary>
    ''' Shared by both date boxes; cancelling keeps focus in the box until InputCheck returns True.
    ''' </summary>
    Private Sub txtDateCheck_Validating(sender As Object, e As CancelEventArgs) Handles mtxtStartDate.Validating, mtxtLastDate.Validating
        Dim txtDate As MaskedTextBoxEx = CType(sender, MaskedTextBoxEx)
        If InputCheck() = False Then
            e.Cancel = True
        End If
    End Sub

    Private Function InputCheck() As Boolean
        Dim bRtn As Boolean = True
        Dim fCtrl As Control = Nothing
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        Dim iDate As DateTime = Nothing
        Dim stMsg As String = ""

        stMsg = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"

        '不正なデータが見つかった場合

        If bRtn Then
        Else
            ' On a failed check, posts a status message and moves focus to the control that
            ' failed.
            MenuUtils.StatusToolStrip("入力しているデータに不正なデータが見つかりました。", False, Me.ParentForm, False)
            If TypeOf fCtrl Is TextBox Then
                CType(fCtrl, TextBox).SelectAll()
            End If
            fCtrl.Focus()
        End If

        Return bRtn
    End Function

End Class
