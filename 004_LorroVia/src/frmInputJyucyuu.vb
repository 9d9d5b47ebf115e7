' Edits order slips (受注伝票): a header of slip date, delivery date, customer, person in charge,
' warehouse and two notes, plus a detail grid bound to a DataTable loaded from the local Jet work
' table w_JyucyuuDenMei. Slips are read, written and deleted through HbOdds, which exchanges a
' ConsignJyucyuu object, and InputCheck must pass before any save. The history table gDenNoBuf is
' filled by GetDenRireki when the form is shown and after each F9 save; its pointer gDenPtr drives
' first, previous, next and last navigation, where SearchCodeDjn picks a DEN_INFO and ReadAppDjn
' loads it. Initialize returns the form to an empty new slip in add mode, and the AddOrEdit setter
' locks or unlocks the slip's key fields. F1 to F12 and the matching buttons both reach
' FuncButton_Click, which chooses the action from the button's Tag.
Imports myDataGridView
Imports myTextbox
Imports myLabel
Imports HTBase
Imports Common
Imports System.Windows.Forms

Public Class frmInputJyucyuu
#Region "インスタンス"
    ' インスタンスを保持
    Private Shared instance As frmInputJyucyuu = Nothing
    ''' <summary>
    ''' Builds a new form only when none exists or the previous one was disposed; otherwise the
    ''' existing form is returned as it is and the arguments of this call are ignored.
    ''' </summary>
    Public Shared Function GetInstance(ByVal pCall As Boolean, ByVal tCode As String, ByVal denNo As Integer) As frmInputJyucyuu
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputJyucyuu(pCall, tCode, denNo)
        End If
        Return instance
    End Function
#End Region

    ''' <summary>
    ''' Read once when the form is created; every JetDbAccess in this form opens this connection
    ''' string.
    ''' </summary>
    Dim dbPath As String = Common.SettingsMain.Setting().strConnectLink
    ''' <summary>
    ''' Set to True by Initialize and to False whenever a grid cell starts editing.
    ''' </summary>
    Dim MessageDeleted As Boolean = True
    ''' <summary>
    ''' Wait display owned by this form, started and stopped around the history load in GetDenRireki
    ''' and by ControlEnabled.
    ''' </summary>
    Dim wd As New WaitDisplay(Me)

    ''' <summary>
    ''' Customer code passed in at construction; it filters the history loaded by GetDenRireki and
    ''' is put back into TxtTokuiCode by every Initialize.
    ''' </summary>
    Private p_TokuiCode As String = ""

    ''' <summary>
    ''' Columns are defined in the constructor (index, 伝票番号, 伝票日付, 得意先コード) and are read by those
    ''' names in SearchCodeDjn and FindDenDjn.
    ''' </summary>
    Private gDenNoBuf As New DataTable      '伝票番号の履歴
    ''' <summary>
    ''' GetDenRireki sets it to the last row, SearchCodeDjn moves it, and FindDenDjn moves it to the
    ''' slip picked in the search dialog.
    ''' </summary>
    Private gDenPtr As Integer = 0          '伝票番号の履歴のポインタ
    Private gDenReload As Boolean = True    '伝票番号の履歴の再読込要求

    ''' <summary>
    ''' When True, a close through F12 also hides frmMain.
    ''' </summary>
    Private p_Call As Boolean = False       '単体呼び出し時Trueとする

    ''' <summary>入力または修正された場合 True</summary>
    Private Property Inputed() As Boolean = False

    ''' <summary>追加(True)か修正(False)かを表す</summary>
    Private Enum App
        Add     '追加モード
        Edit    '編集モード
    End Enum

    '新規登録か更新かを表すフラグ
    Private m_AddOrEdit As App
    ''' <summary>
    ''' Besides storing the mode, the setter updates the status label and locks the customer code
    ''' and slip date in edit mode, so a loaded slip's key of number, date and customer cannot be
    ''' changed. Add mode unlocks both fields and turns Calender back on.
    ''' </summary>
    Private Property AddOrEdit() As App
        Get
            Return m_AddOrEdit
        End Get
        Set(ByVal value As App)
            m_AddOrEdit = value
            If value = App.Edit Then
                lblStatus.Text = "修 正"
                lblStatus.BackColor = Color.FromArgb(255, 224, 192)
                TxtTokuiCode.ReadOnly = True
                mtxtDenDate.ReadOnly = True
                mtxtDenDate.Calender = False
            Else
                lblStatus.Text = "新 規"
                lblStatus.BackColor = Color.FromArgb(192, 255, 192)
                TxtTokuiCode.ReadOnly = False
                mtxtDenDate.ReadOnly = False
                mtxtDenDate.Calender = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the twelve buttons in F1 to F12 order; the action each one runs comes from its Tag in
    ''' FuncButton_Click, not from its position in this array.
    ''' </summary>
    Dim FuncButtons As Button()
    ''' <summary>
    ''' InputCheck and DelDataDjn put field errors on this provider, and Initialize clears the error
    ''' from every control.
    ''' </summary>
    Private ErrProvider As New ErrorProvider

    ''' <summary>前の値</summary>
    Private PreviousValue As String
    ''' <summary>
    ''' Backing table of the grid. LoadMdb replaces it, ReadAppDjn writes slip details into its
    ''' existing rows by position, and PutAppDjn reads the details back from it.
    ''' </summary>
    Private dt As New DataTable
    Private gridbackColor As Color  'グリッドの背景色

    ''' <summary>
    ''' colNo and rowNo are set on CellEnter and tell the editing-control key handlers which cell
    ''' they are working on.
    ''' </summary>
    Private colNo As Integer '選択列index
    Private rowNo As Integer '選択行index

    ''' <summary>
    ''' Set in EditingControlShowing each time a text editor appears; its two key handlers are
    ''' attached there and detached in CellEndEdit, so one edit session carries one pair of
    ''' handlers.
    ''' </summary>
    Private TextEditCtrl As DataGridViewTextBoxEditingControl '列のTextBox制御
    ''' <summary>
    ''' changedTanto and changedSouko are raised by TextChanged and cleared by Validating, so the
    ''' name lookup runs only when the code text changed since the last validation.
    ''' </summary>
    Private changedTanto As Boolean     '担当者コードの変更判定フラグ
    Private changedSouko As Boolean     '倉庫コードの変更判定フラグ

#Region "構造体"
    ''' <summary>伝票の主キーを表す</summary>
    Structure DEN_INFO
        ''' <summary>
        ''' Number, date and customer together select one slip for GetHbJyucyuuDen and the history
        ''' filter; denNo 0 is used to mean no slip.
        ''' </summary>
        Dim denNo As Integer
        Dim denDate As Date
        Dim tCode As String
    End Structure
#End Region

