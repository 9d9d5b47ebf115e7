' A calendar picker form that shows one month in a grid of date checkboxes and collects the
' checked dates into SelectDate. The constructor looks up the designer buttons by name and wires
' their handlers, then Load sets the start month to today. Each month change goes through the
' CurrentMonth setter, which redraws the grid and re-checks dates already in SelectDate. Checking
' or unchecking a date adds it to or removes it from SelectDate, and on closing the first selected
' date becomes CalenderValue. In single mode, clicking a date closes the form and the week,
' weekday and select-all buttons do nothing.
Imports LorroVia.Common_Module
Public Class frmCalender
    Public Property CalenderValue As Date
    Public Property MultiSelect As Boolean
    ''' <summary>
    ''' Holds selected dates in the order they were checked and is kept free of duplicates. It is
    ''' not cleared on month change, so a selection can span several months.
    ''' </summary>
    Public ReadOnly Property SelectDate As New List(Of Date)
    ''' <summary>
    ''' Grid cells in row-major order, seven per week, Sunday first: index = week * 7 + weekday.
    ''' </summary>
    Dim DateButtons As CheckBox()
    Dim DayOfWeekButtons As Button()
    Dim WeekButtons As Button()

    ''' <summary>現在の表示月</summary>
    Public Property CurrentMonth As Date
        Get
            Return _CurrentMonth
        End Get
        Set(value As Date)
            ' The field is stored before the redraw; only the year and month are used for drawing,
            ' so the day part of the value has no effect on the grid.
            _CurrentMonth = value
            Call SetCalendar(Year(value), Month(value))
        End Set
    End Property
    Dim _CurrentMonth As Date

    Public Sub New(ByVal ownerForm As Form)
        InitializeComponent()
        If Not ownerForm Is Nothing Then
            Me.Owner = ownerForm
            Me.StartPosition = FormStartPosition.Manual
            ' Centers this form over the owner using integer division, e.g. an owner 800 wide and
            ' a form 300 wide gives X = owner X + 250.
            Me.Location = New Point(Owner.Location.X + (Owner.Width - Me.Width) \ 2, Owner.Location.Y + (Owner.Height - Me.Height) \ 2)    '真ん中に表示
        Else
            Me.StartPosition = FormStartPosition.CenterScreen
        End If
        ' 37 cells cover the worst case of a 31-day month starting on Saturday: offset 6 + 31 days
        ' = 37.
        ReDim DateButtons(36)
        Dim i As Integer
        For i = 0 To 36
            DateButtons(i) = CType(tblLayoutPanel.Controls("DateButton" & CStr(i + 1)), CheckBox)
        Next
        ReDim DayOfWeekButtons(6)
        For i = 0 To 6
            DayOfWeekButtons(i) = CType(tblLayoutPanel.Controls("DayOfWeekButton" & CStr(i + 1)), Button)
        Next
        ' Six week buttons, one per grid row, although only the cells at indexes 35 and 36 exist
        ' in the sixth row.
        ReDim WeekButtons(5)
        For i = 0 To 5
            WeekButtons(i) = CType(tblLayoutPanel.Controls("WeekButton" & CStr(i + 1)), Button)
        Next

        For ii As Integer = 0 To DateButtons.Length - 1
            AddHandler DateButtons(ii).Click, AddressOf DateButton_Click
            AddHandler DateButtons(ii).CheckedChanged, AddressOf DateButton_CheckedChanged
        Next
        For ii As Integer = 0 To DayOfWeekButtons.Length - 1
            AddHandler DayOfWeekButtons(ii).Click, AddressOf DayOfWeekButton_Click
        Next
        For ii As Integer = 0 To WeekButtons.Length - 1
            AddHandler WeekButtons(ii).Click, AddressOf WeekButton_Click
        Next
    End Sub
    Private Sub frmCalender_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If SelectDate.Count > 0 Then
            ' Item(0) is the earliest-checked date still selected, not the earliest date.
            ' Date.MinValue signals that nothing was selected.
            CalenderValue = SelectDate.Item(0)
        Else
            CalenderValue = Date.MinValue
        End If
    End Sub

    Protected Overrides Function ProcessDialogKey(keyData As System.Windows.Forms.Keys) As Boolean
        'カーソルキーで日付を再表示
        Select Case keyData
            ' Down and Up move one year back and one year forward. Returning True stops arrow keys
            ' from moving focus between buttons.
            Case Keys.Down
                Call ChangeMonth(-12)
            Case Keys.Right
                Call ChangeMonth(1)
            Case Keys.Up
                Call ChangeMonth(12)
            Case Keys.Left
                Call ChangeMonth(-1)
            Case Else
                Return MyBase.ProcessDialogKey(keyData)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' 月の増減
    ''' </summary>
    Private Sub ChangeMonth(ByVal num As Integer)
        ' DateAdd clamps the day to the target month's length, e.g. Jan 31 + 1 month gives the
        ' last day of February. Assigning CurrentMonth then triggers SetCalendar.
        Dim d As Date = DateAdd("m", num, CurrentMonth)
        CurrentMonth = d
    End Sub

    Private Sub frmCalender_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load reads MultiSelect, so the caller must set it before showing the form.
        If Not Me.MultiSelect Then
            'シングルだったらスタイル調整
            For ii As Integer = 0 To WeekButtons.Length - 1
                '横一列のボタンのスタイル
                WeekButtons(ii).FlatStyle = FlatStyle.Flat
                ' With white pressed and hover colors, the row and column header buttons give no
                ' click feedback in single mode, where their handlers return immediately.
                WeekButtons(ii).FlatAppearance.BorderColor = Color.Black
                WeekButtons(ii).FlatAppearance.MouseDownBackColor = Color.White
                WeekButtons(ii).FlatAppearance.MouseOverBackColor = Color.White
            Next
            For ii As Integer = 0 To DayOfWeekButtons.Length - 1
                '縦一列にはスタイル
                DayOfWeekButtons(ii).FlatStyle = FlatStyle.Flat
                DayOfWeekButtons(ii).FlatAppearance.BorderColor = Color.Black
                DayOfWeekButtons(ii).FlatAppearance.MouseDownBackColor = Color.White
                DayOfWeekButtons(ii).FlatAppearance.MouseOverBackColor = Color.White
            Next
            '全ボタンのスタイル
            AllSelectButton.Text = "" '空表示
            AllSelectButton.FlatStyle = FlatStyle.Flat
            AllSelectButton.FlatAppearance.BorderColor = Color.Black
            AllSelectButton.FlatAppearance.MouseDownBackColor = Color.White
            AllSelectButton.FlatAppearance.MouseOverBackColor = Color.White

            btnClear.Visible = False
        End If
        '当日の月を表示
        CurrentMonth = Now
    End Sub

    ''' <summary>日付ボタンのテキストをセットし、月カレンダーをセットする</summary>
    ''' <param name="year">表示年</param>
    ''' <param name="month">表示月</param>
    ''' <returns>処理が成功したらtrue</returns>
    Private Function SetCalendar(ByVal year As Integer, ByVal month As Integer) As Boolean
        Dim format As String = "yyyyMMdd"       '日付フォーマット
        Dim culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

        Dim firstDayOfMonth As Date '月の初日
        ' Builds e.g. "20240301" from year 2024 and month 3; a False result leaves the grid and
        ' heading unchanged.
        If Date.TryParseExact(CStr(year) & month.ToString.PadLeft(2, "0"c) & "01", format, culture, System.Globalization.DateTimeStyles.None, firstDayOfMonth) Then
            ' Zero-based column of day 1 with Sunday = 0. For a month starting on Wednesday,
            ' Weekday returns 4, so dayindex is 3 and cells 0 to 2 are hidden.
            Dim dayindex As Integer = Weekday(firstDayOfMonth, FirstDayOfWeek.Sunday) - 1
            Dim DaysInMonth As Integer = Date.DaysInMonth(year, month)
            Dim sText As String
            For ii As Integer = 0 To DateButtons.Length - 1

                DateButtons(ii).ForeColor = Color.Black

                ' Leading cells before day 1 and trailing cells after the last day are hidden and
                ' disabled; their text is only a running count.
                If ii < dayindex Then
                    sText = CStr(ii + 1)
                    Call DayButtonEnabled(False, ii)
                ElseIf ii < DaysInMonth + dayindex Then
                    '表示する日
                    sText = CStr(ii - dayindex + 1)
                    Dim setDate As Date
                    If Date.TryParseExact(CStr(year) & month.ToString.PadLeft(2, "0"c) & sText.PadLeft(2, "0"c), format, culture, System.Globalization.DateTimeStyles.None, setDate) Then
                        'コントロールにユーザー値として格納（今回は表示日をそのまま格納）
                        DateButtons(ii).Tag = setDate
                        '曜日に応じて文字色を変更　日曜=赤　土曜=青　その他は黒
                        If setDate = Now.Date Then
                            ' Today is marked in lime, and this takes priority over the Sunday and
                            ' Saturday colors.
                            DateButtons(ii).ForeColor = Color.Lime
                        ElseIf setDate.DayOfWeek = DayOfWeek.Sunday Then
                            DateButtons(ii).ForeColor = Color.Red
                        ElseIf setDate.DayOfWeek = DayOfWeek.Saturday Then
                            DateButtons(ii).ForeColor = Color.Blue
                        Else
                            DateButtons(ii).ForeColor = Color.Black
                        End If
                    End If
                    Call DayButtonEnabled(True, ii)
                    '選択されていた日の場合、チェックオン
                    DateButtons(ii).Checked = Me.SelectDate.Contains(Convert.ToDateTime(DateButtons(ii).Tag))
                Else
                    ' Following the Wednesday example for a 31-day month: cell 34 gives 34 - 3 + 1
                    ' - 31 = 1.
                    sText = CStr(ii - dayindex + 1 - DaysInMonth)
                    Call DayButtonEnabled(False, ii)
                End If
                DateButtons(ii).Text = sText
            Next
            '6週ボタンを表示するかを決める
            WeekButtons(5).Enabled = DateButtons(35).Enabled
            '6週目の有無で6週ボタンのテキストを変化させる
            WeekButtons(5).Text = If(DateButtons(35).Enabled, "6週", "")

            '見出しに表示年月を表示する
            lblMonthView.Text = String.Format("{0}年{1}月", firstDayOfMonth.Year, firstDayOfMonth.Month)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' コントロールの有効無効に応じて、以外をスタイルで隠す
    ''' </summary>
    Private Sub DayButtonEnabled(ByVal enabled As Boolean, ByVal buttonIndex As Integer)
        ' Disabled cells are also hidden, and the select handlers rely on Enabled to skip them.
        DateButtons(buttonIndex).Visible = enabled
        DateButtons(buttonIndex).Enabled = enabled
    End Sub

    Private Sub DateButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        With DirectCast(sender, CheckBox)
            If .Checked Then
                .BackColor = Color.PeachPuff
                ' Cells never shown for a real date have no Tag, so they add nothing.
                If Not .Tag Is Nothing AndAlso Not SelectDate.Contains(Convert.ToDateTime(.Tag)) Then
                    SelectDate.Add(Convert.ToDateTime(.Tag))
                End If
            Else
                .BackColor = Color.WhiteSmoke
                If SelectDate.Contains(Convert.ToDateTime(.Tag)) Then
                    ' At most one match exists because additions are guarded by Contains.
                    SelectDate.RemoveAt(SelectDate.IndexOf(Convert.ToDateTime(.Tag)))
                End If
            End If
        End With
    End Sub

    Private Sub DateButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When the CheckBox toggles on click, CheckedChanged fires and updates SelectDate before
        ' this Click handler runs, so the clicked date is already recorded when the form closes.
        If Not Me.MultiSelect Then
            Me.Close()
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' The list is emptied first, so the unchecks that follow only reset back colors.
        SelectDate.Clear()
        For ii As Integer = 0 To DateButtons.Length - 1
            DateButtons(ii).Checked = False
        Next
    End Sub
    Private Sub PrevMonthButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrevMonthButton.Click
        '前月へ
        ChangeMonth(-1)
    End Sub
    Private Sub NextMonthButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextMonthButton.Click
        '翌月へ
        ChangeMonth(1)
    End Sub
    Private Sub NextYearButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextYearButton.Click
        ChangeMonth(12)
    End Sub
    Private Sub PrevYearButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrevYearButton.Click
        ChangeMonth(-12)
    End Sub
    ''' <summary>
    ''' 全選択・・・現在の月の全日付を選択状態にする。クリックイベント
    ''' </summary>
    Private Sub AllSelectButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllSelectButton.Click
        ' Checking each enabled cell adds that date through CheckedChanged, so the current month
        ' is added to any selection already made.
        If Not Me.MultiSelect Then Return
        For ii As Integer = 0 To DateButtons.Length - 1
            If DateButtons(ii).Enabled Then
                DateButtons(ii).Checked = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' 週ボタンを押した時、横に並んでる日付を全部選択する
    ''' </summary>
    Private Sub WeekButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not Me.MultiSelect Then Return
        With CType(sender, Button)
            '1週間分のボタンをチェックオンにする
            For ii As Integer = CInt(.Tag) * 7 To CInt(.Tag) * 7 + 6
                If DateButtons.Length > ii Then
                    If DateButtons(ii).Enabled Then
                        DateButtons(ii).Checked = True
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub DayOfWeekButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not Me.MultiSelect Then Return
        With CType(sender, Button)
            For ii As Integer = 0 To 5      'Ｎ週目
                ' Tag holds the zero-based weekday column, Sunday = 0. Column c visits c, c + 7 up
                ' to c + 35, and indexes past 36 are skipped.
                Dim DateButtonIndex As Integer = ii * 7 + CInt(.Tag)    'DateButtonsのインデックス
                If DateButtons.Length > DateButtonIndex Then  'インデックス範囲内か
                    If DateButtons(DateButtonIndex).Enabled Then    '有効なボタンか
                        DateButtons(DateButtonIndex).Checked = True 'チェックオンにする
                    End If
                End If
            Next
        End With
    End Sub

End Class
