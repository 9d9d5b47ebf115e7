' Runs a Windows Forms entry screen for slips, with header fields above and a grid of detail lines
' below, in either a new-slip (Add) or loaded-slip (Edit) mode. Initialize and GridSourceClear
' rebuild a blank work table and bind it to the shared DataTable dt. ReadApp copies a stored
' ConsignShiire slip into dt's existing rows, while grid events check each line, fill product and
' unit data and compute amounts. PutApp collects the header controls and dt into a ConsignShiire
' and calls Add or Edit. The transfer functions package stored slips into a DataSet, hand it to
' HbOdds and then set each slip's transfer flag.
Imports System.Data.OleDb
Imports System.Data.SqlTypes
Imports System.Globalization
Imports Common
Imports LorroVia.ModKyotu

Public Class frmInputShiire

#Region " 変数定義 "
    ''' <summary>
    ''' Connection string read once from the settings; every JetDbAccess opened in this form uses
    ''' it.
    ''' </summary>
    Private dbPath As String = Common.SettingsMain.Setting.strConnectLink

    ''' <summary>
    ''' Set to True by Initialize and to False when any grid cell edit begins.
    ''' </summary>
    Private MessageDeleted As Boolean = True
    ''' <summary>
    ''' Wait display tied to this form; ControlEnabled starts it while controls are disabled for a
    ''' transfer and stops it when they are re-enabled.
    ''' </summary>
    Private wd As New WaitDisplay(Me)
    ''' <summary>
    ''' Supplier code given to the constructor; Initialize writes it back into TxtShiireCode, so
    ''' every slip cleared on this form keeps the caller's supplier.
    ''' </summary>
    Private p_ShiireCode As String = ""
    ''' <summary>
    ''' Dirty flag. It is set when a grid cell edit begins and cleared by Initialize; FormClosing
    ''' offers to save only while it is True, and HtDataAllTransfer skips re-initialising while it
    ''' is True.
    ''' </summary>
    Private _Inputed As Boolean
    Private m_AddOrEdit As App

    Private FuncButtons() As Button
    Private ErrProvider As New ErrorProvider
    ''' <summary>
    ''' Add is a new slip numbered from the slip counter; Edit is a slip read from storage. The
    ''' AddOrEdit property keeps the status label in step with this value.
    ''' </summary>
    Private Enum App
        Add
        Edit
    End Enum
    ''' <summary>
    ''' Code-cell value captured in CellValidating, before the edit is committed; CellEndEdit
    ''' compares the committed value with it to decide whether the product must be looked up again.
    ''' </summary>
    Private PreviousValue As String
    ''' <summary>
    ''' Rows of the work table bound to the grid, one per detail line. LoadMdb replaces the table,
    ''' and PutApp, ReadApp and HtDataTransfer all read or write detail lines through it rather than
    ''' through the grid cells.
    ''' </summary>
    Private dt As New DataTable
#End Region

    ''' <summary>
    ''' One shared form instance; GetInstance reuses it until it is disposed.
    ''' </summary>
    Private Shared instance As frmInputShiire = Nothing
    ''' <summary>
    ''' Builds a new form only when none exists or the old one is disposed. When an open form is
    ''' returned, sCode and denNo are ignored and the form keeps whatever slip it is showing.
    ''' </summary>
    Public Shared Function GetInstance(ByVal sCode As String, ByVal denNo As Integer) As frmInputShiire
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputShiire(sCode, denNo)
        End If
        Return instance
    End Function
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Clearing the shared reference here makes the next GetInstance call construct a fresh
        ' form instead of returning a disposed one.
        instance = Nothing
    End Sub

#Region "プロパティ定義"
    ''' <summary>
    ''' Wraps _Inputed; the setter adds no side effects.
    ''' </summary>
    Private Property Inputed() As Boolean
        Get
            Return Me._Inputed
        End Get
        Set(ByVal value As Boolean)
            Me._Inputed = value

        End Set
    End Property
    ''' <summary>
    ''' Mode switches should go through this property (via NewEditChanged) because the setter also
    ''' repaints lblStatus, with a warm colour for Edit and a green one for Add.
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
            Else
                lblStatus.Text = "新 規"
                lblStatus.BackColor = Color.FromArgb(&HC0, &HFF, &HC0)
            End If
        End Set
    End Property
#End Region

#Region "メソッド"
    Private gridbackColor As Color
    ''' <summary>
    ''' Column and row of the cell most recently entered, set by CellEnter. The editing-control key
    ''' handlers read these rather than CurrentCell.
    ''' </summary>
    Private colNo As Integer
    Private rowNo As Integer
    ''' <summary>
    ''' Editing text box of the current cell edit. Handlers are attached in EditingControlShowing
    ''' and removed in CellEndEdit, so each edit session carries one subscription.
    ''' </summary>
    Private TextEditCtrl As DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' Order matters here: the columns must be bound before Initialize loads the work table, and
    ''' Initialize must run before a slip number is read, because ReadApp writes into rows that
    ''' Initialize creates.
    ''' </summary>
    Public Sub New(ByVal sCode As String, ByVal denNo As Integer)
        InitializeComponent()
        Me.gridMeisai.RowTemplate.HeaderCell = New myDataGridViewRowHeaderCell
        Me.FuncButtons = New Button() {Me.ButtonF1, Me.ButtonF2, Me.ButtonF3, Me.ButtonF4, Me.ButtonF5, Me.ButtonF6, Me.ButtonF7, Me.ButtonF8, Me.ButtonF9, Me.ButtonF10, Me.ButtonF11, Me.ButtonF12}

        ' Every function button is routed to FuncButton_Click, which dispatches on the button's
        ' Tag; Form_KeyDown sends F1 to F12 through the same handler.
        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next
        '列設定
        gridMeisai.AutoGenerateColumns = False
        ' With automatic columns turned off, each designer column is mapped by name to a
        ' work-table field. PutApp and ReadApp use the same field names through dt, so renaming a
        ' field means changing all three places.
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

        ' Initialize runs while p_ShiireCode is still empty, so it blanks the supplier label; the
        ' following lines then set the code and look up its name.
        Me.Initialize()
        Me.p_ShiireCode = sCode
        Me.LblShiireName.Text = Common.CommonUtil.GetShiire(Me.p_ShiireCode)
        ' The code box is filled only when the lookup returns a name, so an unknown supplier code
        ' leaves the field empty.
        If Me.LblShiireName.Text <> "" Then Me.TxtShiireCode.Text = Me.p_ShiireCode
        ' A positive number opens that slip in Edit mode with the number field locked. If the slip
        ' cannot be read, the new-slip state from Initialize stays and the date text is selected.
        If denNo > 0 Then
            If Me.ReadApp(denNo) Then
                ' Slip numbers are shown zero-padded to CommonValue.SlipDigit; with 6 digits, slip
                ' 123 becomes "000123".
                Me.txtDenNum.Text = denNo.ToString.PadLeft(CommonValue.SlipDigit, "0"c)
                Me.NewEditChanged(True)
                Me.gridMeisai.Enabled = True
                Me.txtDenNum.Enabled = False
            Else
                Me.mtxtDenDate.SelectAll()
            End If
        End If
        wd.ShowMessageAndWaitObject = False
    End Sub
    ''' <summary>
    ''' Reads a query into dt and binds the grid only when rows came back. dt is reassigned even
    ''' when the result is empty, and it is dt that the save and transfer code reads. The function
    ''' returns True whenever no exception escapes.
    ''' </summary>
    Public Function LoadMdb(ByVal strSQL As String) As Boolean
        Using MdbDba As New JetDbAccess(Me.dbPath)
            dt = MdbDba.GetDataTable(strSQL, "")
            If dt.Rows.Count > 0 Then
                Me.gridMeisai.DataSource = dt
            End If
            Return True
        End Using
    End Function
    '伝票検索
    Private Sub FindDen()
        ' Builds the list for the slip picker. The number is formatted with SlipDigit zeros so it
        ' matches the padded text box, and Switch turns transfer flag 0 into a blank, 1 into a
        ' transferred label and any other value into an unknown label.
        Dim sSQL As String = "SELECT Format([t_ShiireDen].[伝票番号],'" & "0".PadLeft(CommonValue.SlipDigit, "0"c) & "') AS 伝票番号, [t_ShiireDen].[伝票区分] AS 伝票種," & _
                         "Format([t_ShiireDen].[伝票日付],'yyyy/mm/dd') AS 伝票日付, MST_TANTO.名称 AS 担当者名, [t_ShiireDen].[仕入先名],[t_ShiireDen].[倉庫], " & _
                         "Switch([t_ShiireDen].[転送フラグ]=0,'',[t_ShiireDen].[転送フラグ]=1,'転送済',True,'不明') AS データ転送, t_ShiireDen.備考1, t_ShiireDen.備考2, t_ShiireDen.更新日, t_ShiireDen.作成日 " & _
                         "FROM (t_ShiireDen LEFT JOIN MST_TANTO ON t_ShiireDen.担当者コード = MST_TANTO.コード) LEFT JOIN MST_SOUKO ON t_ShiireDen.倉庫 = MST_SOUKO.コード ORDER BY t_ShiireDen.伝票番号;"

        Using frm As New frmSelectShiire(sSQL)
            Try
                frm.ShowDialog(Me)
                ' A cancelled or empty selection converts to 0 or less, which leaves the current
                ' slip untouched.
                Dim ordNo As Integer = Convert.ToInt32(CommonUtil.Nz(frm.SelectItem, 0))
                If ordNo > 0 Then
                    ' The grid is reset before ReadApp because ReadApp fills the existing
                    ' work-table rows by index; without the reset, lines from the previous slip
                    ' would stay below the new ones.
                    Me.GridSourceClear()
                    Me.txtDenNum.Text = ordNo.ToString.PadLeft(CommonValue.SlipDigit, "0"c)
                    If Me.ReadApp(ordNo) Then
                        '既存伝票
                        Me.NewEditChanged(True)
                        Me.gridMeisai.Enabled = True
                        Me.txtDenNum.Enabled = False
                        Me.mtxtDenDate.Select()
                    End If
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Me.ParentForm, ex.ToString)
            End Try
        End Using
    End Sub
