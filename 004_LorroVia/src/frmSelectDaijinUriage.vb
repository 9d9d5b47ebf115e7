' Lets the user search sales slips by a date range, list them, and pick one to hand back to the
' code that opened the form. A single shared instance comes from GetInstance, which also sets the
' customer code used to filter and title the search. Function keys and buttons move the range by
' whole months or single days, using offsets from today, and each move re-runs ListDenpyo.
' ListDenpyo reads the two date boxes, fetches slips through HbOdds and fills listItem in a fixed
' column order. A double-click copies the chosen row into the selection fields and closes the
' form. A separate path can load a DataTable into listItem as a virtual list instead.
Imports System.Data
Imports Common
Imports DatabaseAccess
Imports System.Globalization

Public Class frmSelectDaijinUriage
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The one shared form. GetInstance creates it, and the Disposed handler clears it so the next
    ''' call builds a fresh form.
    ''' </summary>
    Private Shared instance As frmSelectDaijinUriage = Nothing
    Private ErrProvider As New ErrorProvider
    Private SearchForm As Form
    ''' <summary>
    ''' Month and day offsets from today, kept separately. The month buttons change only
    ''' CurrentMonth and the day buttons only CurrentDay, so pressing one kind leaves the other
    ''' offset as it was.
    ''' </summary>
    Private CurrentMonth As Integer = 0
    Private CurrentDay As Integer = 0
    Dim wd As WaitDisplay = New WaitDisplay(Me)
    Private _SelectDate As Date
        Public Property p_SelectDate() As Date
            Get
                Return Me._SelectDate
            End Get
            Set(ByVal Value As Date)
                Me._SelectDate = Value
            End Set
        End Property

    Private _SelectCode As Integer
        Public Property p_SelectCode() As Integer
            Get
                Return Me._SelectCode
            End Get
            Set(ByVal Value As Integer)
                Me._SelectCode = Value
            End Set
        End Property

    Private _SelectTokui As String
        Public Property p_SelectTokui() As String
            Get
                Return Me._SelectTokui
            End Get
            Set(ByVal Value As String)
                Me._SelectTokui = Value
            End Set
        End Property

    ''' <summary>
    ''' Stays False until a row is chosen by double-click, so the caller can tell a real choice from
    ''' closing the form with Esc or F12.
    ''' </summary>
    Private _IsSelect As Boolean
        Public ReadOnly Property IsSelect() As Boolean
            Get
                Return Me._IsSelect
            End Get
        End Property

    ''' <summary>
    ''' Table behind the virtual-list path. lvwRead_RetrieveVirtualItem builds each item from it by
    ''' row index.
    ''' </summary>
    Private Listdt As DataTable
    Private listViewItemCollection As ListView.ListViewItemCollection
    Private listViewItemSelection As ListView.SelectedIndexCollection

    Private mySQL As String

    ''' <summary>
    ''' Slip buffer passed to GetHbUriageDenByDate. ListDenpyo reads it only when that call returns
    ''' a positive count.
    ''' </summary>
    Private denBuf As Array
    Private FuncButtons As Button()
    ''' <summary>
    ''' Returns the existing form if there is one and overwrites its customer code on every call.
    ''' Set the code before the form loads, because Load and ListDenpyo read it.
    ''' </summary>
    Public Shared Function GetInstance(ByVal tCode As String) As frmSelectDaijinUriage
        If instance Is Nothing Then
            instance = New frmSelectDaijinUriage()
        End If
        instance._SelectTokui = tCode
        Return instance
    End Function

    ''' <summary>
    ''' Clearing the shared reference here lets GetInstance build a new form after this one is
    ''' disposed.
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

    Sub New()

        ' この呼び出しは、Windows フォームデザイナで必要です。
        InitializeComponent()

        '初期値設定
        Me._IsSelect = False
        ' Selection defaults: code 0, date now, and IsSelect False until SelectList runs.
        Me._SelectCode = 0
        Me._SelectDate = Now

        ' InitializeComponent() 呼び出しの後で初期化を追加します。


    End Sub
    Private Sub frmSelectDaijinUriage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Call Me.InitList()

        ' The twelve buttons share one click handler, which tells them apart by their Tag values 1
        ' to 12.
        Me.FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}
        For idx As Integer = 0 To Me.FuncButtons.Length - 1
            AddHandler Me.FuncButtons(idx).Click, AddressOf Me.FuncButton_Click
        Next

        ' A non-empty customer code is shown in the caption so the user can see that the search is
        ' for one customer.
        If Me.p_SelectTokui.Length > 0 Then
            Me.Text = "売上伝票検索 得意先コード[" & p_SelectTokui & "]"
        Else
            Me.Text = "売上伝票検索"
        End If
    End Sub
    ''' <summary>
    ''' Selects the start-date text and runs the first search once the form is visible, after
    ''' InitList has set both dates to today.
    ''' </summary>
    Private Sub frmSelectDaijinUriage_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.mtxtStartDate.SelectAll()
        Me.mtxtStartDate.Select()
        Call Me.ListDenpyo()
    End Sub
    ''' <summary>
    ''' Enter moves focus to the next control, unless the list has focus or Ctrl+Enter is pressed in
    ''' a multiline TextBox. Shift+Enter moves focus backwards.
    ''' </summary>
    Private Sub frmSelectDaijinUriage_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter
                If Me.listItem.Focused Then
                    'リストボックスへフォーカスがある時
                Else
                    Dim blnstopProcess As Boolean = False
                    If TypeOf Me.ActiveControl Is System.Windows.Forms.TextBox AndAlso _
                        (e.Modifiers And Keys.Control) = Keys.Control AndAlso _
                        CType(ActiveControl, TextBox).Multiline Then

                        blnstopProcess = True
                    End If
                    If Not blnstopProcess Then
                        Dim forward As Boolean = Not (e.Modifiers = Keys.Shift)
                        forward = forward AndAlso (Not e.KeyCode = Keys.Up)
                        Me.SelectNextControl(ActiveControl, forward, True, True, True)
                    End If
                End If
            Case Keys.Escape
                Me.Close()
            ' Each function key calls the shared handler with its matching button, so keys and
            ' clicks go through the same Tag dispatch.
            Case Keys.F1
                Call Me.FuncButton_Click(Me.ButtonF1, Nothing)
            Case Keys.F2
                Call Me.FuncButton_Click(Me.ButtonF2, Nothing)
            Case Keys.F3
                Call Me.FuncButton_Click(Me.ButtonF3, Nothing)
            Case Keys.F4
                Call Me.FuncButton_Click(Me.ButtonF4, Nothing)
            Case Keys.F5
                Call Me.FuncButton_Click(Me.ButtonF5, Nothing)
            Case Keys.F6
                Call Me.FuncButton_Click(Me.ButtonF6, Nothing)
            Case Keys.F7
                Call Me.FuncButton_Click(Me.ButtonF7, Nothing)
            Case Keys.F8
                Call Me.FuncButton_Click(Me.ButtonF8, Nothing)
            Case Keys.F9
                Call Me.FuncButton_Click(Me.ButtonF9, Nothing)
            Case Keys.F10
                Call Me.FuncButton_Click(Me.ButtonF10, Nothing)
            Case Keys.F11
                Call Me.FuncButton_Click(Me.ButtonF11, Nothing)
            Case Keys.F12
                Call Me.FuncButton_Click(Me.ButtonF12, Nothing)
            Case Keys.ShiftKey

        End Select
    End Sub
    Private Sub NextPage()

    End Sub
    Private Sub PrevPage()

    End Sub
    ''' <summary>
    ''' CInt(btn.Tag) needs every button's Tag to hold a whole number. Tags 4, 9 and 10 do nothing.
    ''' </summary>
    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn As Button = CType(sender, Button)
        Select Case CInt(btn.Tag)
            ' Example: when CurrentMonth is 0, F1 sets it to -1, and SetDate fills the first and
            ' last day of last month before the search runs.
            Case 1
                '前月
                CurrentMonth -= 1
                SetDate(CurrentMonth)
                Call Me.ListDenpyo()
            Case 2
                'カレントマンス
                CurrentMonth = 0
                SetDate(CurrentMonth)
                Call Me.ListDenpyo()
            Case 3
                '翌月
                CurrentMonth += 1
                SetDate(CurrentMonth)
                Call Me.ListDenpyo()
            Case 4

            ' The day buttons work like the month buttons but move both dates together to one day,
            ' today plus CurrentDay.
            Case 5
                '前日
                CurrentDay -= 1
                SetDateDay(CurrentDay)
                Call Me.ListDenpyo()
            Case 6
                '本日
                CurrentDay = 0
                SetDateDay(CurrentDay)
                Call Me.ListDenpyo()
            Case 7
                'あす
                CurrentDay += 1
                SetDateDay(CurrentDay)
                Call Me.ListDenpyo()
            Case 8
                '検索
                Call Me.ListDenpyo()
            Case 9
            Case 10

            ' Resets both offsets and the date boxes to today, then empties the list, column
            ' headers included, without searching.
            Case 11
                '条件クリア
                Call Me.InitList()
                With listItem
                    .BeginUpdate()
                    .Clear()
                    .EndUpdate()
                End With
            Case 12
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch on each call. The column order set here (date, number, kind,
    ''' customer code, name, memo) is the order SelectList reads back.
    ''' </summary>
    Private Sub ListDenpyo()
        Dim wStr As String = ""
        Dim wen As String = ""
        Dim indate As String = ""
        Dim wDenNm As String = ""

        Dim sDenDate As Date
        Dim eDenDate As Date

        Dim i As Integer

        Dim rd As HBDENLib.arrayReadData

        ' ListView.Clear removes the columns as well as the items, so the columns are added again
        ' below.
        Call Me.listItem.Clear()

        'カラムをセットする。
        listItem.Columns.Add("伝票日付", 120, HorizontalAlignment.Center)
        listItem.Columns.Add("伝票番号", 100, HorizontalAlignment.Right)

        listItem.Columns.Add("伝票種別", 100, HorizontalAlignment.Center)

        listItem.Columns.Add("得意先コード", 150, HorizontalAlignment.Center)
        listItem.Columns.Add("得意先名", 300, HorizontalAlignment.Center)

        listItem.Columns.Add("摘要", 200, HorizontalAlignment.Left)


        '画面入力から検索項目の設定
        Dim sTempDate As Date

        ' Both boxes must parse exactly as yyyyMMdd. A box that fails leaves its string empty,
        ' which the check below catches.
        If Date.TryParseExact(Me.mtxtStartDate.Text, "yyyyMMdd", _
           System.Globalization.CultureInfo.InvariantCulture, _
           System.Globalization.DateTimeStyles.None, sTempDate) Then
            wStr = sTempDate.ToString("yyyy/MM/dd")
        End If

        If Date.TryParseExact(Me.mtxtLastDate.Text, "yyyyMMdd", _
           System.Globalization.CultureInfo.InvariantCulture, _
           System.Globalization.DateTimeStyles.None, sTempDate) Then
            wen = sTempDate.ToString("yyyy/MM/dd")
        End If

        ' The search stops before the wait display starts, so no Stop call is needed on this path.
        If wStr.Length = 0 OrElse wen.Length = 0 Then
            Me.lblKensu.Text = "0"
            MessageBoxEx.Show(Me, "日付として認識できません")
            Exit Sub
        End If

        ' The dates were re-formatted as yyyy/MM/dd above and are turned back into Date values
        ' here for the query.
        sDenDate = CDate(wStr)
        eDenDate = CDate(wen)

        If Me.p_SelectTokui.Length > 0 Then
            Me.wd.WaitString = "得意先コード:" & p_SelectTokui & "の売上伝票を取得中"
        Else
            Me.wd.WaitString = "売上伝票一覧を取得中"
        End If
        ' Start is matched by the Stop call after the Try, which runs whether or not the Try
        ' fails.
        Me.wd.Start()
        Try
            Using odds As New HbOdds
                odds.Connect(False)
                odds.ProgressBaseForm = Me
                ' A count of zero or less is shown as 0 and leaves the list with headers only.
                If odds.GetHbUriageDenByDate(sDenDate, eDenDate, Me.denBuf, Me.p_SelectTokui) > 0 Then
                    Me.lblKensu.Text = Me.denBuf.Length.ToString
                    ' The loop reads denBuf from index 1, so list row i-1 holds buffer entry i.
                    ' Example: entry 1 becomes row 0.
                    For i = 1 To Me.denBuf.Length

                        rd = CType(Me.denBuf.GetValue(i), HBDENLib.arrayReadData)

                        listItem.Items.Add(rd.pdateDenDate.ToShortDateString)
                        listItem.Items(i - 1).SubItems.Add(rd.plNo.ToString)

                        ' Codes 51, 52 and 59 map to the three slip kinds. Any other code leaves
                        ' the kind blank.
                        Select Case rd.plDshu      '伝票種別
                            Case 51
                                wDenNm = "掛売"
                            Case 52
                                wDenNm = "現金売"
                            Case 59
                                wDenNm = "仮売上"
                            Case Else
                                wDenNm = ""
                        End Select
                        ' Sub-items are added in header order: number, kind, customer code, name,
                        ' memo.
                        listItem.Items(i - 1).SubItems.Add(wDenNm)

                        listItem.Items(i - 1).SubItems.Add(rd.pbstrTokShi)                 '得意先コード
                        listItem.Items(i - 1).SubItems.Add(rd.pbstrTokShiNm1)            '得意先名
                        listItem.Items(i - 1).SubItems.Add(rd.pbstrTek)                     '摘要
                    Next
                Else
                    Me.lblKensu.Text = "0"
                End If
            End Using
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.ToString)
        End Try
        ' Any error inside the Try is shown in a message box. The rows added so far stay in the list, and the
        ' wait display is still stopped here.
        Me.wd.Stop()
    End Sub
    ''' <summary>
    ''' Example: with distance -1, the start box gets the first of last month, and the end box gets
    ''' that month's last day from Date.DaysInMonth (28, 29, 30 or 31).
    ''' </summary>
    Private Sub SetDate(ByVal distance As Integer)
        mtxtStartDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & "01"
        mtxtLastDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & Date.DaysInMonth(Now.AddMonths(distance).Year, Now.AddMonths(distance).Month)

        'setFocus
        mtxtStartDate.Select()
        mtxtStartDate.SelectAll()
    End Sub
    ''' <summary>
    ''' Start and end are set to the same date, so the search covers one day.
    ''' </summary>
    Private Sub SetDateDay(ByVal distance As Integer)
        mtxtStartDate.Text = Now.AddDays(distance).ToString("yyyy/MM/dd")
        mtxtLastDate.Text = Now.AddDays(distance).ToString("yyyy/MM/dd")

        'setFocus
        mtxtStartDate.Select()
        mtxtStartDate.SelectAll()
    End Sub
    ''' <summary>
    ''' Shared by Load and the clear button. Resets both offsets so the next month or day step
    ''' counts from today again.
    ''' </summary>
    Private Sub InitList()
        CurrentMonth = 0
        CurrentDay = 0
        Me.mtxtStartDate.Text = Now.ToString("yyyy/MM/dd")
        Me.mtxtLastDate.Text = Now.ToString("yyyy/MM/dd")
        Me.lblKensu.Text = ""
        'setFocus
        Me.mtxtStartDate.Select()
        ' Clears the status text on the parent form's tool strip.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub
    ''' <summary>
    ''' Does nothing when no row is selected. Otherwise it stores the row and closes, and the caller
    ''' reads p_SelectDate, p_SelectCode, p_SelectTokui and IsSelect.
    ''' </summary>
    Private Sub listItem_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listItem.DoubleClick
        If Me.listItem.SelectedItems.Count > 0 Then
            '項目がありましたら、選択項目を戻す
            SelectList(Me.listItem.SelectedItems(0))
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The indexes follow ListDenpyo's column order: 0 date, 1 slip number, 3 customer code.
    ''' </summary>
    Private Sub SelectList(ByVal item As ListViewItem)
        ' The date text came from ToShortDateString, and CDate parses it back with the same
        ' current culture.
        Me._SelectDate = CDate(item.SubItems(0).Text)
        Me._SelectCode = CInt(item.SubItems(1).Text)
        Me._SelectTokui = item.SubItems(3).Text
        Me._IsSelect = True
    End Sub
    ''' <summary>
    ''' Virtual-mode callback. The list asks for item e.ItemIndex, and this builds it from the
    ''' matching Listdt row, one text per column.
    ''' </summary>
    Private Sub lvwRead_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        Try
            If Not Me.Listdt Is Nothing AndAlso Me.Listdt.Rows.Count > 0 Then
                Dim lastCol As Integer
                Dim dr As DataRow = Me.Listdt.Rows(e.ItemIndex)
                lastCol = Me.Listdt.Columns.Count - 1

                Dim line(lastCol) As String
                For i As Integer = 0 To lastCol
                    ' DBNull cells become empty strings so that each column still gets a sub-item.
                    If dr(i) Is System.DBNull.Value Then
                        line(i) = ""
                    Else
                        line(i) = Convert.ToString(dr(i))
                    End If
                Next
                e.Item = New ListViewItem(line)
            End If

        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ' 仮想リストへセット
    Public Function ShowListView(ByRef list As ListViewEx, ByVal strSQL As String) As Double
        ' Loads the rows with the given SQL through JetDbAccess, then shows them in listItem as a
        ' virtual list. Returns the row count, or 0 after showing the error box, since the
        ' function then ends without a Return.
        Try
            Listdt = New DataTable
            Using accdb As New JetDbAccess(SettingsMain.Setting.strConnectLink)
                Listdt = accdb.GetDataTable(strSQL, "")
            End Using
            Call SetListview(listItem)
            Return Listdt.Rows.Count

        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function

    ' 仮想リストへセット
    Public Function ShowListView(ByRef list As ListViewEx, ByVal dt As DataTable) As Double
        ' Same as the SQL overload, but shows a DataTable that is already loaded. The row count is
        ' returned as a Double.
        Try
            Listdt = New DataTable
            Listdt = dt
            Call SetListview(listItem)
            Return Listdt.Rows.Count
        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function
    ''' <summary>
    ''' Puts the list into virtual mode: one 200-wide header per Listdt column, and VirtualListSize
    ''' set to the row count so items are built on demand.
    ''' </summary>
    Private Sub SetListview(ByRef list As ListViewEx)
        Dim i As Integer
        Try
            With list

                ' Hiding the list and batching the changes between BeginUpdate and EndUpdate stops
                ' it from redrawing while the columns and mode change.
                .Visible = False
                .BeginUpdate()
                .Items.Clear()
                .Columns.Clear()
                'カラム設定
                For i = 0 To Listdt.Columns.Count - 1
                    .Columns.Add(Me.Listdt.Columns(i).ColumnName, 200, HorizontalAlignment.Left)
                Next

                'オプション
                .Dock = DockStyle.None
                .View = View.Details
                .GridLines = True

                '仮想モード設定
                .VirtualMode = True
                ' The size must match Listdt's row count, because RetrieveVirtualItem indexes
                ' Listdt.Rows directly with e.ItemIndex.
                .VirtualListSize = Me.Listdt.Rows.Count
                AddHandler .RetrieveVirtualItem, (AddressOf Me.lvwRead_RetrieveVirtualItem)

                .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

                .EndUpdate()
                .Visible = True


                ' Keeps item and selected-index collections bound to listItem for later access.
                Me.listViewItemCollection = New ListView.ListViewItemCollection(listItem)
                Me.listViewItemSelection = listItem.SelectedIndices

            End With
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Puts focus back on the start date with its text selected, ready to be typed over.
    ''' </summary>
    Private Sub SetCondition()
        Me.mtxtStartDate.SelectAll()
        Me.mtxtStartDate.Focus()
    End Sub
    ''' <summary>
    ''' When the list gets focus, this selects its first row if there is one.
    ''' </summary>
    Private Sub listItem_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.listItem.Items.Count > 0 Then
            Me.listItem.Items(0).Selected = True
        End If
    End Sub


    ''' <summary>
    ''' Both date boxes share this check. Cancelling keeps focus in the box that failed.
    ''' </summary>
    Private Sub txtDateCheck_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mtxtStartDate.Validating, mtxtLastDate.Validating

        '入力チェック
        Dim txBx As MaskedTextBoxEx = CType(sender, MaskedTextBoxEx)

        If Not Me.InputCheck() Then
            e.Cancel = True
        End If
    End Sub

    Private Sub mtxtLastDate_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtxtLastDate.Validated

    End Sub

    ''' <summary>
    ''' Returns the result used by the Validating handler. When the result is False, it posts a
    ''' status message and moves focus to ctlCntrol.
    ''' </summary>
    Private Function InputCheck() As Boolean
        Dim ret As Boolean = True

        Dim ctlCntrol As Control = Nothing

        'エラーアイコン表示がない場合には点滅設定
        Me.ErrProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink

        ' wks holds the message text for a date that cannot be read.
        Dim DiffDate As DateTime = Nothing

        Dim wks As String = ""

        wks = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"

        ' A TextBox also gets its text selected, so the user can type over the bad value.
        If Not ret Then
            Call MenuUtils.StatusToolStrip("入力しているデータに不正なデータが見つかりました。", False, Me.ParentForm, False)
            If TypeOf ctlCntrol Is TextBox Then
                CType(ctlCntrol, TextBox).SelectAll()
            End If
            ctlCntrol.Focus()
        End If

        Return ret
    End Function
End Class
