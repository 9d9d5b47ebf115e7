' Lets the user pick a date range, list the purchase-order slips dated within it, and open one
' slip's lines in a detail dialog. GetInstance hands out one shared form, and the shared field is
' released when that form is disposed. The F1–F12 buttons and their keyboard keys all route
' through FuncButton_Click, which switches on each button's Tag to move the month window, search,
' clear or close. Searching parses the two masked date boxes, fetches slip headers through HbOdds
' into denBuf and adds rows to the list directly; double-clicking a row re-reads its date and
' number and fetches its detail lines. A second path runs when the end date is validated: it
' splices a date condition into DefSQL and shows the result in virtual mode through Listdt.
Option Explicit On
Imports System.Data.OleDb
Imports CommLib
Imports CommLib.Common.SettingsMain
Imports DatabaseAccess

Public Class frmSelectDaijinHatcyuu
  Inherits System.Windows.Forms.Form

#Region "  Propertys  "

  Private ErrProvider As New ErrorProvider
  Private SearchForm As Form
  ''' <summary>
  ''' Month offset from the current month that SetDate works from: 0 is this month, -1 the previous
  ''' one, +1 the next; F1 and F3 step it, and F2 and InitList reset it to 0.
  ''' </summary>
  Private CurrentMonth As Integer = 0
  ''' <summary>
  ''' Base query that SetConsignDate splices a date condition into; the condition is inserted just
  ''' before its ORDER BY text.
  ''' </summary>
  Private DefSQL As String
  ''' <summary>
  ''' Filled in Load in F1..F12 order; each button's Tag number picks its action in
  ''' FuncButton_Click.
  ''' </summary>
  Private FuncButtons As Button()

  Private Shared instance As frmSelectDaijinHatcyuu = Nothing

  ''' <summary>
  ''' Returns the one shared form, creating it on the first call or after the previous form was
  ''' disposed, because Form_Disposed clears the field.
  ''' </summary>
  Public Shared Function GetInstance() As frmSelectDaijinHatcyuu

    If instance Is Nothing Then
      instance = New frmSelectDaijinHatcyuu
    End If
    Return instance

  End Function

  Public Property SelectItem As String

  Public Property Condition As String
    Get
      Return m_Condition
    End Get
    Set(value As String)
      m_Condition = value
    End Set
  End Property

  Private m_Condition As String

  ''' <summary>
  ''' Clearing the shared reference is what lets GetInstance build a fresh form, since a disposed
  ''' form cannot be shown again.
  ''' </summary>
  Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    instance = Nothing

  End Sub

#End Region

#Region "  Privates  "
#End Region