#End Region

#Region "画面イベント"
    '閉じるボタン
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The prompt appears only after a grid edit has begun; changes made only to header text
        ' boxes do not set Inputed.
        If Me.Inputed Then

            '未保存データ確認
            Select Case MessageBoxEx.Show(Me.ParentForm, "変更を保存して終了しますか？", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case Windows.Forms.DialogResult.Yes
                    ' Yes saves only when InputCheck passes. CommitEdit pushes the value still in
                    ' the editing cell into dt before PutApp reads dt, and a failed check or save
                    ' cancels the close.
                    If Me.InputCheck Then
                        Me.gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)
                        If Not Me.PutApp(Convert.ToInt32(Me.txtDenNum.Text)) Then
                            e.Cancel = True
                        End If
                    Else
                        '修正項目に問題あり
                        e.Cancel = True

                    End If
                ' No closes without saving; Cancel keeps the form open.
                Case Windows.Forms.DialogResult.No
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If
    End Sub

    ''' <summary>
    ''' キー強調表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Releasing Shift puts back the bulk-transfer caption on F2, while KeyDown shows the
        ' single-slip caption as long as Shift is held. This matches FuncButton_Click, which
        ' transfers one slip only when Shift is down.
        Select Case e.KeyCode
            Case Keys.ShiftKey
                Me.ButtonF2.Text = "一括転送(&T)"
        End Select

    End Sub

    ''' <summary>
    ''' キー押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '備考1備考2共通処理
        If Me.ActiveControl.Name = "txtBikou" Then
            ' Any key pressed while a control named txtBikou is active re-enables the detail grid,
            ' so focus can move on into it.
            Me.gridMeisai.Enabled = True
        End If

        ' Enter behaves like Tab for the listed input control types, so data entry can run down
        ' the form with the Enter key alone.
        Select Case e.KeyCode
            Case Keys.Enter
                'Enter処理
                If (TypeOf Me.ActiveControl Is TextBoxEx) OrElse (TypeOf Me.ActiveControl Is MaskedTextBoxEx) OrElse (TypeOf Me.ActiveControl Is ComboBox) OrElse (TypeOf Me.ActiveControl Is RadioButton OrElse TypeOf Me.ActiveControl Is CheckBox) Then


                    ' Set to True when the key must stay inside a multiline text box instead of
                    ' moving focus.
                    Dim handled As Boolean = False
                    '複数行テキストボックスでは
                    If (TypeOf Me.ActiveControl Is TextBox) AndAlso DirectCast(Me.ActiveControl, TextBox).Multiline Then
                        'Ctrl+Enterか下矢印キーの時はテキストボックスの
                        'フォーカスを移動しない
                        'Ctrl+上矢印か上矢印キーの時も、先頭行いなければ
                        'フォーカスを移動しない
                        If (e.Modifiers And Keys.Control) = Keys.Control _
                            OrElse e.KeyCode = Keys.Down _
                            OrElse ((e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) _
                            AndAlso DirectCast(Me.ActiveControl, TextBox).GetLineFromCharIndex(DirectCast(Me.ActiveControl, TextBox).SelectionStart) > 0) Then
                            ' This branch runs only for Enter, so the Ctrl test is what decides
                            ' the outcome: Ctrl+Enter stays in a multiline box and plain Enter
                            ' moves on.
                            handled = True

                        End If
                    End If
                    If Not handled Then


                        'Ctrl+上矢印キー、上矢印キーならShift+Tabと同じ動作をする
                        'それ意外なら普通にTab
                        Dim [next] As Boolean
                        ' Shift+Enter moves focus backward; SelectNextControl then visits tab
                        ' stops only, enters nested containers and wraps at the ends.
                        If e.Modifiers = Keys.Shift OrElse e.KeyCode = Keys.Up Then
                            [next] = False
                        Else
                            [next] = True

                        End If
                        'フォーカスを移動する
                        Me.SelectNextControl(Me.ActiveControl, [next], True, True, True)
                    End If

                End If
            ' Closing here still goes through Form_FormClosing, so the unsaved-changes prompt
            ' applies to Escape as well.
            Case Keys.Escape
                Me.Close()
            ' Function keys reuse the button handler with the matching button as sender; the
            ' handler never reads e, so passing Nothing is enough.
            Case Keys.F1
                FuncButton_Click(Me.ButtonF1, Nothing)
            Case Keys.F2
                FuncButton_Click(Me.ButtonF2, Nothing)
            Case Keys.F3
                FuncButton_Click(Me.ButtonF3, Nothing)
            Case Keys.F4
                FuncButton_Click(Me.ButtonF4, Nothing)
            Case Keys.F5
                FuncButton_Click(Me.ButtonF5, Nothing)
            Case Keys.F6
                FuncButton_Click(Me.ButtonF6, Nothing)
            Case Keys.F7
                FuncButton_Click(Me.ButtonF7, Nothing)
            Case Keys.F8
                FuncButton_Click(Me.ButtonF8, Nothing)
            Case Keys.F9
                FuncButton_Click(Me.ButtonF9, Nothing)
            Case Keys.F10
                FuncButton_Click(Me.ButtonF10, Nothing)
            Case Keys.F11
                FuncButton_Click(Me.ButtonF11, Nothing)
            Case Keys.F12
                FuncButton_Click(Me.ButtonF12, Nothing)
            Case Keys.ShiftKey
                Me.ButtonF2.Text = "転 送(&T)"

        End Select
    End Sub

    ''' <summary>
    ''' ファンクションボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FuncButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The action comes from the button's Tag converted to an integer, so each button's Tag
        ' must hold 1 to 12; any other value matches no case and does nothing.
        Dim btn As Button = DirectCast(sender, Button)
        Select Case CInt(btn.Tag)
            Case 1
                Me.BcPrint()
                ' The F2 caption is reset after printing because the Shift key-up that would
                ' normally restore it can be lost while the print dialog has focus.
                Me.ButtonF2.Text = "一括転送(&T)"
            Case 2 '転送
                ' Shift is read at click time: held down, only the displayed slip is sent;
                ' otherwise every untransferred slip is sent.
                If My.Computer.Keyboard.ShiftKeyDown Then
                    'データ転送(単一伝票)
                    Me.HtDataTransfer()
                Else
                    '未転送データ一括転送
                    Me.HtDataAllTransfer()
                End If
                Me.ButtonF2.Text = "一括転送(&T)"

            Case 3
                ' F3 clears the form, switches to Edit and unlocks the number field so an existing
                ' slip number can be typed; txtDenNum_Validating then loads that slip.
                Initialize()
                Me.NewEditChanged(True)
                DenEdit()
                Return
            Case 4
                FindDen()
                Return
            Case 5
                FirstDen()
                Return
            Case 6
                PreviousDen()
                Return
            Case 7
                NextDen()
                Return
            Case 8
                LastDen()
                Return
            Case 9 '保存
                ' Saving needs a valid header. The editing cell is committed first so its value is
                ' in dt before PutApp reads the rows.
                If Me.InputCheck Then
                    gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)

                    Dim Qst As String
                    Dim Msg As String
                    ' The confirmation and progress texts depend on whether the slip will be
                    ' inserted or updated.
                    If Me.AddOrEdit = App.Add Then
                        Qst = "この伝票を登録しますか？"
                        Msg = "データを登録中です...."
                    Else
                        Qst = "この伝票を修正しますか？"
                        Msg = "データを更新中です...."
                    End If

                    'データ更新、登録
                    If MessageBoxEx.Show(Me.ParentForm, Qst, "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel _
                    Then
                        Return
                    End If
                    MenuUtils.StatusToolStrip(Msg, False, Me.ParentForm, False)
                    ' The result is not checked here because PutApp reports its own failures in
                    ' message boxes.
                    Me.PutApp(Convert.ToInt32(Me.txtDenNum.Text))
                    MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
                End If

            Case 10 '削除
                Me.DelData()
            Case 11 'クリア
                Me.Initialize()
            Case 12 '閉じる
                Me.Close()
                Exit Sub
        End Select

    End Sub
#End Region

#Region "入力イベント"
    ''' <summary>
    ''' データグリッド編集開始イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles gridMeisai.CellBeginEdit
        ' Starting any cell edit marks the form dirty, even if the value is later left unchanged.
        Me.Inputed = True
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        ' A line must get a detail kind first: editing any other column is cancelled while the
        ' kind cell is empty. Otherwise the cell being edited is tinted yellow until CellEndEdit
        ' restores the stripe colour.
        If e.ColumnIndex <> dgv.Columns("clmMeiKbn").Index AndAlso String.IsNullOrEmpty(Convert.ToString(dgv(dgv.Columns("clmMeiKbn").Index, e.RowIndex).Value)) Then
            e.Cancel = True
            Exit Sub
        Else
            Me.gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(&HFF, &HFF, &HC0)
        End If
        MessageDeleted = False
        Select Case e.ColumnIndex
            Case gridMeisai.Columns("clmMeiKbn").Index
                ' Shows help text for the column being edited; for the kind column it lists the
                ' codes the user may type.
                MenuUtils.StatusToolStrip("0:行削除　1:仕入 2:返品 3:単品値引 4:値引 5:諸雑費 6:送料 7:入庫 8:税額 9:摘要 17:仮入庫", False, Me.ParentForm, False)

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
    ''' データグリッド編集終了イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEndEdit
        Try
            ' Restores the stripe colour after editing: row index 0 gives (0+1) Mod 2 = 1, so it
            ' is white, while row index 1 gives 0 and gets the blue-green tint.
            If (e.RowIndex + 1) Mod 2 = 1 Then
                Me.gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
            Else
                Me.gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(&HD9, &HEF, &HF1)
            End If
        Catch
        End Try
        '商品名自動取得
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        ' When the code cell changes, the product data is refreshed. A cleared cell (Nothing)
        ' becomes an empty string; an empty or changed code is looked up again, and a miss clears
        ' the product fields.
        If dgv.Columns(e.ColumnIndex).Name = "clmCode" Then
            If Me.gridMeisai.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing Then
                '削除処理
                Me.gridMeisai.Item(e.ColumnIndex, e.RowIndex).Value = ""
            ElseIf String.IsNullOrEmpty(Convert.ToString(Me.gridMeisai(Me.gridMeisai.Columns("clmCode").Index, e.RowIndex).Value)) OrElse Me.PreviousValue <> Convert.ToString(dgv(dgv.Columns("clmCode").Index, e.RowIndex).Value) Then
                Dim ShiireCode As String = Me.gridMeisai.Item(e.ColumnIndex, e.RowIndex).Value.ToString()
                ' LoadSyohin already clears the product fields before it searches, so the extra
                ' clear on a miss only repeats that.
                If Me.LoadSyohin(ShiireCode, e.RowIndex) Then

                Else
                    Me.SyohinClear(e.RowIndex)
                End If
            End If

        End If
        ' Detaching here pairs with the AddHandler calls in EditingControlShowing; without it,
        ' each new edit would add one more subscription and the key handlers would run several
        ' times.
        If Me.TextEditCtrl IsNot Nothing Then
            RemoveHandler Me.TextEditCtrl.KeyPress, AddressOf TextEditCtrl_KeyPress
            RemoveHandler Me.TextEditCtrl.PreviewKeyDown, AddressOf Me.dataGridViewTextBox_PreviewKeyDown
        End If
    End Sub
    ''' <summary>
    ''' データグリッドクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellClick
        ' Clicking anywhere on a line with no kind moves the current cell to the kind column,
        ' which is the only column CellBeginEdit lets the user edit there.
        If e.RowIndex > -1 AndAlso String.IsNullOrEmpty(Convert.ToString(Me.gridMeisai(Me.gridMeisai.Columns("clmMeiKbn").Index, e.RowIndex).Value)) Then
            Try
                Me.gridMeisai.CurrentCell = Me.gridMeisai.Rows(e.RowIndex).Cells(gridMeisai.Columns("clmMeiKbn").Index)
            Catch ex As Exception
                Console.WriteLine(ex.ToString())
            End Try
        End If
    End Sub
    ''' <summary>
    ''' データグリッド行ヘッダーの描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridMeisai.CellPainting

        '行見出しか？
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            '背景の描画
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            ' Paints the row header with a 1-based line number (row index 0 shows "1") in a
            ' 12-point bold font, right-aligned inside the cell shrunk by 2 pixels. Handled stops
            ' the default header drawing from painting over it.
            Dim fnt As Font
            '行ヘッダーのセルに表示するべき境界線を取得
            Dim rect As Rectangle = e.CellBounds
            '行ヘッダーの描画に使用するフォントを決定
            fnt = New Font(e.CellStyle.Font.Name, 12, FontStyle.Bold)
            '取得した矩形を縮小する
            rect.Inflate(-2, -2)
            'DataGridViewの行番号を描画する
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), fnt, rect, e.CellStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)
            fnt.Dispose()
            'すべて描画が終了したことを知らせる
            e.Handled = True
        End If
    End Sub

#End Region

#Region "メイン処理部"
    ''' <summary>
    ''' 初期表示メソッド
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        ' Returns the form to a fresh new slip: errors and text boxes are cleared, the grid is
        ' rebuilt, the next slip number is fetched and the mode is set to Add.
        MessageDeleted = True

        Me.mtxtDenDate.Select()
        Me.mtxtDenDate.SelectAll()
        Me.txtDenNum.Enabled = False
        Me.Inputed = False

        ' The error marks on every control are cleared, but only TextBoxEx controls have their
        ' text emptied; the other controls are reset one by one below.
        Dim allControl As Control() = CommonUtil.GetAllControls(Me)

        For Each ctrl As Control In allControl
            ErrProvider.SetError(ctrl, "")
            If TypeOf ctrl Is TextBoxEx Then
                ctrl.Text = ""
            End If
        Next
        ' The grid is rebuilt before the header is reset, so dt already holds blank lines when the
        ' form becomes editable.
        GridSourceClear()
        Me.CmbDenKubun.SelectedIndex = 0
        Me.mtxtDenDate.Text = ""

        Me.lblSoukoName.Text = ""
        Me.lblTantoName.Text = ""

        Me.lblEditDate.Text = ""
        Me.lblAddDate.Text = ""

        ' Without a supplier from the constructor, the supplier name is blanked; the code box was
        ' already emptied by the TextBoxEx loop above.
        If Me.p_ShiireCode = "" Then
            Me.LblShiireName.Text = ""
        Else
            Me.TxtShiireCode.Text = Me.p_ShiireCode
        End If

        Me.rBtnHbUnSend.Checked = True
        ' The number is only shown here. The counter moves on only when PutApp saves a new slip,
        ' so clearing the form twice shows the same number both times.
        Me.txtDenNum.Text = Convert.ToString(CommonUtil.GetDenNo(CommonUtil.DenType.Shiire)).PadLeft(CommonValue.SlipDigit, "0"c)
        Me.NewEditChanged(False)
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub
    ''' <summary>
    ''' Empties the work table, then inserts one line for each row of p_dammy999, taking its No as
    ''' the line number. This gives the grid a fixed set of blank lines, which the query reloads
    ''' joined with the product master for extra columns, ordered by line.
    ''' </summary>
    Private Sub GridSourceClear()
        Using MdbDba As New JetDbAccess(dbPath)
            MdbDba.Execute("DELETE FROM w_ShiireDenMei")
            MdbDba.Execute("INSERT INTO w_ShiireDenMei ( 行 ) Select [No] FROM p_dammy999;")
        End Using

        Dim strSQL As String = "SELECT w_ShiireDenMei.*, MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, MST_SYOHIN.名称4 AS 在庫区分 "
        strSQL = strSQL & "FROM (w_ShiireDenMei LEFT JOIN MST_SYOHIN ON w_ShiireDenMei.商品コード = MST_SYOHIN.コード) "
        strSQL = strSQL & "ORDER BY w_ShiireDenMei.行;"
        Me.LoadMdb(strSQL)
    End Sub

    ''' <summary>
    ''' Deletion needs a loaded slip (Edit mode). The shown slip number is mapped to its
    ''' registration number, which is the key ConsignShiire.Delete takes; the form resets only when
    ''' Delete reports success.
    ''' </summary>
    Private Function DelData() As Boolean

        If AddOrEdit = App.Add Then
            MessageBoxEx.Show(Me.ParentForm, "削除する伝票を先に呼び出して下さい。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return Nothing
        End If

        ' An empty number box converts to 0, which GetAppNoFromSlipNo maps to a registration
        ' number; a result of 0 or less stops with an error message.
        Dim DelDenNo As Integer = Convert.ToInt32(CommonUtil.Nz(Me.txtDenNum.Text, 0))
        Dim DelAppNo As Integer = CommonUtil.GetAppNoFromSlipNo(DelDenNo, CommonUtil.DenType.Shiire)

        If DelDenNo < 0 Then Return False
        If DelAppNo <= 0 Then
            MessageBoxEx.Show(Me.ParentForm, "伝票の登録番号が見つかりませんでした。", "削除エラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End If
        ' The confirmation defaults to No (Button2), so pressing Enter does not delete.
        If Windows.Forms.DialogResult.Yes = MessageBoxEx.Show(Me.ParentForm, "伝票番号[" & Me.txtDenNum.Text & "]の伝票データを削除しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) Then
            Try
                Using AppClass As New ConsignShiire
                    If AppClass.Delete(DelAppNo) Then
                        Me.Initialize()
                    End If
                End Using
            Catch ex As Exception
                MessageBoxEx.Show(Me.ParentForm, ex.Message)
            End Try

        End If


    End Function
    ''' <summary>
    ''' Writes the form to storage through ConsignShiire: the header comes from the controls and the
    ''' detail lines from dt. It reports True after Add or Edit and then resets the form; an
    ''' exception is shown as text.
    ''' </summary>
    Private Function PutApp(ByVal DenNo As Integer) As Boolean

        Try

            If Me.InputCheck Then
                Using AppClass As New ConsignShiire

                    With AppClass
                        'ヘッダー部分
                        Dim myProvider As CultureInfo = CultureInfo.CurrentCulture
                        Dim format As String = "yyyyMMdd"
                        Dim instance As DateTime

                        .DenNo = DenNo

                        ' The date is read only if its text is exactly eight digits in
                        ' year-month-day order; otherwise DenDate is left unassigned on the
                        ' object.
                        If DateTime.TryParseExact(Me.mtxtDenDate.Text, format, myProvider, DateTimeStyles.None, instance) Then
                            '年月日フォーマット -> yyyyMMdd"
                            .DenDate = instance
                        End If
                        .DenCategory = Me.GetDenKubun
                        .ManagerCode = Me.txtTantoCode.Text
                        .ShiireCode = Me.TxtShiireCode.Text
                        .ShiireName = Me.LblShiireName.Text
                        .SoukoCode = Me.txtSoukoCode.Text
                        .Note1 = Trim(Me.txtBikou1.Text)
                        .Note2 = Trim(Me.txtBikou2.Text)
                        ' Every save sets the transfer flag to 0, so an edited slip counts as not
                        ' yet transferred and is picked up again by the bulk transfer.
                        .Transfer = 0I

                        '明細部分
                        Dim Nodata As Boolean = False
                        Dim i As Integer = 1I
                        For Each Row As DataRow In dt.Rows

                            If Not String.IsNullOrEmpty(Row.Item("明細区分").ToString) Then
                                ' A line with a kind but no unit price is skipped without any
                                ' warning.
                                If String.IsNullOrEmpty(Row.Item("単価").ToString) Then Continue For
                                Nodata = True

                                .LineNo.Add(i)
                                .DetailCategory.Add(CInt(Row.Item("明細区分")))
                                .ItemCode.Add(Convert.ToString(Row.Item("商品コード")))
                                .ItemName.Add(Convert.ToString(Row.Item("商品名")))
                                ' These casts expect numeric quantity, unit ID, price and amount;
                                ' a conversion exception goes to the outer Catch and is shown as
                                ' text.
                                .Quantity.Add(CInt(Row.Item("数量")))
                                .Unit.Add(Convert.ToString(Row.Item("単位")))
                                .UnitId.Add(CInt(Row.Item("単位ID")))
                                .Tanka.Add(CDec(Row.Item("単価")))
                                .Kingaku.Add(CDec(Row.Item("金額")))
                                .DetailNote.Add(Convert.ToString(Row.Item("備考")))
                                i += 1
                            End If

                        Next


                        ' Nodata is True only once at least one line has been collected, so a slip
                        ' with no saved lines is refused before anything is written.
                        If Not Nodata Then
                            MessageBoxEx.Show(Me.ParentForm, "登録できる明細行がありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Return False
                        End If
                        ' The counter is advanced to DenNo + 1 before the insert, so the next
                        ' Initialize shows the following number.
                        If Me.AddOrEdit = App.Add Then
                            CommonUtil.SetDenNo(CommonUtil.DenType.Shiire, DenNo + 1)
                            AppClass.Add()
                        Else
                            AppClass.Edit()
                        End If

                    End With
                    ' After a successful save the form returns to a blank new slip.
                    Me.Initialize()
                End Using
                MenuUtils.StatusToolStrip("伝票の追加を行いました。", False, Me.ParentForm, False)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try


    End Function

    ''' <summary>
    ''' Loads a slip into the header controls and into the rows of dt. It returns True only when
    ''' Read finds the slip, and numbers of 0 or less are ignored.
    ''' </summary>
    Private Function ReadApp(ByVal orderNo As Integer) As Boolean
        If orderNo > 0 Then
            Dim myApp As New ConsignShiire
            Try
                If myApp.Read(orderNo, "") Then

                    txtDenNum.Text = Convert.ToString(myApp.DenNo).PadLeft(CommonValue.SlipDigit, "0"c)
                    ' The date box gets DenDate's default string form.
                    Me.mtxtDenDate.Text = Convert.ToString(myApp.DenDate)

                    ' Codes are shown padded to the configured digit count for each master, the
                    ' same padding the picker handlers apply.
                    Me.txtTantoCode.Text = Convert.ToString(myApp.ManagerCode).PadLeft(SettingsMain.Setting.Digit.Tanto, "0"c)
                    '伝票区分
                    Me.SetDenKubun(Convert.ToInt32(myApp.DenCategory))


                    ' The person's name comes from the Manager record, read with the slip's code.
                    Using xMeis As New Manager
                        xMeis.Read(myApp.ManagerCode)
                        Me.lblTantoName.Text = xMeis.Name1
                    End Using

                    Me.txtSoukoCode.Text = Convert.ToString(myApp.SoukoCode).PadLeft(SettingsMain.Setting.Digit.Souko, "0"c)
                    Me.lblSoukoName.Text = CommonUtil.GetSouko(myApp.SoukoCode)


                    Me.TxtShiireCode.Text = Convert.ToString(myApp.ShiireCode).PadLeft(SettingsMain.Setting.Digit.Shiire, "0"c)
                    Me.LblShiireName.Text = Common.CommonUtil.GetShiire(myApp.ShiireCode)

                    Me.txtBikou1.Text = Convert.ToString(myApp.Note1)
                    Me.txtBikou2.Text = Convert.ToString(myApp.Note2)


                    ' The sent radio button reflects the stored transfer flag; Initialize checks
                    ' the unsent one.
                    Me.rBtnHbSend.Checked = Convert.ToBoolean(myApp.Transfer)

                    ' When the slip has no stored creation or update time, the current time is
                    ' shown instead.
                    Me.lblAddDate.Text = If(String.IsNullOrEmpty(Convert.ToString(myApp.AddDate)), Now.ToString("yyyy/MM/dd HH:mm:ss"), Format(myApp.AddDate, "yyyy/MM/dd HH:mm:ss"))
                    Me.lblEditDate.Text = If(String.IsNullOrEmpty(Convert.ToString(myApp.EditDate)), Now.ToString("yyyy/MM/dd HH:mm:ss"), Format(myApp.EditDate, "yyyy/MM/dd HH:mm:ss"))
                    ' The loop writes into dt row i without adding rows, so dt must already hold
                    ' at least SlipDetailNo.Count rows, as GridSourceClear provides. Rows past
                    ' that count keep whatever they held before.
                    For i As Integer = 0 To myApp.SlipDetailNo.Count - 1
                        With Me.dt.Rows(i)
                            .Item("行") = myApp.LineNo(i)
                            .Item("明細区分") = myApp.DetailCategory(i)
                            .Item("商品コード") = myApp.ItemCode(i)
                            .Item("商品名") = myApp.ItemName(i)
                            .Item("単位") = myApp.Unit(i)
                            .Item("単位ID") = myApp.UnitId(i)
                            .Item("数量") = myApp.Quantity(i)
                            .Item("単価") = myApp.Tanka(i)
                            .Item("金額") = myApp.Kingaku(i)
                            .Item("備考") = myApp.DetailNote(i)
                        End With

                    Next
                    ' The cell being edited shows what was read (Mono commits its old text when it is left).
                    Me.gridMeisai.RefreshEdit()
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Me.ParentForm, ex.Message)
            Finally
                myApp.Dispose()
            End Try
        End If
    End Function
    ''' <summary>
    ''' Checks the header before saving. Failed fields get ErrorProvider marks, and focus moves to
    ''' the failing control checked last.
    ''' </summary>
    Private Function InputCheck() As Boolean
        Dim result As Boolean = True
        'エラー表示のアイコンが点滅していたら、消す
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
        Dim focusCtrl As Control = Nothing


        Dim msg As String = ""
        msg = "文字数の上限をオーバーしています" & vbCrLf & "全角 → 1　半角 → 2" & vbCrLf & "として計算して下さい"


        msg = ""
        msg = "必須項目です。" & vbCrLf & "値を入力して下さい。"
        ' Check order: date required, kind selected, date valid. When both date checks and the
        ' kind check fail, focus still ends on the date, because its validity check runs last.
        If Not CommonUtil.CheckRequiredText(Me.mtxtDenDate, msg, ErrProvider, Nothing) Then
            result = False
            focusCtrl = Me.mtxtDenDate
        End If
        If Me.CmbDenKubun.SelectedIndex = -1 Then
            result = False
            focusCtrl = Me.CmbDenKubun
        End If


        Dim CheckDate As DateTime = Nothing
        msg = ""
        msg = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"
        If Not CommonUtil.CheckDate(Me.mtxtDenDate.Text, CheckDate, Me.mtxtDenDate, msg, ErrProvider, False) Then
            result = False
            focusCtrl = Me.mtxtDenDate
        End If
        If Not result Then
            MenuUtils.StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, Me.ParentForm, False)
            ' The contents of a failing text box are selected, so typing replaces them.
            If TypeOf focusCtrl Is TextBox Then DirectCast(focusCtrl, TextBox).SelectAll()
            focusCtrl.Focus()
        End If
        Return result

    End Function
    ''' <summary>
    ''' 伝票番号検索→編集モード
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DenEdit()
        ' Unlocks and empties the number field so the user can type a slip number; leaving the
        ' field triggers txtDenNum_Validating, which loads that slip.
        Me.gridMeisai.Enabled = True
        Me.txtDenNum.Enabled = True
        Me.txtDenNum.Clear()
        Me.txtDenNum.Select()
    End Sub
    ''' <summary>
    ''' True selects Edit and False selects Add; it goes through AddOrEdit, so the status label
    ''' follows.
    ''' </summary>
    Private Sub NewEditChanged(ByVal editflg As Boolean)
        If editflg Then
            Me.AddOrEdit = App.Edit
        Else
            Me.AddOrEdit = App.Add
        End If
    End Sub

    Private Sub gridMeisai_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMeisai.Leave
        ' Leaving the grid clears the help text that CellBeginEdit put in the status bar.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

    ''' <summary>
    ''' 商品選択
    ''' </summary>
    ''' <param name="rowindex"></param>
    ''' <param name="colindex"></param>
    ''' <remarks></remarks>
    Private Sub FindSyoCode(ByVal rowindex As Integer, ByVal colindex As Integer)

        ' Opens the product picker only for the code column, when it is a text-box column.
        If colindex <> -1 AndAlso TypeOf Me.gridMeisai.Columns(colindex) Is System.Windows.Forms.DataGridViewTextBoxColumn AndAlso colindex = Me.gridMeisai.Columns("clmCode").Index Then
            Me.Cursor = Cursors.WaitCursor
            Dim sSQL As String = "SELECT MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, MST_SYOHIN.検索コード, MST_SYOBUN1.名称 AS 商品分類1, MST_SYOHIN.名称1 AS 商品名, " & _
                                 "MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, MST_SYOHIN.名称4 AS 在庫区分, MST_SYOHIN.使用単価, MST_SYOHIN.標準単価, MST_SYOHIN.原価 " & _
                                 "FROM MST_SYOHIN LEFT JOIN MST_SYOBUN1 ON MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード " & _
                                 "ORDER BY MST_SYOHIN.コード;"
            Using frm As New frmSelect(sSQL)
                frm.SelectMst = frmSelect.SelectMaster.Syohin
                frm.ShowDialog(Me)

                ' After a product is chosen, it is loaded into the row and the current cell jumps
                ' to quantity; cancelling the picker changes nothing.
                If frm.SelectKoumoku IsNot Nothing Then
                    If Me.LoadSyohin(frm.SelectKoumoku, rowindex) Then
                        Me.gridMeisai.CurrentCell = Me.gridMeisai.Rows(rowindex).Cells(Me.gridMeisai.Columns("clmSuryo").Index)
                    Else
                        '対象該当なし
                    End If
                Else
                    '未選択
                End If
            End Using
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' 倉庫選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Function FindSoukoCode() As String
        ' Cdbl sorts the text codes by number, so "2" comes before "10"; the supplier list below
        ' sorts by text instead.
        Dim sSQL As String = "SELECT MST_SOUKO.コード AS 使用コード, MST_SOUKO.倉庫コード,MST_SOUKO.検索コード, MST_SOUKO.名称 FROM MST_SOUKO " & _
            "ORDER BY Cdbl(MST_SOUKO.コード);"

        Using frm As New frmSelect(sSQL)
            frm.SelectMst = frmSelect.SelectMaster.Souko
            frm.ShowDialog(Me)
            Return frm.SelectKoumoku

        End Using
    End Function
    ''' <summary>
    ''' 担当者選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Function FindTantoCode() As String
        Dim sSQL1 As String = "SELECT MST_TANTO.コード AS 使用コード, MST_TANTO.担当者コード,MST_TANTO.検索コード, MST_TANTO.名称 FROM MST_TANTO " & _
                                 "ORDER BY Cdbl(MST_TANTO.コード);"

        Using frm As New frmSelect(sSQL1)
            frm.SelectMst = frmSelect.SelectMaster.Tanto
            frm.ShowDialog(Me)
            Return frm.SelectKoumoku

        End Using
    End Function

    ''' <summary>
    ''' 仕入先選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Function FindShiireCode() As String
        Dim sSQL As String = "SELECT MST_SHIIRE.コード AS 使用コード, MST_SHIIRE.仕入先コード,MST_SHIIRE.検索コード, MST_SHIIRE.名称1 FROM MST_SHIIRE " & _
            "ORDER BY MST_SHIIRE.コード;"

        Using frm As New frmSelect(sSQL)
            frm.SelectMst = frmSelect.SelectMaster.Shiire
            frm.ShowDialog(Me)
            Return frm.SelectKoumoku

        End Using
    End Function

    ''' <summary>
    ''' 単位選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FindUnitCode(ByVal rowindex As Integer, ByVal colindex As Integer)
        Dim sSQL As String = "SELECT MST_UNIT.コード AS 使用コード, MST_UNIT.単位コード,MST_UNIT.検索コード, MST_UNIT.名称 FROM MST_UNIT " & _
            "ORDER BY Cdbl(MST_UNIT.コード);"
        Using frm As New frmSelect(sSQL)

            frm.SelectMst = frmSelect.SelectMaster.unit
            frm.ShowDialog(Me)
            ' A chosen unit fills the unit columns, and the cursor then moves on to the unit
            ' price.
            If frm.SelectKoumoku IsNot Nothing Then
                If Me.LoadUnit(frm.SelectKoumoku, rowindex) Then
                    Me.gridMeisai.CurrentCell = Me.gridMeisai.Rows(rowindex).Cells(gridMeisai.Columns("clmTanka").Index)
                End If
            Else
                '単位未選択
            End If

        End Using
    End Sub
    ''' <summary>
    ''' データグリッドダブルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellDoubleClick
        ' The hit test uses the cursor position rather than e, so the handler acts on the cell
        ' under the mouse.
        Dim p As Point = Me.gridMeisai.PointToClient(Cursor.Position)
        Dim ht As DataGridView.HitTestInfo = Me.gridMeisai.HitTest(p.X, p.Y)
        If ht.RowIndex > -1 Then
            '明細区分が空なら戻る
            If String.IsNullOrEmpty(Convert.ToString(Me.gridMeisai(Me.gridMeisai.Columns("clmMeiKbn").Index, ht.RowIndex).Value)) Then
                Exit Sub
            End If
            ' Positions 2 and 5 select the product and unit pickers, which ties this handler to
            ' the designer's column order.
            If ht.ColumnIndex = 2 Then
                '商品コードのダブルクリック
                Me.FindSyoCode(ht.RowIndex, ht.ColumnIndex)

            ElseIf ht.ColumnIndex = 5 Then
                Me.FindUnitCode(ht.RowIndex, ht.ColumnIndex)
            End If
        End If
    End Sub
    ''' <summary>
    ''' データグリッド入力値チェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridMeisai.CellValidating
        ' On the kind column, 0 clears the whole line and puts 1 into the editor. It also cancels
        ' validation, so the cell stays in edit showing 1. Kinds above 1 leave at once, and a
        ' value that cannot be converted is ignored by the empty Catch.
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        'データ種類が0なら消去
        Try
            If dgv.Columns(e.ColumnIndex).Name = "clmMeiKbn" Then
                Dim kbn As Integer = Convert.ToInt32(CommonUtil.Nz(e.FormattedValue, 1))
                If kbn = 0I Then
                    LineClear(e.RowIndex)
                    DirectCast(dgv.EditingControl, TextBox).SelectAll()
                    DirectCast(dgv.EditingControl, TextBox).Text = CStr(1I)
                    e.Cancel = True
                    Exit Sub
                ElseIf kbn > 1 Then
                    Exit Sub
                End If
            End If
        Catch
        End Try

        If dgv.Columns(e.ColumnIndex).Name = "clmCode" Then
            ' CellValidating runs before the edit is committed, so this records the code as it was
            ' before the change, for CellEndEdit to compare against.
            Me.PreviousValue = Convert.ToString(dgv(dgv.Columns("clmCode").Index, e.RowIndex).Value)
        End If
    End Sub
    ''' <summary>
    ''' セル移動時（検証完了時）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellValidated
        ' After price or quantity changes, the amount is recalculated as price × quantity; a price
        ' of 150.5 with quantity 3 gives 451.5. Quantity is converted with Convert.ToInt32, so a
        ' fractional quantity is rounded first.
        If e.ColumnIndex = Me.gridMeisai.Columns("clmTanka").Index OrElse e.ColumnIndex = Me.gridMeisai.Columns("clmSuryo").Index Then
            Dim Tanka As Decimal = Convert.ToDecimal(CommonUtil.Nz(Me.gridMeisai(Me.gridMeisai.Columns("clmTanka").Index, e.RowIndex).Value, 0))
            Dim Suryo As Integer = Convert.ToInt32(CommonUtil.Nz(Me.gridMeisai(Me.gridMeisai.Columns("clmSuryo").Index, e.RowIndex).Value, 0))
            Me.gridMeisai(Me.gridMeisai.Columns("clmKingaku").Index, e.RowIndex).Value = Tanka * Suryo
        End If
        ' Leaving an empty code cell opens the product picker.
        If e.ColumnIndex = Me.gridMeisai.Columns("clmCode").Index Then
            If Convert.ToString(Me.gridMeisai(Me.gridMeisai.Columns("clmCode").Index, e.RowIndex).Value) = "" Then
                Me.FindSyoCode(e.RowIndex, e.ColumnIndex)
            End If
        End If
    End Sub
    ''' <summary>
    ''' 商品情報取得
    ''' </summary>
    ''' <param name="SyoCode"></param>
    ''' <param name="RowIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LoadSyohin(ByVal SyoCode As String, ByVal RowIndex As Integer) As Boolean
        ' Clears the product fields first, so a code not found leaves them blank. On a match it
        ' copies code, name, cost (原価) as unit price, unit and unit code; single quotes are
        ' doubled to keep them inside the SQL string.
        If RowIndex > -1 Then
            Me.SyohinClear(RowIndex)
            Using MdbDba As New JetDbAccess(Me.dbPath)
                '行がある場合行以降の行削除
                Dim table As New DataTable
                Dim SyohinSQL As String = "SELECT * FROM MST_SYOHIN WHERE コード='" & Replace(SyoCode, "'", "''") & "'"

                '商品データがあれば検索する
                If MdbDba.QueryAndRead(SyohinSQL) Then
                    Me.gridMeisai.Item(Me.gridMeisai.Columns("clmCode").Index, RowIndex).Value = MdbDba.GetValue("コード")
                    Me.gridMeisai.Item(Me.gridMeisai.Columns("clmSyoNm").Index, RowIndex).Value = MdbDba.GetValue("名称1")
                    Me.gridMeisai.Item(Me.gridMeisai.Columns("clmTanka").Index, RowIndex).Value = MdbDba.GetDecimal("原価")
                    Me.gridMeisai.Item(Me.gridMeisai.Columns("clmUnit").Index, RowIndex).Value = MdbDba.GetValue("単位")
                    Me.gridMeisai.Item(Me.gridMeisai.Columns("clmUnitId").Index, RowIndex).Value = MdbDba.GetInt32("単位コード")
                    Return True
                Else
                    '該当データがないとき
                    Return False
                End If
            End Using
        End If
    End Function
    ''' <summary>
    ''' Fills only the unit name and unit ID from the unit master, after clearing them, and returns
    ''' False when the code is not found.
    ''' </summary>
    Private Function LoadUnit(ByVal Code As String, ByVal RowIndex As Integer) As Boolean
        If RowIndex > -1 Then
            Me.UnitClear(RowIndex)
            Using MdbDba As New JetDbAccess(Me.dbPath)
                '行がある場合行以降の行削除
                Dim table As New DataTable
                Dim SyohinSQL As String = "SELECT * FROM MST_UNIT WHERE コード='" & Replace(Code, "'", "''") & "'"
                '単位データがあれば検索する
                If MdbDba.QueryAndRead(SyohinSQL) Then
                    Me.gridMeisai.Item(Me.gridMeisai.Columns("clmUnit").Index, RowIndex).Value = MdbDba.GetValue("名称")
                    Me.gridMeisai.Item(Me.gridMeisai.Columns("clmUnitId").Index, RowIndex).Value = MdbDba.GetInt32("単位コード")
                    Return True
                Else
                    '該当データがないとき
                    Return False
                End If
            End Using
        End If
    End Function
    ''' <summary>
    ''' バーコード印刷
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BcPrint()
        ' Builds a label table from the grid lines that have a product code and a ticked
        ' print-check cell, adds standard price, selling price, model and JAN from the product
        ' master, and passes the table to the barcode print dialog.
        Dim prtdt As DataTable
        Dim dt As New DataTable
        Dim keycd As Integer
        Dim kensaku As String
        Dim sCode As String
        Dim sName As String
        Dim sTanka As Decimal = 0D
        Dim sBaika As Decimal = 0D
        Dim kata As String = String.Empty
        Dim jan As String = String.Empty
        Dim suryo As Integer
        Try
            dt.Columns.Add("商品コード", GetType(String))
            dt.Columns.Add("商品名", GetType(String))
            dt.Columns.Add("標準単価", GetType(Decimal))
            dt.Columns.Add("売価", GetType(Decimal))
            dt.Columns.Add("型番", GetType(String))
            dt.Columns.Add("JAN", GetType(String))
            dt.Columns.Add("枚数", GetType(Integer))
            ' The grid's DataSource is dt, so the Select below filters the work-table rows.
            prtdt = gridMeisai.DataSource
            Dim prtrow() As DataRow
            prtrow = prtdt.Select("商品コード<>''")
            If prtrow.Length > 0 Then
                Dim i As Integer
                For i = 0 To prtrow.Length - 1
                    keycd = CInt(prtrow(i)(0)) - 1

                    If gridMeisai.Item(gridMeisai.Columns("clmBcPrt").Index, keycd).Value Then
                        sCode = gridMeisai.Item(gridMeisai.Columns("clmCode").Index, keycd).Value
                        sName = gridMeisai.Item(gridMeisai.Columns("clmSyoNm").Index, keycd).Value
                        suryo = gridMeisai.Item(gridMeisai.Columns("clmSuryo").Index, keycd).Value

                        kensaku = "SELECT * FROM MST_SYOHIN WHERE コード='" & Replace(sCode, "'", "''") & "'"
                        Using MdbDba As New JetDbAccess(Me.dbPath)
                            If MdbDba.QueryAndRead(kensaku) Then
                                sTanka = MdbDba.GetDecimal("標準単価")
                                sBaika = MdbDba.GetDecimal("売価1")
                                kata = MdbDba.GetValue("名称2")
                                jan = MdbDba.GetValue("名称3")
                            Else
                                ' Assigning Nothing to a Decimal gives 0, so a product missing
                                ' from the master prints with zero prices and blank model and JAN.
                                sTanka = Nothing
                                sBaika = Nothing
                                kata = String.Empty
                                jan = String.Empty
                            End If
                        End Using

                        dt.Rows.Add(sCode, sName, sTanka, sBaika, kata, jan, suryo)

                    End If
                Next

                ' The dialog is disposed right after ShowDialog returns, because a modal form is
                ' not disposed when it closes.
                Dim frm As New frmbarcodeprt
                frm.prtdata = dt
                frm.ShowDialog()
                frm.Dispose()
            Else
                MsgBox("バーコード印刷できるデータがありません", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.Message)
        Finally
            dt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Blanks every field of a line except quantity and line number; CellValidating calls this when
    ''' kind 0 is typed.
    ''' </summary>
    Private Sub LineClear(ByVal rowindex As Integer)
        '商品データのクリア
        Me.gridMeisai(Me.gridMeisai.Columns("clmMeiKbn").Index, rowindex).Value = DBNull.Value '明細区分
        Me.gridMeisai(Me.gridMeisai.Columns("clmCode").Index, rowindex).Value = DBNull.Value '商品コード
        Me.gridMeisai(Me.gridMeisai.Columns("clmSyoNm").Index, rowindex).Value = DBNull.Value '商品名
        Me.gridMeisai(Me.gridMeisai.Columns("clmTanka").Index, rowindex).Value = DBNull.Value '単価
        Me.gridMeisai(Me.gridMeisai.Columns("clmMeiBikou").Index, rowindex).Value = DBNull.Value '備考
        Me.gridMeisai(Me.gridMeisai.Columns("clmUnit").Index, rowindex).Value = DBNull.Value '単位
        Me.gridMeisai(Me.gridMeisai.Columns("clmUnitId").Index, rowindex).Value = DBNull.Value '単位コード
        Me.gridMeisai(Me.gridMeisai.Columns("clmKingaku").Index, rowindex).Value = DBNull.Value '金額
    End Sub
    ''' <summary>
    ''' Blanks only the looked-up product fields; code, quantity, amount and note stay as they are.
    ''' </summary>
    Private Sub SyohinClear(ByVal rowindex As Integer)
        '商品データのクリア
        Me.gridMeisai(Me.gridMeisai.Columns("clmSyoNm").Index, rowindex).Value = DBNull.Value '商品名
        Me.gridMeisai(Me.gridMeisai.Columns("clmTanka").Index, rowindex).Value = DBNull.Value '単価
        Me.gridMeisai(Me.gridMeisai.Columns("clmUnit").Index, rowindex).Value = DBNull.Value '単位
        Me.gridMeisai(Me.gridMeisai.Columns("clmUnitId").Index, rowindex).Value = DBNull.Value '単位コード
    End Sub
    Private Sub UnitClear(ByVal rowindex As Integer)
        '単位データのクリア
        Me.gridMeisai(Me.gridMeisai.Columns("clmUnit").Index, rowindex).Value = DBNull.Value '単位
        Me.gridMeisai(Me.gridMeisai.Columns("clmUnitId").Index, rowindex).Value = DBNull.Value '単位コード
    End Sub
    Private Sub gridMeisai_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEnter
        ' Records the entered cell for the key handlers, and turns the IME off in code and number
        ' columns and to Hiragana in the name and note columns.
        colNo = e.ColumnIndex
        rowNo = e.RowIndex
        Select Case colNo
            Case Me.gridMeisai.Columns("clmMeiKbn").Index, Me.gridMeisai.Columns("clmCode").Index, Me.gridMeisai.Columns("clmTanka").Index, _
            Me.gridMeisai.Columns("clmSuryo").Index, Me.gridMeisai.Columns("clmUnit").Index, Me.gridMeisai.Columns("clmUnitId").Index, _
             Me.gridMeisai.Columns("clmKingaku").Index
                gridMeisai.ImeMode = ImeMode.Disable
            Case Else
                gridMeisai.ImeMode = ImeMode.Hiragana
        End Select
    End Sub
    '単価入力制限
    Private Sub gridMeisai_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridMeisai.EditingControlShowing
        ' Only text editing controls get the key handlers; CellEndEdit removes them again.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Me.TextEditCtrl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)
            'イベントハンドラを追加
            AddHandler Me.TextEditCtrl.KeyPress, AddressOf TextEditCtrl_KeyPress
            AddHandler Me.TextEditCtrl.PreviewKeyDown, AddressOf dataGridViewTextBox_PreviewKeyDown

        End If
    End Sub
    Private Sub dataGridViewTextBox_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        ' Enter on an empty kind cell sets it to 1, and Up on the first row jumps to txtBikou2.
        ' Enter on an empty price cell sets it to 0, so it gets a value before the amount is
        ' calculated.
        If Me.gridMeisai.Columns(colNo).Name = "clmMeiKbn" Then
            Select Case e.KeyCode
                Case Keys.Enter
                    If String.IsNullOrEmpty(Me.gridMeisai.Item(colNo, rowNo).Value.ToString) Then
                        Me.gridMeisai.Item(colNo, rowNo).Value = 1
                    End If
                Case Keys.Up
                    If rowNo = 0 Then
                        Me.txtBikou2.SelectAll()
                        Me.txtBikou2.Focus()
                    End If
                Case Else

            End Select
        ElseIf Me.gridMeisai.Columns(colNo).Name = "clmTanka" Then
            Select Case e.KeyCode
                Case Keys.Enter
                    If String.IsNullOrEmpty(Me.gridMeisai.Item(colNo, rowNo).Value.ToString) Then
                        Me.gridMeisai.Item(colNo, rowNo).Value = 0
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' TextBox制限テンプレート
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TextEditCtrl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' In the kind and price columns, only digits and Backspace reach the cell; every other
        ' character is swallowed, so negative or decimal values cannot be typed there.
        Select Case colNo
            Case Me.gridMeisai.Columns("clmMeiKbn").Index, Me.gridMeisai.Columns("clmTanka").Index
                Select Case e.KeyChar
                    Case ControlChars.Back '許容
                    Case "0"c To "9"c '数字は許容
                    ' A space in the kind or price column is swallowed as well.
                    Case " "c '空白
                        'ダブルクリック呼び出し処理
                        If colNo = Me.gridMeisai.Columns("clmCode").Index Then
                            Me.FindSyoCode(Me.gridMeisai.CurrentRow.Index, Me.gridMeisai.CurrentCell.ColumnIndex)
                        End If
                        e.Handled = True
                    Case Else
                        e.Handled = True
                End Select
            Case Me.gridMeisai.Columns("clmCode").Index
                ' In the code column, a space opens the product picker instead of adding a space
                ' to the code.
                If e.KeyChar = " "c Then
                    Me.FindSyoCode(Me.gridMeisai.CurrentRow.Index, Me.gridMeisai.CurrentCell.ColumnIndex)
                    e.Handled = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Moves to the next stored slip after the current number. The form is reset only when one
    ''' exists; otherwise the status bar says so and the form is not touched.
    ''' </summary>
    Private Sub NextDen()
        Dim intNo As Integer
        intNo = Convert.ToInt32(CommonUtil.Nz(Me.txtDenNum.Text, 0))
        Dim youNo As Integer = Me.SearchCode(intNo, 0)
        If youNo > 0 Then
            Me.Initialize()
            If Me.ReadApp(youNo) Then
                Me.NewEditChanged(True)
                Me.gridMeisai.Enabled = True
                Me.txtDenNum.Enabled = False
            End If
        Else
            MenuUtils.StatusToolStrip("次伝票は存在しません", False, Me.ParentForm, False)
        End If
    End Sub
    Private Sub PreviousDen()
        Dim intNo As Integer
        intNo = Convert.ToInt32(CommonUtil.Nz(Me.txtDenNum.Text, 0))
        Dim youNo As Integer = Me.SearchCode(intNo, 1)
        If youNo > 0 Then
            Me.Initialize()
            If Me.ReadApp(youNo) Then
                Me.NewEditChanged(True)
                Me.gridMeisai.Enabled = True
                Me.txtDenNum.Enabled = False
            End If
        Else
            MenuUtils.StatusToolStrip("前伝票は存在しません", False, Me.ParentForm, False)
        End If
    End Sub
    ''' <summary>
    ''' Clears the form, then loads the highest slip number. With no slips, SearchCode gives 0,
    ''' ReadApp does nothing and a blank new slip remains.
    ''' </summary>
    Private Sub LastDen()
        Me.Initialize()
        If Me.ReadApp(Me.SearchCode(0, 1)) Then
            Me.NewEditChanged(True)
            Me.gridMeisai.Enabled = True
            Me.txtDenNum.Enabled = False
        End If
    End Sub
    Private Sub FirstDen()
        Me.Initialize()
        If Me.ReadApp(Me.SearchCode(0, 0)) Then
            Me.NewEditChanged(True)
            Me.gridMeisai.Enabled = True
            Me.txtDenNum.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 伝票番号検索
    ''' </summary>
    ''' <param name="code">現伝票番号</param>
    ''' <param name="index">検索方向</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SearchCode(ByVal code As Integer, ByVal index As Integer) As Integer
        '検索方向指定(0:next 1:previous)
        Dim sSQL As String = ""
        If code = 0 Then
            'コードに0が入っているとき
            If index = 0 Then
                sSQL = "SELECT Min(伝票番号) AS 最小 FROM t_ShiireDen WHERE 伝票番号<>0;"
            Else
                sSQL = "SELECT Max(伝票番号) AS 最大 FROM t_ShiireDen WHERE 伝票番号<>0;"
            End If
            Using MdbDba As New JetDbAccess(dbPath)
                SearchCode = Convert.ToInt32(CommonUtil.Nz(MdbDba.ExecuteScalar(sSQL), Nothing))
            End Using
        Else
            If index = 0 Then
                ' ExecuteScalar returns the first row, so the sort order picks the nearest
                ' neighbour: with slips 12, 15 and 20 and current 15, next gives 20 and previous
                ' gives 12.
                sSQL = "SELECT 伝票番号 FROM t_ShiireDen WHERE 伝票番号 >" & code & " ORDER BY 伝票番号 ASC"
            Else
                sSQL = "SELECT 伝票番号 FROM t_ShiireDen WHERE 伝票番号 <" & code & " ORDER BY 伝票番号 DESC"
            End If
            Using MdbDba As New JetDbAccess(dbPath)
                Dim _dennum As Integer = Convert.ToInt32(CommonUtil.Nz(MdbDba.ExecuteScalar(sSQL), Nothing))

                ' When no neighbour exists, 0 is returned, which NextDen and PreviousDen read as
                ' none.
                If _dennum = 0 Then Return 0
                SearchCode = _dennum
            End Using
        End If
    End Function
    Private Sub gridMeisai_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridMeisai.CellFormatting
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        '単価がマイナスなら赤字表示
        Try
            ' A negative unit price is drawn in red. CInt rounds first, so -0.4 becomes 0 and
            ' stays black; values that cannot be converted are ignored by the empty Catch.
            If dgv.Columns(e.ColumnIndex).Name = "clmTanka" AndAlso Not TypeOf e.Value Is DBNull Then
                Dim num As Integer = CInt(e.Value)
                If num < 0 Then
                    e.CellStyle.ForeColor = Color.Red
                End If
            End If
        Catch
        End Try

    End Sub

    Private Sub gridMeisai_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles gridMeisai.DataError
        ' Handling DataError stops the grid from showing its default error dialog when a cell
        ' value cannot be converted.
        If Not (e.Exception Is Nothing) Then
            e.Cancel = False '継続
        End If
    End Sub
    ''' <summary>
    ''' 備考1、2
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtBikou_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBikou2.KeyDown
        ' Enter in the second note box enables the grid, so the following focus move can go into
        ' the detail lines.
        If e.KeyCode = Keys.Enter Then
            Me.gridMeisai.Enabled = True
        End If

    End Sub

    Private Sub txtBikou_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBikou2.KeyPress
        ' Swallowing the carriage return keeps Enter from adding a line or beeping in the note
        ' box.
        If CStr(e.KeyChar) = vbCr Then
            'Enterキーが押されたときは何もしない
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' 伝票日付入力後の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mtxtOrderDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mtxtDenDate.Validating
        ' An empty date is replaced with today's date in yyyy/MM/dd form when the field is left.
        If String.IsNullOrEmpty(Me.mtxtDenDate.Text) Then
            Me.mtxtDenDate.Text = Now.ToString("yyyy/MM/dd")
        End If
    End Sub
    Private Sub txtTantoCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTantoCode.KeyDown
        '検索キーが入力されたケース
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
            Dim strCode As String = FindTantoCode()
            If Not String.IsNullOrEmpty(strCode) Then
                ' The chosen code is padded to the configured digit count; with 3 digits, "7"
                ' becomes "007". The name label is then looked up.
                Me.txtTantoCode.Text = strCode.PadLeft(SettingsMain.Setting.Digit.Tanto, "0"c)
                Me.lblTantoName.Text = CommonUtil.GetTanto(strCode)

            End If
        End If
    End Sub

    Private Sub txtTanto_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTantoCode.MouseDoubleClick
        'ダブルクリックイベント
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim strCode As String = FindTantoCode()
            If Not String.IsNullOrEmpty(strCode) Then
                Me.txtTantoCode.Text = strCode.PadLeft(SettingsMain.Setting.Digit.Tanto, "0"c)
                Me.lblTantoName.Text = CommonUtil.GetTanto(strCode)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Set by every text change and cleared after the next validation, so the name lookup runs only
    ''' when the code was edited.
    ''' </summary>
    Private changedTanto As Boolean
    Private Sub txtTanto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTantoCode.TextChanged
        Me.changedTanto = True
    End Sub

    Private Sub txtTanto_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTantoCode.Validating
        If Me.changedTanto Then
            Me.lblTantoName.Text = CommonUtil.GetTanto(Me.txtTantoCode.Text)
            Me.changedTanto = False
        End If
    End Sub

    ''' <summary>
    ''' Space opens the supplier picker; SuppressKeyPress keeps the space out of the code box.
    ''' </summary>
    Private Sub TxtShiireCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtShiireCode.KeyDown
        '検索キーが入力されたケース
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
            Dim strCode As String = FindShiireCode()
            If Not String.IsNullOrEmpty(strCode) Then
                Me.TxtShiireCode.Text = strCode.PadLeft(SettingsMain.Setting.Digit.Shiire, "0"c)
                Me.LblShiireName.Text = CommonUtil.GetShiire(strCode)

            End If
        End If
    End Sub

    Private Sub TxtShiireCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtShiireCode.MouseDoubleClick
        'ダブルクリックイベント
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim strCode As String = FindShiireCode()
            If Not String.IsNullOrEmpty(strCode) Then
                Me.TxtShiireCode.Text = strCode.PadLeft(SettingsMain.Setting.Digit.Shiire, "0"c)
                Me.LblShiireName.Text = CommonUtil.GetShiire(strCode)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Space opens the warehouse picker; SuppressKeyPress keeps the space out of the code box.
    ''' </summary>
    Private Sub txtSoukoCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoukoCode.KeyDown
        '検索キーが入力されたケース
        If e.KeyCode = Keys.Space Then
            Dim txt As TextBox = DirectCast(sender, TextBox)
            e.SuppressKeyPress = True
            Dim strCode As String = FindSoukoCode()
            If Not String.IsNullOrEmpty(strCode) Then
                txt.Text = strCode.PadLeft(SettingsMain.Setting.Digit.Souko, "0"c)
                Me.lblSoukoName.Text = CommonUtil.GetSouko(strCode)

            End If
        End If
    End Sub
    Private Sub txtSoukoCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSoukoCode.MouseDoubleClick
        'ダブルクリックイベント
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim txt As TextBox = DirectCast(sender, TextBox)
            Dim strCode As String = FindSoukoCode()
            If Not String.IsNullOrEmpty(strCode) Then
                Me.txtSoukoCode.Text = strCode.PadLeft(SettingsMain.Setting.Digit.Souko, "0"c)
                Me.lblSoukoName.Text = CommonUtil.GetSouko(strCode)


            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as changedTanto: the warehouse name is looked up on validation only after an
    ''' edit.
    ''' </summary>
    Private changedSouko As Boolean
    Private Sub txtSouko_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoukoCode.TextChanged
        Me.changedSouko = True
    End Sub
    Private Sub txtSouko_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoukoCode.Validating
        If Me.changedSouko Then
            Dim txt As TextBox = DirectCast(sender, TextBox)
            If txt Is Me.txtSoukoCode Then
                Me.lblSoukoName.Text = CommonUtil.GetSouko(txt.Text)

            Else
                Me.lblSoukoName.Text = CommonUtil.GetSouko(txt.Text)

            End If
            Me.changedSouko = False
        End If
    End Sub

    ''' <summary>
    ''' An empty slip number offers to cancel: Yes resets the form and No keeps focus in the box. A
    ''' number is loaded in Edit mode; when it is not found, No keeps focus with the text selected
    ''' and Yes resets the form.
    ''' </summary>
    Private Sub txtDenNum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDenNum.Validating
        '伝票番号入力後処理（1-2.2）
        Dim strNo As String = Me.txtDenNum.Text
        If String.IsNullOrEmpty(strNo) Then
            'キャンセル処理と思われる
            If Windows.Forms.DialogResult.Yes = MessageBoxEx.Show(Me.ParentForm, "登録修正をキャンセルしますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) Then
                '初期クリア
                Me.Initialize()
            Else
                '数字を入力
                e.Cancel = True
            End If
        Else

            If Me.ReadApp(Convert.ToInt32(CommonUtil.Nz(strNo, 0))) Then
                '既存仕入伝票
                Me.txtDenNum.Text = strNo.ToString.PadLeft(CommonValue.SlipDigit, "0"c)
                Me.NewEditChanged(True)
                Me.gridMeisai.Enabled = True
                Me.txtDenNum.Enabled = False

            Else
                '存在しない
                If Windows.Forms.DialogResult.No = MessageBoxEx.Show(Me.ParentForm, "データが見つかりません。登録修正をキャンセルしますか？", "未登録", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) Then
                    Me.txtDenNum.SelectAll()
                    e.Cancel = True
                Else
                    '初期クリア
                    Me.Initialize()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' 伝票プリント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Print()

    End Sub
    ''' <summary>
    ''' 仕入データ転送（個別）
    ''' </summary>
    ''' <remarks></remarks>
    Public Function HtDataTransfer() As Boolean
        ' Sends only the slip on screen: it must be loaded (Edit mode) with a positive number.
        ' Warnings for zero-price lines and an already set transfer flag come first, then a final
        ' confirmation.
        Dim DenNo As Integer = Convert.ToInt32(CommonUtil.Nz(Me.txtDenNum.Text, Nothing))
        If Me.AddOrEdit = App.Edit AndAlso DenNo > 0 Then
            Try
                '単価0確認
                Dim Cancel0 As Boolean = False
                Dim Transferred As Boolean = False
                For Each Row As DataRow In Me.dt.Rows
                    ' Only kind-1 lines with a product code count as zero-price lines, and the
                    ' first one found is enough to show the warning.
                    If Convert.ToInt32(CommonUtil.Nz(Row("明細区分"), Nothing)) = 1 AndAlso Not String.IsNullOrEmpty(Row("商品コード").ToString) AndAlso Convert.ToDecimal(CommonUtil.Nz(Row.Item("単価"), Nothing)) = 0D Then
                        Cancel0 = True
                        Exit For
                    End If
                Next

                If Cancel0 Then
                    If MessageBoxEx.Show(Me, "単価が0の発注データがあります。" & vbCrLf & "処理を続行してもよろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                        ' Exit Try still runs the Finally block, which re-enables the controls and
                        ' clears the status bar.
                        Exit Try
                    End If
                End If

                Using AppHeader As New ConsignShiire
                    If AppHeader.Read(DenNo, "") AndAlso AppHeader.Transfer = 1 Then
                        If MessageBoxEx.Show(Me, "この伝票は既に転送済に設定されています。" & vbCrLf & _
                                "処理を続行しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            Exit Try
                        End If
                    End If
                End Using
                If MessageBoxEx.Show(Me, "伝票番号[" & DenNo.ToString.PadLeft(CommonValue.SlipDigit, "0"c) & "]の発注データを販売大臣に転送します。" & vbCrLf & _
                         "よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                    Exit Try

                End If

                '転送
                Using Dba As New JetDbAccess(Me.dbPath)
                    ' DoEvents lets pending painting finish before the controls are disabled and
                    ' the wait display starts.
                    Application.DoEvents()
                    Me.ControlEnabled(False)
                    MenuUtils.StatusToolStrip("発注データを変換しています。しばらくお待ち下さい....", False, Me.ParentForm, False)
                    ' The DataSet holds the header table and the detail table, each named after
                    ' its source table. The details are selected by the slip's registration
                    ' number, not by its slip number.
                    Dim HjjData As New DataSet
                    '伝票データ取得
                    HjjData.Tables.Add(Dba.GetDataTable("SELECT * FROM t_ShiireDen WHERE 伝票番号= " & DenNo & " ORDER BY 伝票番号;", "t_ShiireDen"))
                    '伝票明細データ取得
                    HjjData.Tables.Add(Dba.GetDataTable("SELECT * FROM t_ShiireDenMei WHERE 伝票登録番号=" & CommonUtil.GetAppNoFromSlipNo(DenNo, CommonUtil.DenType.Shiire) & " ORDER BY 行", "t_ShiireDenMei"))

                    Using SHbr As New HbOdds()
                        SHbr.Connect(False)
                        SHbr.ProgressBaseForm = Me.ParentForm
                        Try
                            MenuUtils.StatusToolStrip("販売大臣へデータを転送しています。しばらくお待ち下さい....", True, Me.ParentForm, False)
                            'データを処理した場合フラグ処理
                            If SHbr.HjjShiireToHb(HjjData) Then
                                Using Dmei As New ConsignShiire

                                    Dmei.SetTransferFlag(CommonUtil.GetAppNoFromSlipNo(DenNo, CommonUtil.DenType.Shiire), True)
                                End Using
                                Transferred = True
                            End If

                        Catch ex As Common.NothingDataException
                            MessageBoxEx.Show(Me.ParentForm, "データが1件もありませんでした。", "データ無", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Catch ex As Exception

                            Throw
                        End Try
                    End Using
                End Using

                If Transferred Then
                    Me.Initialize()

                    MessageBoxEx.Show(Me, "データ転送が終了しました。販売大臣を開いてデータを確認して下さい。", "転送完了", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Common.CancelException
                MessageBoxEx.Show(Me.ParentForm, ex.Message & "データ確認して下さい。", "キャンセル処理")
            Catch ex As Exception
                MessageBoxEx.Show(Me, ex.Message, "エラー")
            Finally
                MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
                Me.ControlEnabled(True)
                Me.Cursor = Cursors.Default
            End Try
        Else
            MessageBoxEx.Show(Me, "転送する伝票が表示されていません。", "未選択", MessageBoxButtons.OK)

        End If
    End Function

    ''' <summary>
    ''' 仕入データ一括転送
    ''' </summary>
    ''' <remarks></remarks>
    Public Function HtDataAllTransfer() As Boolean
        ' Refused while a slip is loaded for editing. Otherwise every header with transfer flag 0,
        ' together with its detail lines (joined on registration number), is sent in one DataSet,
        ' and each header's flag is then set by its registration number.
        If Me.AddOrEdit = App.Edit Then
            MessageBoxEx.Show(Me, "データの変更中は一括転送できません。", "", MessageBoxButtons.OK)
        Else
            Try
                If MessageBoxEx.Show(Me, "転送を行っていないデータを全て販売大臣に転送します。" & vbCrLf & _
                         "よろしいですか？" & vbCrLf & vbCrLf & "※単価0の確認は行いません。", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                    Exit Try
                End If

                Using Dba As New JetDbAccess(Me.dbPath)
                    Application.DoEvents()

                    Me.ControlEnabled(False)
                    MenuUtils.StatusToolStrip("仕入データを変換しています。しばらくお待ち下さい....", False, Me.ParentForm, False)
                    Dim HjjData As New DataSet
                    Dim dtHjjData As DataTable

                    'データセットの作成

                    '伝票データセット
                    dtHjjData = Dba.GetDataTable("SELECT * FROM t_ShiireDen WHERE 転送フラグ=0 ORDER BY 伝票番号;", "t_ShiireDen")
                    ' With no untransferred headers, the code stops before connecting through
                    ' HbOdds.
                    If dtHjjData.Rows.Count = 0 Then
                        MessageBoxEx.Show(Me.ParentForm, "未転送のデータが見つかりませんでした。", "データ無", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Try
                    Else
                        HjjData.Tables.Add(dtHjjData)

                        Dim CmdText As String = "SELECT t_ShiireDenMei.* FROM t_ShiireDen INNER JOIN t_ShiireDenMei ON t_ShiireDen.登録番号 = t_ShiireDenMei.伝票登録番号 WHERE (((t_ShiireDen.転送フラグ)=0));"

                        '対応する伝票明細データセットを作成
                        HjjData.Tables.Add(Dba.GetDataTable(CmdText, "t_ShiireDenMei"))

                        Using SHbr As New HbOdds()
                            SHbr.Connect(False)
                            SHbr.ProgressBaseForm = Me.ParentForm
                            Try
                                MenuUtils.StatusToolStrip("販売大臣へデータを転送しています。しばらくお待ち下さい....", False, Me.ParentForm, False)

                                If SHbr.HjjShiireToHb(HjjData) Then '転送処理をした場合、転送フラグを設定
                                    Dim shiireTbl As DataTable = HjjData.Tables.Item("t_ShiireDen")
                                    Dim i As Int32
                                    For i = 0 To shiireTbl.Rows.Count - 1
                                        Using Dmei As New ConsignShiire

                                            Dmei.SetTransferFlag(Convert.ToInt32(shiireTbl.Rows(i).Item("登録番号")), True)
                                        End Using
                                    Next
                                End If

                            Catch ex As Common.NothingDataException
                                MessageBoxEx.Show(Me.ParentForm, "データが1件もありませんでした。", "データ無", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Catch ex As Exception
                                Throw
                            End Try
                        End Using
                    End If

                End Using

                ' The form is reset only when no grid edit is pending, so unsaved lines typed on a
                ' new slip are kept.
                If Not Me.Inputed Then
                    Me.Initialize()
                End If

                MessageBoxEx.Show(Me, "データ転送が終了しました。販売大臣を開いてデータを確認して下さい。", "転送完了", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Catch ex As Common.CancelException
                MessageBoxEx.Show(Me.ParentForm, ex.Message & "データ確認して下さい。", "キャンセル処理")
            Catch ex As Exception
                MessageBoxEx.Show(Me, ex.Message, "エラー")
            Finally
                MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
                Me.ControlEnabled(True)
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Function
    ''' <summary>
    ''' Disables or re-enables every control except the slip number box and labels. A shared flag is
    ''' set to the opposite of flg, and the wait display starts while controls are disabled and
    ''' stops when they come back.
    ''' </summary>
    Private Sub ControlEnabled(ByVal flg As Boolean)
        Dim allControl As Control() = CommonUtil.GetAllControls(Me)
        For Each ctrl As Control In allControl
            If ctrl Is Me.txtDenNum Then
            ElseIf TypeOf ctrl Is Label Then
            Else

                ctrl.Enabled = flg
            End If
        Next
        Common.CommonValue.IsHandySendingAndReceiving = Not flg

        If flg = True Then
            wd.Stop()

        Else
            wd.Start()

        End If
    End Sub

    ''' <summary>
    ''' Reads the slip kind from the first two characters of the selected item; an item "11 ..."
    ''' gives 11, and no selection gives 0.
    ''' </summary>
    Private Function GetDenKubun() As Integer
        Dim kubun As Integer = 0
        If Me.CmbDenKubun.SelectedIndex <> -1 Then
            kubun = CInt(Me.CmbDenKubun.SelectedItem.ToString.Substring(0, 2))
        End If
        Return kubun
    End Function
    ''' <summary>
    ''' Reverses GetDenKubun: 11, 12 and 19 select items 0, 1 and 2, and any other kind clears the
    ''' selection, which makes InputCheck fail until one is chosen.
    ''' </summary>
    Private Sub SetDenKubun(ByVal kubun As Integer)
        Select Case kubun
            Case 11
                Me.CmbDenKubun.SelectedIndex = 0
            Case 12
                Me.CmbDenKubun.SelectedIndex = 1
            Case 19
                Me.CmbDenKubun.SelectedIndex = 2
            Case Else
                Me.CmbDenKubun.SelectedIndex = -1
        End Select
    End Sub

#End Region

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        ' Opens the product add dialog modally and disposes it afterwards; nothing from it is read
        ' back into this form.
        Dim Frm As New FrmAddShohin
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub
End Class
