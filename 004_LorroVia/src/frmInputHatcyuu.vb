' Runs the purchase-order slip entry screen: it loads, edits, saves, deletes and steps through
' slips held in t_HatcyuuDen, and sends slips onward through HbOdds. The detail grid is bound to
' the field dt. dt is refilled from the work table w_HatcyuuDenMei, which GridSourceClear empties
' and reseeds with one blank row per row of p_dammy999. ReadApp copies a slip from
' LorroVia.ConsignHatcyuu into the header controls and writes its details into dt by row position.
' PutApp reverses this, collecting the filled dt rows into a new ConsignHatcyuu and calling Add or
' Edit. The AddOrEdit mode, the Inputed flag and the current-cell fields colNo and rowNo are state
' that the menu, key and grid handlers all read, and Initialize resets them.
Imports Common
Imports CommLib

Public Partial Class frmInputHatcyuu

    ''' <summary>唯一のインスタンス</summary>
    Private Shared instance As frmInputHatcyuu = Nothing

    ''' <summary>
    ''' インスタンスの取得
    ''' </summary>
    ''' <returns>frmInputHatcyuuフォーム</returns>
    Public Shared Function GetInstance(ByVal sCode As String, ByVal denNo As Integer) As frmInputHatcyuu
        ' ------ 初期化 ------
        ' インスタンスが無いもしくは破棄されている場合は生成
        If instance Is Nothing OrElse instance.IsDisposed Then
            ' An instance that already exists is returned unchanged, so sCode and denNo take
            ' effect only when a new form is built; a second call with a different slip number
            ' brings back the form as it was left.
            instance = New frmInputHatcyuu(sCode, denNo)
        End If

        ' ------ 終了処理 ------
        ' インスタンスを返す
        Return instance
    End Function

    ''' <summary>
    ''' インスタンス破棄時にフォームの参照を消去
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' ------ 初期化 ------
        ' 参照を減らす。
        instance = Nothing
    End Sub

    ''' <summary>
    ''' Read once when the form is created; every JetDbAccess opened by this form connects with this
    ''' value.
    ''' </summary>
    Private dbPath As String = Common.SettingsMain.Setting().strConnectLink
    Private MessageDeleted As Boolean = True

    ''' <summary>
    ''' Marks whether the slip on screen is new (Add) or an existing slip loaded for editing (Edit);
    ''' saving, deleting and both transfer paths branch on it.
    ''' </summary>
    Private Enum App
        Add = 0 'データ追加
        Edit = 1    'データ修正
    End Enum

    ''' <summary>
    ''' Becomes True as soon as any grid cell starts editing and is cleared only by Initialize;
    ''' FormClosing asks to save only while it is True, and the bulk transfer re-initializes the
    ''' screen only while it is False.
    ''' </summary>
    Private Property Inputed As Boolean
    ''' <summary>
    ''' The setter also repaints lblStatus (orange for edit, green for new), so the mode and its
    ''' label cannot drift apart; NewEditChanged is the usual way to set it.
    ''' </summary>
    Private Property AddOrEdit() As App
        Get
            Return m_AddOrEdit
        End Get
        Set(ByVal Value As App)
            m_AddOrEdit = Value
            If Value = App.Edit Then
                lblStatus.Text = "修 正"
                lblStatus.BackColor = Color.FromArgb(255, 224, 192)
            Else
                lblStatus.Text = "新 規"
                lblStatus.BackColor = Color.FromArgb(192, 255, 192)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Backing field for AddOrEdit; the constructor's call to Initialize sets it to Add through
    ''' NewEditChanged(False).
    ''' </summary>
    Private m_AddOrEdit As App
    ''' <summary>
    ''' Built around this form; ControlEnabled calls Start before a transfer and Stop afterwards.
    ''' </summary>
    Private wd As New WaitDisplay(Me)
    ''' <summary>
    ''' Supplier code passed to the constructor; Initialize writes it back into TxtShiireCode on
    ''' every reset, so the supplier survives clearing the screen.
    ''' </summary>
    Private p_ShiireCode As String = ""
    ''' <summary>
    ''' Holds ButtonF1 to ButtonF12 in key order; FuncButton_Click picks the action from each
    ''' button's Tag, not from its position in this array.
    ''' </summary>
    Private FuncButtons() As Button
    ''' <summary>
    ''' Shared by InputCheck and Initialize; Initialize clears the error mark on every control
    ''' before a new slip starts.
    ''' </summary>
    Private ErrProvider As New System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Product code the cell held before the current edit, captured in CellValidating and compared
    ''' in CellEndEdit to decide whether the product must be looked up again.
    ''' </summary>
    Private PreviousValue As String
    ''' <summary>
    ''' The table bound to gridMeisai; LoadMdb replaces it, ReadApp writes slip details into its
    ''' rows, and PutApp and HtDataTransfer read it back.
    ''' </summary>
    Private dt As New DataTable

    ''' <summary>現在選択されているセルの背景色[一時待避用]</summary> 
    Private gridbackColor As Color
    ''' <summary>グリッドのカレントセル位置[列番号]</summary> 
    Private colNo As Integer
    ''' <summary>グリッドのカレントセル位置[行番号]</summary> 
    Private rowNo As Integer
    ''' <summary>TextBoxの参照</summary> 
    Private TextEditCtrl As DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' 発注伝票入力
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal sCode As String, ByVal denNo As Integer)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.gridMeisai.RowTemplate.HeaderCell = New myDataGridViewRowHeaderCell

        ' Element i is the button for function key i+1, matching the order Form_KeyDown uses when
        ' it forwards F-keys.
        FuncButtons = New Button() { _
        ButtonF1, ButtonF2, ButtonF3, ButtonF4, _
        ButtonF5, ButtonF6, ButtonF7, ButtonF8, _
        ButtonF9, ButtonF10, ButtonF11, ButtonF12}

        ' Clickイベントハンドラを追加
        For i As Integer = 0 To FuncButtons.Length - 1
            ' Mouse clicks on the buttons and F-key presses forwarded by Form_KeyDown both end in
            ' FuncButton_Click, so each action is written once.
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

        '自動生成列を作成しない。
        gridMeisai.AutoGenerateColumns = False

        'グリッドの列数以上のSELECT項目は無視される。
        gridMeisai.Columns(gridMeisai.Columns("clmLineNo").Index).DataPropertyName = "行"
        ' Each grid column is bound by name to a column of the work-table query; a grid column
        ' left out here, such as clmBcPrt, stays unbound and keeps only what the user ticks.
        gridMeisai.Columns(gridMeisai.Columns("clmMeiKbn").Index).DataPropertyName = "明細区分"
        gridMeisai.Columns(gridMeisai.Columns("clmCode").Index).DataPropertyName = "商品コード"
        gridMeisai.Columns(gridMeisai.Columns("clmSyoNm").Index).DataPropertyName = "商品名"
        gridMeisai.Columns(gridMeisai.Columns("clmSuryo").Index).DataPropertyName = "数量"
        gridMeisai.Columns(gridMeisai.Columns("clmUnit").Index).DataPropertyName = "単位"
        gridMeisai.Columns(gridMeisai.Columns("clmUnitId").Index).DataPropertyName = "単位ID"
        gridMeisai.Columns(gridMeisai.Columns("clmTanka").Index).DataPropertyName = "単価"
        gridMeisai.Columns(gridMeisai.Columns("clmKingaku").Index).DataPropertyName = "金額"
        gridMeisai.Columns(gridMeisai.Columns("clmMeiBikou").Index).DataPropertyName = "備考"

        ' 画面項目制御
        Initialize()

        p_ShiireCode = sCode
        ' Initialize ran while p_ShiireCode was still empty, so the supplier is filled in here;
        ' the code box is set only when a supplier name was found for the code.
        Me.LblShiireName.Text = CommonUtil.GetShiire(p_ShiireCode)
        If Me.LblShiireName.Text <> "" Then
            Me.TxtShiireCode.Text = p_ShiireCode
        End If

        ' A positive slip number opens that slip in edit mode with the number box locked; zero or
        ' less leaves a new slip carrying the number Initialize assigned.
        If denNo > 0 Then
            If Me.ReadApp(denNo) Then
                ' The number is left-padded with zeros to CommonValue.SlipDigit characters; with a
                ' SlipDigit of 6, slip 42 shows as 000042.
                txtDenNum.Text = denNo.ToString.PadLeft(CommonValue.SlipDigit, "0")
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtDenNum.Enabled = False
            Else
                ' When the slip cannot be read the screen stays in new mode and the date text is
                ' selected for typing.
                mtxtDenDate.SelectAll()
            End If
        End If

        wd.ShowMessageAndWaitObject = False

    End Sub


    ''' <summary>
    ''' Replaces dt with the query result in every case, but rebinds the grid only when the result
    ''' has rows, so an empty result leaves the grid on its earlier source; the function returns
    ''' True unless the query throws.
    ''' </summary>
    Public Function LoadMdb(ByVal strSQL As String) As Boolean
        Using db As JetDbAccess = New JetDbAccess(dbPath)

            dt = db.GetDataTable(strSQL, "")
            If dt.Rows.Count > 0 Then
                gridMeisai.DataSource = dt
            End If

            Return True
        End Using
    End Function


    ''' <summary>
    ''' 伝票選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FindDen()
        Dim strSQL As String

        ' The Format mask is SlipDigit zeros (6 gives 000000), so listed numbers match the padding
        ' used on screen; the Switch shows flag 0 as blank, 1 as transferred and any other value
        ' as unknown.
        strSQL = "SELECT Format([t_HatcyuuDen].[伝票番号],'" & _
                "0".PadLeft(CommonValue.SlipDigit, "0") & "') AS 伝票番号, " & _
                "Format([t_HatcyuuDen].[伝票日付],'yyyy/mm/dd') AS 伝票日付, " & _
                "MST_TANTO.名称 AS 担当者名, " & _
                "[t_HatcyuuDen].[仕入先名],[t_HatcyuuDen].[倉庫]," & _
                "Format([t_HatcyuuDen].[納期],'yyyy/mm/dd') AS 納期, " & _
                "Switch([t_HatcyuuDen].[転送フラグ]=0,'',[t_HatcyuuDen].[転送フラグ]=1,'転送済'," & _
                "True,'不明') AS データ転送, " & _
                "t_HatcyuuDen.備考1, t_HatcyuuDen.備考2, " & _
                "t_HatcyuuDen.更新日, t_HatcyuuDen.作成日 FROM " & _
                "(t_HatcyuuDen LEFT JOIN MST_TANTO " & _
                "ON t_HatcyuuDen.担当者コード = MST_TANTO.コード) " & _
                "LEFT JOIN MST_SOUKO ON t_HatcyuuDen.倉庫 = MST_SOUKO.コード " & _
                "ORDER BY t_HatcyuuDen.伝票番号;"

        ' The selection dialog gets the full list query and is disposed by Using once it closes,
        ' whether or not a slip was chosen.
        Using f As New frmSelectHatcyuu(strSQL)
            Try
                f.ShowDialog(Me)

                ' A closed dialog or an empty selection converts to 0, which the next test turns
                ' into doing nothing.
                Dim no As Integer = Convert.ToInt32(Nz(f.SelectItem, 0))
                If no > 0 Then
                    ' The work table is emptied and reseeded before the read, because ReadApp
                    ' writes details into existing rows by position and expects blank rows to be
                    ' waiting.
                    GridSourceClear()

                    '-----追加-----
                    Me.txtDenNum.Text = no.ToString.PadLeft(CommonValue.SlipDigit, "0")

                    ' Only a successful read switches to edit mode and locks the number box; on
                    ' failure the number stays shown in a new-mode screen.
                    If ReadApp(no) Then
                        NewEditChanged(True)
                        gridMeisai.Enabled = True
                        txtDenNum.Enabled = False
                        mtxtDenDate.Select()
                    End If
                End If
            Catch ex As Exception
                ' The full exception text, stack included, is shown to the user.
                MessageBoxEx.Show(Me.ParentForm, ex.ToString)
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' フォーム終了時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Nothing is asked when no grid cell was edited since the last Initialize; header-only
        ' changes close without a prompt.
        If Inputed Then
            Select Case MessageBoxEx.Show(Me.ParentForm, "変更を保存して終了しますか？", Me.Text, _
                                          MessageBoxButtons.YesNoCancel, _
                                          MessageBoxIcon.Question, _
                                          MessageBoxDefaultButton.Button1)

                ' Yes validates, commits the cell being edited into dt and saves; a failed check
                ' or a failed save sets e.Cancel so the form stays open with the input intact.
                Case Windows.Forms.DialogResult.Yes
                    If InputCheck() Then
                        gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)
                        '----- 更新 -----
                        If Not PutApp(Convert.ToInt32(txtDenNum.Text)) Then
                            e.Cancel = True
                        End If
                    Else
                        e.Cancel = True
                    End If

                ' No falls through with e.Cancel untouched, so the form closes and the input is
                ' dropped.
                Case Windows.Forms.DialogResult.No
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Exit Sub

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Releasing Shift puts back the F2 caption that Form_KeyDown changed while Shift was held.
    ''' </summary>
    Private Sub Form_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.ShiftKey
                ButtonF2.Text = "一括転送(&T)"
        End Select
    End Sub

    ''' <summary>
    ''' キー操作時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' When focus is on a control named txtBikou, any key enables the grid so the next focus
        ' move can reach it.
        If Me.ActiveControl.Name = "txtBikou" Then

            gridMeisai.Enabled = True

        End If

        ' The Enter branch turns Enter into a Tab-style move for the listed editor types; the grid
        ' is not in that list, so it keeps its own Enter handling.
        Select Case e.KeyCode
            Case Keys.Enter
                ' A multiline TextBox may claim Enter for itself through control_flg; in every
                ' other case SelectNextControl moves forward, or backward when Shift or Up is
                ' held.
                If TypeOf Me.ActiveControl Is TextBoxEx OrElse TypeOf Me.ActiveControl Is MaskedTextBoxEx _
                OrElse TypeOf Me.ActiveControl Is ComboBox OrElse TypeOf Me.ActiveControl Is RadioButton _
                OrElse TypeOf Me.ActiveControl Is CheckBox Then
                    ' フラグの初期化
                    Dim control_flg As Boolean = False

                    'テキストボックスがマルチラインの場合は
                    '複数行の入力途中である可能性があるため、制御用のフラグを設定
                    If TypeOf Me.ActiveControl Is TextBox AndAlso CType(Me.ActiveControl, TextBox).Multiline Then
                        'Ctrl+Enterは常に有効
                        'Shift+EnterとEnter, Up, Downの場合、現在行が先頭行ならば制御を行う。それ以外は制御しない
                        If (e.Modifiers And Keys.Control) = Keys.Control OrElse _
                        e.KeyCode = Keys.Down OrElse _
                        ((e.KeyCode = Keys.Down) OrElse (e.KeyCode = Keys.Up)) AndAlso _
                        CType(Me.ActiveControl, TextBox).GetLineFromCharIndex(CType(Me.ActiveControl, TextBox).SelectionStart) > 0 Then

                            'Enter等を標準動作にしてテキストボックスの操作を優先する
                            control_flg = True
                        End If
                    End If

                    ' テキストボックスのマルチライン欄以外ではEnterをTabの動作にする
                    ' マルチラインでない場合や、マルチラインでも入力先頭行でのKeyDownと
                    ' Ctrl+KeyDown以外では次のコントロールにフォーカスを移動する
                    If Not control_flg Then
                        '   Shift+EnterとUp以外は次のコントロールにフォーカス
                        Me.SelectNextControl(Me.ActiveControl, _
                            If(e.Modifiers = Keys.Shift OrElse e.KeyCode = Keys.Up, False, True), _
                            True, True, True)
                    End If
                End If

            ' Closing goes through Form_FormClosing, so unsaved grid edits still bring up the save
            ' prompt.
            Case Keys.Escape
                Me.Close()
            ' F-keys call the shared handler directly with a Nothing event argument;
            ' FuncButton_Click reads only the sender, so this is enough.
            Case Keys.F1
                Me.FuncButton_Click(ButtonF1, Nothing)
            Case Keys.F2
                Me.FuncButton_Click(ButtonF2, Nothing)
            Case Keys.F3
                Me.FuncButton_Click(ButtonF3, Nothing)
            Case Keys.F4
                Me.FuncButton_Click(ButtonF4, Nothing)
            Case Keys.F5
                Me.FuncButton_Click(ButtonF5, Nothing)
            Case Keys.F6
                Me.FuncButton_Click(ButtonF6, Nothing)
            Case Keys.F7
                Me.FuncButton_Click(ButtonF7, Nothing)
            Case Keys.F8
                Me.FuncButton_Click(ButtonF8, Nothing)
            Case Keys.F9
                Me.FuncButton_Click(ButtonF9, Nothing)
            Case Keys.F10
                Me.FuncButton_Click(ButtonF10, Nothing)
            Case Keys.F11
                Me.FuncButton_Click(ButtonF11, Nothing)
            Case Keys.F12
                Me.FuncButton_Click(ButtonF12, Nothing)
            ' While Shift is held the F1 and F2 captions change; FuncButton_Click checks the live
            ' Shift state when it runs, so the caption and the action chosen agree.
            Case Keys.ShiftKey
                ButtonF1.Text = "ﾌﾟﾚﾋﾞｭｰ"
                ButtonF2.Text = "転 送(&T)"
        End Select

    End Sub

    ''' <summary>
    ''' フッター無名ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FuncButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The button's Tag must hold a number from 1 to 12 set on the control; CInt throws on a
        ' Tag that is missing or not numeric.
        Dim btn As Button = DirectCast(sender, Button)
        Select Case CInt(btn.Tag)
            Case 1
                ' After printing, both captions are reset, because the Shift release that restores
                ' them may have reached another window while the print dialog was open.
                BcPrint()

                ButtonF1.Text = "バーコード発行(&P)"
                ButtonF2.Text = "一括転送(&T)"
            Case 2
                ' 「F2」ボタン押下(選択データの転送)
                If My.Computer.Keyboard.ShiftKeyDown Then
                    HtDataTransfer()
                Else
                    HtDataAllTransfer()  '全転送（未転送）
                End If
                ButtonF1.Text = "バーコード発行(&P)"
                ButtonF2.Text = "一括転送(&T)"
            ' Resets the screen, then enters edit mode with an empty, enabled number box; the slip
            ' typed there is loaded when the box is left, in txtDenNum_Validating.
            Case 3
                Initialize()
                NewEditChanged(True)
                DenEdit()
            Case 4
                FindDen()
            Case 5
                FirstDen()
            Case 6
                PreviousDen()
            Case 7
                NextDen()
            Case 8
                LastDen()
            Case 9
                ' Validation runs before the confirmation, and CommitEdit pushes the cell being
                ' typed into dt so PutApp sees it.
                If InputCheck() Then
                    gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)

                    Dim msg01 As String
                    Dim msg02 As String

                    If AddOrEdit = App.Add Then
                        msg01 = "この伝票を登録しますか？"
                        msg02 = "データを登録中です...."
                    Else
                        msg01 = "この伝票を修正しますか？"
                        msg02 = "データを更新中です...."
                    End If
                    ' The prompt text depends on the mode (register for new, update for edit);
                    ' Cancel leaves without saving or changing the status bar.
                    If MessageBoxEx.Show(Me.ParentForm, msg01, "確認", _
                MessageBoxButtons.OKCancel, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel _
                Then Exit Sub

                    ' The status bar shows the working message during the save and is cleared
                    ' right after.
                    MenuUtils.StatusToolStrip(msg02, False, Me.ParentForm, False)

                    '-----強制更新------
                    Me.rBtnHbUnSend.Checked = True

                    '----- 更新 -----
                    PutApp(Convert.ToInt32(Me.txtDenNum.Text))

                    MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

                End If
            Case 10
                ' DelData works only on a slip loaded in edit mode and asks for confirmation
                ' itself.
                DelData()
            Case 11
                ' Discards the current input without any prompt and starts a new numbered slip.
                Initialize()
            Case 12
                ' Closing runs Form_FormClosing, which may offer to save.
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' セル編集開始時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellBeginEdit(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles gridMeisai.CellBeginEdit

        ' Set before any check, so even an edit cancelled just below marks the slip as changed for
        ' the closing prompt.
        Inputed = True

        Dim c As String

        Dim g As DataGridView = DirectCast(sender, DataGridView)

        ' Rule kept by the grid: until the category (clmMeiKbn) of a row is filled, no other cell
        ' of that row may be edited; CellClick and CellDoubleClick keep the same rule.
        If e.ColumnIndex <> g.Columns("clmMeiKbn").Index Then
            ' 種類を入力していない場合は、それ以上移動できない
            If String.IsNullOrEmpty(Convert.ToString(g(g.Columns("clmMeiKbn").Index, e.RowIndex).Value)) Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' The cell under edit turns pale yellow; CellEndEdit puts back the alternating stripe
        ' colour.
        gridMeisai(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(255, 255, 192)

        MessageDeleted = False

        ' 種類が0の場合は消去されるので、個別にメッセージを変更する。
        Select Case e.ColumnIndex
            Case gridMeisai.Columns("clmMeiKbn").Index
                ' The category cell shows the list of category numbers; entering 0 clears the row
                ' in CellValidating rather than being stored.
                c = "0:行削除　1:発注 2:返品 3:単品値引 4:値引 5:諸雑費 6:送料 7:入庫 " _
                + "8:税額 9:摘要 17:仮入庫"
                MenuUtils.StatusToolStrip(c, False, Me.ParentForm, False)
            Case gridMeisai.Columns("clmCode").Index
                MenuUtils.StatusToolStrip("商品コードを入力して下さい   [ダブルクリック:検索]", _
                False, Me.ParentForm, False)
            Case gridMeisai.Columns("clmTanka").Index
                MenuUtils.StatusToolStrip("単価を入力して下さい", False, Me.ParentForm, False)
            Case gridMeisai.Columns("clmMeiBikou").Index
                MenuUtils.StatusToolStrip("備考を入力して下さい", False, Me.ParentForm, False)
            Case Else
                MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
        End Select

    End Sub

    Private Sub gridMeisai_CellEndEdit(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEndEdit
        Try
            ' Restores the stripe: grid row 0 gives (0+1) Mod 2 = 1 and turns white, row 1 gives 0
            ' and turns light blue, so even-indexed rows are white.
            Dim ck As Integer = (e.RowIndex + 1) Mod 2
            If ck = 1 Then
                gridMeisai(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
            Else
                gridMeisai(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(217, 239, 241)
            End If
        Catch ex As Exception

        End Try

        Dim g As DataGridView = DirectCast(sender, DataGridView)
        Dim strCode As String

        ' 商品コード
        If g.Columns(e.ColumnIndex).Name = "clmCode" Then
            ' A cell left as Nothing is stored as an empty string; DBNull is not Nothing, so a
            ' cell holding DBNull goes to the lookup branch.
            If gridMeisai(e.ColumnIndex, e.RowIndex).Value Is Nothing Then
                gridMeisai(e.ColumnIndex, e.RowIndex).Value = ""
            Else
                ' 空でないか
                ' 商品データが読めるか
                If String.IsNullOrEmpty(Convert.ToString(gridMeisai(gridMeisai.Columns("clmCode").Index, e.RowIndex).Value)) _
                OrElse PreviousValue <> Convert.ToString(g(g.Columns("clmCode").Index, e.RowIndex).Value) Then
                    ' The master is queried only when the code is empty or differs from the value
                    ' captured in CellValidating, so leaving an unchanged code keeps any price or
                    ' unit the user adjusted.
                    strCode = gridMeisai(e.ColumnIndex, e.RowIndex).Value.ToString

                    ' When no product matches, the name, price and unit fields are cleared but the
                    ' typed code stays in the cell.
                    If Not Me.LoadSyohin(strCode, e.RowIndex) Then
                        ' クリア
                        SyohinClear(e.RowIndex)
                    End If
                End If
            End If
        End If

        ' The grid reuses one editing text box, so the handlers attached in EditingControlShowing
        ' are removed here; otherwise each later edit would add another copy and each key would be
        ' handled several times.
        If TextEditCtrl IsNot Nothing Then
            RemoveHandler TextEditCtrl.KeyPress, New KeyPressEventHandler(AddressOf TextEditCtrl_KeyPress)
            RemoveHandler TextEditCtrl.PreviewKeyDown, New PreviewKeyDownEventHandler(AddressOf dataGridViewTextBox_PreviewKeyDown)
        End If


    End Sub

    ''' <summary>
    ''' セルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellClick
        ' Clicks on the column header row (RowIndex -1) are ignored; any other click on a row with
        ' no category sends the current cell back to that row's category column.
        If e.RowIndex > -1 Then
            ' 種類（共通2）を入力していない場合は
            ' 他のセルへ移動できない
            If String.IsNullOrEmpty(Convert.ToString( _
            gridMeisai(gridMeisai.Columns("clmMeiKbn").Index, e.RowIndex).Value)) Then
                Try
                    gridMeisai.CurrentCell = gridMeisai.Rows(e.RowIndex).Cells(gridMeisai.Columns("clmMeiKbn").Index)
                Catch ex As Exception
                    ' Errors from moving the current cell, which can occur while another cell is
                    ' still being validated, are only written to the console.
                    Console.WriteLine(ex.ToString)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' （DataGridVIew）ヘッダーへの行番号描写イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridMeisai.CellPainting
        ' Only row header cells are drawn here (column -1); the default painting runs first, then
        ' the row number is drawn over it.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then

            ' 行見出しセルの描画を行う
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            '行番号を描画する範囲を決定する
            'e.AdvancedBorderStyleや e.CellStyle.Paddingは無視しています
            Dim indexRect As New Rectangle(e.CellBounds.Location, e.CellBounds.Size)
            '行番号を描画する
            Using NewFont As New Font(e.CellStyle.Font.Name, 12.0F, FontStyle.Bold)

                ' Shrinking the rectangle by 2 pixels on each side keeps the right-aligned number
                ' off the header border.
                indexRect.Inflate(-2, -2)
                ' The number shown is RowIndex + 1, so the first grid row reads 1 no matter what
                ' its 行 column holds.
                TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), NewFont, indexRect, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            End Using
            ' Handled stops the grid from painting the header again over the drawn number.
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Set by TextChanged and cleared in Validating, so the staff and warehouse names are looked up
    ''' again only when the code was actually edited.
    ''' </summary>
    Private changedTanto As Boolean
    Private changedSouko As Boolean



    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        ' 初期化

        MessageDeleted = True

        ' Focus and selection go to the slip date so a new slip can be typed straight away.
        mtxtDenDate.Select()
        mtxtDenDate.SelectAll()

        ' In new mode the number comes from the counter and cannot be typed; DenEdit enables the
        ' box when an existing slip is to be opened by number.
        txtDenNum.Enabled = False

        ' Cleared here so FormClosing stops asking to save once the screen is reset.
        Inputed = False

        '==========================================================================================
        '============================ CTRL項目 ====================================================
        '==========================================================================================
        Dim tb As Control
        'テキストボックスをクリア
        For Each tb In CommonUtil.GetAllControls(Me)
            'ここに初期化したいテキストボックスを書く
            ErrProvider.SetError(tb, "")
            ' Only TextBoxEx controls are emptied in this loop; masked boxes, labels and the
            ' supplier code are reset one by one below.
            If TypeOf tb Is TextBoxEx Then
                tb.Text = ""
            End If
        Next

        '---------------------------- GRID ----------------------------
        GridSourceClear()

        '伝票情報
        mtxtDenDate.Text = ""   '伝票日付(年月日で表示するため)
        ' Both masked date boxes are emptied; their Validating handlers fill in today's date when
        ' the user leaves them empty.
        MtxtNouki.Text = ""
        Me.lblSoukoName.Text = ""
        Me.lblTantoName.Text = ""
        Me.lblEditDate.Text = ""
        Me.lblAddDate.Text = ""

        ' With no supplier given to the constructor the supplier name is blanked; otherwise the
        ' given code is kept on every reset.
        If p_ShiireCode = "" Then
            Me.LblShiireName.Text = ""
        Else
            Me.TxtShiireCode.Text = p_ShiireCode
        End If

        '''''大臣転送
        Me.rBtnHbUnSend.Checked = True

        '''''伝票番号採番
        txtDenNum.Text = Convert.ToString(CommonUtil.GetDenNo(CommonUtil.DenType.HATCYUU)).PadLeft(CommonValue.SlipDigit, "0")
        ' The number from GetDenNo is not reserved here; PutApp moves the counter on only when a
        ' new slip is saved, so resetting without saving offers the same number again.
        NewEditChanged(False)

        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

    End Sub

    ''' <summary>
    ''' グリッド上をクリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GridSourceClear()
        ' Rebuilds the blank grid: the work table is emptied, then one row is inserted for each
        ' row of p_dammy999 with its No as the line number, so the grid always shows that fixed
        ' number of lines.
        Dim strSql As String
        Using db As JetDbAccess = New JetDbAccess(dbPath)
            ' データのクリア
            db.Execute("DELETE FROM w_HatcyuuDenMei")
            ' データ件数調整
            db.Execute("INSERT INTO w_HatcyuuDenMei ( 行 ) " & _
                    "Select [No] FROM p_dammy999;")
        End Using

        ' The product master is left-joined for model, JAN and stock-class columns; they arrive in
        ' dt but no grid column is bound to them.
        strSql = "SELECT w_HatcyuuDenMei.*, MST_SYOHIN.名称2 AS 型番, MST_SYOHIN.名称3 AS JAN, MST_SYOHIN.名称4 AS 在庫区分 "
        strSql += "FROM (w_HatcyuuDenMei LEFT JOIN MST_SYOHIN "
        strSql += "ON w_HatcyuuDenMei.商品コード = MST_SYOHIN.コード) "
        strSql += "ORDER BY w_HatcyuuDenMei.行;"

        ' LoadMdb swaps dt for the fresh rows, so any reference to the old table held elsewhere no
        ' longer matches the grid.
        LoadMdb(strSql)

    End Sub


    ''' <summary>
    ''' 表示中の伝票を削除する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DelData() As Boolean
        ' Deletion needs a slip loaded for editing; in new mode the user is told to call up a slip
        ' first.
        If AddOrEdit = App.Add Then
            MessageBoxEx.Show(Me.ParentForm, _
            "削除する伝票を先に呼び出して下さい。", "情報", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Information, _
            MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        ' Deletion is keyed on the registration number that belongs to the slip number, not on the
        ' slip number itself; a slip with no registration number found is reported and left alone.
        Dim slipno As Integer = Convert.ToInt32(Nz(txtDenNum.Text, 0))
        Dim appno As Integer = CommonUtil.GetAppNoFromSlipNo(slipno, CommonUtil.DenType.HATCYUU)

        If slipno >= 0 Then

            If appno <= 0 Then

                MessageBoxEx.Show(Me.ParentForm, _
            "伝票の登録番号が見つかりませんでした。", "削除エラー", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error, _
            MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' The default button is No, so pressing Enter at the prompt does not delete.
            If MessageBoxEx.Show(Me.ParentForm, _
                                 "伝票番号[" & Me.txtDenNum.Text & "]の伝票データを削除しますか？", _
                                 "確認", _
                                 MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Question, _
                                 MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Try
                    ' The screen is reset only when Delete reports success; a failure leaves the
                    ' slip shown, and exceptions surface as a message.
                    Using myJyutyu As New LorroVia.ConsignHatcyuu
                        If myJyutyu.Delete(appno) Then
                            ' データを再表示
                            Initialize()
                        End If
                    End Using
                Catch ex As Exception
                    MessageBoxEx.Show(Me.ParentForm, ex.Message)
                End Try
            End If
        End If

    End Function

    ''' <summary>
    ''' データ修正処理
    ''' </summary>
    ''' <param name="DenNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PutApp(ByVal DenNo As Integer) As Boolean
        Try

            ' PutApp checks the input again on its own, so it is safe to call from FormClosing and
            ' from F9 alike.
            If InputCheck() Then
                Using hatcyuu As New LorroVia.ConsignHatcyuu
                    With hatcyuu
                        ' Dates are parsed with the yyyyMMdd pattern (eight digits, no separators)
                        ' in the current culture; when the text does not match, DenDate or Nouki
                        ' keeps whatever the new ConsignHatcyuu already holds.
                        Dim dateFormat As String = "yyyyMMdd"
                        Dim culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
                        Dim parsedDate As DateTime
                        .DenNo = DenNo
                        If DateTime.TryParseExact(Me.mtxtDenDate.Text, dateFormat, culture, System.Globalization.DateTimeStyles.None, parsedDate) Then
                            .DenDate = parsedDate
                        End If
                        .ManagerCode = Me.txtTantoCode.Text
                        .ShiireCode = Me.TxtShiireCode.Text
                        .ShiireName = Me.LblShiireName.Text
                        .SoukoCode = Me.txtSoukoCode.Text
                        If DateTime.TryParseExact(Me.MtxtNouki.Text, dateFormat, culture, System.Globalization.DateTimeStyles.None, parsedDate) Then
                            .Nouki = parsedDate
                        End If
                        .Note1 = Trim(Me.txtBikou1.Text)
                        .Note2 = Trim(Me.txtBikou2.Text)
                        ' Every save writes a zero transfer flag, so editing a slip that was
                        ' already sent marks it as not transferred again.
                        .Transfer = 0   '転送フラグ

                        Dim dataFlg As Boolean = False
                        Dim seq As Integer = 1
                        For Each dtrow As DataRow In dt.Rows
                            If Not String.IsNullOrEmpty(dtrow("明細区分").ToString) Then
                                If String.IsNullOrEmpty(dtrow("単価").ToString) Then
                                    Continue For
                                Else
                                    dataFlg = True
                                End If

                                .LineNo.Add(seq)                                        '行
                                .DetailCategory.Add(Convert.ToInt32(dtrow("明細区分")))     '明細区分
                                .ItemCode.Add(Convert.ToString(dtrow("商品コード")))       '商品コード
                                .ItemName.Add(Convert.ToString(dtrow("商品名")))          '商品名
                                ' Quantity and unit ID are converted with Convert.ToInt32, which
                                ' throws on DBNull; a kept row with an empty quantity therefore
                                ' ends in the Catch message and nothing is saved.
                                .Quantity.Add(Convert.ToInt32(dtrow("数量")))           '数量
                                .Unit.Add(Convert.ToString(dtrow("単位")))              '単位
                                .UnitId.Add(Convert.ToInt32(dtrow("単位ID")))           '単位ID
                                .Tanka.Add(Convert.ToDecimal(dtrow("単価")))            '単価
                                .Kingaku.Add(Convert.ToDecimal(dtrow("金額")))          '金額
                                .DetailNote.Add(Convert.ToString(dtrow("備考")))        '備考
                                seq += 1
                            End If
                        Next

                        ' A slip with no saveable line is refused with a warning, and False keeps
                        ' a closing form open.
                        If dataFlg = False Then
                            MessageBoxEx.Show(Me.ParentForm, "登録できる明細行がありません。", _
                                    "エラー", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button1)
                            Return False
                        End If

                        ' For a new slip the counter is set to this number plus one before Add is
                        ' called, so slip 41 leaves the counter at 42 for the next new slip.
                        If AddOrEdit = App.Add Then
                            ' 追加時のみ伝票番号を更新
                            Common.CommonUtil.SetDenNo(CommonUtil.DenType.HATCYUU, DenNo + 1)
                            .Add()
                        Else
                            .Edit()
                        End If
                    End With

                    ' After a successful save the screen is reset, which takes the next number
                    ' from the counter.
                    Initialize()
                    MenuUtils.StatusToolStrip("伝票の追加を行いました。", False, Me.ParentForm, False)
                    Return True
                End Using
            Else
                Return False
            End If

        Catch ex As Exception
            ' The exception is shown in full, and the function then returns False as a Function
            ' with no Return does.
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' 伝票を読込む
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadApp(ByVal orderNo As Integer) As Boolean
        ' Numbers of zero or less return False without touching the screen.
        If orderNo > 0 Then

            'ヘッダーデータの読み込み
            Dim j As New LorroVia.ConsignHatcyuu
            Try
                If j.Read(orderNo, "") Then
                    'ヘッダー情報セット -->
                    txtDenNum.Text = Convert.ToString(j.DenNo).PadLeft(CommonValue.SlipDigit, "0")
                    ' The date is shown through its string form, so the masked box receives
                    ' whatever text that conversion yields for the current culture.
                    mtxtDenDate.Text = Convert.ToString(j.DenDate)
                    ' Codes are left-padded with zeros to the digit counts in the settings,
                    ' matching what the pickers write when a code is chosen.
                    txtTantoCode.Text = Convert.ToString(j.ManagerCode).PadLeft(Common.SettingsMain.Setting().Digit.Tanto, "0")
                    ' The staff name comes from LorroVia.Manager, while the warehouse and supplier
                    ' names come from CommonUtil lookups.
                    Using k As New LorroVia.Manager
                        k.Read(j.ManagerCode)
                        lblTantoName.Text = k.Name1
                    End Using
                    txtSoukoCode.Text = Convert.ToString(j.SoukoCode).PadLeft(Common.SettingsMain.Setting().Digit.Souko, "0")
                    lblSoukoName.Text = CommonUtil.GetSouko(j.SoukoCode)
                    TxtShiireCode.Text = Convert.ToString(j.ShiireCode).PadLeft(Common.SettingsMain.Setting().Digit.Shiire, "0")
                    LblShiireName.Text = CommonUtil.GetShiire(j.ShiireCode)
                    MtxtNouki.Text = j.Nouki.ToString
                    txtBikou1.Text = Convert.ToString(j.Note1)
                    txtBikou2.Text = Convert.ToString(j.Note2)
                    ' A nonzero transfer flag checks the sent radio; Initialize has already
                    ' selected unsent for the other case.
                    rBtnHbSend.Checked = Convert.ToBoolean(j.Transfer)
                    ' When a slip has no stored creation or update time, the current time is shown
                    ' in its place.
                    lblAddDate.Text = If(String.IsNullOrEmpty(Convert.ToString(j.AddDate)), Now.ToString("yyyy/MM/dd HH:mm:ss"), Format(j.AddDate, "yyyy/MM/dd HH:mm:ss"))
                    lblEditDate.Text = If(String.IsNullOrEmpty(Convert.ToString(j.EditDate)), Now.ToString("yyyy/MM/dd HH:mm:ss"), Format(j.EditDate, "yyyy/MM/dd HH:mm:ss"))
                    ' <--

                    ' 明細情報セット -->
                    For i As Integer = 0 To j.SlipDetailNo.Count - 1
                        With dt.Rows(i)
                            .Item("行") = j.LineNo(i)                                    '行
                            .Item("明細区分") = j.DetailCategory(i)                          '明細区分
                            .Item("商品コード") = j.ItemCode(i)                            '商品コード
                            .Item("商品名") = j.ItemName(i)                               '商品名
                            .Item("単位") = j.Unit(i)                                    '単位
                            .Item("単位ID") = j.UnitId(i)                                '単位ID
                            .Item("数量") = j.Quantity(i)                                 '数量
                            .Item("単価") = j.Tanka(i)                                   '単価
                            .Item("金額") = j.Kingaku(i)                                 '金額
                            .Item("備考") = j.DetailNote(i)                               '備考
                        End With

                    Next
                    ' The cell being edited shows what was read (Mono commits its old text when it is left).
                    gridMeisai.RefreshEdit()
                    ' <--
                    Return True
                Else
                    ' A slip number that does not exist returns False, and the callers keep new
                    ' mode or ask the user what to do.
                    Return False
                End If
            Catch ex As Exception
                ' Read errors are shown as a message and the function returns False; Finally
                ' disposes the reader on every path.
                MessageBoxEx.Show(Me.ParentForm, ex.Message)
            Finally
                j.Dispose()
            End Try
        End If
    End Function

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputCheck() As Boolean

        '全チェックにおいてエラーがない場合にTrue
        Dim Result As Boolean = True
        ' Error icons stay steady instead of blinking while the user corrects the fields.
        ErrProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink

        Dim errCnt As Control = Nothing

        '------------------- 必須チェック ---------------------
        Dim msg As String = ""
        msg = "文字数の上限をオーバーしています" & vbCrLf & "全角 → 1　半角 → 2" & vbCrLf & "として計算して下さい"
        '----------------------------------------------------------------------
        Dim msg02 As String = ""
        msg02 = "必須項目です。" & vbCrLf & "値を入力して下さい。"
        ' The slip date is required; the delivery date is only checked for format below.
        If Not CommonUtil.CheckRequiredText(mtxtDenDate, msg02, Me.ErrProvider, Nothing) Then
            Result = False
            errCnt = mtxtDenDate
        End If

        '--------------------- 日付チェック ----------------------
        Dim ld As New DateTime
        Dim msg03 As String = ""
        msg03 = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"
        ' Both dates must be valid; each check puts its own mark through ErrProvider, and ld only
        ' receives the parsed value.
        If Not CommonUtil.CheckDate(mtxtDenDate.Text, ld, mtxtDenDate, msg03, Me.ErrProvider, False) Then
            Result = False
            errCnt = mtxtDenDate
        End If

        If Not CommonUtil.CheckDate(MtxtNouki.Text, ld, MtxtNouki, msg03, Me.ErrProvider, False) Then
            Result = False
            errCnt = MtxtNouki
        End If

        '----- END -----
        If Not Result Then
            MenuUtils.StatusToolStrip( _
            "入力情報が不足しているか不正なデータを登録しようとしています。", False, _
            Me.ParentForm, False)
            ' Only TextBox controls get their text selected; a MaskedTextBox does not derive from
            ' TextBox, so the date boxes receive focus only.
            If TypeOf errCnt Is TextBox Then
                CType(errCnt, TextBox).SelectAll()
            End If
            errCnt.Focus()
        End If

        Return Result

    End Function

    ''' <summary>
    ''' 伝票編集
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DenEdit()
        ' Opens the slip number box for typing; leaving it runs txtDenNum_Validating, which loads
        ' the typed slip or offers to cancel.
        gridMeisai.Enabled = True
        txtDenNum.Enabled = True
        txtDenNum.Clear()
        txtDenNum.Select()
    End Sub

    ''' <summary>
    ''' 新規・編集時状態を切替
    ''' </summary>
    ''' <param name="editflg">編集フラグ</param>
    ''' <remarks></remarks>
    Private Sub NewEditChanged(ByVal editflg As Boolean)

        ' Going through the AddOrEdit property keeps the status label in step with the mode.
        If editflg Then
            AddOrEdit = App.Edit
        Else
            AddOrEdit = App.Add
        End If
    End Sub


    ''' <summary>
    ''' グリッドからのフォーカスOUT時にステータスをクリア
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMeisai.Leave
        ' Clears the column hint that CellBeginEdit shows once focus leaves the grid.
        MenuUtils.StatusToolStrip( _
            "", False, _
            Me.ParentForm, False)
    End Sub


    Private Sub FindSyoCode(ByVal rowindex As Integer, ByVal colindex As Integer)
        ' Searching is allowed only from the product code column; the header column (-1), non-text
        ' columns and other columns return at once.
        If colindex = -1 Then Exit Sub

        If Not TypeOf Me.gridMeisai.Columns(colindex) Is DataGridViewTextBoxColumn Then
            Exit Sub
        End If

        If colindex <> gridMeisai.Columns("clmCode").Index Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        ' The picker lists the whole product master with its first category name, ordered by code.
        Dim strSQL As String = "SELECT MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, " & _
                            "MST_SYOHIN.検索コード, " & _
                            "MST_SYOBUN1.名称 AS 商品分類1, " & _
                            "MST_SYOHIN.名称1 AS 商品名, " & _
                            "MST_SYOHIN.名称2 AS 型番, " & _
                            "MST_SYOHIN.名称3 AS JAN, " & _
                            "MST_SYOHIN.名称4 AS 在庫区分, " & _
                            "MST_SYOHIN.使用単価, " & _
                            "MST_SYOHIN.標準単価, " & _
                            "MST_SYOHIN.原価 " & _
                            "FROM MST_SYOHIN LEFT JOIN MST_SYOBUN1 " & _
                            "ON MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード " & _
                            "ORDER BY MST_SYOHIN.コード;"

        Using f As New frmSelect(strSQL)
            f.SelectMst = frmSelect.SelectMaster.Syohin
            f.ShowDialog(Me)
            ' A closed dialog leaves SelectKoumoku at Nothing and nothing changes; a chosen
            ' product is loaded and the cursor moves on to the quantity cell.
            If f.SelectKoumoku IsNot Nothing Then
                If LoadSyohin(f.SelectKoumoku, rowindex) Then
                    gridMeisai.CurrentCell = gridMeisai.Rows(rowindex).Cells(gridMeisai.Columns("clmSuryo").Index)

                End If
            End If
        End Using


        ' The wait cursor is put back only on the normal path; an exception from the dialog leaves
        ' it showing.
        Cursor = Cursors.Default
    End Sub

    Private Function FindSoukoCode() As String
        Dim ret As String

        ' CDbl sorts the warehouse codes by number, so code 10 comes after 9 rather than after 1;
        ' the result is Nothing when the dialog closes without a choice, which the callers test
        ' with IsNullOrEmpty.
        Dim strSQL As String = "SELECT MST_SOUKO.コード AS 使用コード, MST_SOUKO.倉庫コード," & _
                                "MST_SOUKO.検索コード, MST_SOUKO.名称 FROM MST_SOUKO " & _
                                "ORDER BY Cdbl(MST_SOUKO.コード);"

        Using f As New frmSelect(strSQL)
            f.SelectMst = frmSelect.SelectMaster.Souko
            f.ShowDialog(Me)
            ret = f.SelectKoumoku
        End Using

        Return ret

    End Function

    Private Function FindTantoCode() As String
        Dim ret As String

        ' Staff codes are also sorted by their numeric value through CDbl.
        Dim strSQL As String = "SELECT MST_TANTO.コード AS 使用コード, MST_TANTO.担当者コード," & _
                                "MST_TANTO.検索コード, MST_TANTO.名称 FROM MST_TANTO " & _
                                "ORDER BY Cdbl(MST_TANTO.コード);"

        Using f As New frmSelect(strSQL)
            f.SelectMst = frmSelect.SelectMaster.Tanto
            f.ShowDialog(Me)
            ret = f.SelectKoumoku
        End Using

        Return ret

    End Function

    Private Function FindShiireCode() As String
        Dim ret As String

        ' Supplier codes are sorted as text, with no CDbl, so 10 is listed before 9.
        Dim strSQL As String = "SELECT MST_SHIIRE.コード AS 使用コード, MST_SHIIRE.仕入先コード," & _
            "MST_SHIIRE.検索コード, MST_SHIIRE.名称1 FROM MST_SHIIRE " & _
                                "ORDER BY MST_SHIIRE.コード;"

        Using f As New frmSelect(strSQL)
            f.SelectMst = frmSelect.SelectMaster.Shiire
            f.ShowDialog(Me)
            ret = f.SelectKoumoku
        End Using

        Return ret

    End Function

    Private Sub FindUnitCode(ByVal rowindex As Integer, ByVal colindex As Integer)
        ' Unit codes are sorted by numeric value; a chosen unit fills the unit name and ID of the
        ' row and moves the cursor to the price cell.
        Dim strSQL As String = "SELECT MST_UNIT.コード AS 使用コード, MST_UNIT.単位コード," & _
            "MST_UNIT.検索コード, MST_UNIT.名称 FROM MST_UNIT " & _
                                "ORDER BY Cdbl(MST_UNIT.コード);"

        Using f As New frmSelect(strSQL)
            f.SelectMst = frmSelect.SelectMaster.unit
            f.ShowDialog(Me)
            If f.SelectKoumoku IsNot Nothing Then
                If LoadUnit(f.SelectKoumoku, rowindex) Then
                    gridMeisai.CurrentCell = gridMeisai.Rows(rowindex).Cells(gridMeisai.Columns("clmTanka").Index)

                End If
            End If
        End Using

    End Sub

    Private Sub gridMeisai_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellDoubleClick
        ' The cell is taken from a hit test at the current mouse position instead of from the
        ' event arguments.
        Dim MouseControlPoint As Point

        ' カーソル位置からセルを取得
        MouseControlPoint = Me.gridMeisai.PointToClient(System.Windows.Forms.Cursor.Position)

        Dim hinfo As DataGridView.HitTestInfo = gridMeisai.HitTest(MouseControlPoint.X, MouseControlPoint.Y)

        ' Rows without a category are ignored, keeping the rule that the category comes first.
        If hinfo.RowIndex > -1 Then        '行インデックスが正あり
            ' 種類（共通2）を入力していない場合は何もしない
            If String.IsNullOrEmpty(Convert.ToString( _
                gridMeisai(gridMeisai.Columns("clmMeiKbn").Index, hinfo.RowIndex).Value)) Then
                Exit Sub
            End If

            ' 商品コード
            If hinfo.ColumnIndex = 2 Then
                ' Column position 2 opens the product search, and FindSyoCode itself also checks
                ' that the column is clmCode.
                FindSyoCode(hinfo.RowIndex, hinfo.ColumnIndex)

                ' 単位コード
            Else
                ' Column position 5 opens the unit search for that row.
                If hinfo.ColumnIndex = 5 Then
                    FindUnitCode(hinfo.RowIndex, hinfo.ColumnIndex)
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' セル入力チェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridMeisai.CellValidating
        Dim g As DataGridView = DirectCast(sender, DataGridView)
        Try
            ' Category 0 clears the whole row through LineClear, resets the editor text and
            ' cancels validation so the cursor stays in the category cell; 1 falls through to the
            ' code capture below; 2 or more returns at once. A value that cannot be converted
            ' throws and is ignored by the empty Catch.
            If g.Columns(e.ColumnIndex).Name = "clmMeiKbn" Then ' 種類
                Dim i As Integer = Convert.ToInt32(Nz(e.FormattedValue, 1)) '明細行削除対応
                If i = 0 Then
                    '行クリア
                    LineClear(e.RowIndex)
                    ' 与えられた種類が0であればNO文字列を返す
                    CType(g.EditingControl, TextBox).SelectAll()
                    CType(g.EditingControl, TextBox).Text = 1

                    e.Cancel = True
                    Exit Sub
                ElseIf i < 2 Then
                    ' 0 <= 種類 <= 1

                Else
                    Exit Sub
                End If
            End If
        Catch
        End Try

        ' 商品コード
        If g.Columns(e.ColumnIndex).Name = "clmCode" Then
            ' CellValidating runs before the typed value is committed, so this stores the code the
            ' cell held before the edit, for the comparison in CellEndEdit.
            PreviousValue = Convert.ToString(g(g.Columns("clmCode").Index, e.RowIndex).Value)
        End If
    End Sub

    ''' <summary>
    ''' セル入力時の連動処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellValidated
        ' After the price or the quantity is committed the amount is recomputed as price times
        ' whole-number quantity, for example 120.5 × 3 = 361.5; an empty price or quantity counts
        ' as zero.
        If e.ColumnIndex = gridMeisai.Columns("clmTanka").Index OrElse _
        e.ColumnIndex = gridMeisai.Columns("clmSuryo").Index Then
            Dim cTanka As Decimal = Convert.ToDecimal( _
                Nz(gridMeisai(gridMeisai.Columns("clmTanka").Index, e.RowIndex).Value, 0))
            Dim cSuryo As Integer = Convert.ToInt32( _
                Nz(gridMeisai(gridMeisai.Columns("clmSuryo").Index, e.RowIndex).Value, 0))

            ' グリッドに記録
            gridMeisai(gridMeisai.Columns("clmKingaku").Index, e.RowIndex).Value = cTanka * cSuryo

        End If
        ' 商品コード
        If e.ColumnIndex = gridMeisai.Columns("clmCode").Index Then
            ' Leaving the product code cell empty opens the product search for that row.
            If Convert.ToString(gridMeisai(gridMeisai.Columns("clmCode").Index, e.RowIndex).Value) = "" Then
                '商品検索
                FindSyoCode(e.RowIndex, e.ColumnIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' 商品の読み込み
    ''' </summary>
    ''' <param name="SyoCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LoadSyohin(ByVal SyoCode As String, ByVal RowIndex As Integer) As Boolean
        ' A row index of -1 returns False; otherwise the product fields are cleared first, so a
        ' failed lookup leaves them empty.
        If RowIndex > -1 Then
            ' クリア
            SyohinClear(RowIndex)

            Using db As JetDbAccess = New JetDbAccess(dbPath)
                Dim dt As DataTable = New DataTable

                Dim sql As String
                ' Single quotes are doubled for the Jet literal, so O'K is searched as 'O''K'.
                sql = "SELECT * FROM MST_SYOHIN WHERE コード='" & Replace(SyoCode, "'", "''") & "'"

                If db.QueryAndRead(sql) Then
                    ' The grid receives the master's own code, name 1, cost (原価) as the price, the
                    ' unit name and the unit code.
                    gridMeisai(gridMeisai.Columns("clmCode").Index, RowIndex).Value = db.GetValue("コード")
                    gridMeisai(gridMeisai.Columns("clmSyoNm").Index, RowIndex).Value = db.GetValue("名称1")
                    gridMeisai(gridMeisai.Columns("clmTanka").Index, RowIndex).Value = db.GetDecimal("原価")
                    gridMeisai(gridMeisai.Columns("clmUnit").Index, RowIndex).Value = db.GetValue("単位")
                    gridMeisai(gridMeisai.Columns("clmUnitId").Index, RowIndex).Value = db.GetInt32("単位コード")
                Else
                    Return False
                End If

                Return True
            End Using
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Works like LoadSyohin against the unit master: the unit fields of the row are cleared, then
    ''' filled from the matching unit, and False is returned when none matches.
    ''' </summary>
    Private Function LoadUnit(ByVal Code As String, ByVal RowIndex As Integer) As Boolean
        If RowIndex > -1 Then
            ' クリア
            UnitClear(RowIndex)

            Using db As JetDbAccess = New JetDbAccess(dbPath)
                Dim dt As DataTable = New DataTable

                Dim sql As String
                sql = "SELECT * FROM MST_UNIT WHERE コード='" & Replace(Code, "'", "''") & "'"

                If db.QueryAndRead(sql) Then
                    gridMeisai(gridMeisai.Columns("clmUnit").Index, RowIndex).Value = db.GetValue("名称")
                    gridMeisai(gridMeisai.Columns("clmUnitId").Index, RowIndex).Value = db.GetInt32("単位コード")

                Else
                    Return False
                End If

                Return True
            End Using
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' バーコード発行
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BcPrint()

        ' These hold the master values of the row being printed and are overwritten on every loop
        ' pass.
        Dim Tanka As Decimal = 0.0#
        Dim Baika As Decimal = 0.0#
        Dim Kata As String = String.Empty
        Dim Jan As String = String.Empty

        '印刷用データテーブル
        Dim PrtDt As New DataTable

        Try
            ''商品マスタから標準単価・売価の取得
            Dim dr() As DataRow
            Dim rno As Integer

            Dim SyohinCode As String
            Dim SyohinName As String
            Dim siuryou As Integer

            '印刷用データテーブルのカラム定義
            PrtDt.Columns.Add("商品コード", GetType(String))
            PrtDt.Columns.Add("商品名", GetType(String))
            PrtDt.Columns.Add("標準単価", GetType(Decimal))
            PrtDt.Columns.Add("売価", GetType(Decimal))
            PrtDt.Columns.Add("型番", GetType(String))
            PrtDt.Columns.Add("JAN", GetType(String))
            PrtDt.Columns.Add("枚数", GetType(Integer))

            ''伝票表示用データセットの取得
            Dim dtHyouji As DataTable = CType(Me.gridMeisai.DataSource, DataTable)

            ' Rows of the bound table with a non-empty product code are candidates; their first
            ' column (行) locates the matching grid row.
            dr = dtHyouji.Select("商品コード<>''")
            If dr.Length > 0 Then
                For i As Integer = 0 To dr.Length - 1
                    rno = CInt(dr(i).Item(0)) - 1
                    '２：印字候補行にチェックがある行に対してバーコードデータセット追加
                    If CBool(gridMeisai(gridMeisai.Columns("clmBcPrt").Index, rno).Value) = True Then
                        SyohinCode = CStr(gridMeisai(gridMeisai.Columns("clmCode").Index, rno).Value)
                        SyohinName = CStr(gridMeisai(gridMeisai.Columns("clmSyoNm").Index, rno).Value)
                        ' The ordered quantity becomes the number of labels (枚数) for that product.
                        siuryou = CInt(gridMeisai(gridMeisai.Columns("clmSuryo").Index, rno).Value)

                        Dim sql As String
                        sql = "SELECT * FROM MST_SYOHIN WHERE コード='" & Replace(SyohinCode, "'", "''") & "'"

                        Using db As New JetDbAccess(dbPath)
                            If db.QueryAndRead(sql) Then
                                '繰り返し処理定数取得
                                Tanka = db.GetDecimal("標準単価")
                                Baika = db.GetDecimal("売価1")
                                Kata = db.GetValue("名称2")
                                Jan = db.GetValue("名称3")
                            Else
                                ' Assigning Nothing to a Decimal gives zero, so a product missing
                                ' from the master prints with zero prices and empty text.
                                Tanka = Nothing
                                Baika = Nothing
                                Kata = String.Empty
                                Jan = String.Empty
                            End If
                        End Using
                        ' 2013/06/02 標準単価追加
                        PrtDt.Rows.Add(SyohinCode, SyohinName, Tanka, Baika, Kata, Jan, siuryou)
                    End If
                Next

                ' The print form gets the prepared table and runs modally; it is disposed once
                ' closed.
                Dim ob As New frmbarcodeprt

                ob.prtdata = PrtDt
                ob.ShowDialog()
                ob.Dispose()

            Else
                ' No row with a product code means nothing is printed at all.
                MsgBox("バーコード印刷できるデータがありません", MsgBoxStyle.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.Message)
        Finally
            ' The print table is disposed on every path, after the print dialog has closed.
            PrtDt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 明細行削除処理
    ''' </summary>
    ''' <param name="rowindex"></param>
    ''' <remarks></remarks>
    Private Sub LineClear(ByVal rowindex As Integer)
        ' Emptying the category blocks the row again under the CellBeginEdit rule; quantity and
        ' line number are not cleared.
        gridMeisai(gridMeisai.Columns("clmMeiKbn").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmCode").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmSyoNm").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmTanka").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmMeiBikou").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmUnit").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmUnitId").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmKingaku").Index, rowindex).Value = DBNull.Value
    End Sub

    ''' <summary>
    ''' グリッドの商品関連クリア処理
    ''' </summary>
    ''' <param name="rowindex"></param>
    ''' <remarks></remarks>
    Private Sub SyohinClear(ByVal rowindex As Integer)
        ' Clears the values that come from the product master; the code and quantity stay as they
        ' are.
        gridMeisai(gridMeisai.Columns("clmSyoNm").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmTanka").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmUnit").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmUnitId").Index, rowindex).Value = DBNull.Value
    End Sub

    ''' <summary>
    ''' グリッドの単位関連クリア処理
    ''' </summary>
    ''' <param name="rowindex"></param>
    ''' <remarks></remarks>
    Private Sub UnitClear(ByVal rowindex As Integer)
        ' Clears only the values filled in by LoadUnit.
        gridMeisai(gridMeisai.Columns("clmUnit").Index, rowindex).Value = DBNull.Value
        gridMeisai(gridMeisai.Columns("clmUnitId").Index, rowindex).Value = DBNull.Value
    End Sub

    Private Sub gridMeisai_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEnter
        ' グリッドのカレントセル位置を更新 
        colNo = e.ColumnIndex
        rowNo = e.RowIndex

        ' 日本語入力を制御する
        Select Case colNo
            Case gridMeisai.Columns("clmMeiKbn").Index _
            , gridMeisai.Columns("clmCode").Index _
            , gridMeisai.Columns("clmTanka").Index _
            , gridMeisai.Columns("clmSuryo").Index _
            , gridMeisai.Columns("clmUnit").Index _
            , gridMeisai.Columns("clmUnitId").Index _
            , gridMeisai.Columns("clmKingaku").Index

                ' Numeric and code columns switch the input method off; name and note columns
                ' switch it to hiragana.
                gridMeisai.ImeMode = Windows.Forms.ImeMode.Disable
            Case Else
                gridMeisai.ImeMode = Windows.Forms.ImeMode.Hiragana
        End Select

    End Sub

    Private Sub gridMeisai_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridMeisai.EditingControlShowing
        ' Only text-box editors get the key handlers; CellEndEdit removes them again so they are
        ' never attached twice.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            TextEditCtrl = CType(e.Control, DataGridViewTextBoxEditingControl)
            AddHandler TextEditCtrl.KeyPress, New KeyPressEventHandler(AddressOf TextEditCtrl_KeyPress)
            AddHandler TextEditCtrl.PreviewKeyDown, New PreviewKeyDownEventHandler(AddressOf dataGridViewTextBox_PreviewKeyDown)
        End If

    End Sub

    Private Sub dataGridViewTextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)

        ' The check uses the cell's stored Value, not the text in the editor, so Enter fills in
        ' category 1 only when the cell held nothing before editing began.
        If gridMeisai.Columns(colNo).Name = "clmMeiKbn" Then
            Select Case e.KeyCode '押されたキーの判断をする
                Case Keys.Enter
                    If String.IsNullOrEmpty(gridMeisai(colNo, rowNo).Value.ToString()) Then
                        gridMeisai(colNo, rowNo).Value = 1
                    End If
                ' Up in the first row's category cell leaves the grid for the second note box,
                ' with its text selected.
                Case Keys.Up
                    If rowNo = 0 Then
                        Me.txtBikou2.SelectAll()
                        Me.txtBikou2.Focus()
                    End If
            End Select
        ElseIf gridMeisai.Columns(colNo).Name = "clmTanka" Then
            Select Case e.KeyCode '押されたキーの判断をする
                ' Enter on a price cell that held nothing fills in 0.
                Case Keys.Enter
                    If String.IsNullOrEmpty(gridMeisai(colNo, rowNo).Value.ToString()) Then
                        gridMeisai(colNo, rowNo).Value = 0
                    End If
            End Select
        End If

    End Sub

    Private Sub TextEditCtrl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Category and price cells accept only digits and Backspace; every other character, the
        ' minus sign and the decimal point included, is swallowed.
        Select Case colNo
            Case gridMeisai.Columns("clmMeiKbn").Index _
            , gridMeisai.Columns("clmTanka").Index
                Select Case e.KeyChar
                    'BackSpaceキーが押されたときは、
                    'KeyPressイベントハンドラでイベントをキャンセルしない
                    Case ChrW(Keys.Back)
                        Exit Sub
                    Case "0"c To "9"c
                        Exit Sub
                    Case " "c
                        If colNo = gridMeisai.Columns("clmCode").Index Then
                            FindSyoCode(gridMeisai.CurrentRow.Index, gridMeisai.CurrentCell.ColumnIndex)
                        End If
                        e.Handled = True
                        Exit Sub
                    Case Else
                        e.Handled = True
                End Select
            ' In the product code cell a space opens the product search instead of being typed.
            Case gridMeisai.Columns("clmCode").Index
                If e.KeyChar = " "c Then
                    FindSyoCode(gridMeisai.CurrentRow.Index, gridMeisai.CurrentCell.ColumnIndex)
                    e.Handled = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' 次伝票
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NextDen()
        Dim kCode As Integer
        Dim ret As Integer

        ' SearchCode with index 0 returns the next higher slip number, or 0 when none exists.
        kCode = Convert.ToInt32(Nz(txtDenNum.Text, 0))
        ret = SearchCode(kCode, 0)

        If ret > 0 Then
            ' The screen is reset before reading, so the grid is reseeded with blank rows for
            ' ReadApp.
            Initialize()

            If ReadApp(ret) Then
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtDenNum.Enabled = False
            End If
        Else
            MenuUtils.StatusToolStrip("次伝票は存在しません", False, Me.ParentForm, False)
        End If

    End Sub

    ''' <summary>
    ''' 前伝票
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PreviousDen()
        Dim kCode As Integer
        Dim ret As Integer

        kCode = Convert.ToInt32(Nz(txtDenNum.Text, 0))
        ' Index 1 asks for the nearest lower slip number.
        ret = SearchCode(kCode, 1)

        If ret > 0 Then
            Initialize()

            If ReadApp(ret) Then
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtDenNum.Enabled = False
            End If
        Else
            MenuUtils.StatusToolStrip("前伝票は存在しません", False, Me.ParentForm, False)
        End If
    End Sub

    ''' <summary>
    ''' 最終伝票
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LastDen()
        Initialize()

        ' SearchCode(0, 1) gives the highest slip number; when no slip exists it yields 0, ReadApp
        ' returns False, and the screen stays a fresh new slip.
        If ReadApp(SearchCode(0, 1)) Then
            NewEditChanged(True)
            gridMeisai.Enabled = True
            txtDenNum.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 先頭伝票
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FirstDen()
        Initialize()

        ' SearchCode(0, 0) gives the lowest stored slip number other than 0.
        If ReadApp(SearchCode(0, 0)) Then
            NewEditChanged(True)
            gridMeisai.Enabled = True
            txtDenNum.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 伝票の検索
    ''' </summary>
    ''' <param name="code">伝票番号</param>
    ''' <param name="index">0=次(最小) 1=前(最大)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SearchCode(ByVal code As Integer, ByVal index As Integer) As Integer
        Dim Sql As String = ""

        ' With a code of 0 the minimum or maximum slip number is returned, skipping number 0.
        If code = 0 Then
            If index = 0 Then
                Sql = "SELECT Min(伝票番号) AS 最小 FROM t_HatcyuuDen WHERE 伝票番号<>0;"
            Else
                Sql = "SELECT Max(伝票番号) AS 最大 FROM t_HatcyuuDen WHERE 伝票番号<>0;"
            End If

            Using g As JetDbAccess = New JetDbAccess(dbPath)
                Return Convert.ToInt32(Nz(g.ExecuteScalar(Sql), Nothing))
            End Using
        Else
            ' Takes the first value of the ordered result: with slips 3, 7 and 12 and a code of 7,
            ' index 0 gives 12 and index 1 gives 3.
            If index = 0 Then
                Sql = "SELECT 伝票番号 FROM t_HatcyuuDen WHERE 伝票番号 >" & code & " " & _
                                "ORDER BY 伝票番号 ASC"
            Else
                Sql = "SELECT 伝票番号 FROM t_HatcyuuDen WHERE 伝票番号 <" & code & " " & _
                                "ORDER BY 伝票番号 DESC"
            End If

            Using g As JetDbAccess = New JetDbAccess(dbPath)
                Dim cd As Integer = Convert.ToInt32(Nz(g.ExecuteScalar(Sql), Nothing))
                ' An empty result comes back as 0, which the callers read as no slip in that
                ' direction.
                If cd = 0 Then
                    Return 0
                End If
                Return Convert.ToInt32(cd)
            End Using
        End If

    End Function


    ''' <summary>
    ''' セル書式設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridMeisai.CellFormatting
        Dim g As DataGridView = DirectCast(sender, DataGridView)

        Try
            ' A negative price is shown in red; values that cannot be converted are left to the
            ' empty Catch and keep the default colour.
            If g.Columns(e.ColumnIndex).Name = "clmTanka" AndAlso Not TypeOf e.Value Is System.DBNull Then
                Dim i As Integer = CType(e.Value, Integer)

                If i < 0 Then
                    e.CellStyle.ForeColor = Color.Red
                End If
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' グリッドエラー処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles gridMeisai.DataError
        ' Handling this event stops the grid's default data-error dialog; when an exception is
        ' present, Cancel is set to False.
        If Not (e.Exception Is Nothing) Then
            ' データエラーを抑止
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' 備考テキストボックス制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtBikou_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBikou2.KeyDown
        ' Enter in the second note box enables the grid so the next focus move can enter it.
        If e.KeyCode = Keys.Enter Then
            gridMeisai.Enabled = True
        End If

    End Sub

    Private Sub txtBikou_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBikou2.KeyPress
        ' The carriage-return character is swallowed so Enter does not reach the box as typed
        ' text.
        If CStr(e.KeyChar) = vbCr Then
            e.Handled = True
            Return
        End If
    End Sub

    Private Sub mtxtOrderDate_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mtxtDenDate.Validating
        ' Leaving the slip date empty fills in today's date as yyyy/MM/dd, which also satisfies
        ' the required-field check.
        If String.IsNullOrEmpty(mtxtDenDate.Text) Then mtxtDenDate.Text = Now.ToString("yyyy/MM/dd")
    End Sub

    Private Sub MtxtNouki_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MtxtNouki.Validating
        ' The delivery date defaults to today in the same way.
        If String.IsNullOrEmpty(MtxtNouki.Text) Then MtxtNouki.Text = Now.ToString("yyyy/MM/dd")
    End Sub


    Private Sub txtTantoCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTantoCode.KeyDown
        If e.KeyCode = Keys.Space Then
            ' SuppressKeyPress keeps the space out of the box; a chosen code is padded to the
            ' staff digit count and its name looked up.
            e.SuppressKeyPress = True

            Dim buf = FindTantoCode()
            If Not String.IsNullOrEmpty(buf) Then
                txtTantoCode.Text = buf.PadLeft(Common.SettingsMain.Setting().Digit.Tanto, "0")
                lblTantoName.Text = CommonUtil.GetTanto(buf)
            End If
        End If

    End Sub

    Private Sub txtTanto_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTantoCode.MouseDoubleClick
        ' Only a left double-click opens the staff picker.
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        Dim buf = FindTantoCode()
        If Not String.IsNullOrEmpty(buf) Then
            txtTantoCode.Text = buf.PadLeft(Common.SettingsMain.Setting().Digit.Tanto, "0")
            lblTantoName.Text = CommonUtil.GetTanto(buf)

        End If
    End Sub

    Private Sub txtTanto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTantoCode.TextChanged
        changedTanto = True
    End Sub

    Private Sub txtTanto_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTantoCode.Validating
        ' The name is looked up only after the code text has changed, then the flag is reset.
        If changedTanto Then
            lblTantoName.Text = CommonUtil.GetTanto(txtTantoCode.Text)
            changedTanto = False
        End If

    End Sub


    Private Sub TxtShiireCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtShiireCode.KeyDown
        If e.KeyCode = Keys.Space Then
            ' Space opens the supplier picker without typing a space; a chosen code is padded to
            ' the supplier digit count.
            e.SuppressKeyPress = True

            Dim buf As String = FindShiireCode()
            If Not String.IsNullOrEmpty(buf) Then
                '仕入先コード
                Me.TxtShiireCode.Text = buf.PadLeft(Common.SettingsMain.Setting().Digit.Shiire, "0")
                Me.LblShiireName.Text = CommonUtil.GetShiire(buf)
            End If
        End If
    End Sub

    Private Sub TxtShiireCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtShiireCode.MouseDoubleClick
        ' Only a left double-click opens the supplier picker.
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        Dim buf As String = FindShiireCode()
        If Not String.IsNullOrEmpty(buf) Then
            '仕入先コード
            Me.TxtShiireCode.Text = buf.PadLeft(Common.SettingsMain.Setting().Digit.Shiire, "0")
            Me.LblShiireName.Text = CommonUtil.GetShiire(buf)
        End If
    End Sub


    Private Sub txtSoukoCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoukoCode.KeyDown
        If e.KeyCode = Keys.Space Then
            Dim t As TextBox = DirectCast(sender, TextBox)
            ' Space opens the warehouse picker; the chosen code is padded and written back through
            ' the sender box.
            e.SuppressKeyPress = True

            Dim cd As String = FindSoukoCode()
            If Not String.IsNullOrEmpty(cd) Then
                t.Text = cd.PadLeft(Common.SettingsMain.Setting().Digit.Souko, "0")
                lblSoukoName.Text = CommonUtil.GetSouko(cd)
            End If
        End If
    End Sub

    Private Sub txtSoukoCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSoukoCode.MouseDoubleClick
        ' Only a left double-click opens the warehouse picker.
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        Dim t As TextBox = DirectCast(sender, TextBox)

        Dim cd As String = FindSoukoCode()
        If Not String.IsNullOrEmpty(cd) Then
            Me.txtSoukoCode.Text = cd.PadLeft(Common.SettingsMain.Setting().Digit.Souko, "0")
            lblSoukoName.Text = CommonUtil.GetSouko(cd)
        End If

    End Sub

    Private Sub txtSouko_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoukoCode.TextChanged
        changedSouko = True
    End Sub

    Private Sub txtSouko_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoukoCode.Validating
        ' The warehouse name is refreshed only when the code text changed since the last
        ' validation.
        If changedSouko Then


            Dim tb As TextBox = DirectCast(sender, TextBox)

            If tb Is txtSoukoCode Then
                lblSoukoName.Text = CommonUtil.GetSouko(tb.Text)
            Else
                lblSoukoName.Text = CommonUtil.GetSouko(tb.Text)
            End If
            changedSouko = False
        End If
    End Sub


    Private Sub txtDenNum_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDenNum.Validating
        Dim realCode As String = txtDenNum.Text
        ' An empty number asks whether to abandon the lookup: Yes returns to a new slip, No
        ' cancels validation so focus stays in the box.
        If String.IsNullOrEmpty(realCode) Then
            If MessageBoxEx.Show(Me.ParentForm, "登録修正をキャンセルしますか？", _
                                                    "確認", _
                                                    MessageBoxButtons.YesNo, _
                                                    MessageBoxIcon.Question, _
                                                    MessageBoxDefaultButton.Button2 _
                                    ) = Windows.Forms.DialogResult.Yes Then

                Initialize()

                Exit Sub
            Else
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' A number that reads no slip asks again: No keeps focus with the text selected, Yes
        ' resets to a new slip.
        If Not ReadApp(Convert.ToInt32(Nz(realCode, 0))) Then

            If MessageBoxEx.Show(Me.ParentForm, "データが見つかりません。登録修正をキャンセルしますか？", _
                                                    "未登録", _
                                                    MessageBoxButtons.YesNo, _
                                                    MessageBoxIcon.Question, _
                                                    MessageBoxDefaultButton.Button2 _
                                    ) = Windows.Forms.DialogResult.No Then

                txtDenNum.SelectAll()
                e.Cancel = True

            Else
                Initialize()
            End If

        Else
            ' A slip that was found is shown with its padded number, in edit mode, with the number
            ' box locked.
            txtDenNum.Text = realCode.ToString.PadLeft(CommonValue.SlipDigit, "0")
            NewEditChanged(True)
            gridMeisai.Enabled = True
            txtDenNum.Enabled = False

        End If

    End Sub

    Private Sub Print()

    End Sub

    ''' <summary>
    ''' 発注データ転送
    ''' </summary>
    ''' <remarks></remarks>
    Public Function HtDataTransfer() As Boolean

        ' Sending one slip needs a slip loaded for editing with a positive number; otherwise the
        ' user is told nothing is shown.
        Dim DenNo As Integer = Convert.ToInt32(CommonUtil.Nz(txtDenNum.Text, Nothing))

        If AddOrEdit = App.Edit AndAlso DenNo > 0 Then
            Try
                ' 転送前入力チェック（単価が0の明細があるか）
                Dim zeroflg As Boolean = False
                Dim transferred As Boolean = False
                ' Checks the displayed rows: the first order line (category 1) with a product code
                ' and a zero price stops the loop and asks whether to continue.
                For Each row As DataRow In dt.Rows
                    ' 明細区分が1（発注）であれば
                    If Convert.ToInt32(Nz(row("明細区分"), Nothing)) = 1 AndAlso Not String.IsNullOrEmpty(row("商品コード").ToString) Then
                        ' 単価が0ならフラグを立てる
                        If Convert.ToDecimal(Nz(row("単価"), Nothing)) = 0.0D Then
                            zeroflg = True
                            Exit For
                        End If
                    End If
                Next
                If zeroflg Then
                    If MessageBoxEx.Show(Me, _
                            "単価が0の発注データがあります。" & vbCrLf & _
                            "処理を続行してもよろしいですか？", _
                            "確認", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                        ' Exit Try skips to Finally, which re-enables the controls and clears the
                        ' status bar even though nothing was disabled yet.
                        Exit Try
                    End If
                End If

                Using cj As LorroVia.ConsignHatcyuu = New LorroVia.ConsignHatcyuu
                    ' The stored transfer flag, not the radio on screen, decides whether to warn
                    ' that the slip was already sent.
                    If cj.Read(DenNo, "") Then
                        If cj.Transfer = 1 Then
                            If MessageBoxEx.Show(Me, _
                                    "この伝票は既に転送済に設定されています。" & vbCrLf & _
                                    "処理を続行しますか？", _
                                    "確認", _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question, _
                                    MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                                Exit Try
                            End If
                        End If
                    End If
                End Using

                If MessageBoxEx.Show(Me, _
                        "伝票番号[" & DenNo.ToString.PadLeft(CommonValue.SlipDigit, "0") & "]の発注データを販売大臣に転送します。" & vbCrLf & _
                        "よろしいですか？", _
                        "確認", _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                    Exit Try
                End If

                Using db As JetDbAccess = New JetDbAccess(dbPath)

                    ' DoEvents lets the closed prompts repaint before every control except labels
                    ' and the number box is disabled.
                    Application.DoEvents()
                    ControlEnabled(False)
                    MenuUtils.StatusToolStrip("発注データを変換しています。しばらくお待ち下さい....", False, Me.ParentForm, False)

                    Dim ds As New DataSet

                    ' The data set carries the header row and its detail rows, the details found
                    ' through the registration number, under the table names t_HatcyuuDen and
                    ' t_HatcyuuDenMei that are handed to HtHatcyuuToHb.
                    ds.Tables.Add(db.GetDataTable( _
                    "SELECT * FROM t_HatcyuuDen" & _
                    " WHERE 伝票番号= " & DenNo & _
                                    " ORDER BY 伝票番号;", "t_HatcyuuDen"))

                    ds.Tables.Add(db.GetDataTable( _
                                "SELECT * FROM t_HatcyuuDenMei" & _
                                " WHERE 伝票登録番号=" & CommonUtil.GetAppNoFromSlipNo(DenNo, CommonUtil.DenType.HATCYUU) & _
                                " ORDER BY 行", "t_HatcyuuDenMei"))

                    Using hb As LorroVia.HbOdds = New HbOdds

                        hb.Connect(False)

                        hb.ProgressBaseForm = Me.ParentForm

                        Try
                            MenuUtils.StatusToolStrip("販売大臣へデータを転送しています。しばらくお待ち下さい....", True, Me.ParentForm, False)
                            ' Only a True result from HtHatcyuuToHb sets the stored transfer flag
                            ' for this slip and marks the run as transferred.
                            If hb.HtHatcyuuToHb(ds) Then
                                ' 転送フラグの更新
                                Using consign As LorroVia.ConsignHatcyuu = New LorroVia.ConsignHatcyuu
                                    consign.SetTransferFlag(CommonUtil.GetAppNoFromSlipNo(DenNo, CommonUtil.DenType.HATCYUU), True)
                                End Using
                                transferred = True
                            End If
                        Catch ex As NothingDataException
                            MessageBoxEx.Show(Me.ParentForm, "データが1件もありませんでした。", "データ無", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Catch ex As Exception
                            Throw
                        End Try

                    End Using
                End Using

                ' After a successful send the screen resets to a new slip before the completion
                ' message.
                If transferred Then
                    Initialize()

                    MessageBoxEx.Show(Me, "データ転送が終了しました。販売大臣を開いてデータを確認して下さい。", "転送完了", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If


            Catch ex As CancelException
                MessageBoxEx.Show(Me.ParentForm, ex.Message & "データ確認して下さい。", "キャンセル処理")
            Catch ex As Exception
                MessageBoxEx.Show(Me, ex.Message, "エラー")
            Finally
                ' Finally always clears the status bar, re-enables the controls and restores the
                ' cursor, whatever path ended the transfer.
                MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
                ControlEnabled(True)
                Me.Cursor = Cursors.Default
            End Try
        Else
            MessageBoxEx.Show(Me, "転送する伝票が表示されていません。", "未選択", MessageBoxButtons.OK)
        End If
    End Function

    ''' <summary>
    ''' 一括転送（未転送の発注データ）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HtDataAllTransfer() As Boolean
        ' Bulk sending is refused while a slip is loaded for editing, so it runs only from a
        ' new-slip screen.
        If AddOrEdit = App.Edit Then
            MessageBoxEx.Show(Me, "データの変更中は一括転送できません。", "", MessageBoxButtons.OK)
            Exit Function
        End If

        Try
            If MessageBoxEx.Show(Me, _
                    "転送を行っていないデータを全て販売大臣に転送します。" & vbCrLf & _
                    "よろしいですか？" & vbCrLf & vbCrLf & _
                    "※単価0の確認は行いません。", "確認", _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Try
            End If

            Using db As JetDbAccess = New JetDbAccess(dbPath)

                Application.DoEvents()
                ControlEnabled(False)
                MenuUtils.StatusToolStrip("発注データを変換しています。しばらくお待ち下さい....", False, Me.ParentForm, False)

                Dim ds As New DataSet

                ' Headers still flagged 0 are collected; when there are none the user is told and
                ' Exit Try goes straight to Finally.
                Dim dtDen As DataTable = db.GetDataTable( _
                            "SELECT * FROM t_HatcyuuDen" & _
                            " WHERE 転送フラグ=0" & _
                            " ORDER BY 伝票番号;", "t_HatcyuuDen")
                If dtDen.Rows.Count = 0 Then
                    MessageBoxEx.Show(Me.ParentForm, "未転送のデータが見つかりませんでした。", "データ無", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Try
                End If

                ds.Tables.Add(dtDen)

                ' Details are joined to the untransferred headers through the registration number,
                ' so both tables cover the same slips.
                Dim sName As String = _
                                "SELECT t_HatcyuuDenMei.* FROM t_HatcyuuDen INNER JOIN t_HatcyuuDenMei " & _
                                "ON t_HatcyuuDen.登録番号 = t_HatcyuuDenMei.伝票登録番号 " & _
                                "WHERE (((t_HatcyuuDen.転送フラグ)=0));"
                ds.Tables.Add(db.GetDataTable(sName, "t_HatcyuuDenMei"))


                Using hb As LorroVia.HbOdds = New HbOdds

                    hb.Connect(False)

                    hb.ProgressBaseForm = Me.ParentForm

                    Try
                        MenuUtils.StatusToolStrip("販売大臣へデータを転送しています。しばらくお待ち下さい....", False, Me.ParentForm, False)
                        ' On success each sent header is marked transferred one by one, using the
                        ' registration number from its own row.
                        If hb.HtHatcyuuToHb(ds) Then
                            ' 転送フラグの更新
                            Dim dtHeader As DataTable = ds.Tables("t_HatcyuuDen")
                            For i As Integer = 0 To dtHeader.Rows.Count - 1
                                ' 転送フラグを立てる
                                Using consign As LorroVia.ConsignHatcyuu = New LorroVia.ConsignHatcyuu
                                    consign.SetTransferFlag(Convert.ToInt32(dtHeader.Rows(i).Item("登録番号")), True)
                                End Using
                            Next
                        End If
                    Catch ex As NothingDataException
                        MessageBoxEx.Show(Me.ParentForm, "データが1件もありませんでした。", "データ無", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Catch ex As Exception
                        Throw
                    End Try

                End Using
            End Using

            ' The screen is reset only when no grid edit is pending, so unsaved input on a new
            ' slip survives the bulk send.
            If Not Inputed Then
                Initialize()
            End If

            ' The completion message follows the Using blocks and appears whether HtHatcyuuToHb
            ' returned True or False or raised NothingDataException.
            MessageBoxEx.Show(Me, "データ転送が終了しました。販売大臣を開いてデータを確認して下さい。", "転送完了", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As CancelException
            MessageBoxEx.Show(Me.ParentForm, ex.Message & "データ確認して下さい。", "キャンセル処理")
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.Message, "エラー")
        Finally
            MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
            ControlEnabled(True)
            Me.Cursor = Cursors.Default
        End Try
    End Function
    Private Sub ControlEnabled(ByVal flg As Boolean)
        ' Every control except labels and the slip number box is switched; skipping the number box
        ' keeps the enabled state that the edit mode gave it.
        For Each ctrl As Control In CommonUtil.GetAllControls(Me)
            If ctrl Is Me.txtDenNum Then
                Continue For
            End If
            If Not TypeOf ctrl Is Label Then
                ctrl.Enabled = flg
            End If
        Next

        ' The shared flag is True while controls are disabled for a transfer and goes back to
        ' False when they are re-enabled.
        CommonValue.IsHandySendingAndReceiving = Not flg

        If flg Then
            wd.Stop()
        Else
            wd.Start()
        End If
    End Sub

    ''' <summary>
    ''' Opens the product registration form modally and disposes it once closed; the grid is not
    ''' refreshed afterwards.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click


        '商品登録画面を表示
        Dim f As New FrmAddShohin
        f.ShowDialog()
        f.Dispose()

    End Sub

    ''' <summary>
    ''' ButtonF1 clicks already reach FuncButton_Click through the handler added in the constructor;
    ''' this method also runs on each click and does nothing.
    ''' </summary>
    Private Sub ButtonF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonF1.Click

    End Sub
End Class