#Region "  Methods  "

  Public Sub New()

    MyBase.New()

    'この呼び出しは Windows フォーム デザイナで必要です。
    InitializeComponent()

    'InitializeComponent() 呼び出しの後で初期化処理を追加します。
  End Sub
  ''' <summary>
  ''' InitList runs first so the date boxes hold the current month before the form appears.
  ''' </summary>
  Private Sub frmSelectDaijinHatcyuu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    '一覧初期化
    InitList()

    'ファンクションボタン設定
    FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}
    Dim i As Integer
    For i = 0 To FuncButtons.Length - 1
      AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
    Next

  End Sub
  Private Sub frmSelectDaijinHatcyuu_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

    mtxtStartDate.SelectAll()
    mtxtStartDate.Select()

  End Sub
  ''' <summary>
  ''' Function keys reach the same handler as the buttons by passing the button as sender with
  ''' Nothing for e, so FuncButton_Click must not rely on e.
  ''' </summary>
  Private Sub frmSelectDaijinHatcyuu_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    Select Case e.KeyCode
      Case Keys.Enter         'エンターキー

        'ListView中か。
        If listItem.Focused = True Then Exit Select

        '入力しているコントロールは、複数行入力可能な TextBoxか。
        Dim bolIsMultilineTextBox As Boolean = False
        ' Ctrl+Enter in a multiline TextBox is left alone so it can add a new line instead of
        ' moving focus.
        If TypeOf Me.ActiveControl Is TextBox AndAlso _
            (e.Modifiers And Keys.Control) = Keys.Control AndAlso _
            CType(Me.ActiveControl, TextBox).Multiline Then
          bolIsMultilineTextBox = True
        End If

        If Not bolIsMultilineTextBox Then
          ' Shift+Enter moves focus backwards and plain Enter forwards, through tab stops only,
          ' wrapping at the ends.
          Dim forward As Boolean = Not (e.Modifiers = Keys.Shift)
          forward = forward AndAlso Not (e.KeyCode = Keys.Up)
          Me.SelectNextControl(Me.ActiveControl, forward, True, True, True)
        End If

      Case Keys.Escape        'ESCキー

        Me.Close()

      Case Keys.F1   'F1
        FuncButton_Click(Me.ButtonF1, Nothing)

      Case Keys.F2    'F2
        FuncButton_Click(Me.ButtonF2, Nothing)

      Case Keys.F3    'F3
        FuncButton_Click(Me.ButtonF3, Nothing)

      Case Keys.F4    'F4
        FuncButton_Click(Me.ButtonF4, Nothing)

      Case Keys.F5    'F5
        FuncButton_Click(Me.ButtonF5, Nothing)

      Case Keys.F6    'F6
        FuncButton_Click(Me.ButtonF6, Nothing)

      Case Keys.F7    'F7
        FuncButton_Click(Me.ButtonF7, Nothing)

      Case Keys.F8    'F8
        FuncButton_Click(Me.ButtonF8, Nothing)

      Case Keys.F9    'F9
        FuncButton_Click(Me.ButtonF9, Nothing)

      Case Keys.F10    'F10

        FuncButton_Click(Me.ButtonF10, Nothing)

      Case Keys.F11    'F11
        FuncButton_Click(Me.ButtonF11, Nothing)

      Case Keys.F12    'F12
        FuncButton_Click(Me.ButtonF12, Nothing)

      Case Keys.ShiftKey  'Shift

    End Select

  End Sub
  Private Sub NextPage()

  End Sub

  Private Sub PrevPage()

  End Sub

  ''' <summary>
  ''' sender must be a Button whose Tag converts to an integer; Tags 4 to 7, 9 and 10 take no
  ''' action.
  ''' </summary>
  Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    Dim btnSender As Button
    btnSender = CType(sender, Button)

    Select Case CInt(btnSender.Tag)

      Case 1  '前月
        ' Example: from 0, pressing F1 twice gives -2, so SetDate shows the month two before the
        ' current one.
        CurrentMonth = CurrentMonth - 1
        SetDate(CurrentMonth)

      Case 2  '当月
        CurrentMonth = 0
        SetDate(CurrentMonth)

      Case 3  '翌月
        CurrentMonth = CurrentMonth + 1
        SetDate(CurrentMonth)

      Case 4

      Case 5

      Case 6

      Case 7

      Case 8  '検索
        ListDenpyo()

      Case 9

      Case 10

      Case 11 'Clear
        ' Clear resets the dates, count and month offset through InitList, then empties both rows
        ' and columns of the list.
        InitList()
        listItem.BeginUpdate()
        listItem.Clear()
        listItem.EndUpdate()


      Case 12  '終了
        Close()
    End Select

  End Sub

  ''' <summary>
  ''' The list is emptied and given fresh headers before parsing, so if either box fails the
  ''' yyyyMMdd parse, the search stops with a message and leaves only empty headers.
  ''' </summary>
  Private Sub ListDenpyo()
    Dim strDate1 As String = ""
    Dim strDate2 As String = ""
    Dim strDate3 As String = ""

    Dim date1 As DateTime
    Dim date2 As DateTime
    Dim date3 As DateTime

    listItem.Clear()
    listItem.Columns.Add("伝票日付", 120, HorizontalAlignment.Center)
    listItem.Columns.Add("伝票番号", 100, HorizontalAlignment.Right)
    listItem.Columns.Add("仕入先名", 300, HorizontalAlignment.Center)
    listItem.Columns.Add("納期", 120, HorizontalAlignment.Center)
    listItem.Columns.Add("倉庫", 150, HorizontalAlignment.Center)
    listItem.Columns.Add("摘要", 200, HorizontalAlignment.Left)

    '画面の日付をStringに変換。
    If Date.TryParseExact(Me.mtxtStartDate.Text, "yyyyMMdd", _
      System.Globalization.CultureInfo.InvariantCulture, _
      System.Globalization.DateTimeStyles.None, _
      date1) Then
      ' The parsed date goes back to yyyy/MM/dd text and then through CDate, so both bounds reach
      ' GetHbHaccyuuDen at midnight of their day.
      strDate1 = date1.ToString("yyyy/MM/dd")
    End If
    If Date.TryParseExact(Me.mtxtLastDate.Text, "yyyyMMdd", _
      System.Globalization.CultureInfo.InvariantCulture, _
      System.Globalization.DateTimeStyles.None, _
      date1) Then
      strDate2 = date1.ToString("yyyy/MM/dd")
    End If
    If strDate1 = "" OrElse strDate2 = "" Then
      MessageBoxEx.Show(Me, "日付として認識できません")
      Exit Sub
    End If
    date2 = CDate(strDate1)
    date3 = CDate(strDate2)

    Dim i As Integer
    Dim denrecord As HBDENLib.arrayReadData

    Try
      Using cHbDenpyo As New HbOdds
        cHbDenpyo.Connect(False)
        cHbDenpyo.ProgressBaseForm = Me
        ' GetHbHaccyuuDen fills denBuf, and its positive return gates the listing; zero or less
        ' shows the no-slips message instead.
        If cHbDenpyo.GetHbHaccyuuDen(date2, date3, denBuf) > 0 Then

          lblKensu.Text = denBuf.Length.ToString
          ' Records are read at indices 1 through denBuf.Length, and record i becomes list row i -
          ' 1, so each row's subitems are added right after its item.
          For i = 1 To denBuf.Length

            denrecord = DirectCast(denBuf.GetValue(i), HBDENLib.arrayReadData)

            ' Dates are stored as current-culture short date text, and SelectList later turns this
            ' text back into a date with CDate.
            listItem.Items.Add(denrecord.pdateDenDate.ToShortDateString) '伝票日付

            listItem.Items(i - 1).SubItems.Add(denrecord.plNo.ToString) '伝票番号

            listItem.Items(i - 1).SubItems.Add(denrecord.pbstrTokShiNm1) '仕入先名

            listItem.Items(i - 1).SubItems.Add(denrecord.pdateSeiDate.ToShortDateString) '納期

            listItem.Items(i - 1).SubItems.Add(denrecord.pbstrSoukoName) '倉庫

            listItem.Items(i - 1).SubItems.Add(denrecord.pbstrTek) '摘要

          Next
        Else
          MsgBox("期間内の伝票はありません", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
        End If
      End Using
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
    End Try

  End Sub

  ''' <summary>
  ''' distance is a month offset from today, and the end day comes from DaysInMonth. Example:
  ''' distance 2 in month 11 rolls into month 1 of the next year, which gives a last day of 31.
  ''' </summary>
  Private Sub SetDate(ByVal distance As Integer)

    '開始日付=今月1日
    Me.mtxtStartDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & "01"
    '終了日付=今月末
    Me.mtxtLastDate.Text = Now.AddMonths(distance).ToString("yyyy/MM/") & _
                           DateTime.DaysInMonth(Now.AddMonths(distance).Year, _
                                                 Now.AddMonths(distance).Month)
    Me.mtxtStartDate.Select()
    Me.mtxtStartDate.SelectAll()

  End Sub
  ''' <summary>
  ''' Returns the screen to its starting state: offset 0, the first and last day of the current
  ''' month, an empty count, mySQL back to DefSQL, and a cleared status strip.
  ''' </summary>
  Private Sub InitList()

    CurrentMonth = 0
    '開始日付=今月1日
    Me.mtxtStartDate.Text = Now.ToString("yyyy/MM/") & "01"
    '終了日付=今月末
    Me.mtxtLastDate.Text = Now.ToString("yyyy/MM/") & DateTime.DaysInMonth(Now.Year, Now.Month)
    Me.lblKensu.Text = ""
    mySQL = DefSQL


    Me.mtxtStartDate.Select()

    MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

  End Sub
  Private Sub listItem_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listItem.ColumnClick

  End Sub

  ''' <summary>
  ''' Only the first selected row is opened.
  ''' </summary>
  Private Sub listItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listItem.DoubleClick
    If listItem.SelectedItems.Count > 0 Then
      SelectList(listItem.SelectedItems(0))
    End If
  End Sub

  ''' <summary>
  ''' The slip date and number come from the text of columns 0 and 1. These conversions run before
  ''' the Try, so text that CDate or CInt cannot convert raises outside its handler.
  ''' </summary>
  Private Sub SelectList(item As ListViewItem)
    Dim dt As New DataTable

    Dim dtmDate As Date = CDate(item.SubItems.Item(0).Text) '伝票日付
    Dim lngHatcyuuNo As Integer = CInt(item.SubItems.Item(1).Text) '発注伝票_デンプNO

    Try
      ' The eleven typed columns are set up before dt is handed to GetHbHaccyuuDenMei, and the
      ' detail form receives the table as filled.
      dt.Columns.Add("行", GetType(Integer))
      dt.Columns.Add("種", GetType(Integer))
      dt.Columns.Add("商品コード", GetType(String))
      dt.Columns.Add("商品名", GetType(String))
      dt.Columns.Add("型番", GetType(String))
      dt.Columns.Add("数量", GetType(Integer))
      dt.Columns.Add("単位", GetType(String))
      dt.Columns.Add("単価", GetType(Decimal))
      dt.Columns.Add("金額", GetType(Decimal))
      dt.Columns.Add("備考", GetType(String))
      dt.Columns.Add("BC発行", GetType(Boolean))

      Using cnHb As New HbOdds
        cnHb.Connect(False)
        cnHb.GetHbHaccyuuDenMei(dtmDate, lngHatcyuuNo, dt)
      End Using

      ' The detail dialog opens only when at least one line came back, and it is disposed
      ' explicitly because a form shown with ShowDialog is not disposed when it closes.
      If dt.Rows.Count > 0 Then

        Dim formMeisai As New FrmDaijinHatcyuuMei
        formMeisai.Dt = dt
        formMeisai.ShowDialog()
        formMeisai.Dispose()
      End If

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
    End Try

  End Sub

  ''' <summary>
  ''' Virtual-mode callback that builds the requested row on demand from Listdt, with one string per
  ''' column and DBNull shown as empty text; e.Item stays unset when Listdt is Nothing or empty.
  ''' </summary>
  Private Sub lvwRead_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)

    Try

      'DataTableが作成されているか
      If Not Me.Listdt Is Nothing Then

        If Listdt.Rows.Count > 0 Then

          '指定されたﾃﾞｰﾀﾃｰﾌﾞﾙﾚｺｰﾄﾞを取得
          Dim drw As DataRow = Listdt.Rows(e.ItemIndex)

          'ﾃﾞｰﾀﾃｰﾌﾞﾙの項目数をセット
          Dim cnt As Integer = Listdt.Columns.Count - 1

          'ﾃﾞｰﾀﾃｰﾌﾞﾙの項目数をセット後、0で初期化
          Dim items(cnt) As String


          For i As Integer = 0 To cnt
            '取得したレコードをListViewItemへ代入
            If drw(i) Is DBNull.Value Then
              items(i) = ""
            Else
              items(i) = Convert.ToString(drw(i))
            End If
          Next
          ''''Listにアイテムを追加
          e.Item = New ListViewItem(items)

        End If

      End If

    Catch ex As Exception
      MessageBoxEx.Show(Me.ParentForm, ex.ToString())

    End Try

  End Sub


  Private Listdt As DataTable
  Private listViewItemCollection As ListView.ListViewItemCollection
  Private listViewItemSelection As ListView.SelectedIndexCollection

  ''' <param name="list">セットするリストビューオブジェクト</param>
  ''' <param name="strSQL">SQL文</param>
  ''' <returns>読込件数</returns>
  Public Function ShowListView(ByRef list As ListViewEx, ByVal strSQL As String) As Double

    Try

      Listdt = New DataTable

      Using cn As New JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
        Listdt = cn.GetDataTable(strSQL, "")
      End Using

      SetListview(listItem)
      Return Listdt.Rows.Count

    Catch ex As Exception
      MsgBox("エラー")

    End Try

  End Function

  ''' <summary>
  ''' Same as the SQL overload but shows the given table; after this call Listdt refers to dt
  ''' itself.
  ''' </summary>
  Public Function ShowListView(ByRef list As ListViewEx, ByVal dt As DataTable) As Double

    Try

      Listdt = New DataTable
      Listdt = dt
      SetListview(listItem)

      Return Listdt.Rows.Count

    Catch ex As Exception
      MsgBox("エラー")
    End Try
  End Function

  ''' <summary>
  ''' Rebuilds listItem as a virtual list over Listdt, with one header per column; rows are not
  ''' added here but supplied later by lvwRead_RetrieveVirtualItem.
  ''' </summary>
  Private Sub SetListview(ByRef list As ListViewEx)
    Try

      With list
        .Visible = False '描画しない（ちらつき防止）
        .BeginUpdate()   '再描画を一時停止

        .Items.Clear()
        .Columns.Clear() '一度クリアする

        'ヘッダーを追加
        For i As Integer = 0 To Listdt.Columns.Count - 1
          .Columns.Add(Listdt.Columns(i).ColumnName, 200, HorizontalAlignment.Left)
        Next

        .Dock = System.Windows.Forms.DockStyle.None

        'リストビューを詳細表示にする
        .View = View.Details

        'リストビューにグリッド線を表示
        .GridLines = True

        '仮想モードにする
        .VirtualMode = True
        ' VirtualListSize tells the ListView how many rows exist, so e.ItemIndex in the callback
        ' runs from 0 to the row count minus 1.
        .VirtualListSize = Listdt.Rows.Count
        AddHandler .RetrieveVirtualItem, New RetrieveVirtualItemEventHandler(AddressOf lvwRead_RetrieveVirtualItem)

        ''''Listの項番幅を自動調整
        .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        .EndUpdate()  '再描画を再開
        .Visible = True '処理が完了したのを見計らい表示する（ちらつき防止）
        listViewItemCollection = New ListView.ListViewItemCollection(listItem)
        listViewItemSelection = New ListView.SelectedIndexCollection(listItem)


      End With
    Catch ex As Exception

      MessageBoxEx.Show(Me.ParentForm, ex.ToString())

    End Try

  End Sub

  Private Sub SetCondition()
    Me.mtxtStartDate.SelectAll()
    Me.mtxtStartDate.Focus()

  End Sub

  ''' <summary>
  ''' Builds a date condition from whichever boxes parse, then shows the query result in the virtual
  ''' list and puts the row count in lblKensu.
  ''' </summary>
  Private Sub SetConsignDate()

    Try

      Dim strDate1 As String = ""
      Dim strDate2 As String = ""
      Dim strDate3 As String = ""

      Dim date1 As DateTime
      Dim date2 As DateTime
      Dim date3 As DateTime

      '画面の日付をStringに変換。
      If Date.TryParseExact(Me.mtxtStartDate.Text, "yyyyMMdd", _
        System.Globalization.CultureInfo.InvariantCulture, _
        System.Globalization.DateTimeStyles.None, _
        date1) Then
        strDate1 = date1.ToString("yyyy/MM/dd")
      End If

      If Date.TryParseExact(Me.mtxtLastDate.Text, "yyyyMMdd", _
        System.Globalization.CultureInfo.InvariantCulture, _
        System.Globalization.DateTimeStyles.None, _
        date1) Then
        strDate2 = date1.ToString("yyyy/MM/dd")
      End If

      '両方の日付が入力されていれば、その間のデータを条件に加える
      If strDate1 <> "" AndAlso strDate2 <> "" Then

        ' The # signs delimit date literals in Jet/Access SQL, and the trailing space keeps the
        ' condition apart from the ORDER BY it is inserted before.
        strDate3 = "WHERE t_HatcyuuDen.伝票日付 >=#" & strDate1 & "# AND t_HatcyuuDen.伝票日付 <=#" & strDate2 & "# "

      ElseIf strDate1 <> "" Then   '開始日付の指定があれば、それ以降を表示

        strDate3 = "WHERE t_HatcyuuDen.伝票日付 >=#" & strDate1 & "# "

      ElseIf strDate2 <> "" Then   '終了日付の指定があれば、それ以前のデータを表示

        strDate3 = "WHERE t_HatcyuuDen.伝票日付 <=#" & strDate2 & "# "

      End If

      Dim strFindID As String = "WHERE"
      Dim strSortID As String = "ORDER BY"
      Dim strNowSQL As String
      Dim strOrder As String

      strNowSQL = ""

      Dim WherePosition As Integer

      ' If DefSQL already filters, the leading WHERE of strDate3 is cut off and the rest is joined
      ' with AND; otherwise strDate3 goes in as is. Example: for "SELECT … WHERE x ORDER BY y",
      ' the text inserted before ORDER BY is "AND  t_HatcyuuDen.伝票日付 >=#…# ". With no parsable
      ' date and an existing WHERE, Remove on the empty string throws, and the empty Catch leaves
      ' the list unchanged.
      WherePosition = Me.DefSQL.IndexOf(strFindID)
      If WherePosition > -1 Then
        strNowSQL = DefSQL.Insert(DefSQL.IndexOf(strSortID), _
                                     "AND " & _
                                     strDate3.Remove(0, strFindID.Length))
      Else
        strNowSQL = DefSQL.Insert(DefSQL.IndexOf(strSortID), _
                                   strDate3)
      End If

      mySQL = strNowSQL
      strOrder = ""
      Me.lblKensu.Text = Me.ShowListView(Me.listItem, mySQL).ToString

    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Current query text: InitList resets it to DefSQL and SetConsignDate replaces it.
  ''' </summary>
  Dim mySQL As String
  ''' <summary>
  ''' Slip header records filled by GetHbHaccyuuDen and read back by ListDenpyo.
  ''' </summary>
  Dim denBuf As Array

  ''' <summary>
  ''' Selects the first row when the list gains focus and holds at least one item.
  ''' </summary>
  Private Sub listItem_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
    If listItem.Items.Count > 0 Then
      listItem.Items(0).Selected = True
    End If

  End Sub

  ''' <summary>
  ''' Validated fires only when Validating was not cancelled, so the date query runs only for input
  ''' that InputCheck accepted.
  ''' </summary>
  Private Sub mtxtLastDate_Validated(sender As Object, e As EventArgs) Handles mtxtLastDate.Validated
    SetConsignDate()
  End Sub

  ''' <summary>
  ''' Cancelling the event keeps focus in the date box until InputCheck passes.
  ''' </summary>
  Private Sub txtDateCheck_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mtxtStartDate.Validating, mtxtLastDate.Validating

    Dim thisForm As MaskedTextBoxEx
    thisForm = CType(sender, MaskedTextBoxEx)

    If InputCheck() = False Then
      e.Cancel = True
    End If

  End Sub

  ''' <summary>
  ''' The result is returned through assignment to the function name. When it is False, a
  ''' status-strip message is posted, and focus goes to FocusCtrl, whose text is selected first if
  ''' it is a TextBox.
  ''' </summary>
  Private Function InputCheck() As Boolean

    '入力チェックメソッド
    InputCheck = True

    Dim FocusCtrl As Control = Nothing

    ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

    Dim datBuf As DateTime = New DateTime

    Dim errMessage As String = ""

    errMessage = "日付として認識できません" & vbNewLine & _
                 "正しく入力されているか確認して下さい。"

    If InputCheck = False Then

      MenuUtils.StatusToolStrip("入力しているデータに不正なデータが見つかりました。", False, Me.ParentForm, False)
      If TypeOf FocusCtrl Is TextBox Then
        CType(FocusCtrl, TextBox).SelectAll()
      End If
      FocusCtrl.Focus()

    End If

  End Function

#End Region

End Class
