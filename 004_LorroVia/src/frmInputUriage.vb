' Runs a sales-slip entry screen: it edits one slip's header fields and its detail lines in a grid
' bound to the local work table w_UriageDenMei, then saves, reads or deletes the slip through
' HbOdds. A slip is keyed by number, date and customer code (DEN_INFO), and every load first calls
' Initialize, which resets the header and rebuilds the work table before ReadAppDjn fills it.
' GetDenRireki fills the history buffer gDenNoBuf, and the first, previous, next and last buttons
' move gDenPtr through that buffer via SearchCodeDjn. F1–F12 and their buttons all route to
' FuncButton_Click, which dispatches on each button's Tag. Grid events share the fields colNo,
' rowNo, PreviousValue and TextEditCtrl, so their firing order matters.
Option Strict On
Imports System.ComponentModel

Imports DBx_Study.DataGridViewEx
Imports DBx_Study.TextBoxEx
Imports DBx_Study.MaskedTextBoxEx

Imports Common.CommonValue
Imports DBx_Study

Public Class frmInputUriage

#Region "定数定義"

    ''' <summary>
    ''' Single live instance of the form, handed out by GetInstance and cleared again by
    ''' Form_Disposed.
    ''' </summary>
    Private Shared instance As frmInputUriage = Nothing

    ''' <summary>
    ''' Builds a new form only when none exists or the last one was disposed; for a live instance
    ''' the pCall, tCode and denNo arguments are ignored and the existing form is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function GetInstance(ByVal pCall As Boolean, ByVal tCode As String, ByVal denNo As Integer) As frmInputUriage
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputUriage(pCall, tCode, denNo)
        End If

        Return instance
    End Function

    ''' <summary>
    ''' Clearing the shared field here lets the next GetInstance call build a fresh form after this
    ''' one closes.
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

    ''' <summary>
    ''' Connection link read from the main settings, used for every JetDbAccess opened on the local
    ''' work and master tables.
    ''' </summary>
    Private dbPath As String = Common.SettingsMain.Setting().strConnectLink
    ''' <summary>
    ''' Key of one slip: ReadAppDjn and the history buffer both identify a slip by number, date and
    ''' customer code together, and a denNo of 0 means no slip.
    ''' </summary>
    Public Structure DEN_INFO
        Public denNo As Integer
        Public denDate As Date
        Public tCode As String
    End Structure

    ''' <summary>
    ''' Screen mode; the AddOrEdit setter applies the matching label and read-only state to the
    ''' header controls.
    ''' </summary>
    Private Enum App As Integer
        Add = 0
        Edit = 1
    End Enum

#End Region