#Region "Form"
    ''' <summary>
    ''' Clearing the shared field makes the next GetInstance call build a new form instead of
    ''' returning this disposed one.
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

    ''' <summary>
    ''' Wires the function buttons, binds the grid columns, resets the form, then applies the
    ''' customer code and defines the history table; the history itself is loaded later in Shown.
    ''' </summary>
    Public Sub New(ByVal rireki As Boolean, ByVal tCode As String, ByVal denNo As Integer)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        gridMeisai.RowTemplate.HeaderCell = New myDataGridViewRowHeaderCell()

        'ファンクションキーとボタンの連想
        FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, _
                                    ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}
        ' Every button click goes to the same dispatcher that the F-key handler calls.
        Dim i As Integer
        For i = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

        '明細グリッドの手動設定
        gridMeisai.AutoGenerateColumns = False
        gridMeisai.Columns(gridMeisai.Columns("clmLineNo").Index).DataPropertyName = "行"
        gridMeisai.Columns(gridMeisai.Columns("clmMeiKbn").Index).DataPropertyName = "明細区分"
        gridMeisai.Columns(gridMeisai.Columns("clmCode").Index).DataPropertyName = "商品コード"
        gridMeisai.Columns(gridMeisai.Columns("clmSyoNm").Index).DataPropertyName = "商品名"
        gridMeisai.Columns(gridMeisai.Columns("clmSuryo").Index).DataPropertyName = "数量"
        gridMeisai.Columns(gridMeisai.Columns("clmUnit").Index).DataPropertyName = "単位"
        gridMeisai.Columns(gridMeisai.Columns("clmUnitId").Index).DataPropertyName = "単位ID"
        gridMeisai.Columns(gridMeisai.Columns("clmTanka").Index).DataPropertyName = "単価"
        gridMeisai.Columns(gridMeisai.Columns("clmKingaku").Index).DataPropertyName = "金額"
        gridMeisai.Columns(gridMeisai.Columns("clmMeiBikou").Index).DataPropertyName = "備考"

        ' Runs while p_TokuiCode is still empty, so it clears the customer name; the lines below
        ' then fill the customer from tCode.
        Initialize()

        p_TokuiCode = tCode
        ' The code is copied into the text box only when the lookup gave a non-empty name, so an
        ' unknown code leaves the box as Initialize left it.
        LblTokuiName.Text = CommonUtil.GetTokui(p_TokuiCode)
        If LblTokuiName.Text <> "" Then
            TxtTokuiCode.Text = p_TokuiCode
        End If

        p_Call = rireki

        ' This schema has to match what GetHbJyucyuuDennoALL fills in GetDenRireki, because later
        ' lookups read these columns by name.
        gDenNoBuf.Columns.Add("index", GetType(Integer))
        gDenNoBuf.Columns.Add("伝票番号", GetType(Integer))
        gDenNoBuf.Columns.Add("伝票日付", GetType(Date))
        gDenNoBuf.Columns.Add("得意先コード", GetType(String))

    End Sub

    Private Sub frmInputJyucyuu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmInputJyucyuu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The history is reloaded every time Shown fires, with the pointer put on the last slip.
        GetDenRireki()
    End Sub

    ''' <summary>明細行にデータセットする</summary>
    ''' <param name="strSQL">読込SQL</param>
    Public Function LoadMdb(ByVal strSQL As String) As Boolean
        ' Runs the query into dt and rebinds the grid only when at least one row comes back; the
        ' function reports True whether rows were found or not, and database exceptions are not
        ' caught here.
        Using myDb As New JetDbAccess(dbPath)
            dt = myDb.GetDataTable(strSQL, "")
            If dt.Rows.Count > 0 Then
                gridMeisai.DataSource = dt
            End If
            LoadMdb = True
        End Using
    End Function

    ''' <summary>
    ''' 伝票検索
    ''' </summary>
    Private Sub FindDenDjn()

        ' Opens the slip search dialog for the current customer code; on a pick the form is reset,
        ' the slip is read and switched to edit mode, and the history pointer is aligned so F6 and
        ' F7 continue from the picked slip.
        Dim info As New DEN_INFO
        Dim selected As Boolean = False

        Dim frm As frmSelectDaijinJyucyuu = frmSelectDaijinJyucyuu.GetInstance(TxtTokuiCode.Text)
        frm.ShowDialog()
        If frm.IsSelect = True Then
            info.denDate = frm.p_SelectDate
            info.denNo = frm.p_SelectCode
            info.tCode = frm.p_SelectTokui
            selected = True
        End If
        ' The picked values were already copied into info, so nothing is read from the dialog
        ' after it is disposed.
        frm.Dispose()

        If selected Then
            ' Initialize rebuilds the blank grid rows that ReadAppDjn then fills by position.
            Initialize()
            If ReadAppDjn(info) Then NewEditChanged(True)
            Dim row() As DataRow
            ' Builds a DataTable.Select filter with the date as a #yyyy/MM/dd# literal and the
            ' customer code quoted, for example 伝票番号=15 AND 伝票日付=#…# AND 得意先コード='0001'. When no
            ' history row matches, gDenPtr keeps its old position.
            row = gDenNoBuf.Select("伝票番号=" & info.denNo & " AND 伝票日付=#" & Format(info.denDate, "yyyy/MM/dd") & "# AND 得意先コード='" & info.tCode & "'")
            If row.Length > 0 Then
                ' The index column's text is converted implicitly to the Integer pointer.
                gDenPtr = row(0).Item("index").ToString
            End If
        End If

    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Asks only when Inputed is True, which CellBeginEdit sets and Initialize clears. Yes
        ' validates, commits the cell still being edited and saves, keeping the form open if
        ' either step fails; No closes without saving; Cancel keeps the form open.
        If Inputed Then
            Select Case MessageBoxEx.Show(Me.ParentForm, "変更を保存して終了しますか？", _
                    Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case DialogResult.Yes
                    If InputCheck() Then
                        gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)
                        ' A non-numeric slip number is passed as 0, and PutAppDjn uses the number
                        ' only in edit mode.
                        If Not PutAppDjn(Convert.ToInt32(IIf(IsNumeric(txtDenNum.Text), txtDenNum.Text, "0"))) Then
                            e.Cancel = True
                        End If
                    Else
                        e.Cancel = True
                    End If
                Case DialogResult.No
                Case DialogResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
    End Sub

    Private Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.ShiftKey
        End Select
    End Sub

    'キー入力(フォームのキープレビューをTrueにしておくこと)
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Leaving focus in txtBikou re-enables the grid so that the next focus move can enter it.
        If Me.ActiveControl.Name = "txtBikou" Then
            gridMeisai.Enabled = True
        End If
        ' Enter moves focus through the listed control types, Escape closes the form, and F1 to
        ' F12 are routed to the same dispatcher as the button clicks, with the matching button as
        ' sender.
        Select Case e.KeyCode
            Case Keys.Enter
                'テキストボックスではEnterキーを改行とみなす
                If TypeOf Me.ActiveControl Is TextBoxEx _
                OrElse TypeOf Me.ActiveControl Is MaskedTextBoxEx _
                OrElse TypeOf Me.ActiveControl Is ComboBox _
                OrElse TypeOf Me.ActiveControl Is RadioButton _
                OrElse TypeOf Me.ActiveControl Is CheckBox Then
                    Dim flagNotEnter As Boolean = False
                    ' Inside this Enter case only the Control modifier can set flagNotEnter, so
                    ' Ctrl+Enter stays in a multiline box and plain Enter still moves on.
                    If TypeOf Me.ActiveControl Is TextBox Then
                        If CType(Me.ActiveControl, TextBox).Multiline = True Then
                            If ((e.Modifiers And Keys.Control) = Keys.Control) _
                                    OrElse _
                               e.KeyCode = Keys.Down _
                               OrElse _
                               ((e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) _
                               AndAlso (CType(Me.ActiveControl, TextBox).GetLineFromCharIndex(CType(Me.ActiveControl, TextBox).SelectionStart) > 0)) Then
                                flagNotEnter = True
                            End If
                        End If
                    End If

                    If Not flagNotEnter Then
                        Dim shift As Boolean
                        ' Shift+Enter moves backwards through the tab order and plain Enter moves
                        ' forwards; SelectNextControl keeps to tab stops, includes nested controls
                        ' and wraps around at the ends.
                        shift = e.Modifiers = Keys.Shift OrElse e.KeyCode = Keys.Up
                        Me.SelectNextControl(Me.ActiveControl, Not shift, True, True, True)
                    End If
                End If
            Case Keys.Escape
                ' Close raises FormClosing, so unsaved edits still get the save prompt.
                Me.Close()  'Escキーでフォームを閉じる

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
        End Select
    End Sub

#End Region

