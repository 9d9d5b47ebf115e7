' Single-instance search form that lists slips dated within a start/end range, one row per slip,
' and opens a detail dialog for a double-clicked row. The range defaults to the current calendar
' month and is shifted by buttons 1–3 through the month offset CurrentMonth. Button 8 runs
' ListDenpyo, which reads slips through HbOdds into listItem, and button 11 resets the form.
' Function keys reach the same FuncButton_Click handler as mouse clicks, and that handler picks an
' action from the button's Tag. A second path runs when the end date is validated: it splices a
' date WHERE clause into DefSQL and shows the query result in listItem in virtual mode, with rows
' served from Listdt.
Imports System.ComponentModel

Public Class frmSelectDaijinShiire
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the one live form. GetInstance creates it on demand, and Form_Disposed resets it so
    ''' that a later call builds a new form instead of returning a disposed one.
    ''' </summary>
    Private Shared instance As frmSelectDaijinShiire = Nothing
    Public Property SelectItem() As String
    Public Property Condition() As String
        Get
            Return m_Condition
        End Get
        Set(ByVal value As String)
            m_Condition = value
        End Set
    End Property

    ''' <summary>
    ''' Callers share one form, so its dates, list contents and CurrentMonth carry over between
    ''' showings until the form is disposed.
    ''' </summary>
    Public Shared Function GetInstance() As frmSelectDaijinShiire
        If (instance Is Nothing) Then
            instance = New frmSelectDaijinShiire()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Clearing the reference here is what lets GetInstance detect that the form was closed and
        ' disposed.
        instance = Nothing
    End Sub


    Private ErrProvider As New ErrorProvider
    Private SearchForm As Form       'フォーム名

    ''' <summary>
    ''' Month offset from the current month applied by SetDate: 0 is this month and -1 the previous
    ''' one. InitList and button 2 set it back to 0.
    ''' </summary>
    Private CurrentMonth As Integer = 0
    Private m_Condition As String
    ''' <summary>
    ''' Base query text. InitList copies it to mySQL, and SetConsignDate inserts a date condition
    ''' into it ahead of its ORDER BY.
    ''' </summary>
    Private DefSQL As String         'SQL文
    ''' <summary>
    ''' Backing table for listItem in virtual mode. lvwRead_RetrieveVirtualItem builds each
    ''' displayed row from it by row index.
    ''' </summary>
    Private Listdt As DataTable     'ビュー固有の使用するリストビュー

    Private listViewItemCollection As ListView.ListViewItemCollection     'リストビューのアイテム
    Private listViewItemSelection As ListView.SelectedIndexCollection   '選択アイテム

    Private mySQL As String

    ''' <summary>
    ''' Filled by GetHbShiireDenByDate. ListDenpyo reads its elements from index 1 through Length.
    ''' </summary>
    Private denBuf As Array

    Private FuncButtons As Button()

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub


    ''' <summary>
    ''' The date range is reset before the buttons are wired. All twelve buttons share
    ''' FuncButton_Click, which tells them apart only by Tag.
    ''' </summary>
    Private Sub frmSelectDaijinShiire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        ' リストの初期化
        InitList()
        FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, _
                                    ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, _
                                    ButtonF11, ButtonF12}

        For i = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

    End Sub

    Private Sub frmSelectDaijinShiire_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        mtxtStartDate.SelectAll()
        mtxtStartDate.Select()
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control and Shift+Enter to the previous one. The key is left
    ''' to the control when the list has focus, or when Ctrl+Enter is pressed in a multiline
    ''' TextBox. Escape closes the form, and F1–F12 act as if the matching button were clicked.
    ''' </summary>
    Private Sub frmSelectDaijinShiire_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            Case Keys.Enter
                If listItem.Focused Then
                    Exit Select
                End If
                Dim isMultilineControlWithCtrlEnterPressed As Boolean = False
                If TypeOf Me.ActiveControl Is TextBox Then
                    '押されたキーがコントロール＋エンターか調べる
                    If (e.Modifiers And Keys.Control) = Keys.Control Then
                        Dim txtBox As TextBox = DirectCast(Me.ActiveControl, TextBox)
                        'TextBox.MultilineプロパティがTrueか調べる
                        If txtBox.Multiline Then
                            isMultilineControlWithCtrlEnterPressed = True
                        End If
                    End If
                End If
                If Not isMultilineControlWithCtrlEnterPressed Then
                    ' isForward is False only when the modifiers are exactly Shift; Shift combined
                    ' with Ctrl or Alt still moves forward.
                    Dim isForward As Boolean = Not (e.Modifiers = Keys.Shift)
                    isForward = isForward AndAlso Not (e.KeyCode = Keys.Up)

                    ' Moves only among tab stops, includes nested child controls, and wraps from
                    ' the last control back to the first.
                    Me.SelectNextControl(Me.ActiveControl, isForward, True, True, True)
                End If

            Case Keys.Escape
                Me.Close()
            ' Passing the button as sender means the action is chosen by that button's Tag, not by
            ' the key pressed.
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
            Case Keys.F11
                FuncButton_Click(ButtonF11, Nothing)
            Case Keys.F12
                FuncButton_Click(ButtonF12, Nothing)
            Case Keys.ShiftKey
                Exit Select

        End Select

    End Sub

    '
    '   処理説明：次ページへのスクロール
    '
    Private Sub NextPage()

    End Sub
    '
    '   処理説明：前ページへのスクロール
    '
    Private Sub PrevPage()

    End Sub
    '
    '  処理説明：短縮ボタン選択処理
    '
    Private Sub FuncButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The sender must be a Button whose Tag converts to an integer. Tags 4–7, 9 and 10 do
        ' nothing.
        Dim btn As Button = CType(sender, Button)
        Select Case CInt(btn.Tag)
            Case 1  '前月
                ' Offsets accumulate, so pressing button 1 twice shows the month two before the
                ' current one. SetDate always counts from today's date.
                CurrentMonth -= 1
                SetDate(CurrentMonth)
            Case 2  '当月
                CurrentMonth = 0
                SetDate(CurrentMonth)
            Case 3  '翌月
                CurrentMonth += 1
                SetDate(CurrentMonth)
            Case 4
            Case 5
            Case 6
            Case 7
            Case 8  '検索
                ListDenpyo()
            Case 9
            Case 10
            Case 11  'クリア
                ' リストの初期化
                InitList()
                listItem.BeginUpdate()
                listItem.Clear()
                listItem.EndUpdate()
            Case 12  '終了
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the five slip columns and reads every slip whose date lies in the entered range,
    ''' adding one row per slip. The count label shows how many slips came back.
    ''' </summary>
    Private Sub ListDenpyo()
        Dim denTempData As HBDENLib.arrayReadData

        Dim luStartDate, luLastDate As Date
        Dim strStartdate As String = ""
        Dim StrLastdate As String = ""
        Dim TorihikisakiCD As String = ""

        Dim dateA As DateTime

        listItem.Clear()
        listItem.Columns.Add("伝票日付", 120, HorizontalAlignment.Center)
        listItem.Columns.Add("伝票番号", 100, HorizontalAlignment.Right)
        listItem.Columns.Add("仕入先名", 300, HorizontalAlignment.Center)
        listItem.Columns.Add("倉庫", 150, HorizontalAlignment.Center)
        listItem.Columns.Add("摘要", 200, HorizontalAlignment.Left)

        ' The box text must parse as eight digits in yyyyMMdd order under the invariant culture.
        ' It is then rewritten with slashes and turned back into a Date through CDate below.
        If DateTime.TryParseExact(mtxtStartDate.Text, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateA) Then
            ' レベル11
            strStartdate = dateA.ToString("yyyy/MM/dd")
        End If
        If DateTime.TryParseExact(mtxtLastDate.Text, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateA) Then
            ' レベル11
            StrLastdate = dateA.ToString("yyyy/MM/dd")
        End If

        ' Both ends are required. A missing or unparsable date stops here with a message and
        ' leaves the list holding headers only.
        If strStartdate = "" OrElse StrLastdate = "" Then
            MessageBoxEx.Show(Me, "日付として認識できません")
            Exit Sub
        End If

        luStartDate = CDate(strStartdate)
        luLastDate = CDate(StrLastdate)

        Try
            Using deno As New HbOdds
                ' The connection and the progress form are set up before the query. The Using
                ' block disposes the connection even when the Catch below reports an exception.
                Call deno.Connect(False)
                deno.ProgressBaseForm = Me
                ' A result of zero or less shows an information box and leaves the headers-only
                ' list and the earlier count label.
                If deno.GetHbShiireDenByDate(luStartDate, luLastDate, denBuf) > 0 Then
                    Me.lblKensu.Text = denBuf.Length.ToString

                    ' Reading elements 1 through Length matches a buffer whose lower bound is 1.
                    ' The row for element i sits at index i - 1 in listItem.
                    For i As Integer = 1 To denBuf.Length
                        denTempData = denBuf.GetValue(i)
                        listItem.Items.Add(denTempData.pdateDenDate.ToShortDateString)
                        listItem.Items(i - 1).SubItems.Add(denTempData.plNo.ToString)
                        listItem.Items(i - 1).SubItems.Add(denTempData.pbstrTokShiNm1)
                        listItem.Items(i - 1).SubItems.Add(denTempData.pbstrSoukoName)
                        listItem.Items(i - 1).SubItems.Add(denTempData.pbstrTek)
                    Next
                Else
                    Call MsgBox("期間内の伝票はありません", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End Using
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the range to the whole month that lies distance months from today. The start is day 01
    ''' and the end is that month's day count, so a shifted month of February in a leap year ends on
    ''' day 29.
    ''' </summary>
    Private Sub SetDate(ByVal distance As Integer)
        mtxtStartDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & "01"
        mtxtLastDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & Date.DaysInMonth(Now.AddMonths(distance).Year, Now.AddMonths(distance).Month)
        '日付の位置
        mtxtStartDate.Select()
        mtxtStartDate.SelectAll()
    End Sub

    'リストの初期化
    Private Sub InitList()

        ' Resets the range to the current month, clears the count label, restores mySQL from
        ' DefSQL, and clears the status strip of the parent form. It leaves listItem's rows alone;
        ' the clear button empties them separately.
        CurrentMonth = 0
        mtxtStartDate.Text = Now.ToString("yyyy/MM/") & "01"
        mtxtLastDate.Text = Now.ToString("yyyy/MM/") & Date.DaysInMonth(Now.Year, Now.Month)
        Me.lblKensu.Text = ""
        mySQL = DefSQL
        ''日付の位置
        mtxtStartDate.Select()
        ''ステータスをクリア
        Call MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

    Private Sub listItem_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listItem.ColumnClick
    End Sub
    Private Sub listItem_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles listItem.DoubleClick
        ' Only the first selected row is opened.
        If listItem.SelectedItems.Count > 0 Then
            Call SelectList(listItem.SelectedItems(0))
        End If
    End Sub
    Private Sub SelectList(ByVal item As ListViewItem)
        Dim _dt As DataTable = New DataTable
        ' Both values are converted from the row text before the Try, so text that does not
        ' convert raises out of this method rather than being shown in the message box.
        Dim Dendate As Date = item.SubItems(0).Text
        Dim Denno As Integer = item.SubItems(1).Text
        Try
            With _dt
                ' The schema is built here and then filled by GetHbShiireDenMei for the chosen
                ' slip date and number.
                .Columns.Add("行", GetType(Integer))
                .Columns.Add("種", GetType(Integer))
                .Columns.Add("商品コード", GetType(String))
                .Columns.Add("商品名", GetType(String))
                .Columns.Add("型番", GetType(String))
                .Columns.Add("数量", GetType(Integer))
                .Columns.Add("単位", GetType(String))
                .Columns.Add("単価", GetType(Decimal))
                .Columns.Add("金額", GetType(Decimal))
                .Columns.Add("備考", GetType(String))
                .Columns.Add("BC発行", GetType(Boolean))
            End With
            Using db As New HbOdds
                Call db.Connect(False)
                Call db.GetHbShiireDenMei(Dendate, Denno, _dt)
            End Using
            ' The detail dialog is shown modally only when rows were returned, and it is disposed
            ' once it closes.
            If _dt.Rows.Count > 0 Then

                Dim frmhatcyuu As New FrmDaijinShiireMei
                frmhatcyuu.Dt = _dt
                frmhatcyuu.ShowDialog()
                frmhatcyuu.Dispose()
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.ToString)
        End Try

    End Sub
    '
    '明細データ表示
    '
    Private Sub lvwRead_RetrieveVirtualItem(ByVal sender As Object, ByVal e As RetrieveVirtualItemEventArgs)
        Try
            ' When Listdt is missing or empty, e.Item is left unset. Otherwise each cell is the
            ' text of column i, with DBNull shown as an empty string.
            If Listdt IsNot Nothing AndAlso Listdt.Rows.Count > 0 Then
                Dim dr As DataRow = Listdt.Rows(e.ItemIndex)

                ' フィールド数
                Dim icnt As Integer
                Dim strData() As String

                icnt = Listdt.Columns.Count - 1
                ReDim strData(icnt)
                For i As Integer = 0 To icnt
                    If dr(i) Is DBNull.Value Then
                        strData(i) = ""
                    Else
                        strData(i) = System.Convert.ToString(dr(i))
                    End If
                Next
                e.Item = New ListViewItem(strData)
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the result of strSQL through JetDbAccess, using the configured connection string, and
    ''' displays it in listItem. It returns the row count, or 0 after the error box because the
    ''' return value is then never set.
    ''' </summary>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal strSQL As String) As Double

        Try

            Listdt = New DataTable

            Using jetAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Listdt = jetAccess.GetDataTable(strSQL, "")
            End Using

            SetListview(listItem)

            ShowListView = Listdt.Rows.Count
        Catch ex As Exception
            MsgBox("エラー")
        End Try

    End Function
    ''' <summary>
    ''' Adopts the given table as the list's data source and returns its row count.
    ''' </summary>
    Public Function ShowListView(ByRef list As ListViewEx, ByVal dt As DataTable) As Double

        Try

            Listdt = New DataTable

            Listdt = dt
            SetListview(listItem)
            ShowListView = Listdt.Rows.Count
        Catch ex As Exception
            MsgBox("エラー")
        End Try
    End Function
    ''' <summary>
    ''' Hides the list and suspends drawing while it rebuilds one 200-wide column per Listdt column,
    ''' named after it. It then switches to virtual mode, where VirtualListSize rows are requested
    ''' through RetrieveVirtualItem instead of being stored as items.
    ''' </summary>
    Private Sub SetListview(ByRef list As ListViewEx)
        Try
            With list
                .Visible = False
                .BeginUpdate()
                .Items.Clear()
                .Columns.Clear()
                For i As Integer = 0 To Listdt.Columns.Count - 1
                    .Columns.Add(Listdt.Columns.Item(i).ColumnName, 200, HorizontalAlignment.Left)
                Next

                .Dock = System.Windows.Forms.DockStyle.None
                .View = System.Windows.Forms.View.Details
                .GridLines = True
                .VirtualMode = True
                .VirtualListSize = Listdt.Rows.Count
                AddHandler .RetrieveVirtualItem, New RetrieveVirtualItemEventHandler(AddressOf lvwRead_RetrieveVirtualItem)
                ' Widths are then fitted to the header text, replacing the 200 set above.
                .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                .EndUpdate()
                .Visible = True

                listViewItemCollection = New ListView.ListViewItemCollection(listItem)
                listViewItemSelection = New ListView.SelectedIndexCollection(listItem)
            End With
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Sub

    Private Sub SetCondition()

        mtxtStartDate.SelectAll()
        mtxtStartDate.Focus()

    End Sub

    ''' <summary>
    ''' Builds mySQL from DefSQL plus a date condition taken from the two boxes, then refreshes the
    ''' list and count label. Any exception ends the method in the empty Catch.
    ''' </summary>
    Private Sub SetConsignDate()
        Try
            Dim SeachDate As String = ""
            Dim aa As String = "WHERE"
            Dim bb As String = "ORDER BY"
            Dim cc As String = ""
            Dim StartMoveDate As String = ""
            Dim EndMoveDate As String = ""

            Dim dateA As DateTime

            StartMoveDate = ""
            EndMoveDate = ""
            SeachDate = ""
            If DateTime.TryParseExact(mtxtStartDate.Text, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateA) Then
                ' レベル11
                StartMoveDate = dateA.ToString("yyyy/MM/dd")
            End If

            If DateTime.TryParseExact(mtxtLastDate.Text, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateA) Then
                ' レベル11
                EndMoveDate = dateA.ToString("yyyy/MM/dd")
            End If

            ' Either bound may be missing: start alone gives only >=, end alone gives only <=, and
            ' neither leaves SeachDate empty. The dates are wrapped in # as Jet date literals.
            If StartMoveDate <> "" AndAlso EndMoveDate <> "" Then
                SeachDate = "WHERE t_HatcyuuDen.伝票日付 >=#" & StartMoveDate & "# AND t_HatcyuuDen.伝票日付 <=#" & EndMoveDate & "# "
            ElseIf StartMoveDate <> "" Then
                SeachDate = "WHERE t_HatcyuuDen.伝票日付 >=#" & StartMoveDate & "# "
            ElseIf EndMoveDate <> "" Then
                SeachDate = "WHERE t_HatcyuuDen.伝票日付 <=#" & EndMoveDate & "# "
            End If

            aa = "WHERE"
            bb = "ORDER BY"
            cc = ""

            '条件文作成
            Dim KaisyaStartpos As Integer
            ' For example, with DefSQL "SELECT ... WHERE a=1 ORDER BY b", the clause loses its
            ' leading WHERE and gains AND, giving "WHERE a=1 AND  t_HatcyuuDen.伝票日付 >=#...# ORDER
            ' BY b". Without a WHERE, the whole clause is inserted. The insert position comes from
            ' IndexOf("ORDER BY").
            KaisyaStartpos = DefSQL.IndexOf(aa)
            If KaisyaStartpos > -1 Then
                cc = DefSQL.Insert(DefSQL.IndexOf(bb), "AND " & SeachDate.Remove(0, aa.Length))
            Else
                cc = DefSQL.Insert(DefSQL.IndexOf(bb), SeachDate)
            End If

            mySQL = cc

            '現在の伝票件数を表示
            Dim strA1 As String = ""
            ' The count returned by ShowListView becomes the label text, so a failed load shows 0.
            Me.lblKensu.Text = Me.ShowListView(Me.listItem, Me.mySQL).ToString

        Catch ex As Exception

        End Try

    End Sub

    Private Sub listItem_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        '最初の項目をフォーカス
        If listItem.Items.Count > 0 Then
            listItem.Items(0).Selected = True
        End If
    End Sub


    Private Sub mtxtLastDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtxtLastDate.Validated
        ' Leaving the end-date box after it validates reruns the query-based search.
        SetConsignDate()
    End Sub

    ''' <summary>
    ''' Both date boxes share this check. Setting Cancel keeps focus in the box until InputCheck
    ''' returns True.
    ''' </summary>
    Private Sub txtDateCheck_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles mtxtStartDate.Validating, mtxtLastDate.Validating

        Dim txt As MaskedTextBoxEx = CType(sender, MaskedTextBoxEx)

        If Not Me.InputCheck() Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Returns blnRtn. When it is False, a status message is posted and cntlReason is focused, with
    ''' its text selected if it is a TextBox.
    ''' </summary>
    Private Function InputCheck() As Boolean

        Dim blnRtn As Boolean = True

        Dim cntlReason As Control = Nothing
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
        Dim dtFrom As DateTime = Nothing
        Dim strInfo As String = ""

        strInfo = "日付として認識できません" & ControlChars.NewLine & "正しく入力されているか確認して下さい。"


        If blnRtn = False Then
            MenuUtils.StatusToolStrip("入力しているデータに不正なデータが見つかりました。", False, Me.ParentForm, False)
            If TypeOf cntlReason Is TextBox Then
                DirectCast(cntlReason, TextBox).SelectAll()
            End If

            cntlReason.Focus()
        End If

        InputCheck = blnRtn

    End Function

End Class