#Region "プロパティー定義"

    Private MessageDeleted As Boolean = True

    Private wd As WaitDisplay = New WaitDisplay(Me)

    Private p_TokuiCode As String = ""

    ''' <summary>
    ''' History of slips for p_TokuiCode, with columns index, 伝票番号, 伝票日付 and 得意先コード; refilled by
    ''' GetDenRireki and walked by SearchCodeDjn.
    ''' </summary>
    Private gDenNoBuf As DataTable = New DataTable
    ''' <summary>
    ''' Row position in gDenNoBuf for navigation; GetDenRireki sets it to the last row, and
    ''' FindDenDjn moves it to the row of a slip picked by search.
    ''' </summary>
    Private gDenPtr As Integer = 0          '伝票履歴参照ポインター
    Private gDenReload As Boolean = True    '伝票履歴再取得フラグ
    ''' <summary>
    ''' Set from the constructor; when True, closing with F12 also hides frmMain.
    ''' </summary>
    Private p_Call As Boolean = False       '呼出フラグ

    ''' <summary>
    ''' Becomes True when any grid cell starts editing and False in Initialize; only while it is
    ''' True does closing the form ask whether to save.
    ''' </summary>
    Private _Inputed As Boolean

    Private Property Inputed() As Boolean
        Get
            Return _Inputed
        End Get
        Set(ByVal value As Boolean)
            _Inputed = value
        End Set
    End Property

    Private m_AddOrEdit As App

    ''' <summary>
    ''' Switching to Edit locks the customer code and slip date, because those two values together
    ''' with the slip number are the keys that ReadAppDjn and DelDataDjn use to find the stored
    ''' slip; Add unlocks them and turns the date calendar back on.
    ''' </summary>
    Private Property AddOrEdit() As App
        Get
            Return Me.m_AddOrEdit
        End Get
        Set(ByVal value As App)
            Me.m_AddOrEdit = value
            If value = App.Edit Then
                lblStatus.Text = "修 正"
                lblStatus.BackColor = Color.FromArgb(&HFF, &HE0, &HC0)
                TxtTokuiCode.ReadOnly = True
                mtxtDenDate.ReadOnly = True
                mtxtDenDate.Calender = False
            Else
                lblStatus.Text = "新 規"
                lblStatus.BackColor = Color.FromArgb(&HC0, &HFF, &HC0)
                TxtTokuiCode.ReadOnly = False
                mtxtDenDate.ReadOnly = False
                mtxtDenDate.Calender = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Buttons F1 to F12 in key order, each wired to FuncButton_Click in the constructor.
    ''' </summary>
    Private FuncButtons As Button()
    Private ErrProvider As New System.Windows.Forms.ErrorProvider

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Product code of the cell as it stood at CellValidating, compared in CellEndEdit to decide
    ''' whether the product must be looked up again.
    ''' </summary>
    Private PreviousValue As String
    ''' <summary>
    ''' Current rows of the detail grid; LoadMdb replaces it, ReadAppDjn writes slip lines into it
    ''' by position and PutAppDjn reads it to build the slip.
    ''' </summary>
    Private dt As New DataTable

    Private gridbackColor As System.Drawing.Color

    ''' <summary>
    ''' Designer setup, column binding and Initialize must run before the customer code and history
    ''' columns are set, because Initialize rebuilds the grid source and resets the header.
    ''' </summary>
    Public Sub New(ByVal pCall As Boolean, ByVal tCode As String, ByVal denNo As Integer)
        MyBase.New()

        '<---- 削除予定
        InitializeComponent()
        ' Row header cells come from a custom header-cell class; DataGridView_CellPainting draws
        ' the line number into them.
        Me.gridMeisai.RowTemplate.HeaderCell = New myDataGridViewRowHeaderCell
        Me.FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}
        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next i

        Me.gridMeisai.AutoGenerateColumns = False

        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmLineNo").Index).DataPropertyName = "行"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmMeiKbn").Index).DataPropertyName = "明細区分"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmCode").Index).DataPropertyName = "商品コード"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmSyoNm").Index).DataPropertyName = "商品名"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmSuryo").Index).DataPropertyName = "数量"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmUnit").Index).DataPropertyName = "単位"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmUnitId").Index).DataPropertyName = "単位ID"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmTanka").Index).DataPropertyName = "単価"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmKingaku").Index).DataPropertyName = "金額"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns.Item("clmMeiBikou").Index).DataPropertyName = "備考"
        '<------


        Initialize()
        ' Initialize has already run with an empty customer code, so the code and name are filled
        ' in here afterwards. The code box is set only when GetTokui returns a non-empty name for
        ' it.
        p_TokuiCode = tCode
        LblTokuiName.Text = Common.CommonUtil.GetTokui(p_TokuiCode)

        If LblTokuiName.Text <> "" Then
            TxtTokuiCode.Text = p_TokuiCode
        End If

        p_Call = pCall
        ' Buffer schema matches what GetHbUriageDennoALL fills and what FindDenDjn filters on,
        ' including the index column that FindDenDjn copies into gDenPtr.
        gDenNoBuf.Columns.Add("index", GetType(Integer))
        gDenNoBuf.Columns.Add("伝票番号", GetType(Integer))
        gDenNoBuf.Columns.Add("伝票日付", GetType(Date))
        gDenNoBuf.Columns.Add("得意先コード", GetType(String))

    End Sub
#End Region


    ''' <summary>
    ''' History is loaded once the form has been shown, so the wait display started in GetDenRireki
    ''' appears over a visible form.
    ''' </summary>
    Private Sub frmInputUriage_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'メニューにすること
        GetDenRireki()
    End Sub



    ''' <summary>
    ''' Reassigns dt on every call, but the grid is rebound only when the query returned at least
    ''' one row; the function returns True whenever the query itself did not throw.
    ''' </summary>
    Public Function LoadMdb(ByVal strSQL As String) As Boolean
        Using jDb As New JetDbAccess(dbPath)
            dt = jDb.GetDataTable(strSQL, "")
            If dt.Rows.Count > 0 Then
                gridMeisai.DataSource = dt
            End If
            Return True
        End Using
    End Function


    ''' <summary>
    ''' Opens the slip search for the current customer code and, when a slip is chosen, reloads the
    ''' screen with it and points gDenPtr at that slip's history row so that previous and next
    ''' continue from there.
    ''' </summary>
    Private Sub FindDenDjn()
        Dim info As DEN_INFO
        info = New DEN_INFO
        Dim frm As frmSelectDaijinUriage
        Dim Selected As Boolean
        Selected = False
        frm = frmSelectDaijinUriage.GetInstance(TxtTokuiCode.Text)
        frm.ShowDialog()
        If frm.IsSelect Then
            info.denDate = frm.p_SelectDate
            info.denNo = frm.p_SelectCode
            info.tCode = frm.p_SelectTokui
            Selected = True
        End If
        ' The search form's selection is copied into info before Dispose, so the form is not
        ' touched after it is released.
        frm.Dispose()

        If Selected Then
            Initialize()
            If ReadAppDjn(info) Then NewEditChanged(True)
            ' Filter matches number, date as a #yyyy/MM/dd# literal and quoted customer code; when
            ' no history row matches, gDenPtr keeps its old value.
            Dim rec() As DataRow = gDenNoBuf.Select("伝票番号=" & info.denNo & " AND 伝票日付=#" & Format(info.denDate, "yyyy/MM/dd") & "# AND 得意先コード='" & info.tCode & "'")
            If rec.Length > 0 Then
                ' The buffer's own index column, not the array position, is stored as the pointer.
                gDenPtr = CInt(rec(0)("index").ToString)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs for every close, including Escape and F12; with no grid edit since the last Initialize
    ''' the form closes without asking.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Inputed Then
            Select Case MessageBoxEx.Show(Me.ParentForm, "変更を保存して終了しますか？", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case Windows.Forms.DialogResult.Yes
                    ' Yes saves if the input is valid. Invalid input or a failed save cancels the
                    ' close so the entry stays on screen.
                    If InputCheck() Then
                        Me.gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)
                        If Not PutAppDjn(Convert.ToInt32(IIf(IsNumeric(txtDenNum.Text), txtDenNum.Text, "0"))) Then e.Cancel = True
                    Else
                        '前回入力は残そう
                        e.Cancel = True
                    End If
                ' No closes without saving, leaving e.Cancel False.
                Case Windows.Forms.DialogResult.No
                    '前回入力は欲しい人と要らない人がいる
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Return
            End Select
        End If

    End Sub

    Private Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Select Case e.KeyCode
            Case Keys.ShiftKey
        End Select
    End Sub

    ''' <summary>
    ''' Handles Enter as a move to the next control, Escape as close, and F1–F12 as their function
    ''' buttons; grid editing keys are handled separately by the editing-control handlers.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Leaving the remarks box by any key enables the detail grid, which DenEdit and the
        ' navigation routines also do.
        If Me.ActiveControl.Name = "txtBikou" Then
            gridMeisai.Enabled = True
        End If

        Select Case e.KeyCode
            Case Keys.Enter

                ' Enter moves focus only for these control types; other controls, including the
                ' grid, keep their own Enter handling.
                If TypeOf Me.ActiveControl Is LorroVia.TextBoxEx OrElse _
                   TypeOf Me.ActiveControl Is LorroVia.MaskedTextBoxEx OrElse _
                   TypeOf Me.ActiveControl Is ComboBox OrElse _
                   TypeOf Me.ActiveControl Is RadioButton OrElse _
                   TypeOf Me.ActiveControl Is CheckBox Then

                    Dim moveNext As Boolean = False

                    ' For a multiline TextBox held with Ctrl, moveNext is set True, which
                    ' suppresses the focus move so Enter stays in the box.
                    If TypeOf Me.ActiveControl Is TextBox Then
                        If (CType(Me.ActiveControl, TextBox).Multiline) Then
                            If (e.Modifiers And Keys.Control) = Keys.Control _
                               OrElse e.KeyCode = Keys.Down _
                               OrElse ((e.KeyCode = Keys.Down) OrElse (e.KeyCode = Keys.Up)) AndAlso _
                               CType(Me.ActiveControl, TextBox).GetLineFromCharIndex(CType(Me.ActiveControl, TextBox).SelectionStart) > 0 Then

                                moveNext = True
                            End If
                        End If
                    End If

                    ' Moves backwards when Shift is held, otherwise forward, through tab-stop
                    ' controls in nested containers and wrapping at the end.
                    If Not moveNext Then
                        Me.SelectNextControl(Me.ActiveControl, _
                                             If(e.Modifiers = Keys.Shift OrElse e.KeyCode = Keys.Up, False, True), _
                                             True, True, True)
                    End If
                End If

            Case Keys.Escape
                Close()

            ' Each function key passes its own button as the sender, so FuncButton_Click reads the
            ' same Tag as a mouse click would.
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
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Dispatches on the button's Tag, which must convert to an Integer from 1 to 12; tags 1 to 3
    ''' do nothing.
    ''' </summary>
    Private Sub FuncButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As Button = CType(sender, Button)
        Select Case CType(btn.Tag, Integer)
            Case 1

            Case 2

            Case 3

            ' Tag 4 opens the slip search; 5 to 8 move to the first, previous, next and last slip
            ' in the history buffer.
            Case 4
                FindDenDjn()
            Case 5
                FirstDen()
            Case 6
                PreviousDen()
            Case 7
                NextDen()
            Case 8
                LastDen()
            Case 9
                ' Save path: validate, commit the open cell, confirm, save, then reload history.
                ' PutAppDjn validates again, and GetDenRireki runs whatever PutAppDjn returns.
                If Not InputCheck() Then Exit Sub
                ' Commits the value still in the cell editor so the row in dt carries it when
                ' PutAppDjn reads the lines.
                Me.gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)
                Dim cMsg As String
                Dim sMsg As String
                If AddOrEdit = App.Add Then
                    cMsg = "この伝票を登録しますか？"
                    sMsg = "データを登録中です...."
                Else
                    cMsg = "この伝票を修正しますか？"
                    sMsg = "データを更新中です...."
                End If
                ' Prompt and status text differ only by mode; Cancel leaves the entry on screen
                ' untouched.
                If MessageBoxEx.Show(Me.ParentForm, cMsg, "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                LorroVia.MenuUtils.StatusToolStrip(sMsg, False, Me.ParentForm, False)
                ' A non-numeric or empty slip number is passed as 0; in Add mode PutAppDjn sends 0
                ' anyway.
                PutAppDjn(Convert.ToInt32(IIf(IsNumeric(txtDenNum.Text), txtDenNum.Text, "0")))
                '伝票履歴一覧取得
                GetDenRireki()

                LorroVia.MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
            ' Tag 10 deletes the loaded slip and then reloads the history buffer so navigation no
            ' longer lands on it.
            Case 10
                DelDataDjn()
                '伝票履歴一覧取得
                GetDenRireki()

            Case 11
                Initialize()
            Case 12
                ' Close disposes the form, which runs Form_Disposed and clears the shared instance. A
                ' close cancelled in the closing prompt keeps the form and the main window.
                Me.Close()
                If p_Call AndAlso Me.IsDisposed Then frmMain.Hide()
        End Select
    End Sub

    ''' <summary>
    ''' Any edit start marks the form as changed. Every column except 明細区分 is locked until that row
    ''' has a kind, so a kind must be entered first. Allowed edits highlight the cell and show a
    ''' per-column hint in the status strip.
    ''' </summary>
    Private Sub gridMeisai_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles gridMeisai.CellBeginEdit
        Inputed = True
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If e.ColumnIndex <> dgv.Columns.Item("clmMeiKbn").Index AndAlso String.IsNullOrEmpty(Convert.ToString(dgv(dgv.Columns.Item("clmMeiKbn").Index, e.RowIndex).Value)) Then
            e.Cancel = True
        Else
            ' The highlight stays until gridMeisai_CellEndEdit restores the row's stripe colour.
            gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(255, 255, 192)
            MessageDeleted = False
            Select Case e.ColumnIndex
                Case gridMeisai.Columns.Item("clmMeiKbn").Index
                    LorroVia.MenuUtils.StatusToolStrip("0:行削除 1:売上 2:返品 3:単品値引 4:値引 5:諸雑費 6:送料 7:入庫 8:税額 9:摘要 17:仮入庫", False, Me.ParentForm, False)
                Case gridMeisai.Columns.Item("clmCode").Index
                    LorroVia.MenuUtils.StatusToolStrip("商品コードを入力して下さい   [ダブルクリック:検索]", False, Me.ParentForm, False)
                Case gridMeisai.Columns.Item("clmTanka").Index
                    LorroVia.MenuUtils.StatusToolStrip("単価を入力して下さい", False, Me.ParentForm, False)
                Case gridMeisai.Columns.Item("clmMeiBikou").Index
                    LorroVia.MenuUtils.StatusToolStrip("備考を入力して下さい", False, Me.ParentForm, False)
                Case Else
                    LorroVia.MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
            End Select
        End If
    End Sub


    ''' <summary>
    ''' After an edit this restores the striped background, re-reads the product when its code
    ''' changed, and detaches the key handlers that EditingControlShowing attached.
    ''' </summary>
    Private Sub gridMeisai_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEndEdit
        '======================================
        'v9.11対応 2013.03.01
        '行全選択の時はバックカラーは適用しない
        Try
            ' Row colours alternate by 1-based line number: RowIndex 0 gives (0+1) Mod 2 = 1, so
            ' white; RowIndex 1 gives 0, so the pale blue-green.
            If (e.RowIndex + 1) Mod 2 = 1 Then
                gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = System.Drawing.Color.White
            Else
                gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = System.Drawing.Color.FromArgb(217, 239, 241)
            End If
        Catch

        End Try
        '--------------------------------------

        Dim dgv As DataGridView = CType(sender, DataGridView)
        If dgv.Columns(e.ColumnIndex).Name = "clmCode" Then
            ' A Nothing code becomes an empty string so later string comparisons on the cell do
            ' not meet Nothing.
            If gridMeisai(e.ColumnIndex, e.RowIndex).Value Is Nothing Then
                gridMeisai(e.ColumnIndex, e.RowIndex).Value = ""
            ElseIf (String.IsNullOrEmpty(Convert.ToString(gridMeisai(Me.gridMeisai.Columns.Item("clmCode").Index, e.RowIndex).Value)) OrElse PreviousValue <> Convert.ToString(dgv(dgv.Columns.Item("clmCode").Index, e.RowIndex).Value)) Then
                Dim code As String = gridMeisai(e.ColumnIndex, e.RowIndex).Value.ToString
                ' When the code is not found in MST_SYOHIN the dependent cells are cleared,
                ' leaving the typed code itself.
                If Not LoadSyohin(code, e.RowIndex) Then
                    SyohinClear(e.RowIndex)
                End If
            End If
        End If

        ' The grid reuses its text editing control across cells, so the handlers are removed at
        ' each edit end to keep them from stacking up on the next EditingControlShowing.
        RemoveHandler TextEditCtrl.KeyPress, AddressOf Me.TextEditCtrl_KeyPress
        RemoveHandler TextEditCtrl.PreviewKeyDown, AddressOf Me.dataGridViewTextBox_PreviewKeyDown
    End Sub

    ''' <summary>
    ''' Clicking any cell of a row that has no kind yet moves the current cell to that row's 明細区分
    ''' column, the only column CellBeginEdit allows there.
    ''' </summary>
    Private Sub gridMeisai_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellClick
        If e.RowIndex > -1 AndAlso String.IsNullOrEmpty(Convert.ToString(gridMeisai.Item(Me.gridMeisai.Columns.Item("clmMeiKbn").Index, e.RowIndex).Value)) Then
            Try
                gridMeisai.CurrentCell = gridMeisai.Rows.Item(e.RowIndex).Cells(Me.gridMeisai.Columns.Item("clmMeiKbn").Index)
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Replaces the row header paint with the 1-based row number in bold 12-point text,
    ''' right-aligned; rows 0, 1, 2 show 1, 2, 3.
    ''' </summary>
    Private Sub DataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridMeisai.CellPainting
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim rowNumberRect As Rectangle = e.CellBounds
            ' Starts from the cell's own font name so the number matches the grid's typeface, and
            ' disposes the font after each paint.
            Using fnt As New Font(e.CellStyle.Font.Name, 12, FontStyle.Bold)
            rowNumberRect.Inflate(-2, -2)

            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString, fnt, rowNumberRect, e.CellStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)
            End Using
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the screen to an empty new slip. Errors and TextBoxEx texts are cleared, the work
    ''' table is rebuilt, header labels are reset and the mode set to Add. NextDen, FindDenDjn and
    ''' the others call it before each load, so ReadAppDjn always writes into fresh rows.
    ''' </summary>
    Private Sub Initialize()
        MessageDeleted = True
        mtxtDenDate.Select()
        mtxtDenDate.SelectAll()
        ' The slip number box stays disabled in new mode; the number is shown but not typed.
        txtDenNum.Enabled = False
        Inputed = False

        '全部クリア
        Dim myControls() As Control = Common.CommonUtil.GetAllControls(Me)
        Dim ctrl As Control
        For Each ctrl In myControls
            ErrProvider.SetError(ctrl, "")
            If TypeOf ctrl Is LorroVia.TextBoxEx Then
                ctrl.Text = ""
            End If

        Next ctrl
        GridSourceClear()
        CmbDenKubun.SelectedIndex = 0
        mtxtDenDate.Text = ""
        lblSoukoName.Text = ""
        lblTantoName.Text = ""
        lblEditDate.Text = ""
        lblAddDate.Text = ""
        ' A form opened for a fixed customer keeps that code in the box after each reset.
        If p_TokuiCode = "" Then
            LblTokuiName.Text = ""
        Else
            TxtTokuiCode.Text = p_TokuiCode
        End If
        rBtnHbUnSend.Checked = True
        txtDenNum.Text = ""

        ' Runs last so the header locks match Add mode after all the fields are cleared.
        NewEditChanged(False)
        LorroVia.MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

    ''' <summary>
    ''' Rebuilds the work table as a set of blank numbered lines and rebinds the grid to it joined
    ''' with product master data.
    ''' </summary>
    Private Sub GridSourceClear()

        Using jDb As New JetDbAccess(dbPath)
            ' Empties the work table so no line from the previous slip survives.
            jDb.Execute("DELETE FROM w_UriageDenMei")
            ' Inserts one row per [No] in p_dammy999, which fixes how many blank lines the grid
            ' shows. ReadAppDjn writes slip lines into dt by position, so a slip cannot carry more
            ' lines than this table has rows.
            jDb.Execute("INSERT INTO w_UriageDenMei ( 行 ) Select [No] FROM p_dammy999;")
        End Using

        ' Left join keeps every work line, with or without a product code, and adds 型番, JAN and
        ' 在庫区分 from MST_SYOHIN; lines are ordered by 行.
        Dim strSQL As String
        strSQL = "SELECT w_UriageDenMei.*, MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, MST_SYOHIN.名称4 AS 在庫区分 "
        strSQL += "FROM (w_UriageDenMei LEFT JOIN MST_SYOHIN ON w_UriageDenMei.商品コード = MST_SYOHIN.コード) "
        strSQL += "ORDER BY w_UriageDenMei.行;"
        LoadMdb(strSQL)

    End Sub


    ''' <summary>
    ''' Works only on a slip that has been loaded (Edit mode) and has a positive number. After a
    ''' confirmation that defaults to No, it deletes by customer code, date and number and resets
    ''' the screen on success.
    ''' </summary>
    Private Function DelDataDjn() As Boolean
        If AddOrEdit = App.Add Then
            MessageBoxEx.Show(Me.ParentForm, "削除する伝票を先に呼び出して下さい。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Empty text falls back to 0, which skips the confirmation and the delete.
        Dim denno As Integer = Convert.ToInt32(Common.CommonUtil.Nz(txtDenNum.Text, 0))
        If denno > 0 AndAlso MessageBoxEx.Show(Me.ParentForm, "伝票番号[" & txtDenNum.Text & "]の伝票データを削除しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Dim hDate As Date
            Try
                Using pOdd As New HbOdds
                    pOdd.Connect(False)
                    pOdd.ProgressBaseForm = Me.ParentForm
                    Dim msg As String = ""

                    msg = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"

                    ' The date box must parse as a date; otherwise CheckDate marks it through
                    ' ErrProvider and nothing is deleted.
                    If Common.CommonUtil.CheckDate(mtxtDenDate.Text, hDate, mtxtDenDate, msg, ErrProvider, False) Then
                        ' The screen is reset only when the delete reports success, so a failed
                        ' delete keeps the slip visible.
                        If pOdd.DeleteHbUriDenEx(TxtTokuiCode.Text, hDate, denno) Then Initialize()
                    End If

                End Using
            Catch ex As Exception
                MessageBoxEx.Show(Me.ParentForm, ex.Message)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Builds a ConsignUriage from the header and the grid lines and sends it through HbOdds, then
    ''' resets the screen. It returns True after a send, and False when validation fails, no line
    ''' qualifies or an exception occurs, in which case the full exception text is shown.
    ''' </summary>
    Private Function PutAppDjn(ByVal DenNo As Integer) As Boolean
        Try
            If InputCheck() Then
                Using pOdds As New HbOdds
                    pOdds.Connect(False)
                    pOdds.ProgressBaseForm = Me.ParentForm

                    Using cUri As New ConsignUriage
                        Dim denDate As DateTime
                        ' The date is parsed only in the exact form yyyyMMdd; text in any other
                        ' form leaves cUri.DenDate unset.
                        If DateTime.TryParseExact(mtxtDenDate.Text, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, denDate) = True Then
                            cUri.DenDate = denDate
                        End If
                        cUri.DenCategory = GetDenKubun()
                        cUri.ManagerCode = txtTantoCode.Text
                        cUri.TokuiCode = TxtTokuiCode.Text
                        cUri.TokuiName = LblTokuiName.Text

                        cUri.SoukoCode = txtSoukoCode.Text
                        cUri.Note1 = Trim(txtBikou1.Text)
                        cUri.Note2 = Trim(txtBikou2.Text)
                        cUri.Transfer = 0

                        Dim sp As Integer = 1
                        Dim datacount As Boolean = False

                        For Each drRow As DataRow In dt.Rows

                            ' A line is skipped when it has no kind, or when its kind is anything
                            ' but 9 and its 単価 is empty; a kind-9 line is sent without a price.
                            If String.IsNullOrEmpty(drRow("明細区分").ToString) Then
                                Continue For
                            Else
                                If drRow("明細区分").ToString <> "9" And String.IsNullOrEmpty(drRow("単価").ToString) Then
                                    Continue For
                                End If

                            End If
                            datacount = True
                            ' The detail number and the line number get the same counter value.
                            cUri.SlipDetailNo.Add(sp)
                            cUri.LineNo.Add(sp)
                            cUri.DetailCategory.Add(Convert.ToInt32(drRow("明細区分")))
                            cUri.ItemCode.Add(Convert.ToString(drRow("商品コード")))
                            cUri.ItemName.Add(Convert.ToString(drRow("商品名")))
                            cUri.Quantity.Add(Convert.ToInt32(Common.CommonUtil.Nz(drRow("数量"), 0)))
                            cUri.Unit.Add(Convert.ToString(drRow("単位")))
                            ' A row that is sent must hold a numeric kind. An empty 単位ID, as on a
                            ' memo line, is sent as 0.
                            cUri.UnitId.Add(Convert.ToInt32(Common.CommonUtil.Nz(drRow("単位ID"), 0)))
                            cUri.Tanka.Add(Convert.ToDecimal(Common.CommonUtil.Nz(drRow("単価"), 0)))
                            cUri.Kingaku.Add(Convert.ToDecimal(Common.CommonUtil.Nz(drRow("金額"), 0)))
                            cUri.DetailNote.Add(Convert.ToString(drRow("備考")))

                            sp += 1
                        Next
                        ' Nothing is sent when every line was skipped; the user is told and the
                        ' screen keeps its input.
                        If datacount = False Then
                            MessageBoxEx.Show(Me.ParentForm, "登録できる明細行がありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Return False
                        End If
                        ' In Add mode the number is sent as 0 with the add flag True; in Edit mode
                        ' the loaded number is sent with the flag False.
                        If AddOrEdit = App.Add Then
                            cUri.DenNo = 0
                            pOdds.HjjUriageToHbDirect(cUri, True)
                        Else
                            cUri.DenNo = DenNo
                            pOdds.HjjUriageToHbDirect(cUri, False)
                        End If

                    End Using
                    ' The reset puts the screen back in Add mode, so a saved slip is no longer
                    ' editable until it is loaded again.
                    Call Initialize()
                    LorroVia.MenuUtils.StatusToolStrip("伝票の追加を行いました。", False, Me.ParentForm, False)
                    Return True

                End Using
            Else
                Return False
            End If
        Catch ex As Exception

            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the slip keyed by info into the header and grid and returns True when GetHbUriageDen
    ''' found it. A denNo of 0 or less, a slip that is not found or an exception gives False, with
    ''' an exception's message shown. Callers switch to Edit mode only on True.
    ''' </summary>
    Private Function ReadAppDjn(ByVal info As DEN_INFO) As Boolean

        If info.denNo > 0 Then
            Dim cUri As New ConsignUriage
            Try
                Using pOdd As New HbOdds
                    pOdd.Connect(False)
                    If pOdd.GetHbUriageDen(info.denNo, info.tCode, info.denDate, cUri) Then
                        ' Codes are left-padded with zeros to the configured widths: slip number
                        ' 42 with SlipDigit 6 becomes 000042.
                        txtDenNum.Text = Convert.ToString(cUri.DenNo).PadLeft(Common.CommonValue.SlipDigit, "0"c)         '伝票番号
                        mtxtDenDate.Text = Convert.ToString(cUri.DenDate)                       '伝票日付
                        txtTantoCode.Text = Convert.ToString(cUri.ManagerCode).PadLeft(Common.SettingsMain.Setting().Digit.Tanto, "0"c)        '担当者コード
                        Call SetDenKubun(Convert.ToInt32(cUri.DenCategory))                     '伝票区分
                        Using pManager As New Manager
                            pManager.Read(cUri.ManagerCode)
                            lblTantoName.Text = pManager.Name1
                        End Using
                        txtSoukoCode.Text = Convert.ToString(cUri.SoukoCode).PadLeft(Common.SettingsMain.Setting().Digit.Souko, "0"c)           '倉庫コード
                        lblSoukoName.Text = Common.CommonUtil.GetSouko(cUri.SoukoCode)
                        TxtTokuiCode.Text = Convert.ToString(cUri.TokuiCode).PadLeft(Common.SettingsMain.Setting().Digit.Tokui, "0"c)
                        LblTokuiName.Text = Common.CommonUtil.GetTokui(cUri.TokuiCode)
                        txtBikou1.Text = Convert.ToString(cUri.Note1)
                        txtBikou2.Text = Convert.ToString(cUri.Note2)

                        ' A nonzero transfer value checks the sent option; Initialize set the
                        ' unsent option beforehand.
                        rBtnHbSend.Checked = Convert.ToBoolean(cUri.Transfer)


                        ' An empty add or edit time shows the current time instead.
                        lblAddDate.Text = If(String.IsNullOrEmpty(Convert.ToString(cUri.AddDate)), Now.ToString("yyyy/MM/dd HH:mm:ss"), Format(cUri.AddDate, "yyyy/MM/dd HH:mm:ss"))
                        lblEditDate.Text = If(String.IsNullOrEmpty(Convert.ToString(cUri.EditDate)), Now.ToString("yyyy/MM/dd HH:mm:ss"), Format(cUri.EditDate, "yyyy/MM/dd HH:mm:ss"))

                        ' Lines are written into the rows of dt in order, overwriting the blank
                        ' lines that GridSourceClear created; row i gets slip line i.
                        For i As Integer = 0 To cUri.SlipDetailNo.Count - 1
                            With dt.Rows(i)
                                .Item("行") = cUri.LineNo(i)
                                .Item("明細区分") = cUri.DetailCategory(i)
                                .Item("商品コード") = cUri.ItemCode(i)
                                .Item("商品名") = cUri.ItemName(i)
                                .Item("単位") = cUri.Unit(i)
                                .Item("単位ID") = cUri.UnitId(i)
                                .Item("数量") = cUri.Quantity(i)
                                .Item("単価") = cUri.Tanka(i)
                                .Item("金額") = cUri.Kingaku(i)
                                .Item("備考") = cUri.DetailNote(i)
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
                MessageBoxEx.Show(Me.ParentForm, ex.Message)
            Finally
                ' The slip object is released here on every path, including a failed read.
                cUri.Dispose()
            End Try
        End If
    End Function

    ''' <summary>
    ''' The result goes through the function name. A missing date, no slip kind selected or a date
    ''' that does not parse each sets it False. When more than one check fails, the last failing
    ''' control gets focus, so a bad date wins over an empty kind.
    ''' </summary>
    Private Function InputCheck() As Boolean
        InputCheck = True

        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
        Dim errControl As Control = Nothing
        Dim msg As String = ""

        msg = "文字数の上限をオーバーしています" & vbCrLf & "全角 → 1　半角 → 2" & vbCrLf & "として計算して下さい"

        Dim err As String = ""

        err = "必須項目です。" & vbCrLf & "値を入力して下さい。"

        ' Error marks stay steady instead of blinking.
        If Common.CommonUtil.CheckRequiredText(mtxtDenDate, err, ErrProvider, Nothing) = False Then
            InputCheck = False
            errControl = mtxtDenDate
        End If
        If CmbDenKubun.SelectedIndex = -1 Then
            InputCheck = False
            errControl = CmbDenKubun
        End If
        Dim denDate As Date
        msg = ""
        msg = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"
        If Common.CommonUtil.CheckDate(mtxtDenDate.Text, denDate, mtxtDenDate, msg, ErrProvider, False) = False Then
            InputCheck = False
            errControl = mtxtDenDate
        End If

        ' On failure the status strip explains, and a TextBox has its text selected so the user
        ' can type over it.
        If InputCheck = False Then
            LorroVia.MenuUtils.StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, Me.ParentForm, False)
            If TypeOf errControl Is TextBox Then
                CType(errControl, TextBox).SelectAll()
            End If
            errControl.Focus()
        End If
    End Function


    ''' <summary>
    ''' Enables the grid and an empty, focused slip-number box for typing a number.
    ''' </summary>
    Private Sub DenEdit()
        gridMeisai.Enabled = True
        txtDenNum.Enabled = True
        txtDenNum.Clear()
        txtDenNum.Select()
    End Sub

    ''' <summary>
    ''' True selects Edit and False selects Add; the AddOrEdit setter applies the header locks.
    ''' </summary>
    Private Sub NewEditChanged(ByVal editflg As Boolean)
        '画面入力情報
        If editflg Then
            AddOrEdit = App.Edit
        Else
            AddOrEdit = App.Add
        End If
    End Sub

    ''' <summary>
    ''' Clears the per-column hint that CellBeginEdit put in the status strip.
    ''' </summary>
    Private Sub gridMeisai_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMeisai.Leave
        LorroVia.MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

    ''' <summary>
    ''' Opens the product picker only for the product-code text column; on a pick it loads the
    ''' product into that row and moves the current cell to 数量.
    ''' </summary>
    Private Sub FindSyoCode(ByVal rowindex As Integer, ByVal colindex As Integer)
        ' Checks the column index before it is used, so a header-cell index of -1 does nothing.
        If colindex <> -1 AndAlso TypeOf (gridMeisai.Columns(colindex)) Is DataGridViewTextBoxColumn AndAlso colindex = gridMeisai.Columns.Item("clmCode").Index Then
            Me.Cursor = Cursors.WaitCursor
            '商品マスター検索
            Dim sql As String = "SELECT MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, MST_SYOHIN.検索コード, MST_SYOBUN1.名称 AS 商品分類1, MST_SYOHIN.名称1 AS 商品名, MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, MST_SYOHIN.名称4 AS 在庫区分, MST_SYOHIN.使用単価, MST_SYOHIN.標準単価, MST_SYOHIN.原価 FROM MST_SYOHIN LEFT JOIN MST_SYOBUN1 ON MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード ORDER BY MST_SYOHIN.コード;"
            Using frm As frmSelect = New frmSelect(sql)
                'をセット
                frm.SelectMst = LorroVia.frmSelect.SelectMaster.Syohin

                ''フォームを表示する
                frm.ShowDialog(Me)

                ' A cancelled picker leaves the row as it was.
                If frm.SelectKoumoku IsNot Nothing Then
                    ' The current cell moves only when the picked code is found in MST_SYOHIN.
                    If LoadSyohin(frm.SelectKoumoku, rowindex) Then
                        gridMeisai.CurrentCell = gridMeisai.Rows.Item(rowindex).Cells(Me.gridMeisai.Columns.Item("clmSuryo").Index)
                    End If
                End If
            End Using
            Me.Cursor = Cursors.Default

        End If
    End Sub
    Private Function FindSoukoCode() As String
        '倉庫マスター検索
        Dim sql As String = "SELECT MST_SOUKO.コード AS 使用コード, MST_SOUKO.倉庫コード,MST_SOUKO.検索コード, MST_SOUKO.名称 FROM MST_SOUKO ORDER BY Cdbl(MST_SOUKO.コード);"

        ' Warehouse, staff and unit pickers sort by Cdbl of the code, so numeric codes run 2, 10
        ' rather than 10, 2; the customer picker sorts the code as text.
        Using frm As frmSelect = New frmSelect(sql)
            'をセット
            frm.SelectMst = LorroVia.frmSelect.SelectMaster.Souko

            ''フォームを表示する
            frm.ShowDialog(Me)
            Return frm.SelectKoumoku
        End Using

    End Function
    ''' <summary>
    ''' Returns the staff code chosen in the picker; callers treat an empty result as no selection.
    ''' </summary>
    Private Function FindTantoCode() As String
        '担当者マスター検索
        Dim sql As String = "SELECT MST_TANTO.コード AS 使用コード, MST_TANTO.担当者コード,MST_TANTO.検索コード, MST_TANTO.名称 FROM MST_TANTO ORDER BY Cdbl(MST_TANTO.コード);"

        Using frm As frmSelect = New frmSelect(sql)
            'をセット
            frm.SelectMst = LorroVia.frmSelect.SelectMaster.Tanto

            ''フォームを表示する
            frm.ShowDialog(Me)
            Return frm.SelectKoumoku
        End Using

    End Function

    ''' <summary>
    ''' Returns the customer code chosen in the picker; callers treat an empty result as no
    ''' selection.
    ''' </summary>
    Private Function FindTokuiCode() As String
        '得意先マスター検索
        Dim sql As String = "SELECT MST_TOKUI.コード AS 使用コード, MST_TOKUI.得意先コード,MST_TOKUI.検索コード, MST_TOKUI.名称1 FROM MST_TOKUI ORDER BY MST_TOKUI.コード;"

        Using frm As frmSelect = New frmSelect(sql)
            'をセット
            frm.SelectMst = LorroVia.frmSelect.SelectMaster.Tokui

            ''フォームを表示する
            frm.ShowDialog(Me)
            Return frm.SelectKoumoku

        End Using


    End Function

    ''' <summary>
    ''' Opens the unit picker and, on a pick that LoadUnit finds, fills the row's unit and moves the
    ''' current cell to 単価.
    ''' </summary>
    Private Sub FindUnitCode(ByVal rowindex As Integer, ByVal colindex As Integer)
        Dim sql As String = "SELECT MST_UNIT.コード AS 使用コード, MST_UNIT.単位コード,MST_UNIT.検索コード, MST_UNIT.名称 FROM MST_UNIT ORDER BY Cdbl(MST_UNIT.コード);"
        Using frm As frmSelect = New frmSelect(sql)
            'をセット
            frm.SelectMst = LorroVia.frmSelect.SelectMaster.unit

            ''フォームを表示する
            frm.ShowDialog(Me)

            If frm.SelectKoumoku IsNot Nothing Then
                If LoadUnit(frm.SelectKoumoku, rowindex) Then
                    gridMeisai.CurrentCell = gridMeisai.Rows.Item(rowindex).Cells(Me.gridMeisai.Columns.Item("clmTanka").Index)
                End If
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Uses the mouse position rather than e, hit-testing the point under the cursor. Rows without
    ''' a kind are ignored. Column positions 2 and 5 open the product and unit pickers, so
    ''' reordering the designer columns changes which picker opens.
    ''' </summary>
    Private Sub gridMeisai_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellDoubleClick
        Dim pos As Point = Me.gridMeisai.PointToClient(Cursor.Position)
        Dim hti As DataGridView.HitTestInfo = Me.gridMeisai.HitTest(pos.X, pos.Y)
        If hti.RowIndex > -1 Then
            If String.IsNullOrEmpty(Convert.ToString(gridMeisai(Me.gridMeisai.Columns.Item("clmMeiKbn").Index, hti.RowIndex).Value)) = True Then
                Exit Sub
            Else
                '商品マスター検索
                If hti.ColumnIndex = 2 Then
                    FindSyoCode(hti.RowIndex, hti.ColumnIndex)
                ElseIf hti.ColumnIndex = 5 Then
                    FindUnitCode(hti.RowIndex, hti.ColumnIndex)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' A kind of 0 typed in 明細区分 clears the line and puts 1 back in the editor; for the
    ''' product-code column the committed code is remembered before the new value is written.
    ''' </summary>
    Private Sub gridMeisai_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridMeisai.CellValidating
        Dim dgv As DataGridView = CType(sender, DataGridView)


        Try
            If dgv.Columns(e.ColumnIndex).Name = "clmMeiKbn" Then
                ' An empty kind counts as 1; a value that does not convert throws and is swallowed
                ' by the Catch, so validation passes.
                Dim kubun As Integer = Convert.ToInt32(Common.CommonUtil.Nz(e.FormattedValue, 1))
                ' Cancelling validation keeps the editor open on the cleared line with 1 selected,
                ' so the user sees the row emptied but still has a kind.
                If kubun = 0 Then
                    'ここでRowを削除する
                    LineClear(e.RowIndex)
                    CType(dgv.EditingControl, TextBox).SelectAll()
                    CType(dgv.EditingControl, TextBox).Text = "1"
                    e.Cancel = True
                    Return
                ElseIf kubun > 1 Then
                    Return
                End If
            End If

        Catch

        End Try
        ' Stores the code as it stood before the edit; CellEndEdit compares the new value against
        ' it.
        If dgv.Columns(e.ColumnIndex).Name = "clmCode" Then
            PreviousValue = Convert.ToString(dgv(dgv.Columns.Item("clmCode").Index, e.RowIndex).Value)
        End If

    End Sub

    ''' <summary>
    ''' Amount is price times quantity, e.g. 1,200 × 3 = 3,600. Empty cells count as 0.
    ''' </summary>
    ' Runs at CellEndEdit, once the edited value is committed (Mono raises CellValidated before it).
    Private Sub gridMeisai_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEndEdit
        ' Editing 単価 or 数量 recomputes 金額. The price is read as Decimal and the quantity as
        ' Integer, so a quantity of 2 and a price of 150.5 give 301.0.
        If e.ColumnIndex = gridMeisai.Columns.Item("clmTanka").Index OrElse e.ColumnIndex = gridMeisai.Columns.Item("clmSuryo").Index Then
            Dim tanka As Decimal = Convert.ToDecimal(Common.CommonUtil.Nz(gridMeisai.Item(gridMeisai.Columns.Item("clmTanka").Index, e.RowIndex).Value.ToString, "0"))
            Dim suryo As Integer = Convert.ToInt32(Common.CommonUtil.Nz(gridMeisai.Item(gridMeisai.Columns.Item("clmSuryo").Index, e.RowIndex).Value.ToString, "0"))
            'KINGAKU
            gridMeisai.Item(gridMeisai.Columns.Item("clmKingaku").Index, e.RowIndex).Value = tanka * suryo
        End If

        ' After the product code is edited, kinds 4, 6, 8 and 9 need no product; for other kinds
        ' an empty code opens the product picker.
        If e.ColumnIndex = gridMeisai.Columns.Item("clmCode").Index Then
            Select Case CInt(Common.CommonUtil.Nz(gridMeisai.Item(gridMeisai.Columns.Item("clmMeiKbn").Index, e.RowIndex).Value.ToString, "0"))
                Case 4, 6, 8, 9
                    Exit Sub
                Case Else

            End Select
            If Convert.ToString(gridMeisai(Me.gridMeisai.Columns.Item("clmCode").Index, e.RowIndex).Value) = "" Then
                FindSyoCode(e.RowIndex, e.ColumnIndex)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears the row's product fields, then fills code, name, price from 使用単価, unit and unit id
    ''' from the MST_SYOHIN row whose コード matches. It returns False for a row index below 0 or an
    ''' unknown code, leaving the fields cleared.
    ''' </summary>
    Private Function LoadSyohin(ByVal SyoCode As String, ByVal RowIndex As Integer) As Boolean
        If RowIndex > -1 Then
            SyohinClear(RowIndex)
            '商品マスター
            Using jDb As New JetDbAccess(dbPath)
                '商品コードから商品マスターの値を取得
                Dim dt As New DataTable
                ' Single quotes in the code are doubled for the SQL literal, so A'B is sent as
                ' A''B.
                Dim strSQL As String = "SELECT * FROM MST_SYOHIN WHERE コード='" & Replace(SyoCode, "'", "''") & "'"
                If jDb.QueryAndRead(strSQL) Then
                    ' The code cell is rewritten with the master's stored コード value.
                    gridMeisai.Item(gridMeisai.Columns.Item("clmCode").Index, RowIndex).Value = jDb.GetValue("コード")
                    gridMeisai.Item(gridMeisai.Columns.Item("clmSyoNm").Index, RowIndex).Value = jDb.GetValue("名称1")
                    gridMeisai.Item(gridMeisai.Columns.Item("clmTanka").Index, RowIndex).Value = jDb.GetDecimal("使用単価")
                    gridMeisai.Item(gridMeisai.Columns.Item("clmUnit").Index, RowIndex).Value = jDb.GetValue("単位")
                    gridMeisai.Item(gridMeisai.Columns.Item("clmUnitId").Index, RowIndex).Value = jDb.GetInt32("単位コード")

                Else
                    Return False
                End If
            End Using
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same pattern as LoadSyohin for the unit master: clears unit and unit id, then fills them
    ''' from the MST_UNIT row whose コード matches, returning False when the row index is negative or
    ''' no row is found.
    ''' </summary>
    Private Function LoadUnit(ByVal Code As String, ByVal RowIndex As Integer) As Boolean
        If RowIndex > -1 Then
            UnitClear(RowIndex)
            '単位マスター
            Using jDb As New JetDbAccess(dbPath)
                '単位から単位マスターの値を取得
                Dim dt As New DataTable
                Dim strSQL As String = "SELECT * FROM MST_UNIT WHERE コード='" & Replace(Code, "'", "''") & "'"
                If jDb.QueryAndRead(strSQL) Then
                    gridMeisai.Item(gridMeisai.Columns.Item("clmUnit").Index, RowIndex).Value = jDb.GetValue("名称")
                    gridMeisai.Item(gridMeisai.Columns.Item("clmUnitId").Index, RowIndex).Value = jDb.GetInt32("単位コード")
                Else
                    Return False
                End If
            End Using
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Gathers every grid line that has a product code and a ticked barcode column, adds master
    ''' prices, model and JAN text, and passes them to the barcode print form. Any exception is
    ''' swallowed, and the temporary table is disposed afterwards.
    ''' </summary>
    Private Sub BcPrint()
        Dim ChecDt As DataTable
        Dim code As String
        Dim name As String
        Dim baika As Decimal = Nothing
        Dim tanka As Decimal = Nothing
        Dim suryo As Integer
        Dim ChecDt2 As DataTable = New DataTable
        Dim kata As String = String.Empty
        Dim jan As String = String.Empty

        Try
            ChecDt2.Columns.Add("商品コード", GetType(String))
            ChecDt2.Columns.Add("商品名", GetType(String))
            ChecDt2.Columns.Add("標準単価", GetType(Decimal))
            ChecDt2.Columns.Add("売価", GetType(Decimal))
            ChecDt2.Columns.Add("型番", GetType(String))
            ChecDt2.Columns.Add("JAN", GetType(String))
            ChecDt2.Columns.Add("枚数", GetType(Integer))

            ' Uses the table the grid is bound to, so rows line up with the work table's numbered
            ' lines.
            ChecDt = CType(gridMeisai.DataSource, DataTable)

            '印字したい行を捜します
            Dim Rec As DataRow() = ChecDt.Select("商品コード<>''")

            ' With no product lines at all, an information box is shown instead of the print form.
            If Rec.Length > 0 Then
                Dim r As Integer
                For i As Integer = 0 To Rec.Length - 1
                    r = CInt(Rec(i)(0)) - 1

                    ' Only lines whose barcode column is checked are printed.
                    If CBool(gridMeisai.Item(gridMeisai.Columns.Item("clmBcPrt").Index, r).Value) = True Then
                        code = CStr(gridMeisai.Item(gridMeisai.Columns.Item("clmCode").Index, r).Value)
                        name = CStr(gridMeisai.Item(gridMeisai.Columns.Item("clmSyoNm").Index, r).Value)
                        suryo = CInt(gridMeisai.Item(gridMeisai.Columns.Item("clmSuryo").Index, r).Value)
                        ' Reads the standard price, 売価1, 名称2 and 名称3 for the code; an unknown code
                        ' gets zero prices and empty texts.
                        Dim sql As String = "SELECT * FROM MST_SYOHIN WHERE コード='" & Replace(code, "'", "''") & "'"

                        Using jDb As New JetDbAccess(dbPath)
                            If jDb.QueryAndRead(sql) Then
                                tanka = jDb.GetDecimal("標準単価")
                                baika = jDb.GetDecimal("売価1")
                                kata = jDb.GetValue("名称2")
                                jan = jDb.GetValue("名称3")
                            Else
                                tanka = Nothing
                                baika = Nothing
                                kata = String.Empty
                                jan = String.Empty
                            End If
                        End Using

                        ' Value order must match the columns added above, ending with the quantity
                        ' as the label count.
                        ChecDt2.Rows.Add(New Object() {code, name, tanka, baika, kata, jan, suryo})

                    End If
                Next i

                Dim frm As New frmbarcodeprt
                frm.prtdata = ChecDt2

                frm.ShowDialog()
                frm.Dispose()
            Else
                MsgBox("バーコード印刷できるデータがありません", MsgBoxStyle.Information)
            End If

        Catch ex As Exception

        Finally
            ChecDt2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Empties a line's kind, code, name, price, remark, unit, unit id and amount; 行 and 数量 keep
    ''' their values.
    ''' </summary>
    Private Sub LineClear(ByVal rowindex As Integer)
        gridMeisai.Item(gridMeisai.Columns.Item("clmMeiKbn").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmCode").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmSyoNm").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmTanka").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmMeiBikou").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmUnit").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmUnitId").Index, rowindex).Value = DBNull.Value

        gridMeisai.Item(gridMeisai.Columns.Item("clmKingaku").Index, rowindex).Value = DBNull.Value
    End Sub
    ''' <summary>
    ''' Clears what LoadSyohin fills except the code itself.
    ''' </summary>
    Private Sub SyohinClear(ByVal rowindex As Integer)
        gridMeisai.Item(gridMeisai.Columns.Item("clmSyoNm").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmTanka").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmUnit").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmUnitId").Index, rowindex).Value = DBNull.Value
    End Sub
    Private Sub UnitClear(ByVal rowindex As Integer)
        gridMeisai.Item(gridMeisai.Columns.Item("clmUnit").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns.Item("clmUnitId").Index, rowindex).Value = DBNull.Value
    End Sub

    ''' <summary>
    ''' Position of the cell last entered, read by the editing-control key handlers, which get no
    ''' cell position of their own.
    ''' </summary>
    Private colNo As Integer
    Private rowNo As Integer
    ''' <summary>
    ''' Records the current cell and turns the IME off for code and numeric columns and on, in
    ''' hiragana, for the rest.
    ''' </summary>
    Private Sub gridMeisai_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEnter
        colNo = e.ColumnIndex
        rowNo = e.RowIndex
        Select Case colNo
            Case gridMeisai.Columns.Item("clmMeiKbn").Index, gridMeisai.Columns.Item("clmCode").Index, _
               gridMeisai.Columns.Item("clmTanka").Index, gridMeisai.Columns.Item("clmSuryo").Index, _
               gridMeisai.Columns.Item("clmUnit").Index, gridMeisai.Columns.Item("clmUnitId").Index, _
               gridMeisai.Columns.Item("clmKingaku").Index
                gridMeisai.ImeMode = ImeMode.Disable
            Case Else
                gridMeisai.ImeMode = ImeMode.Hiragana
        End Select
    End Sub

    ''' <summary>
    ''' Editing control currently shown by the grid; set in EditingControlShowing and used in
    ''' CellEndEdit to detach the handlers.
    ''' </summary>
    Private TextEditCtrl As DataGridViewTextBoxEditingControl
    ''' <summary>
    ''' Attaches the digit filter and the Enter and Up handling to each text editor the grid shows;
    ''' CellEndEdit removes them again.
    ''' </summary>
    Private Sub gridMeisai_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridMeisai.EditingControlShowing
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            TextEditCtrl = CType(e.Control, DataGridViewTextBoxEditingControl)
            AddHandler TextEditCtrl.KeyPress, AddressOf Me.TextEditCtrl_KeyPress
            AddHandler TextEditCtrl.PreviewKeyDown, AddressOf Me.dataGridViewTextBox_PreviewKeyDown

        End If
    End Sub

    ''' <summary>
    ''' In 明細区分, Enter on an empty cell sets kind 1, and Up on the first row jumps to the second
    ''' remarks box. In 単価, Enter on an empty cell sets 0.
    ''' </summary>
    Private Sub dataGridViewTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        If gridMeisai.Columns(colNo).Name = "clmMeiKbn" Then
            Select Case e.KeyCode
                Case Keys.Enter
                    If String.IsNullOrEmpty(gridMeisai.Item(colNo, rowNo).Value.ToString) Then
                        gridMeisai.Item(colNo, rowNo).Value = 1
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

                    If String.IsNullOrEmpty(gridMeisai.Item(colNo, rowNo).Value.ToString) Then
                        gridMeisai.Item(colNo, rowNo).Value = 0
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' In the kind and price columns only digits and Backspace get through, and Space and every
    ''' other key are swallowed. In the product-code column Space opens the product picker instead
    ''' of typing a space.
    ''' </summary>
    Private Sub TextEditCtrl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Select Case colNo
            Case gridMeisai.Columns.Item("clmMeiKbn").Index, gridMeisai.Columns.Item("clmTanka").Index
                Select Case e.KeyChar
                    Case ChrW(Keys.Back)
                    Case "0"c To "9"c
                    Case ChrW(Keys.Space)
                        If colNo = gridMeisai.Columns.Item("clmCode").Index Then
                            FindSyoCode(gridMeisai.CurrentRow.Index, gridMeisai.CurrentCell.ColumnIndex)
                        End If
                        e.Handled = True
                    Case Else
                        e.Handled = True
                End Select
            ' Other keys in the product-code column type normally, so codes may contain letters.
            Case gridMeisai.Columns.Item("clmCode").Index
                If e.KeyChar = ChrW(Keys.Space) Then
                    FindSyoCode(gridMeisai.CurrentRow.Index, gridMeisai.CurrentCell.ColumnIndex)
                    e.Handled = True
                End If
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Steps to the next slip in the history buffer and loads it in Edit mode; at the end of the
    ''' buffer only a status message is shown and the screen is left as it is.
    ''' </summary>
    Private Sub NextDen()
        Dim info As DEN_INFO
        Dim dnum As Integer = Convert.ToInt32(Common.CommonUtil.Nz(txtDenNum.Text, 0))
        ' Any nonzero current number means step from gDenPtr; an empty number gives 0, which
        ' SearchCodeDjn treats as jump to the first slip.
        info = SearchCodeDjn(dnum, 0)
        If info.denNo > 0 Then
            Initialize()
            If ReadAppDjn(info) Then
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtDenNum.Enabled = False
            End If
        Else
            LorroVia.MenuUtils.StatusToolStrip("次伝票は存在しません", False, Me.ParentForm, False)
        End If

    End Sub

    ''' <summary>
    ''' Steps to the previous slip in the history buffer; at the first row only a status message is
    ''' shown.
    ''' </summary>
    Private Sub PreviousDen()
        Dim info As DEN_INFO
        Dim dnum As Integer = Convert.ToInt32(Common.CommonUtil.Nz(txtDenNum.Text, 0))
        info = SearchCodeDjn(dnum, 1)
        If info.denNo > 0 Then
            Initialize()
            If ReadAppDjn(info) Then
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtDenNum.Enabled = False
            End If
        Else
            LorroVia.MenuUtils.StatusToolStrip("前伝票は存在しません", False, Me.ParentForm, False)
        End If

    End Sub

    ''' <summary>
    ''' Jumps to the last slip in the buffer. With an empty buffer SearchCodeDjn returns number 0,
    ''' ReadAppDjn returns False and the screen stays a fresh new slip.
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
    ''' Jumps to the first slip in the buffer, or leaves a fresh new slip when the buffer is empty.
    ''' </summary>
    Private Sub FirstDen()
        Initialize()
        If ReadAppDjn(SearchCodeDjn(0, 0)) Then
            NewEditChanged(True)
            gridMeisai.Enabled = True
            txtDenNum.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Moves gDenPtr and returns the slip it then points at. A code of 0 jumps (index 0 to the
    ''' first row, otherwise the last); a nonzero code steps (index 0 forward, otherwise back). At
    ''' either end, or with an empty buffer, it returns number 0. With five rows and the pointer at
    ''' 4, a step forward returns 0, and a step back moves to 3.
    ''' </summary>
    Private Function SearchCodeDjn(ByVal code As Integer, ByVal index As Integer) As DEN_INFO
        SearchCodeDjn = New DEN_INFO

        Dim col As Integer = 0
        Dim bolEOF As Boolean = False

        ' Returning early also keeps the -1 pointer left by an empty GetDenRireki from being used
        ' as a row index.
        If gDenNoBuf.Rows.Count = 0 Then Exit Function

        If code = 0 Then
            If index = 0 Then
                gDenPtr = 0
            Else
                gDenPtr = gDenNoBuf.Rows.Count - 1
            End If
        Else
            If index = 0 Then
                If gDenPtr < gDenNoBuf.Rows.Count - 1 Then
                    gDenPtr += 1
                Else
                    bolEOF = True
                End If
            Else
                If gDenPtr > 0 Then
                    gDenPtr -= 1
                Else
                    bolEOF = True
                End If
            End If
        End If
        ' The pointer is left in place at the boundary, so the next step in the other direction
        ' still works.
        If bolEOF Then
            SearchCodeDjn.denNo = 0
            SearchCodeDjn.denDate = Now
            SearchCodeDjn.tCode = ""
            Return SearchCodeDjn
        End If

        SearchCodeDjn.denNo = CInt(gDenNoBuf.Rows(gDenPtr)("伝票番号").ToString)
        SearchCodeDjn.denDate = CDate(gDenNoBuf.Rows(gDenPtr)("伝票日付").ToString)
        SearchCodeDjn.tCode = gDenNoBuf.Rows(gDenPtr)("得意先コード").ToString

    End Function

    ''' <summary>
    ''' Shows negative prices in red: a value of -150 turns red. Values that do not convert to an
    ''' Integer are skipped by the empty Catch.
    ''' </summary>
    Private Sub gridMeisai_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridMeisai.CellFormatting
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Try
            If dgv.Columns(e.ColumnIndex).Name = "clmTanka" AndAlso Not TypeOf ((e.Value)) Is DBNull Then

                Dim num As Integer = CInt(e.Value)
                If num < 0 Then
                    e.CellStyle.ForeColor = Color.Red
                End If
            End If
        Catch

        End Try


    End Sub

    ''' <summary>
    ''' Handling this event keeps the grid from showing its default error dialog for bad cell
    ''' values.
    ''' </summary>
    Private Sub gridMeisai_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles gridMeisai.DataError
        If e.Exception IsNot Nothing Then
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the second remarks box makes the detail grid available before focus moves on.
    ''' </summary>
    Private Sub txtBikou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBikou2.KeyDown
        If e.KeyCode = Keys.Enter Then
            gridMeisai.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Swallows the carriage return so Enter does not insert a line break in the box.
    ''' </summary>
    Private Sub txtBikou_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBikou2.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the date box empty fills it with today's date as yyyy/MM/dd.
    ''' </summary>
    Private Sub mtxtOrderDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mtxtDenDate.Validating
        If String.IsNullOrEmpty(mtxtDenDate.Text) Then
            mtxtDenDate.Text = Now.ToString("yyyy/MM/dd")
        End If
    End Sub

    ''' <summary>
    ''' Space opens the staff picker instead of typing a space; a pick is zero-padded to the
    ''' configured width and its name looked up.
    ''' </summary>
    Private Sub txtTantoCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTantoCode.KeyDown
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
            Dim code As String = FindTantoCode()
            If Not String.IsNullOrEmpty(code) Then
                txtTantoCode.Text = code.PadLeft(Common.SettingsMain.Setting().Digit.Tanto, "0"c)
                lblTantoName.Text = Common.CommonUtil.GetTanto(code)
            End If

        End If
    End Sub

    Private Sub txtTanto_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTantoCode.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim code As String = FindTantoCode()
            If Not String.IsNullOrEmpty(code) Then
                txtTantoCode.Text = code.PadLeft(Common.SettingsMain.Setting().Digit.Tanto, "0"c)
                lblTantoName.Text = Common.CommonUtil.GetTanto(code)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Set by any text change and cleared after validation, so the staff name is looked up only
    ''' once per change.
    ''' </summary>
    Private changedTanto As Boolean
    Private Sub txtTanto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTantoCode.TextChanged
        changedTanto = True
    End Sub

    ''' <summary>
    ''' Updates the staff name on leaving the box, only when the text changed since the last lookup.
    ''' </summary>
    Private Sub txtTanto_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTantoCode.Validating
        If changedTanto Then
            lblTantoName.Text = Common.CommonUtil.GetTanto(txtTantoCode.Text)
            changedTanto = False
        End If
    End Sub
    ''' <summary>
    ''' Ignored in Edit mode, where the customer code is read-only; otherwise Space opens the
    ''' customer picker and fills the padded code and name.
    ''' </summary>
    Private Sub TxtTokuiCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTokuiCode.KeyDown
        If TxtTokuiCode.ReadOnly Then Return
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
            Dim code As String = FindTokuiCode()
            If Not String.IsNullOrEmpty(code) Then
                TxtTokuiCode.Text = code.PadLeft(Common.SettingsMain.Setting().Digit.Tokui, "0"c)
                LblTokuiName.Text = Common.CommonUtil.GetTokui(code)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same as the Space picker, but for a left double-click, and also ignored while the box is
    ''' read-only.
    ''' </summary>
    Private Sub TxtTokuiCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtTokuiCode.MouseDoubleClick
        If TxtTokuiCode.ReadOnly Then Return
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim code As String = FindTokuiCode()
            If Not String.IsNullOrEmpty(code) Then
                TxtTokuiCode.Text = code.PadLeft(Common.SettingsMain.Setting().Digit.Tokui, "0"c)
                LblTokuiName.Text = Common.CommonUtil.GetTokui(code)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Space opens the warehouse picker; a pick is zero-padded to the configured width and its name
    ''' shown.
    ''' </summary>
    Private Sub txtSoukoCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoukoCode.KeyDown
        If e.KeyCode = Keys.Space Then
            Dim sTex As TextBox = CType(sender, TextBox)
            e.SuppressKeyPress = True
            Dim Code As String = FindSoukoCode()
            If Not String.IsNullOrEmpty(Code) Then
                sTex.Text = Code.PadLeft(Common.SettingsMain.Setting().Digit.Souko, "0"c)
                lblSoukoName.Text = Common.CommonUtil.GetSouko(Code)
            End If

        End If
    End Sub

    Private Sub txtSoukoCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSoukoCode.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim sTex As TextBox = CType(sender, TextBox)
            Dim Code As String = FindSoukoCode()
            If Not String.IsNullOrEmpty(Code) Then
                txtSoukoCode.Text = Code.PadLeft(Common.SettingsMain.Setting().Digit.Souko, "0"c)
                lblSoukoName.Text = Common.CommonUtil.GetSouko(Code)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Set by any warehouse text change so that Validating looks the name up once per change.
    ''' </summary>
    Private changedSouko As Boolean
    Private Sub txtSouko_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoukoCode.TextChanged

        changedSouko = True
    End Sub

    Private Sub txtSouko_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoukoCode.Validating
        If changedSouko Then
            Dim sender1 As TextBox = CType(sender, TextBox)
            If sender1 Is txtSoukoCode Then
                Me.lblSoukoName.Text = Common.CommonUtil.GetSouko(sender1.Text)
            Else

                Me.lblSoukoName.Text = Common.CommonUtil.GetSouko(sender1.Text)
            End If
            changedSouko = False
        End If

    End Sub

    Private Sub txtDenNum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDenNum.Validating
    End Sub

    ''' <summary>
    ''' Enables or disables every non-label control except the slip-number box, sets the shared
    ''' IsHandySendingAndReceiving flag to the opposite of flg, and stops or starts the wait
    ''' display; ControlEnabled(False) disables input, sets the flag True and starts the wait
    ''' display.
    ''' </summary>
    Private Sub ControlEnabled(ByVal flg As Boolean)
        Dim myControls() As Control = Common.CommonUtil.GetAllControls(Me)

        For Each ctrl As Control In myControls
            If ctrl Is txtDenNum Then
                Continue For
            End If
            If Not TypeOf ctrl Is Label Then
                ctrl.Enabled = flg
            End If
        Next
        Common.CommonValue.IsHandySendingAndReceiving = Not flg
        If flg Then

            Me.wd.Stop()
        Else

            Me.wd.Start()
        End If
    End Sub

    ''' <summary>
    ''' Reads the slip kind from the first two characters of the selected item, so every item text
    ''' must start with two digits: an item starting 52 gives 52. It returns 0 when nothing is
    ''' selected.
    ''' </summary>
    Private Function GetDenKubun() As Integer
        GetDenKubun = 0
        If CmbDenKubun.SelectedIndex <> -1 Then
            GetDenKubun = CType(CmbDenKubun.SelectedItem.ToString.Substring(0, 2), Integer)
        End If
    End Function

    ''' <summary>
    ''' Reverse of GetDenKubun for the three known kinds: 51, 52 and 59 select items 0, 1 and 2. Any
    ''' other value clears the selection, which then fails InputCheck.
    ''' </summary>
    Private Sub SetDenKubun(ByVal kubun As Integer)
        Select Case kubun
            Case 51
                CmbDenKubun.SelectedIndex = 0
            Case 52
                CmbDenKubun.SelectedIndex = 1
            Case 59
                CmbDenKubun.SelectedIndex = 2
            Case Else
                CmbDenKubun.SelectedIndex = -1
        End Select
    End Sub

    ''' <summary>
    ''' Opens the product registration form modally and disposes it when it closes.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim frm As New FrmAddShohin
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Reloads the history buffer for p_TokuiCode behind the wait display and points gDenPtr at the
    ''' last row. An empty result leaves the pointer at -1, which SearchCodeDjn never uses as an
    ''' index.
    ''' </summary>
    Private Sub GetDenRireki()
        Using pOdds As New HbOdds
            pOdds.Connect(False)
            wd.WaitString = "売上伝票履歴を取得しています"
            wd.Start()
            ' Clearing removes rows but keeps the columns the constructor added, which
            ' GetHbUriageDennoALL fills.
            gDenNoBuf.Clear()
            pOdds.GetHbUriageDennoALL(p_TokuiCode, gDenNoBuf)
            wd.Stop()
            ' Starting at the last row means next reports the end straight away while previous
            ' steps back through older entries.
            gDenPtr = gDenNoBuf.Rows.Count - 1
            gDenReload = False

        End Using
    End Sub
End Class