#Region "ファンクションボタン"

    ''' <summary>
    ''' The action is chosen by CInt of the button's Tag, so it works for real clicks and for F-key
    ''' presses, where e is Nothing and never read. Tags 1 to 3 do nothing; 4 searches, 5 to 8
    ''' navigate the history, 9 saves, 10 deletes, 11 clears and 12 closes.
    ''' </summary>
    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        Select Case CInt(btn.Tag)
            Case 1
            Case 2
            Case 3
            Case 4
                FindDenDjn()    '検索
            Case 5
                FirstDen()
            Case 6
                PreviousDen()
            Case 7
                NextDen()
            Case 8
                LastDen()

            Case 9
                '登録
                If InputCheck() Then
                    gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    Dim msg As String
                    Dim stsmsg As String
                    If AddOrEdit = App.Add Then
                        msg = "この伝票を登録しますか？"
                        stsmsg = "データを登録中です...."
                    Else
                        msg = "この伝票を修正しますか？"
                        stsmsg = "データを更新中です...."
                    End If

                    If MessageBoxEx.Show(Me.ParentForm, msg, "確認", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        MenuUtils.StatusToolStrip(stsmsg, False, Me.ParentForm, False)
                        ' The slip number is 0 when the text is not numeric; in add mode PutAppDjn
                        ' sends 0 in any case, and the history is reloaded after the attempt
                        ' whatever it returned.
                        PutAppDjn(Convert.ToInt32(IIf(IsNumeric(txtDenNum.Text), txtDenNum.Text, "0")))
                        Call GetDenRireki()
                        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
                    End If
                End If

            Case 10
                DelDataDjn()
            Case 11 : Initialize()          'クリア
            Case 12
                ' When p_Call is True, the main form is hidden once this one has closed. Close
                ' disposes the form, which also clears the shared instance; a close cancelled in
                ' the closing prompt keeps both.
                Me.Close()
                If p_Call AndAlso Me.IsDisposed Then
                    frmMain.Hide()
                End If
        End Select
    End Sub
#End Region

#Region "Gridイベント(All)"

    Private Sub gridMeisai_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles gridMeisai.CellBeginEdit
        ' The form counts as changed as soon as an edit begins, even if the edit is then cancelled
        ' below.
        Inputed = True
        '明細区分の行以降、明細区分が存在しない場合は編集を許さない
        '明細区分の列は、常に開始を許す
        ' (行削除へのアクセスの為)
        Dim gridview As DataGridView = DirectCast(sender, DataGridView)
        ' On a row whose 明細区分 is empty, only that column may be edited; clicking its 商品コード cell,
        ' for example, cancels the edit, and CellClick also moves the current cell to 明細区分.
        If e.ColumnIndex <> gridview.Columns("clmMeiKbn").Index Then
            If String.IsNullOrEmpty(Convert.ToString( _
                                    gridview.Item(gridview.Columns("clmMeiKbn").Index, e.RowIndex).Value)) Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' The cell gets a highlight colour while it is edited, and CellEndEdit replaces it with
        ' the row's alternating colour.
        gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(255, 255, 192)
        MessageDeleted = False

        ' Shows an input hint for the edited column in the main form's status strip;
        ' gridMeisai_Leave clears it again.
        Select Case e.ColumnIndex
            Case gridMeisai.Columns("clmMeiKbn").Index
                MenuUtils.StatusToolStrip("0:行削除　1:売上 2:返品 3:単品値引 4:値引 5:諸雑費 6:送料 7:入庫 8:税額 9:摘要 17:仮入庫", False, Me.ParentForm, False)
            Case gridMeisai.Columns("clmCode").Index
                MenuUtils.StatusToolStrip("商品コードを入力して下さい   [ダブルクリック:検索]", False, Me.ParentForm, False)
            Case gridMeisai.Columns("clmTanka").Index
                MenuUtils.StatusToolStrip("単価を入力して下さい", False, Me.ParentForm, False)
            Case gridMeisai.Columns("clmMeiBikou").Index
                MenuUtils.StatusToolStrip("備考を入力して下さい", False, Me.ParentForm, False)
            Case Else
                MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
        End Select

    End Sub

    ''' <summary>
    ''' ｾﾙ編集後イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEndEdit

        '編集後の背景色
        Try
            ' Alternating colours by row parity: row index 0 gives (0+1) Mod 2 = 1 and turns
            ' white, and row index 1 gives 0 and gets the other colour.
            If (e.RowIndex + 1) Mod 2 = 1 Then
                gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
            Else
                gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(217, 239, 241)
            End If
        Catch
        End Try

        '商品コードセル
        Dim gridview As DataGridView = DirectCast(sender, DataGridView)
        ' A code left as Nothing becomes "". Otherwise the master is read when the code is empty
        ' or differs from PreviousValue; for example "A1" changed to "A2" reloads name, price and
        ' unit, while leaving "A1" unchanged keeps any price typed by hand. A failed lookup keeps
        ' the typed code but clears the product columns.
        If gridview.Columns(e.ColumnIndex).Name = "clmCode" Then
            If gridMeisai.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing Then
                gridMeisai.Item(e.ColumnIndex, e.RowIndex).Value = ""
            ElseIf String.IsNullOrEmpty(Convert.ToString( _
                                        gridMeisai.Item(gridMeisai.Columns("clmCode").Index, e.RowIndex).Value)) _
            OrElse PreviousValue <> Convert.ToString(gridview.Item(gridview.Columns("clmCode").Index, e.RowIndex).Value) Then
                Dim str As String = gridMeisai.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                If Not LoadSyohin(str, e.RowIndex) Then
                    SyohinClear(e.RowIndex)
                End If
            End If
        End If
        ' Removing the handlers that EditingControlShowing adds each time prevents them from
        ' piling up and firing several times for one key.
        RemoveHandler TextEditCtrl.KeyPress, AddressOf TextEditCtrl_KeyPress
        RemoveHandler TextEditCtrl.PreviewKeyDown, AddressOf dataGridViewTextBox_PreviewKeyDown

    End Sub

    ''' <summary>
    ''' 行削除の為の行移動
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellClick
        ' A click on any cell of a row without 明細区分 moves the current cell to that column, the
        ' only one that row accepts edits in; header clicks (row -1) are ignored.
        Dim ptr As Integer = gridMeisai.Columns("clmMeiKbn").Index
        If (e.RowIndex > -1) AndAlso String.IsNullOrEmpty(Convert.ToString(gridMeisai.Item(ptr, e.RowIndex).Value)) Then
            Try
                gridMeisai.CurrentCell = gridMeisai.Rows(e.RowIndex).Cells(ptr)
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 行ヘッダーへの行番号表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridMeisai.CellPainting
        ' For row-header cells only: the default parts are painted first, then the 1-based row
        ' number is drawn right-aligned in bold 12pt (row index 0 shows 1), and Handled stops the
        ' grid from painting over it.
        If (e.ColumnIndex < 0 And e.RowIndex >= 0) Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            Dim rect As Rectangle = e.CellBounds
            ' The font is created and disposed on every paint call.
            Using font As New Font(e.CellStyle.Font.Name, 12, FontStyle.Bold)
                rect.Inflate(-2, -2)
                TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), _
                    font, rect, _
                    e.CellStyle.ForeColor, _
                    TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            End Using
            e.Handled = True
        End If
    End Sub
#End Region

#Region "初期設定"
    ''' <summary>
    ''' Resets the form to a new slip: focus goes to the slip date, error marks and every TextBoxEx
    ''' are cleared, the grid is rebuilt from the work table, labels are emptied, the customer code
    ''' is restored, the sent state is set to unsent, the next slip number is fetched and the mode
    ''' is switched to add.
    ''' </summary>
    Private Sub Initialize()
        MessageDeleted = True
        mtxtDenDate.Select()
        mtxtDenDate.SelectAll()

        txtDenNum.Enabled = False
        Inputed = False

        Dim ctrl As Control
        Dim allctrl() As Control = CommonUtil.GetAllControls(Me)

        For Each ctrl In allctrl
            ErrProvider.SetError(ctrl, "")
            If TypeOf ctrl Is TextBoxEx Then
                ctrl.Text = ""
            End If
        Next

        GridSourceClear()

        mtxtDenDate.Text = ""
        MtxtNouki.Text = ""
        lblSoukoName.Text = ""
        lblTantoName.Text = ""
        lblEditDate.Text = ""
        lblAddDate.Text = ""
        ' With no fixed customer the name is cleared; otherwise only the code is put back and the
        ' name label keeps what it already showed.
        If p_TokuiCode = "" Then
            LblTokuiName.Text = ""
        Else
            TxtTokuiCode.Text = p_TokuiCode
        End If
        ' A new slip starts as not yet transferred.
        rBtnHbUnSend.Checked = True
        ' Pads the next slip number to CommonValue.SlipDigit places; if GetDenNo returned 42 and
        ' SlipDigit were 6, the box would show 000042.
        txtDenNum.Text = Convert.ToString(CommonUtil.GetDenNo(CommonUtil.DenType.Jyucyuu)).PadLeft(CommonValue.SlipDigit, "0"c)

        ' Going through NewEditChanged runs the AddOrEdit setter, which unlocks the customer code
        ' and slip date.
        NewEditChanged(False)
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

    '明細グリッドの初期化
    Private Sub GridSourceClear()
        ' Empties the local work table and inserts one row per [No] from p_dammy999, so the grid
        ' always shows the same set of blank numbered rows. ReadAppDjn writes detail i into row i,
        ' so a slip with more details than these rows raises an error that ReadAppDjn catches and
        ' shows.
        Using myDb As New JetDbAccess(dbPath)
            myDb.Execute("DELETE FROM w_JyucyuuDenMei")
            myDb.Execute("INSERT INTO w_JyucyuuDenMei ( 行 ) Select [No] FROM p_dammy999;")
        End Using
        Dim strSQL As String
        ' The LEFT JOIN adds the product's 名称2 to 名称4 under the aliases 型番, JAN and 在庫区分 while
        ' still listing rows that have no product code.
        strSQL = "SELECT w_JyucyuuDenMei.*, MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, MST_SYOHIN.名称4 AS 在庫区分 "
        strSQL &= "FROM (w_JyucyuuDenMei LEFT JOIN MST_SYOHIN ON w_JyucyuuDenMei.商品コード = MST_SYOHIN.コード) "
        strSQL &= "ORDER BY w_JyucyuuDenMei.行;"
        LoadMdb(strSQL)
    End Sub
#End Region

#Region "Databaseアクセス"
    '***** 伝票操作 *****

    ''' <summary>指定伝票の削除</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DelDataDjn() As Boolean

        ' Deleting needs a slip loaded through search or navigation; a new slip in add mode only
        ' produces this notice.
        If AddOrEdit = App.Add Then
            MessageBoxEx.Show(Me.ParentForm, "削除する伝票を先に呼び出して下さい。", "情報", _
                MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Nz turns an empty number into 0, and 0 skips the confirmation and the delete entirely.
        Dim DenNo As Integer = CommonUtil.Nz(txtDenNum.Text, 0)

        ' The confirmation defaults to its second button, No.
        If DenNo > 0 _
                AndAlso MessageBoxEx.Show(Me.ParentForm, "伝票番号[" & txtDenNum.Text & "]の伝票データを削除しますか？", "確認", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            Try
                Using hb As New HbOdds
                    hb.Connect(False)
                    hb.ProgressBaseForm = Me.ParentForm
                    Dim msg As String = ""
                    Dim denDate As Date
                    msg = "日付として認識できません" + vbCrLf + "正しく入力されているか確認して下さい。"
                    ' The slip date is parsed again from the field; the delete is keyed by
                    ' customer code, date and number, and only a successful delete resets the
                    ' form.
                    If CommonUtil.CheckDate(mtxtDenDate.Text, denDate, Me.mtxtDenDate, msg, ErrProvider) Then
                        If hb.DeleteHbJyuDenEx(TxtTokuiCode.Text, denDate, DenNo) Then
                            Call Initialize()
                        End If
                    End If

                End Using
            Catch ex As Exception
                MessageBoxEx.Show(Me.ParentForm, ex.Message)
            End Try

        End If

    End Function

    '伝票を追加・修正する
    Private Function PutAppDjn(ByVal DenNo As Integer) As Boolean
        ' InputCheck is run again here, so the close-time save and the F9 save are checked the
        ' same way.
        Try
            If InputCheck() Then
                Using hb As New HbOdds
                    hb.Connect(False)
                    hb.ProgressBaseForm = Me.ParentForm

                    '伝票データ
                    Dim denObj As New ConsignJyucyuu
                    Using (denObj)

                        With denObj
                            Dim formatStr As String = "yyyyMMdd"
                            Dim cultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
                            Dim workDate As DateTime
                            ' Both dates are parsed exactly as yyyyMMdd in the current culture;
                            ' text that does not match leaves DenDate or Nouki unset on denObj.
                            If System.DateTime.TryParseExact(mtxtDenDate.Text, formatStr, cultureInfo, System.Globalization.DateTimeStyles.None, workDate) Then
                                .DenDate = workDate
                            End If
                            If System.DateTime.TryParseExact(MtxtNouki.Text, formatStr, cultureInfo, System.Globalization.DateTimeStyles.None, workDate) Then
                                .Nouki = workDate
                            End If

                            .ManagerCode = txtTantoCode.Text
                            .TokuiCode = TxtTokuiCode.Text
                            .TokuiName = LblTokuiName.Text
                            .SoukoCode = txtSoukoCode.Text
                            .Note1 = Trim(txtBikou1.Text)
                            .Note2 = Trim(txtBikou2.Text)
                            ' A saved slip is always registered as not transferred, in add and in
                            ' edit mode.
                            .Transfer = 0   '未転送として登録

                            '伝票明細データ
                            Dim DetailsExist As Boolean = False
                            Dim Counter As Integer = 1
                            For Each rowData As DataRow In dt.Rows
                                If String.IsNullOrEmpty(rowData("明細区分").ToString) Then
                                    '空行はスキップ
                                ElseIf rowData("明細区分").ToString <> "9" And String.IsNullOrEmpty(rowData("単価").ToString) Then
                                    '摘要以外で単価が空欄ならスキップ
                                Else
                                    DetailsExist = True
                                    .SlipDetailNo.Add(Counter)
                                    .LineNo.Add(Counter)
                                    .DetailCategory.Add(Convert.ToInt32(rowData("明細区分")))
                                    .ItemCode.Add(Convert.ToString(rowData("商品コード")))
                                    .ItemName.Add(Convert.ToString(rowData("商品名")))
                                    ' Empty quantity, price and amount cells are sent as 0.
                                    .Quantity.Add(Convert.ToInt32(CommonUtil.Nz(rowData("数量"), 0)))
                                    .Unit.Add(Convert.ToString(rowData("単位")))
                                    ' An empty unit ID, as on a memo line, is sent as 0.
                                    .UnitId.Add(Convert.ToInt32(CommonUtil.Nz(rowData("単位ID"), 0)))
                                    .Tanka.Add(Convert.ToDecimal(CommonUtil.Nz(rowData("単価"), 0)))
                                    .Kingaku.Add(Convert.ToDecimal(CommonUtil.Nz(rowData("金額"), 0)))
                                    .DetailNote.Add(Convert.ToString(rowData("備考")))
                                    Counter += 1
                                End If

                            Next

                            ' Without a single detail to send, nothing is written and the form
                            ' keeps its contents.
                            If Not DetailsExist Then
                                MessageBoxEx.Show(Me.ParentForm, "登録できる明細行がありません。", _
                                  "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                Return False
                            End If

                            ' Add mode sends number 0 with the flag True; edit mode sends the
                            ' number from the box with the flag False.
                            If AddOrEdit = App.Add Then
                                .DenNo = 0
                                hb.HjjJyucyuuToHbDirect(denObj, True)
                            Else
                                .DenNo = DenNo
                                hb.HjjJyucyuuToHbDirect(denObj, False)
                            End If
                        End With

                        ' After sending, the form is reset to a fresh new slip in add mode.
                        Initialize()
                        MenuUtils.StatusToolStrip("伝票の追加を行いました。", False, Me.ParentForm, False)
                        Return True
                    End Using
                End Using
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any exception shows its full text and returns False, which keeps the form open when
            ' the save was started from FormClosing.
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>指定伝票を読み込む(伝票番号)</summary>
    Private Function ReadAppDjn(ByVal info As DEN_INFO) As Boolean

        ' A number of 0 or less, which SearchCodeDjn returns when there is no slip, ends the read
        ' and returns False without touching the form.
        If info.denNo <= 0 Then Exit Function

        Dim denObj As New ConsignJyucyuu
        Using (denObj)

            Try
                Using HBODD As New HbOdds
                    HBODD.Connect(False)
                    If HBODD.GetHbJyucyuuDen(info.denNo, info.tCode, info.denDate, denObj) Then

                        ' The number and all codes are padded with zeros to their configured
                        ' widths, and the names are looked up again from the masters rather than
                        ' taken from the slip.
                        txtDenNum.Text = Convert.ToString(denObj.DenNo).PadLeft(CommonValue.SlipDigit, "0"c)
                        mtxtDenDate.Text = Convert.ToString(denObj.DenDate)
                        MtxtNouki.Text = Convert.ToString(denObj.Nouki)

                        txtTantoCode.Text = Convert.ToString(denObj.ManagerCode).PadLeft(Common.SettingsMain.Setting.Digit.Tanto, "0"c)
                        Using tanto As New Manager
                            tanto.Read(denObj.ManagerCode)
                            lblTantoName.Text = tanto.Name1()
                        End Using
                        txtSoukoCode.Text = Convert.ToString(denObj.SoukoCode).PadLeft(Common.SettingsMain.Setting.Digit.Souko, "0"c)
                        lblSoukoName.Text = CommonUtil.GetSouko(denObj.SoukoCode)
                        TxtTokuiCode.Text = Convert.ToString(denObj.TokuiCode).PadLeft(Common.SettingsMain.Setting.Digit.Tokui, "0"c)
                        LblTokuiName.Text = CommonUtil.GetTokui(denObj.TokuiCode)
                        txtBikou1.Text = Convert.ToString(denObj.Note1)
                        txtBikou2.Text = Convert.ToString(denObj.Note2)

                        ' A non-zero Transfer value selects the sent button.
                        rBtnHbSend.Checked = Convert.ToBoolean(denObj.Transfer)

                        ' When the slip gives no add or edit time, the current time is shown
                        ' instead.
                        lblAddDate.Text = If(String.IsNullOrEmpty(Convert.ToString(denObj.AddDate)), _
                                                Now.ToString("yyyy/MM/dd HH:mm:ss"), Format(denObj.AddDate, "yyyy/MM/dd HH:mm:ss"))
                        lblEditDate.Text = If(String.IsNullOrEmpty(Convert.ToString(denObj.EditDate)), _
                                                Now.ToString("yyyy/MM/dd HH:mm:ss"), Format(denObj.EditDate, "yyyy/MM/dd HH:mm:ss"))

                        Dim i As Integer
                        ' Details are written into the blank rows already in dt by position; rows
                        ' past the detail count stay blank, which is why every caller runs
                        ' Initialize first.
                        For i = 0 To denObj.SlipDetailNo.Count - 1
                            With dt.Rows(i)
                                .Item("行") = denObj.LineNo.Item(i)
                                .Item("明細区分") = denObj.DetailCategory.Item(i)
                                .Item("商品コード") = denObj.ItemCode.Item(i)
                                .Item("商品名") = denObj.ItemName.Item(i)
                                .Item("単位") = denObj.Unit.Item(i)
                                .Item("単位ID") = denObj.UnitId.Item(i)
                                .Item("数量") = denObj.Quantity.Item(i)
                                .Item("単価") = denObj.Tanka.Item(i)
                                .Item("金額") = denObj.Kingaku.Item(i)
                                .Item("備考") = denObj.DetailNote.Item(i)
                            End With
                        Next
                        ' The cell being edited shows what was read (Mono commits its old text when it is left).
                        gridMeisai.RefreshEdit()

                        Return True
                    Else
                        Return False
                    End If
                End Using
            Catch ex As Exception
                ' A failure shows the message and the function returns its default value, False.
                MessageBoxEx.Show(Me.ParentForm, ex.Message)
            End Try
        End Using
    End Function

#End Region

#Region "Validate"
    ''' <summary>
    ''' All three checks always run so every faulty field gets its error mark; focus goes to the
    ''' last failing control, and the delivery date is checked with the same date message.
    ''' </summary>
    Private Function InputCheck() As Boolean
        Dim check_flag As Boolean = True
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
        Dim msg As String
        Dim errCtrl As Control = Nothing

        msg = "文字数の上限をオーバーしています" & vbCrLf & "全角 → 1　半角 → 2" & vbCrLf & "として計算して下さい"

        msg = "必須項目です。" & vbCrLf & "値を入力して下さい。"
        If Not CommonUtil.CheckRequiredText(Me.mtxtDenDate, msg, ErrProvider) Then
            check_flag = False
            errCtrl = Me.mtxtDenDate
        End If

        Dim denDate As Date
        msg = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"
        If Not CommonUtil.CheckDate(mtxtDenDate.Text, denDate, Me.mtxtDenDate, msg, ErrProvider) Then
            check_flag = False
            errCtrl = Me.mtxtDenDate
        End If
        If Not CommonUtil.CheckDate(MtxtNouki.Text, denDate, Me.MtxtNouki, msg, ErrProvider) Then
            check_flag = False
            errCtrl = Me.MtxtNouki
        End If

        ' On failure errCtrl is always set, because each failing check assigns it before this
        ' point.
        InputCheck = check_flag
        If Not InputCheck Then
            MenuUtils.StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, Me.ParentForm, False)
            If TypeOf errCtrl Is TextBox Then
                CType(errCtrl, TextBox).SelectAll()
            End If
            errCtrl.Focus()
        End If
    End Function
#End Region

#Region "モード変更"
    '伝票番号の入力許可
    Private Sub DenEdit()
        ' Enables the grid and the number box, then empties the box and selects it so a slip
        ' number can be typed.
        gridMeisai.Enabled = True
        txtDenNum.Enabled = True
        txtDenNum.Clear()
        txtDenNum.Select()
    End Sub

    '編集・追加の状態切替
    Private Sub NewEditChanged(ByVal editflg As Boolean)
        ' Setting the property rather than the field runs the setter, so the status label and the
        ' field locks follow the mode.
        If editflg Then
            AddOrEdit = App.Edit
        Else
            AddOrEdit = App.Add
        End If
    End Sub

    Private Sub gridMeisai_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMeisai.Leave
        ' Clears the column hint that CellBeginEdit put in the status strip.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub
#End Region

#Region "マスター読込処理"
    ''' <summary>
    ''' 商品検索	
    ''' </summary>
    Private Sub FindSyoCode(ByVal rowindex As Integer, ByVal colindex As Integer)
        ' Runs only for the product-code column: it shows the product list with a wait cursor, and
        ' on a pick loads the product into the row and moves the current cell to the quantity
        ' column.
        If colindex = -1 Then Exit Sub
        If TypeOf gridMeisai.Columns(colindex) Is DataGridViewTextBoxColumn Then
            If colindex = gridMeisai.Columns("clmCode").Index Then
                Cursor = Cursors.WaitCursor
                Dim strSQL As String
                strSQL = "SELECT MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, MST_SYOHIN.検索コード, MST_SYOBUN1.名称 AS 商品分類1, MST_SYOHIN.名称1 AS 商品名, MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, MST_SYOHIN.名称4 AS 在庫区分, MST_SYOHIN.使用単価, MST_SYOHIN.標準単価, MST_SYOHIN.原価 "
                strSQL += "FROM MST_SYOHIN LEFT JOIN MST_SYOBUN1 ON MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード "
                strSQL += "ORDER BY MST_SYOHIN.コード;"
                Using select_form As New frmSelect(strSQL)
                    select_form.SelectMst = frmSelect.SelectMaster.Syohin
                    select_form.ShowDialog(Me)
                    If select_form.SelectKoumoku IsNot Nothing Then
                        If LoadSyohin(select_form.SelectKoumoku, rowindex) Then
                            gridMeisai.CurrentCell = gridMeisai.Rows(rowindex).Cells(gridMeisai.Columns("clmSuryo").Index)
                        End If
                    End If
                End Using
                Cursor = Cursors.Default
            End If
        End If


    End Sub

    ''' <summary>
    ''' 倉庫検索
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FindSoukoCode() As String

        ' The warehouse, person-in-charge and unit lists sort by CDbl of the code, so "10" comes
        ' after "9"; each function returns SelectKoumoku, which the callers test for empty before
        ' using it.
        Dim strSQL As String
        strSQL = "SELECT MST_SOUKO.コード AS 使用コード, MST_SOUKO.倉庫コード,MST_SOUKO.検索コード, MST_SOUKO.名称 "
        strSQL &= "FROM MST_SOUKO "
        strSQL &= "ORDER BY Cdbl(MST_SOUKO.コード);"

        Using select_form As New frmSelect(strSQL)
            select_form.SelectMst = frmSelect.SelectMaster.Souko
            select_form.ShowDialog(Me)
            FindSoukoCode = select_form.SelectKoumoku
        End Using

    End Function

    ''' <summary>
    ''' 担当者検索
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FindTantoCode() As String

        Dim strSQL As String
        strSQL = "SELECT MST_TANTO.コード AS 使用コード, MST_TANTO.担当者コード,MST_TANTO.検索コード, MST_TANTO.名称 "
        strSQL &= "FROM MST_TANTO "
        strSQL &= "ORDER BY Cdbl(MST_TANTO.コード);"

        Using select_form As New frmSelect(strSQL)
            select_form.SelectMst = frmSelect.SelectMaster.Tanto
            select_form.ShowDialog(Me)
            FindTantoCode = select_form.SelectKoumoku
        End Using

    End Function

    ''' <summary>
    ''' 得意先検索
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FindTokuiCode() As String

        Dim strSQL As String
        strSQL = "SELECT MST_TOKUI.コード AS 使用コード, MST_TOKUI.得意先コード,MST_TOKUI.検索コード, MST_TOKUI.名称1 "
        strSQL &= "FROM MST_TOKUI "
        ' Unlike the other lists, customers are sorted by the code as text.
        strSQL &= "ORDER BY MST_TOKUI.コード;"

        Using select_form As New frmSelect(strSQL)
            select_form.SelectMst = frmSelect.SelectMaster.Tokui
            select_form.ShowDialog(Me)
            FindTokuiCode = select_form.SelectKoumoku
        End Using

    End Function

    ''' <summary>
    ''' 単位検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FindUnitCode(ByVal rowindex As Integer, ByVal colindex As Integer)

        Dim strSQL As String
        strSQL = "SELECT MST_UNIT.コード AS 使用コード, MST_UNIT.単位コード,MST_UNIT.検索コード, MST_UNIT.名称 "
        strSQL &= "FROM MST_UNIT "
        strSQL &= "ORDER BY Cdbl(MST_UNIT.コード);"

        ' On a pick the unit name and ID are written into the row and the current cell moves to
        ' the price column.
        Using select_form As New frmSelect(strSQL)
            select_form.SelectMst = frmSelect.SelectMaster.unit
            select_form.ShowDialog(Me)
            If select_form.SelectKoumoku IsNot Nothing Then
                If LoadUnit(select_form.SelectKoumoku, rowindex) Then
                    gridMeisai.CurrentCell = gridMeisai.Rows(rowindex).Cells(gridMeisai.Columns("clmTanka").Index)
                End If
            End If
        End Using
    End Sub

    Private Sub gridMeisai_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellDoubleClick
        Dim ht As DataGridView.HitTestInfo
        Dim pos As Point

        ' The hit test uses the current mouse position, so the search goes by the cell under the
        ' pointer.
        pos = gridMeisai.PointToClient(Cursor.Position)
        ht = Me.gridMeisai.HitTest(pos.X, pos.Y)
        If ht.RowIndex > -1 Then
            If String.IsNullOrEmpty(Convert.ToString( _
            gridMeisai.Item(gridMeisai.Columns("clmMeiKbn").Index, ht.RowIndex).Value)) Then
                '空行はスキップ
                Exit Sub
            End If

            ' Column positions are fixed here: index 2 opens the product search and index 5 the
            ' unit search, so reordering the designer's columns changes which cells start a
            ' search.
            If ht.ColumnIndex = 2 Then
                '商品コードは検索する
                FindSyoCode(ht.RowIndex, ht.ColumnIndex)
            ElseIf ht.ColumnIndex = 5 Then
                '単位は検索する
                FindUnitCode(ht.RowIndex, ht.ColumnIndex)
            End If
        End If

    End Sub

    ''' <summary>
    ''' 前処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridMeisai.CellValidating

        ' For 明細区分 a typed 0 clears the row, puts "1" into the editor and cancels validation, so
        ' the cell stays in edit with the default class; an empty value becomes 1 through Nz and
        ' is accepted, and a conversion error is swallowed. For the code column the committed
        ' value is stored before the new one replaces it.
        Dim gridview As DataGridView = DirectCast(sender, DataGridView)

        '行選択の「0」時の処理
        Try
            If gridview.Columns(e.ColumnIndex).Name = "clmMeiKbn" Then
                Dim kbn As Integer = Convert.ToInt32(CommonUtil.Nz(e.FormattedValue, 1))
                If kbn = 0 Then

                    '該当行を初期化して、入力項目は「１」に初期化
                    LineClear(e.RowIndex)
                    CType(gridview.EditingControl, TextBox).SelectAll()
                    CType(gridview.EditingControl, TextBox).Text = "1"
                    e.Cancel = True
                    Exit Sub
                ElseIf kbn > 1 Then
                    Exit Sub
                End If
            End If
        Catch
        End Try

        '商品コードセル
        If gridview.Columns(e.ColumnIndex).Name = "clmCode" Then
            PreviousValue = Convert.ToString(gridview.Item(gridview.Columns("clmCode").Index, e.RowIndex).Value)
        End If
    End Sub

    ' Runs at CellEndEdit, once the edited value is committed (Mono raises CellValidated before it).
    Private Sub gridMeisai_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEndEdit
        '単価、数量から金額の自動計算
        If e.ColumnIndex = gridMeisai.Columns("clmTanka").Index OrElse e.ColumnIndex = gridMeisai.Columns("clmSuryo").Index Then

            ' Amount is price times quantity whenever editing of either ends; 単価 120 with 数量 3
            ' gives 金額 360, and an empty cell counts as 0.
            Dim tanka As Decimal = Convert.ToDecimal(CommonUtil.Nz(gridMeisai(gridMeisai.Columns("clmTanka").Index, e.RowIndex).Value, 0))
            Dim suryo As Integer = Convert.ToInt32(CommonUtil.Nz(gridMeisai(gridMeisai.Columns("clmSuryo").Index, e.RowIndex).Value, 0))

            gridMeisai(gridMeisai.Columns("clmKingaku").Index, e.RowIndex).Value = tanka * suryo
        End If

        '商品コードが空なら、明細区分が「4 6 8 9 以外」の場合に表示
        If e.ColumnIndex = gridMeisai.Columns("clmCode").Index Then
            ' For line classes 4, 6, 8 and 9 an empty product code is accepted; for any other
            ' class an empty code opens the product search at once.
            Select Case CInt(CommonUtil.Nz(gridMeisai.Item(gridMeisai.Columns("clmMeiKbn").Index, e.RowIndex).Value.ToString, "0"))
                Case 4, 6, 8, 9
                    Exit Sub
            End Select
            If Convert.ToString(gridMeisai.Item(gridMeisai.Columns("clmCode").Index, e.RowIndex).Value) = "" Then
                FindSyoCode(e.RowIndex, e.ColumnIndex)
            End If
        End If
    End Sub
#End Region

#Region "商品マスタ読込"
    ''' <summary>商品マスタ読込</summary>
    ''' <param name="SyoCode">品名コード</param>
    ''' <param name="RowIndex">行index</param>
    Private Function LoadSyohin(ByVal SyoCode As String, ByVal RowIndex As Integer) As Boolean

        ' Product-derived cells are cleared first, so a failed lookup leaves them empty; single
        ' quotes are doubled for the SQL literal, so A'B becomes 'A''B'.
        If RowIndex <= -1 Then
            Return False
        End If

        SyohinClear(RowIndex)
        Using myDb As New JetDbAccess(dbPath)
            Dim dtble As New DataTable
            Dim strSQL As String = "SELECT * FROM MST_SYOHIN WHERE コード='" & Replace(SyoCode, "'", "''") & "'"
            If myDb.QueryAndRead(strSQL) Then
                ' The code is written back as stored in the master, followed by name 名称1, price
                ' 使用単価, unit name and unit ID; the amount is recalculated only when price or
                ' quantity is edited.
                gridMeisai.Item(gridMeisai.Columns("clmCode").Index, RowIndex).Value = myDb.GetValue("コード")
                gridMeisai.Item(gridMeisai.Columns("clmSyoNm").Index, RowIndex).Value = myDb.GetValue("名称1")
                gridMeisai.Item(gridMeisai.Columns("clmTanka").Index, RowIndex).Value = myDb.GetDecimal("使用単価")
                gridMeisai.Item(gridMeisai.Columns("clmUnit").Index, RowIndex).Value = myDb.GetValue("単位")
                gridMeisai.Item(gridMeisai.Columns("clmUnitId").Index, RowIndex).Value = myDb.GetInt32("単位コード")
            Else
                Return False
            End If
        End Using
        Return True
    End Function

    ''' <summary>単位コード読込</summary>
    ''' <param name="Code">単位コード</param>
    ''' <param name="RowIndex">行index</param>
    Private Function LoadUnit(ByVal Code As String, ByVal RowIndex As Integer) As Boolean

        If RowIndex <= -1 Then
            Return False
        End If

        ' Only the two unit cells are cleared and refilled; the rest of the row is kept.
        UnitClear(RowIndex)
        Using myDb As New JetDbAccess(dbPath)
            Dim dtble As New DataTable
            Dim strSQL As String = "SELECT * FROM MST_UNIT WHERE コード='" & Replace(Code, "'", "''") & "'"
            If myDb.QueryAndRead(strSQL) Then
                gridMeisai.Item(gridMeisai.Columns("clmUnit").Index, RowIndex).Value = myDb.GetValue("名称")
                gridMeisai.Item(gridMeisai.Columns("clmUnitId").Index, RowIndex).Value = myDb.GetInt32("単位コード")
            Else
                Return False
            End If
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Clears every item cell of the row to DBNull except 数量 and 行, so a cleared row keeps its
    ''' quantity.
    ''' </summary>
    Private Sub LineClear(ByVal rowindex As Integer)
        gridMeisai.Item(gridMeisai.Columns("clmMeiKbn").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmCode").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmSyoNm").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmTanka").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmMeiBikou").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmUnit").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmUnitId").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmKingaku").Index, rowindex).Value = DBNull.Value
    End Sub

    ''' <summary>
    ''' Clears only what the product master fills in, keeping code, class, quantity, note and
    ''' amount.
    ''' </summary>
    Private Sub SyohinClear(ByVal rowindex As Integer)
        gridMeisai.Item(gridMeisai.Columns("clmSyoNm").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmTanka").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmUnit").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmUnitId").Index, rowindex).Value = DBNull.Value
    End Sub

    Private Sub UnitClear(ByVal rowindex As Integer)
        gridMeisai.Item(gridMeisai.Columns("clmUnit").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmUnitId").Index, rowindex).Value = DBNull.Value
    End Sub

#End Region

#Region "Gridイベント(商品検索)"

    ''' <summary>
    ''' 各列にあったＩＭＥモード制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEnter
        ' Records the entered cell for the key handlers; code and number columns turn the IME off,
        ' and every other column, such as name and note, switches it to hiragana.
        colNo = e.ColumnIndex
        rowNo = e.RowIndex
        Select Case colNo
            Case gridMeisai.Columns("clmMeiKbn").Index, gridMeisai.Columns("clmCode").Index _
                , gridMeisai.Columns("clmTanka").Index, gridMeisai.Columns("clmSuryo").Index _
                , gridMeisai.Columns("clmUnit").Index, gridMeisai.Columns("clmUnitId").Index _
                , gridMeisai.Columns("clmKingaku").Index
                gridMeisai.ImeMode = ImeMode.Disable
            Case Else
                gridMeisai.ImeMode = ImeMode.Hiragana
        End Select
    End Sub

    Private Sub gridMeisai_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridMeisai.EditingControlShowing
        ' Only text-box editors get the extra key handlers.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            TextEditCtrl = CType(e.Control, DataGridViewTextBoxEditingControl)
            AddHandler TextEditCtrl.KeyPress, AddressOf TextEditCtrl_KeyPress
            AddHandler TextEditCtrl.PreviewKeyDown, AddressOf dataGridViewTextBox_PreviewKeyDown
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty 明細区分 stores 1 as the default class, and Up on the first row jumps to
    ''' txtBikou2; Enter on an empty 単価 stores 0. The test reads the cell's stored value, not the
    ''' editor's text.
    ''' </summary>
    Private Sub dataGridViewTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        If gridMeisai.Columns(colNo).Name = "clmMeiKbn" Then
            Select Case e.KeyCode
                Case Keys.Enter
                    If String.IsNullOrEmpty(gridMeisai(colNo, rowNo).Value.ToString) Then
                        gridMeisai(colNo, rowNo).Value = 1
                    End If
                Case Keys.Up
                    If rowNo = 0 Then
                        txtBikou2.SelectAll()
                        txtBikou2.Focus()
                    End If
            End Select
        ElseIf gridMeisai.Columns(colNo).Name = "clmTanka" Then
            Select Case e.KeyCode
                Case Keys.Enter
                    '単価は、未入力の気づかいを無くすため0を補充する
                    If String.IsNullOrEmpty(gridMeisai(colNo, rowNo).Value.ToString) Then
                        gridMeisai(colNo, rowNo).Value = 0
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' In 明細区分 and 単価 only digits and Backspace get through, so a minus sign cannot be typed there;
    ''' in the code column Space opens the product search instead of typing a space.
    ''' </summary>
    Private Sub TextEditCtrl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Select Case colNo
            Case gridMeisai.Columns("clmMeiKbn").Index, gridMeisai.Columns("clmTanka").Index
                'dataGridView1で許す文字を制御

                Select Case e.KeyChar
                    Case ChrW(Keys.Back)
                        Exit Select
                    Case "0"c To "9"c   '数値のみ
                        Exit Select
                    Case ChrW(Keys.Space)
                        '商品コードなら検索
                        If colNo = gridMeisai.Columns("clmCode").Index Then
                            FindSyoCode(gridMeisai.CurrentRow.Index, gridMeisai.CurrentCell.ColumnIndex)
                        End If
                        e.Handled = True
                    Case Else
                        e.Handled = True
                End Select
            Case gridMeisai.Columns("clmCode").Index
                If e.KeyChar = ChrW(Keys.Space) Then
                    FindSyoCode(gridMeisai.CurrentRow.Index, gridMeisai.CurrentCell.ColumnIndex)
                    e.Handled = True
                End If
        End Select
    End Sub
#End Region

#Region "履歴"
    ''' <summary>
    ''' txtDenNum only decides between an absolute and a relative move; the position itself comes
    ''' from gDenPtr. After Initialize the box holds the next new number, which is non-zero, so F7
    ''' moves relative to the pointer, while an empty box gives 0 and jumps to the first slip.
    ''' </summary>
    Private Sub NextDen()
        Dim retInfo As DEN_INFO
        Dim prevCode As Integer

        prevCode = Convert.ToInt32(CommonUtil.Nz(txtDenNum.Text, 0))
        retInfo = SearchCodeDjn(prevCode, 0)

        ' When there is no next slip only a status message appears and the form keeps what it
        ' shows.
        If retInfo.denNo > 0 Then
            Initialize()
            If ReadAppDjn(retInfo) Then
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtDenNum.Enabled = False
            End If
        Else
            MenuUtils.StatusToolStrip("次伝票は存在しません", False, Me.ParentForm, False)
        End If
    End Sub

    Private Sub PreviousDen()
        Dim retInfo As DEN_INFO
        Dim prevCode As Integer

        prevCode = Convert.ToInt32(CommonUtil.Nz(txtDenNum.Text, 0))
        retInfo = SearchCodeDjn(prevCode, 1)

        ' When there is no previous slip only a status message appears and the form is left
        ' untouched.
        If retInfo.denNo > 0 Then
            Initialize()
            If ReadAppDjn(retInfo) Then
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtDenNum.Enabled = False
            End If
        Else
            MenuUtils.StatusToolStrip("前伝票は存在しません", False, Me.ParentForm, False)
        End If
    End Sub

    ''' <summary>
    ''' Initialize runs first, so with an empty history the form ends up as a cleared new slip.
    ''' </summary>
    Private Sub LastDen()
        Initialize()
        If ReadAppDjn(SearchCodeDjn(0, 1)) Then
            NewEditChanged(True)
            gridMeisai.Enabled = True
            txtDenNum.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' As with LastDen, an empty history leaves a cleared new slip, because ReadAppDjn returns
    ''' False for number 0.
    ''' </summary>
    Private Sub FirstDen()
        Initialize()
        If ReadAppDjn(SearchCodeDjn(0, 0)) Then
            NewEditChanged(True)
            gridMeisai.Enabled = True
            txtDenNum.Enabled = False
        End If
    End Sub

    ''' <summary>伝票番号＋伝票日付を返す</summary>
    ''' <returns>伝票番号＋伝票日付</returns>
    ''' <remarks></remarks>
    Private Function SearchCodeDjn(ByVal code As Integer, ByVal index As Integer) As DEN_INFO
        ' code 0 moves absolutely (index 0 to the first slip, otherwise to the last); any other
        ' code moves relatively (index 0 to the next, otherwise to the previous). At either end
        ' denNo 0 is returned and the pointer stays: with 5 rows and the pointer at 4, next
        ' returns 0 and previous moves to 3. An empty history returns a default DEN_INFO with
        ' denNo 0.
        Dim buf As New DEN_INFO
        Dim EndPoint As Integer = 0
        Dim eof_flag As Boolean = False

        If gDenNoBuf.Rows.Count = 0 Then
            Exit Function
        End If

        If code = 0 Then
            If index = 0 Then
                '最初
                gDenPtr = 0
            Else
                '最後
                gDenPtr = gDenNoBuf.Rows.Count - 1
            End If
        Else
            If index = 0 Then
                '次
                If gDenPtr < gDenNoBuf.Rows.Count - 1 Then
                    gDenPtr += 1
                Else
                    eof_flag = True
                End If
            Else
                '前
                If gDenPtr > 0 Then
                    gDenPtr -= 1
                Else
                    eof_flag = True
                End If
            End If
        End If

        If eof_flag Then
            buf.denNo = 0
            buf.denDate = Now
            buf.tCode = ""
        Else
            ' The stored values go through text and are converted implicitly to Integer and Date.
            buf.denNo = gDenNoBuf.Rows(gDenPtr).Item("伝票番号").ToString
            buf.denDate = gDenNoBuf.Rows(gDenPtr).Item("伝票日付").ToString
            buf.tCode = gDenNoBuf.Rows(gDenPtr).Item("得意先コード").ToString
        End If

        Return buf

    End Function

#End Region

    Private Sub gridMeisai_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridMeisai.CellFormatting
        '単価がマイナスなら赤字表示
        Dim gridview As DataGridView = DirectCast(sender, DataGridView)
        ' A price below zero is shown in red; any conversion failure is swallowed and the default
        ' colour kept.
        Try
            If gridview.Columns(e.ColumnIndex).Name = "clmTanka" Then
                If Not TypeOf e.Value Is DBNull Then
                    Dim i As Integer = CType(e.Value, Integer)
                    If i < 0 Then
                        e.CellStyle.ForeColor = Color.Red
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub gridMeisai_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles gridMeisai.DataError
        ' Handling the event keeps the grid's default error dialog from appearing, and Cancel
        ' False lets focus leave the cell.
        If e.Exception IsNot Nothing Then
            e.Cancel = False
            Exit Sub
        End If
    End Sub

    Private Sub txtBikou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBikou2.KeyDown
        ' Enter in the second note enables the grid so the focus move that follows can reach it.
        If e.KeyCode = Keys.Enter Then
            gridMeisai.Enabled = True
        End If

    End Sub

    Private Sub txtBikou_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBikou2.KeyPress
        ' Swallowing the carriage return keeps Enter from adding a line break to the note.
        If CStr(e.KeyChar) = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub mtxtOrderDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mtxtDenDate.Validating

        ' An empty slip date is replaced with today's date when the field is left.
        If String.IsNullOrEmpty(mtxtDenDate.Text) Then
            mtxtDenDate.Text = Now.ToString("yyyy/MM/dd")
        End If
    End Sub

    Private Sub MtxtNouki_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MtxtNouki.Validating
        ' An empty delivery date is likewise filled with today's date on leaving.
        If String.IsNullOrEmpty(MtxtNouki.Text) Then
            MtxtNouki.Text = Now.ToString("yyyy/MM/dd")
        End If
    End Sub

    Private Sub txtTantoCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTantoCode.KeyDown
        ' Space opens the person-in-charge list instead of typing a space; the code is padded to
        ' its configured width and the name looked up. Setting Text also raises TextChanged, so
        ' the next Validating repeats the name lookup.
        If e.KeyCode = Keys.Space Then
            Dim TantoCode As String
            e.SuppressKeyPress = True
            TantoCode = FindTantoCode()
            If Not String.IsNullOrEmpty(TantoCode) Then
                txtTantoCode.Text = TantoCode.PadLeft(Common.SettingsMain.Setting.Digit.Tanto, "0"c)
                lblTantoName.Text = CommonUtil.GetTanto(TantoCode)
            End If
        End If
    End Sub

    Private Sub txtTanto_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTantoCode.MouseDoubleClick
        ' Left double-click opens the same list as Space, with the same padding and name lookup.
        If e.Button = MouseButtons.Left Then
            Dim TantoCode As String
            TantoCode = FindTantoCode()
            If Not String.IsNullOrEmpty(TantoCode) Then
                txtTantoCode.Text = TantoCode.PadLeft(Common.SettingsMain.Setting.Digit.Tanto, "0"c)
                lblTantoName.Text = CommonUtil.GetTanto(TantoCode)
            End If
        End If
    End Sub

    Private Sub txtTanto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTantoCode.TextChanged
        changedTanto = True
    End Sub

    Private Sub txtTanto_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTantoCode.Validating
        If changedTanto Then
            lblTantoName.Text = CommonUtil.GetTanto(txtTantoCode.Text)
            changedTanto = False
        End If
    End Sub

    Private Sub TxtTokuiCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTokuiCode.KeyDown
        ' In edit mode the customer is part of the slip key, so the read-only box opens no search.
        If TxtTokuiCode.ReadOnly Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Space Then
            Dim TokuiCode As String
            e.SuppressKeyPress = True
            TokuiCode = FindTokuiCode()
            If Not String.IsNullOrEmpty(TokuiCode) Then
                TxtTokuiCode.Text = TokuiCode.PadLeft(Common.SettingsMain.Setting.Digit.Tokui, "0"c)
                LblTokuiName.Text = CommonUtil.GetTokui(TokuiCode)
            End If
        End If
    End Sub

    Private Sub TxtTokuiCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtTokuiCode.MouseDoubleClick
        ' Same read-only guard as for the Space key, so double-clicking cannot change a loaded
        ' slip's customer.
        If TxtTokuiCode.ReadOnly Then
            Exit Sub
        End If
        If e.Button = MouseButtons.Left Then
            Dim TokuiCode As String
            TokuiCode = FindTokuiCode()
            If Not String.IsNullOrEmpty(TokuiCode) Then
                TxtTokuiCode.Text = TokuiCode.PadLeft(Common.SettingsMain.Setting.Digit.Tokui, "0"c)
                LblTokuiName.Text = CommonUtil.GetTokui(TokuiCode)
            End If
        End If
    End Sub

    Private Sub txtSoukoCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoukoCode.KeyDown
        ' Space opens the warehouse list; the picked code is padded to Digit.Souko and its name
        ' shown.
        If e.KeyCode = Keys.Space Then
            Dim TextBox1 As TextBox
            Dim SoukoCode As String
            TextBox1 = DirectCast(sender, TextBox)
            e.SuppressKeyPress = True
            SoukoCode = FindSoukoCode()
            If Not String.IsNullOrEmpty(SoukoCode) Then
                TextBox1.Text = SoukoCode.PadLeft(Common.SettingsMain.Setting.Digit.Souko, "0"c)
                lblSoukoName.Text = CommonUtil.GetSouko(SoukoCode)
            End If
        End If
    End Sub

    Private Sub txtSoukoCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSoukoCode.MouseDoubleClick
        ' Left double-click offers the same warehouse pick as the Space key.
        If e.Button = MouseButtons.Left Then
            Dim TextBox1 As TextBox
            Dim SoukoCode As String
            TextBox1 = DirectCast(sender, TextBox)
            SoukoCode = FindSoukoCode()
            If Not String.IsNullOrEmpty(SoukoCode) Then
                txtSoukoCode.Text = SoukoCode.PadLeft(Common.SettingsMain.Setting.Digit.Souko, "0"c)
                lblSoukoName.Text = CommonUtil.GetSouko(SoukoCode)
            End If
        End If
    End Sub

    Private Sub txtSouko_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoukoCode.TextChanged
        changedSouko = True
    End Sub

    Private Sub txtSouko_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoukoCode.Validating
        Dim txtbox As TextBox

        ' Both branches do the same name lookup; the flag is reset so the lookup runs again only
        ' after the next text change.
        If changedSouko Then
            txtbox = CType(sender, System.Windows.Forms.TextBox)
            If txtbox Is txtSoukoCode Then
                lblSoukoName.Text = CommonUtil.GetSouko(txtbox.Text)
            Else
                lblSoukoName.Text = CommonUtil.GetSouko(txtbox.Text)
            End If
            changedSouko = False
        End If
    End Sub

    Private Sub txtDenNum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDenNum.Validating
    End Sub

    ''' <summary>
    ''' Turns every control except labels and the slip-number box on or off, sets the shared
    ''' IsHandySendingAndReceiving flag to the opposite value, and stops or starts the wait display
    ''' to match.
    ''' </summary>
    Private Sub ControlEnabled(ByVal flg As Boolean)
        Dim ctrls() As Control = CommonUtil.GetAllControls(Me)
        For Each ctrl As Control In ctrls
            If ctrl Is txtDenNum Then
                Continue For
            End If
            If Not TypeOf ctrl Is Label Then
                ctrl.Enabled = flg
            End If
        Next
        Common.CommonValue.IsHandySendingAndReceiving = Not flg
        If flg Then
            wd.Stop()
        Else
            wd.Start()
        End If
    End Sub

    Private Sub GetDenRireki()
        ' Clears the history and refills it for p_TokuiCode with the wait display showing, then
        ' puts the pointer on the last row; with no rows the pointer becomes -1, but SearchCodeDjn
        ' returns before using it when the table is empty.
        Using HBODD As New HbOdds
            HBODD.Connect(False)
            wd.WaitString = "受注伝票履歴を取得しています"
            wd.Start()
            gDenNoBuf.Clear()
            HBODD.GetHbJyucyuuDennoALL(p_TokuiCode, gDenNoBuf)
            wd.Stop()
            gDenPtr = gDenNoBuf.Rows.Count - 1
            gDenReload = False
        End Using
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        ' The product registration dialog is modal and disposed when it closes; the grid is not
        ' reloaded afterwards.
        Dim frm As New FrmAddShohin
        frm.ShowDialog()
        frm.Dispose()
    End Sub

End Class
