' Provides a consignment slip entry screen. Its header fields hold the slip number, date, manager
' and the consigning and receiving warehouses, and a detail grid is bound to the work table
' w_ItakuDenMei. Initialize and GridSourceClear reset the work table and the screen, ReadApp
' copies a stored ConsignSlip into the header and the bound table, and PutApp gathers filled lines
' back into a ConsignSlip for Add or Edit according to AddOrEdit. Buttons and F-keys all go
' through FuncButton_Click to navigation, lookups, delete, printing and transfer through HbOdds.
' Grid handlers share colNo, rowNo, PreviousValue and TextEditCtrl, which earlier grid events set
' and later ones read.
Imports Common
Imports Common.CommonValue
Imports System.Globalization

Public Class frmInputItaku

    ''' <summary>
    ''' Single shared instance handed out by GetInstance and cleared in Form_Disposed, so callers
    ''' going through that accessor get at most one live form of this type.
    ''' </summary>
    Private Shared instance As frmInputItaku = Nothing

    ''' <summary>
    ''' Builds a new form only when none exists or the previous one was disposed; otherwise the live
    ''' form is returned as it is, so slipNo is used only at creation and a second call with another
    ''' number does not load that slip.
    ''' </summary>
    Public Shared Function GetInstance(ByVal slipNo As Integer) _
                            As frmInputItaku
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputItaku(slipNo)
        End If
        Return instance
    End Function

    ''' <summary>
    ''' Clearing the shared reference makes the next GetInstance call create a fresh form instead of
    ''' returning a disposed one.
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

#Region "変数宣言"
    ''' <summary>
    ''' Connection string read once when the form is built; every JetDbAccess and MsMdb opened by
    ''' this form uses this value.
    ''' </summary>
    Private dbPath As String = Common.SettingsMain.Setting.strConnectLink
    ''' <summary>
    ''' Set True by Initialize and False when a grid cell begins editing.
    ''' </summary>
    Private MessageDeleted As Boolean = True
    Private wd As New WaitDisplay(Me)
    ''' <summary>
    ''' The twelve function buttons in F1 to F12 order; the constructor attaches FuncButton_Click to
    ''' each, and that handler picks the action from the button's Tag.
    ''' </summary>
    Private FuncButtons As System.Windows.Forms.Button()
    ''' <summary>
    ''' Shared by InputCheck, which sets messages on failing controls, and Initialize, which clears
    ''' the message on every control.
    ''' </summary>
    Private ErrProvider As New System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' The table bound to gridMeisai. LoadMdb replaces it, ReadApp writes slip details into its
    ''' existing rows by index, and PutApp and HtDataTransfer read the lines back from it.
    ''' </summary>
    Private dt As New System.Data.DataTable
    Private gridbackColor As System.Drawing.Color

#End Region
#Region "プロパティ"
    ''' <summary>
    ''' データ変更フラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private _Inputed As Boolean
    ''' <summary>
    ''' Dirty flag: set True when a grid cell begins editing and reset by Initialize.
    ''' Form_FormClosing asks to save only while it is True, and HtDataAllTransfer skips clearing
    ''' the screen while it is True.
    ''' </summary>
    Private Property Inputed() As Boolean
        Get
            Return _Inputed
        End Get
        Set(ByVal value As Boolean)
            _Inputed = value
        End Set
    End Property

    ''' <summary>
    ''' 新規修正モード
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum App
        Add = 0
        Edit = 1
    End Enum
    Private m_AddOrEdit As App
    ''' <summary>
    ''' Setting the mode also rewrites lblStatus, so the label text and colour follow the current
    ''' mode. PutApp uses the mode to choose between Add and Edit, DelData and HtDataTransfer
    ''' require Edit, and HtDataAllTransfer requires Add.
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
            Else
                lblStatus.Text = "新 規"
                lblStatus.BackColor = Color.FromArgb(192, 255, 192)
            End If
        End Set
    End Property

#End Region

#Region "初期化"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal slipNo As Integer)
        InitializeComponent()

        ' Custom row header cell template; the row numbers in the header are drawn separately in
        ' DataGridView_CellPainting.
        Me.gridMeisai.RowTemplate.HeaderCell = New myDataGridViewRowHeaderCell()

        'ファンクションボタンのクリックイベントハンドラは個別に設定する
        Me.FuncButtons = New System.Windows.Forms.Button() _
                {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6 _
                 , ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}

        ' Every function button shares one handler, and Form_KeyDown calls the same handler with
        ' the matching button for F1 to F12, so clicks and keys behave the same.
        Dim i As Integer
        For i = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click _
                        , New System.EventHandler(AddressOf FuncButton_Click)
        Next

        '自動生成をオフに
        Me.gridMeisai.AutoGenerateColumns = False
        'データプロパティに名称をセット
        Me.gridMeisai.Columns(Me.gridMeisai.Columns("clmLineNo").Index).DataPropertyName = "行"
        ' These DataPropertyNames must match the field aliases of the query in GridSourceClear and
        ' the column names PutApp and ReadApp use on dt rows; a renamed alias leaves the column
        ' empty and breaks those lookups.
        Me.gridMeisai.Columns(Me.gridMeisai.Columns("clmMeiKbn").Index).DataPropertyName = "明細区分"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns("clmCode").Index).DataPropertyName = "商品コード"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns("clmSyoNm").Index).DataPropertyName = "商品名"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns("clmKoubou").Index).DataPropertyName = "工房名"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns("clmSize1").Index).DataPropertyName = "長さ"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns("clmSize2").Index).DataPropertyName = "巾"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns("clmTanka").Index).DataPropertyName = "単価"
        Me.gridMeisai.Columns(Me.gridMeisai.Columns("clmMeiBikou").Index).DataPropertyName = "備考"

        ' Initialize runs first so the work table has its blank numbered rows and a new slip
        ' number is shown before ReadApp writes a requested slip into them.
        Initialize()

        ' A positive slipNo opens that slip in Edit mode with the number box locked; if it cannot
        ' be read the form stays a new slip with the date text selected. Zero or less simply opens
        ' a new slip.
        If slipNo > 0 Then
            If ReadApp(slipNo) Then
                txtSlipNum.Text = slipNo.ToString.PadLeft(CommonValue.SlipDigit, "0"c)
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtSlipNum.Enabled = False
            Else
                mtxtSlipDate.SelectAll()
            End If
        End If
        wd.ShowMessageAndWaitObject = False
    End Sub

    ''' <summary>
    ''' 明細表示用
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadMdb(ByVal strSQL As String) As Boolean
        ' Replaces dt with the query result but binds the grid only when at least one row came
        ' back, so an empty result leaves the grid showing its earlier source. The function always
        ' returns True.
        Using db As New JetDbAccess(dbPath)
            dt = db.GetDataTable(strSQL, "")
            If dt.Rows.Count > 0 Then
                gridMeisai.DataSource = dt
            End If

            Return True
        End Using
    End Function

#End Region

#Region "キーイベント"
    ''' <summary>
    ''' Lists every consignment slip with manager and consignee names through left joins, so slips
    ''' whose codes have no master row still appear, with blank names.
    ''' </summary>
    Private Sub FindSlip()
        Dim strSQL As String

        ' "0".PadLeft(CommonValue.SlipDigit, "0"c) gives the ten-zero format, so the list shows
        ' numbers the same way as txtSlipNum. Switch maps flag 0 to blank, 1 to 転送済 and anything
        ' else to 不明.
        strSQL = "SELECT Format([t_ItakuDen].[伝票番号],'" + "0".PadLeft(CommonValue.SlipDigit, "0"c) + "') AS 伝票番号, " & _
                 "Format([t_ItakuDen].[伝票日付],'yyyy/mm/dd') AS 伝票日付, " & _
                 "MST_TANTO.名称 AS 担当者名, " & _
                 "MST_SOUKO.名称 AS 委託先名, " & _
                 "Switch([t_ItakuDen].[転送フラグ]=0,'',[t_ItakuDen].[転送フラグ]=1,'転送済',True,'不明') AS データ転送, " & _
                 "t_ItakuDen.備考1, " & _
                 "t_ItakuDen.備考2, " & _
                 "t_ItakuDen.更新日, " & _
                 "t_ItakuDen.作成日 " & _
                 "FROM (t_ItakuDen LEFT JOIN MST_TANTO ON t_ItakuDen.担当者コード = MST_TANTO.コード) " & _
                 "LEFT JOIN MST_SOUKO ON t_ItakuDen.委託先コード = MST_SOUKO.コード " & _
                 "ORDER BY t_ItakuDen.伝票番号;"

        ' The picker's selection is converted to an integer; zero or less means nothing was chosen
        ' and the screen is left untouched. A chosen slip first regenerates the blank work rows so
        ' lines of the previous slip do not remain, then is read and shown in Edit mode.
        Using fs As New frmSelectSlip(strSQL)
            Try
                fs.ShowDialog(Me)
                Dim item As Integer = Convert.ToInt32(Nz(fs.SelectItem, 0))
                If item > 0 Then
                    ' 表示クリア
                    GridSourceClear()
                    txtSlipNum.Text = item.ToString.PadLeft(CommonValue.SlipDigit, "0"c)
                    If ReadApp(item) Then
                        NewEditChanged(True)
                        gridMeisai.Enabled = True
                        txtSlipNum.Enabled = False
                        mtxtSlipDate.Select()
                    End If
                End If
            Catch ex As Exception
                ' Any failure, including a selection that does not convert to an integer, is shown
                ' as the full exception text; the Using block still disposes the dialog.
                MessageBoxEx.Show(Me.ParentForm, ex.ToString)
                Return
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' イベントハンドラ　フォームクロース時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_FormClosing(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                Handles MyBase.FormClosing
        ' Yes saves only after InputCheck passes and the grid's pending edit is committed into dt;
        ' a failed check or a failed save cancels the close. No closes without saving, and Cancel
        ' keeps the form open.
        If Inputed = True Then
            Select Case MessageBoxEx.Show(Me.ParentForm, _
                                "変更を保存して終了しますか？", _
                                Me.Text, _
                                MessageBoxButtons.YesNoCancel, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button1)
                Case DialogResult.Yes
                    If InputCheck() Then
                        ' Commits the text still being typed in a cell so that value is in dt
                        ' before PutApp reads the rows.
                        gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)
                        If Not PutApp(Convert.ToInt32(txtSlipNum.Text)) Then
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

    ''' <summary>
    ''' Releasing Shift restores the normal F1 and F2 captions that Form_KeyDown changed while Shift
    ''' was held.
    ''' </summary>
    Private Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.ShiftKey
                ButtonF1.Text = "印 刷(&P)"
                ButtonF2.Text = "一括転送(&T)"
        End Select
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Pressing a key while the remarks box is active re-enables the grid so focus can move
        ' into it.
        If Me.ActiveControl.Name = "txtBikou" Then gridMeisai.Enabled = True

        Select Case e.KeyCode
            Case Keys.Enter
                'Controlの場合TAB
                If TypeOf Me.ActiveControl Is TextBoxEx OrElse _
                   TypeOf Me.ActiveControl Is MaskedTextBoxEx OrElse _
                   TypeOf Me.ActiveControl Is ComboBox OrElse _
                   TypeOf Me.ActiveControl Is RadioButton OrElse _
                   TypeOf Me.ActiveControl Is CheckBox Then

                    ' shift is the forward flag passed to SelectNextControl: True moves to the
                    ' next tab-stop control and False to the previous one, so Enter walks forward
                    ' and Shift+Enter backward, wrapping at the ends.
                    Dim shift As Boolean = False
                    Dim no_move As Boolean = False

                    '複数行テキストボックスで、ControlとCursorキーの場合は何もしない
                    If TypeOf Me.ActiveControl Is TextBox AndAlso CType(Me.ActiveControl, TextBox).Multiline Then
                        ' In a multiline text box, Enter with Ctrl held is left to the box instead
                        ' of moving focus.
                        If ((e.Modifiers And Keys.Control) = Keys.Control OrElse _
                            e.KeyCode = Keys.Down OrElse _
                             ((e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso _
                              CType(Me.ActiveControl, TextBox).GetLineFromCharIndex( _
                              CType(Me.ActiveControl, TextBox).SelectionStart) > 0)) Then
                            no_move = True
                        End If
                    End If

                    If Not no_move Then
                        If e.Modifiers = Keys.Shift OrElse _
                           e.KeyCode = Keys.Up Then
                            shift = False
                        Else
                            shift = True
                        End If

                        Me.SelectNextControl(Me.ActiveControl, shift, True, True, True)
                    End If
                End If

            ' Escape closes through Form_FormClosing, so unsaved grid edits still raise the save
            ' prompt.
            Case Keys.Escape
                Me.Close()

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
            ' While Shift is held, the F1 and F2 captions name the preview and single-slip
            ' transfer that FuncButton_Click performs when Shift is down.
            Case Keys.ShiftKey
                ButtonF1.Text = "ﾌﾟﾚﾋﾞｭｰ"
                ButtonF2.Text = "転 送(&T)"


        End Select
    End Sub

    ''' <summary>
    ''' Dispatches on the button Tag converted with CInt, so each function button's Tag must hold
    ''' its number from 1 to 12; a number outside that range does nothing.
    ''' </summary>
    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        Select Case CInt(btn.Tag)
            Case 1
                ' Print reads the Shift state itself to choose preview; the captions are reset
                ' afterwards so they show the unshifted labels again.
                Print()
                ButtonF1.Text = "印 刷(&P)"
                ButtonF2.Text = "一括転送(&T)"

            Case 2
                ' With Shift held only the displayed slip is transferred; otherwise every
                ' untransferred slip is sent.
                If My.Computer.Keyboard.ShiftKeyDown Then
                    HtDataTransfer()
                Else
                    HtDataAllTransfer()
                End If
                ButtonF1.Text = "印 刷(&P)"
                ButtonF2.Text = "一括転送(&T)"

            Case 3
                ' Clears to a new slip, then switches to Edit mode with an enabled, empty slip
                ' number box; the user types a number and txtSlipNum_Validating loads it or offers
                ' to cancel.
                Initialize()
                NewEditChanged(True)
                SlipEdit()

            Case 4
                FindSlip()

            Case 5
                FirstSlip()

            Case 6
                PreviousSlip()

            Case 7
                NextSlip()

            Case 8
                LastSlip()

            Case 9
                ' Save path: validate, commit the pending cell into dt, confirm with wording for
                ' Add or Edit, then call PutApp with the number in txtSlipNum. Cancel at the
                ' prompt leaves everything as it is; the status text is cleared after PutApp
                ' whatever its result.
                If InputCheck() Then
                    Me.gridMeisai.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    Dim msg As String
                    Dim msg2 As String
                    If AddOrEdit = App.Add Then
                        msg = "この伝票を登録しますか？"
                        msg2 = "データを登録中です...."
                    Else
                        msg = "この伝票を修正しますか？"
                        msg2 = "データを更新中です...."
                    End If
                    If MessageBoxEx.Show(Me.ParentForm, msg, _
                                "確認", MessageBoxButtons.OKCancel, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button1) = _
                                Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    MenuUtils.StatusToolStrip(msg2, False, Me.ParentForm, False)
                    PutApp(Convert.ToInt32(txtSlipNum.Text))
                    MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
                End If

            Case 10
                DelData()

            Case 11
                Initialize()

            Case 12
                Me.Close()

        End Select
    End Sub


#End Region


#Region "委託伝票テーブルデータセット"

#End Region

#Region "グリッド操作"

    ''' <summary>
    ''' 行単位で表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles gridMeisai.CellBeginEdit
        'コントロールの更新を通知
        Inputed = True

        ' Editing any column other than the category is refused while that row's category is
        ' blank, so every line starts with a category entry; the category cell itself can always
        ' be edited.
        Dim dg As DataGridView = CType(sender, DataGridView)

        '項目「種」が操作されているときと行中明細区分が空でなければ続行
        If e.ColumnIndex <> dg.Columns("clmMeiKbn").Index AndAlso
            String.IsNullOrEmpty(Convert.ToString(dg.Item(dg.Columns("clmMeiKbn").Index, e.RowIndex).Value)) Then
            e.Cancel = True
            Exit Sub
        End If

        ' Highlights the cell being edited; gridMeisai_CellEndEdit restores the alternating row
        ' colour.
        gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.FromArgb(255, 255, 192)

        ' ステータスバー編集チェック
        MessageDeleted = False
        ' Status bar hint per column; the category hint lists 0 to delete the line and 1 for a
        ' consignment line, matching what gridMeisai_CellValidating does with those values.
        Select Case e.ColumnIndex
            Case gridMeisai.Columns("clmMeiKbn").Index
                MenuUtils.StatusToolStrip("0:行削除　1:委託", False, Me.ParentForm, False)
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
    '''  編集確定時背景色を白に設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEndEdit

        ' Even row indexes get white and odd ones the light colour: for row 3, (3 + 1) Mod 2 = 0,
        ' so it takes the light colour. Errors here are swallowed so the code lookup below still
        ' runs.
        Try
            If (e.RowIndex + 1) Mod 2 = 1 Then
                gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
            Else
                gridMeisai.Item(e.ColumnIndex, e.RowIndex).Style.BackColor _
                            = Color.FromArgb(217, 239, 241)
            End If
        Catch

        End Try

        Dim dg As DataGridView = CType(sender, DataGridView)

        ' After a product code edit, a Nothing value becomes an empty string. An empty code, or
        ' one different from PreviousValue (saved in CellValidating before the commit), is looked
        ' up again, and a miss clears name, sizes and price. An unchanged code leaves the row as
        ' it is.
        If dg.Columns(e.ColumnIndex).Name = "clmCode" Then

            If gridMeisai.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing Then
                ' 空エントリー処理
                gridMeisai.Item(e.ColumnIndex, e.RowIndex).Value = ""
            Else
                If String.IsNullOrEmpty(Convert.ToString(gridMeisai.Item(gridMeisai.Columns("clmCode").Index, e.RowIndex).Value)) OrElse _
                    PreviousValue <> Convert.ToString(dg.Item(dg.Columns("clmCode").Index, e.RowIndex).Value) Then
                    '一度検索コードとして検索する
                    Dim item As String = gridMeisai.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                    If Not LoadSyohin(item, e.RowIndex) Then
                        '商品マスタヒットせず

                        SyohinClear(e.RowIndex)
                    End If
                End If
            End If
        End If

        ' Detaches the key handlers added in gridMeisai_EditingControlShowing; the grid reuses its
        ' editing text box, so without this each edit would add another subscription and keys
        ' would be handled several times.
        RemoveHandler TextEditCtrl.KeyPress, AddressOf TextEditCtrl_KeyPress
        RemoveHandler TextEditCtrl.PreviewKeyDown, AddressOf dataGridViewTextBox_PreviewKeyDown

    End Sub

    ''' <summary>
    ''' Clicking any cell of a row whose category is blank moves the current cell to the category
    ''' column, steering entry to begin there; a failure to move is only written to the console.
    ''' </summary>
    Private Sub gridMeisai_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellClick
        If e.RowIndex > -1 Then
            If String.IsNullOrEmpty(Convert.ToString(gridMeisai.Item(gridMeisai.Columns("clmMeiKbn").Index, e.RowIndex).Value)) Then
                Try
                    gridMeisai.CurrentCell = gridMeisai.Rows(e.RowIndex).Cells(gridMeisai.Columns("clmMeiKbn").Index)
                Catch ex As Exception
                    System.Console.WriteLine(ex.ToString())
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    '''  行番号をヘッダー部に表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridMeisai.CellPainting
        ' Only row header cells (column index -1) of data rows qualify. The normal header is
        ' painted, then the one-based row number is drawn right-aligned and vertically centred in
        ' 12pt bold, inset by 2 pixels; row index 4 shows "5". Handled stops the default painting
        ' from drawing over it.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            Dim grid As DataGridView = CType(sender, DataGridView)
            Dim rect As Rectangle = e.CellBounds
            Using fnt As Font = New Font(e.CellStyle.Font.Name, 12, FontStyle.Bold)
                rect.Inflate(-2, -2)
                TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), fnt, rect, _
                            e.CellStyle.ForeColor, (TextFormatFlags.Right Or TextFormatFlags.VerticalCenter))
            End Using

            e.Handled = True
        End If
    End Sub

#End Region

#Region "Privateメソッド"

    ''' <summary>
    ''' 画面をクリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        ' Resets the form to a new slip. It clears errors and all TextBoxEx text, regenerates the
        ' blank grid rows, clears the header labels and defaults transfer to unsent. It then
        ' fetches the next slip number for Add mode, and the number box stays disabled because new
        ' numbers are assigned, not typed.
        MessageDeleted = True

        mtxtSlipDate.Select()
        mtxtSlipDate.SelectAll()
        txtSlipNum.Enabled = False
        Inputed = False

        ' Every control from GetAllControls has its error mark cleared, but only TextBoxEx
        ' controls have their text cleared; the masked date box and labels are cleared explicitly
        ' below.
        For Each c As Control In Common.CommonUtil.GetAllControls(Me)
            ErrProvider.SetError(c, "")    'コントロールのエラーをクリア
            If TypeOf c Is TextBoxEx Then
                c.Text = ""
            End If
        Next

        GridSourceClear()

        mtxtSlipDate.Text = ""
        lblItakusakiName.Text = ""
        lblItakumotoName.Text = ""
        lblTantoName.Text = ""
        lblEditDate.Text = ""
        lblAddDate.Text = ""
        rBtnHbUnSend.Checked = True     ' 選択初期値として[未]確定

        ' 伝票番号エントリー
        txtSlipNum.Text = Convert.ToString(Common.CommonUtil.GetDenNo( _
            Common.CommonUtil.DenType.Itaku)).PadLeft(CommonValue.SlipDigit, "0"c)
        ' The number shown comes from GetDenNo; PutApp stores that number plus one only when it
        ' saves in Add mode.
        NewEditChanged(False)

        'ステータスバークリア
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

    ''' <summary>
    ''' Rebuilds the work table as blank numbered lines: every w_ItakuDenMei row is deleted, then
    ''' one row is inserted per [No] in p_dammy999. The grid therefore always offers that many
    ''' lines, and ReadApp can write details into rows by index. The reload joins MST_SYOHIN to fill
    ''' 工房名, 長さ and 巾 for lines that have a code.
    ''' </summary>
    Private Sub GridSourceClear()
        Dim strSQL As String

        '入力テーブルクリア
        Using db As New JetDbAccess(dbPath)
            db.Execute("DELETE FROM w_ItakuDenMei")
            db.Execute("INSERT INTO w_ItakuDenMei ( 行 ) Select [No] FROM p_dammy999;")
        End Using

        strSQL = "SELECT w_ItakuDenMei.*, MST_SYOHIN.名称2 AS 工房名, MST_SYOHIN.名称3 AS 長さ, MST_SYOHIN.名称4 AS 巾 "
        strSQL += "FROM (w_ItakuDenMei LEFT JOIN MST_SYOHIN ON w_ItakuDenMei.商品コード = MST_SYOHIN.コード) "
        strSQL += "ORDER BY w_ItakuDenMei.行;"
        LoadMdb(strSQL)
    End Sub


    ''' <summary>
    ''' Only a slip loaded in Edit mode can be deleted. The slip number is mapped to its
    ''' registration number, which ConsignSlip.Delete uses; a result of zero or less stops with an
    ''' error. The confirmation defaults to No, a successful delete resets the screen to a new slip,
    ''' and failures are shown as their message.
    ''' </summary>
    Private Function DelData() As Boolean
        If AddOrEdit = App.Add Then
            MessageBoxEx.Show(Me.ParentForm, "削除する伝票を先に呼び出して下さい。", _
                            "情報", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        Dim no As Integer = Convert.ToInt32(Nz(txtSlipNum.Text, 0))
        Dim AppNo As Integer = CommonUtil.GetAppNoFromSlipNo(no, CommonUtil.DenType.Itaku)
        If no >= 0 Then
            If AppNo <= 0 Then
                MessageBoxEx.Show(Me.ParentForm, "伝票の登録番号が見つかりませんでした。", _
                                "削除エラー", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error, _
                                MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            If MessageBoxEx.Show(Me.ParentForm, "伝票番号[" + txtSlipNum.Text + "]の伝票データを削除しますか？", _
                            "確認", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Try
                    Using cpapp As New ConsignSlip
                        If cpapp.Delete(AppNo) = True Then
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
    ''' 明細テーブルへ登録/更新
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PutApp(ByVal SlipNo As Integer) As Boolean
        ' Collects the header and the filled grid lines into a ConsignSlip and saves it. It
        ' returns True after a save and False when validation fails or no line qualifies. It also
        ' returns False when an exception is caught and shown, because the function then ends
        ' without a Return.
        Try
            If InputCheck() = True Then
                Using cpapp As New ConsignSlip
                    With cpapp
                        .SlipNo = SlipNo
                        Dim dtyyyyMMdd As String = "yyyyMMdd"
                        Dim provider As CultureInfo = CultureInfo.CurrentCulture
                        Dim BuKaDate As DateTime
                        ' The slip date is set only when the text parses exactly as yyyyMMdd
                        ' (eight digits, no separators) in the current culture; otherwise SlipDate
                        ' keeps whatever the new ConsignSlip holds.
                        If DateTime.TryParseExact(mtxtSlipDate.Text, dtyyyyMMdd, provider, _
                                            DateTimeStyles.None, BuKaDate) Then
                            .SlipDate = BuKaDate
                        End If
                        .SlipCategory = 0   ' 伝票分類=0:委託伝票
                        .ManagerCode = txtTantoCode.Text
                        .OrderCode = txtItakumotoCode.Text
                        .ConsignCode = txtItakusakiCode.Text
                        .Note1 = Trim(txtBikou1.Text)
                        .Note2 = Trim(txtBikou2.Text)
                        ' Convert.ToInt32 of the radio state gives 1 when the sent button is
                        ' checked and 0 otherwise; ReadApp turns the stored value back with
                        ' Convert.ToBoolean.
                        .Transfer = Convert.ToInt32(rBtnHbSend.Checked)

                        Dim LineExist As Boolean = False
                        Dim cnt As Integer = 1
                        For Each row As DataRow In dt.Rows
                            If Not String.IsNullOrEmpty(row("明細区分").ToString) Then
                                If Not String.IsNullOrEmpty(row("単価").ToString) Then
                                    LineExist = True
                                    .LineNo.Add(cnt)        '行番号
                                    .DetailCategory.Add(1)    '明細区分(必ず１)
                                    .ItemCode.Add(Convert.ToString(row("商品コード")))    ' 商品コード
                                    .ItemName.Add(Convert.ToString(row("商品名")))      '商品名
                                    .Quantity.Add(1)            '数量
                                    .Tanka.Add(Convert.ToDecimal(row("単価")))          '単価
                                    .DetailNote.Add(Convert.ToString(row("備考")))      '行備考
                                    cnt = cnt + 1
                                End If
                            End If
                        Next

                        'カウント行数が０（更新対象がなければ抜ける
                        If Not LineExist Then
                            MessageBoxEx.Show(Me.ParentForm, "登録できる明細行がありません。", _
                                            "エラー", _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Exclamation, _
                                            MessageBoxDefaultButton.Button1)
                            Return False
                        End If

                        '登録/修正を実行
                        If AddOrEdit = App.Add Then
                            ' 伝票番号を採番
                            Common.CommonUtil.SetDenNo(CommonUtil.DenType.Itaku, SlipNo + 1)
                            ' In Add mode the Itaku number is set to SlipNo + 1 before the insert,
                            ' so saving slip 25 stores 26; Edit updates the existing slip instead.
                            .Add()
                        Else
                            .Edit()
                        End If

                    End With

                    ' After a successful save the screen is reset to a new slip, so a saved slip
                    ' has to be reopened to be seen again.
                    Initialize()
                    MenuUtils.StatusToolStrip("伝票の追加を行いました。", False, Me.ParentForm, False)
                    Return True
                End Using
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' 明細テーブルから読込
    ''' </summary>
    ''' <param name="orderNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadApp(ByVal orderNo As Integer) As Boolean
        ' Reads a slip by number into the header controls and, row by row, into dt. Zero or less
        ' returns False without touching the screen, a slip that cannot be read returns False, and
        ' an exception is shown and also ends the function with False.
        If orderNo > 0 Then
            Using cpapp As New ConsignSlip
                Try
                    If cpapp.Read(orderNo) Then
                        txtSlipNum.Text = Convert.ToString(cpapp.SlipNo).PadLeft(CommonValue.SlipDigit, "0"c)
                        mtxtSlipDate.Text = Convert.ToString(cpapp.SlipDate)
                        txtTantoCode.Text = Convert.ToString(cpapp.ManagerCode).PadLeft( _
                                                SettingsMain.Setting.Digit.Tanto, "0"c)

                        ' 名称検索
                        Using mst As New Manager
                            ' The manager name is read with the stored code, while the text box
                            ' gets a copy zero-padded to the configured manager digit count.
                            mst.Read(cpapp.ManagerCode)
                            lblTantoName.Text = mst.Name1
                        End Using

                        '倉庫コード・名称
                        txtItakumotoCode.Text = Convert.ToString(cpapp.OrderCode).PadLeft( _
                                                SettingsMain.Setting.Digit.Souko, "0"c)
                        lblItakumotoName.Text = CommonUtil.GetSouko(cpapp.OrderCode)

                        txtItakusakiCode.Text = Convert.ToString(cpapp.ConsignCode).PadLeft( _
                                                SettingsMain.Setting.Digit.Souko, "0"c)
                        lblItakusakiName.Text = CommonUtil.GetSouko(cpapp.ConsignCode)

                        txtBikou1.Text = Convert.ToString(cpapp.Note1)
                        txtBikou2.Text = Convert.ToString(cpapp.Note2)
                        rBtnHbSend.Checked = Convert.ToBoolean(cpapp.Transfer)
                        ' Empty add or edit dates are shown as the current time rather than left
                        ' blank.
                        lblAddDate.Text = If(String.IsNullOrEmpty(Convert.ToString(cpapp.AddDate)),
                                             Now.ToString("yyyy/MM/dd HH:mm:ss"),
                                             Format(cpapp.AddDate, "yyyy/MM/dd HH:mm:ss"))
                        lblEditDate.Text = If(String.IsNullOrEmpty(Convert.ToString(cpapp.EditDate)),
                                             Now.ToString("yyyy/MM/dd HH:mm:ss"),
                                             Format(cpapp.EditDate, "yyyy/MM/dd HH:mm:ss"))


                        'データグリッドビュー転送
                        ' DataTable Row への明細データセット
                        Dim i As Integer
                        ' Detail i goes into dt row i, so dt must already hold at least as many
                        ' rows as the slip has details. The constructor, FindSlip and the
                        ' navigation methods run Initialize or GridSourceClear first, which leaves
                        ' blank numbered rows. Quantity is always shown as 1.
                        For i = 0 To cpapp.SlipDetailNo.Count - 1
                            With dt.Rows(i)
                                .Item("行") = cpapp.LineNo.Item(i)
                                .Item("明細区分") = cpapp.DetailCategory.Item(i)
                                .Item("商品コード") = cpapp.ItemCode.Item(i)
                                .Item("商品名") = cpapp.ItemName.Item(i)
                                .Item("工房名") = cpapp.KoubouName.Item(i)
                                .Item("長さ") = cpapp.Length.Item(i)
                                .Item("巾") = cpapp.Breadth.Item(i)
                                .Item("数量") = 1
                                .Item("単価") = cpapp.Tanka.Item(i)
                                .Item("備考") = cpapp.DetailNote.Item(i)

                            End With
                        Next
                        ' The cell being edited shows what was read (Mono commits its old text when it is left).
                        gridMeisai.RefreshEdit()

                        Return True
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    MessageBoxEx.Show(Me.ParentForm, ex.Message)
                End Try
            End Using
        End If
    End Function

#Region "画面の項目をチェックする関数類"

    ''' <summary>
    ''' エラーチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputCheck() As Boolean
        ' Every check runs even after a failure, so all error marks appear at once. ctlFocus is
        ' overwritten by each failing check, so focus lands on the last failure in code order: a
        ' missing consignee plus a bad date focuses the date box.
        Dim Ret As Boolean = True
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
        Dim ctlFocus As Control = Nothing
        Dim BuKaDate As DateTime
        Dim ErrMsgDate As String = ""

        '文字数エラーメッセージ
        Dim ErrMsgLen As String = ""
        ErrMsgLen = "文字数の上限をオーバーしています" + vbCrLf + _
                    "全角 → 1　半角 → 2" + vbCrLf + _
                    "として計算して下さい"
        'エラーメッセージセット
        Dim ErrMsgReq As String = ""
        ErrMsgReq = "必須項目です。" + vbCrLf + "値を入力して下さい。"

        '必須入力委託先
        If Not CommonUtil.CheckRequiredText(lblItakusakiName, ErrMsgReq, ErrProvider, lblItakusakiName) Then
            Ret = False
            ctlFocus = txtItakusakiCode
        End If
        '必須入力委託元
        If Not CommonUtil.CheckRequiredText(lblItakumotoName, ErrMsgReq, ErrProvider, lblItakumotoName) Then
            Ret = False
            ctlFocus = txtItakumotoCode
        End If
        '必須入力担当者
        If Not CommonUtil.CheckRequiredText(lblTantoName, ErrMsgReq, ErrProvider, lblTantoName) Then
            Ret = False
            ctlFocus = txtTantoCode
        End If

        '必須入力伝票日付
        If Not CommonUtil.CheckRequiredText(mtxtSlipDate, ErrMsgReq, ErrProvider, Nothing) Then
            Ret = False
            ctlFocus = mtxtSlipDate
        End If

        '委託元・委託先の重複チェック
        Dim strMessage As String = ""
        strMessage = "委託元と委託先のコードが重複しています。"

        ' Codes are compared as integers, so "001" and "1" count as the same warehouse; a match
        ' fails and marks the consignee label, otherwise that label's message is cleared here.
        If Convert.ToInt32(Nz(txtItakumotoCode.Text, Nothing)) = Convert.ToInt32(Nz(txtItakusakiCode.Text, Nothing)) Then
            Ret = False
            ctlFocus = txtItakusakiCode
            ErrProvider.SetError(lblItakusakiName, strMessage)
        Else
            ErrProvider.SetError(lblItakusakiName, "")
        End If

        '日付取得
        BuKaDate = Nothing
        '日付エラーメッセージセット
        ErrMsgDate = "日付として認識できません" + vbCrLf + _
                    "正しく入力されているか確認して下さい。"
        ' CheckDate parses the slip date into BuKaDate and sets its own error mark; a failure
        ' makes the date box the focus target.
        If CommonUtil.CheckDate(mtxtSlipDate.Text, BuKaDate, mtxtSlipDate, ErrMsgDate, ErrProvider, False) <> True Then
            'エラーがあるのでリターン
            Ret = False
            ctlFocus = mtxtSlipDate
        End If

        ' Only TextBox controls get their text selected; any other failing control just receives
        ' focus.
        If Ret = False Then
            ' フォーカスのあるコントロールにErrorProviderが処理されていない対策
            MenuUtils.StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, Me.ParentForm, False)
            If TypeOf ctlFocus Is TextBox Then
                CType(ctlFocus, TextBox).SelectAll()
            End If
            ctlFocus.Focus()
        End If

        Return Ret
    End Function

#End Region

#Region "Function／Procedure"

    ''' <summary>
    ''' Opens the slip number box for typing an existing number; the loading happens in
    ''' txtSlipNum_Validating when the box is left.
    ''' </summary>
    Private Sub SlipEdit()
        gridMeisai.Enabled = True
        txtSlipNum.Enabled = True
        txtSlipNum.Clear()
        txtSlipNum.Select()
    End Sub

    ''' <summary>
    ''' True selects Edit and False Add; the AddOrEdit setter then updates the status label.
    ''' </summary>
    Private Sub NewEditChanged(ByVal editflg As Boolean)
        If editflg Then
            AddOrEdit = App.Edit
        Else
            AddOrEdit = App.Add
        End If
    End Sub

#End Region

#End Region

#Region "gridMeisai_Leaveイベント"
    Private Sub gridMeisai_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMeisai.Leave
        ' Clears the column hint that gridMeisai_CellBeginEdit posted.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
    End Sub

#End Region

#Region "データグリッドビューテキストボックスダブルクリック"

    ''' <summary>
    ''' 商品コード検索SQL
    ''' </summary>
    ''' <param name="rowindex">対象行index</param>
    ''' <param name="colindex">対象列index</param>
    ''' <remarks></remarks>
    Private Sub FindSyoCode(ByVal rowindex As Integer, ByVal colindex As Integer)
        ' Acts only on the product code column when it is a text box column. A pick that
        ' LoadSyohin finds fills the row and moves the current cell to the price; a pick it cannot
        ' find leaves the product fields cleared, and a cancelled dialog changes nothing.
        Dim strSQL As String

        If colindex <> -1 Then
            If TypeOf gridMeisai.Columns(colindex) Is DataGridViewTextBoxColumn Then

                If colindex = gridMeisai.Columns("clmCode").Index Then
                    ' Wait cursor while the dialog is open; it is restored to the default
                    ' afterwards.
                    Me.Cursor = Cursors.WaitCursor

                    strSQL = "SELECT MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, MST_SYOHIN.検索コード, MST_SYOBUN1.名称 AS 商品分類1, MST_SYOHIN.名称1 AS 商品名, MST_SYOHIN.名称2 AS 工房名, MST_SYOHIN.名称3 AS 長さ, MST_SYOHIN.名称4 AS 巾, MST_SYOHIN.使用単価, MST_SYOHIN.標準単価, MST_SYOHIN.原価 " & _
                             "FROM MST_SYOHIN LEFT JOIN MST_SYOBUN1 ON MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード " & _
                             "ORDER BY MST_SYOHIN.コード;"

                    Using fs As New frmSelect(strSQL)
                        fs.SelectMst = frmSelect.SelectMaster.Syohin
                        fs.ShowDialog(Me)
                        If Not fs.SelectKoumoku Is Nothing Then
                            If LoadSyohin(fs.SelectKoumoku, rowindex) Then
                                '商品コードセット成功なら単価へカーソル移動
                                gridMeisai.CurrentCell = gridMeisai.Rows(rowindex).Cells(gridMeisai.Columns("clmTanka").Index)
                            End If
                        End If
                    End Using

                    ' カーソル戻し
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' 倉庫コード検索SQL
    ''' </summary>
    ''' <remarks></remarks>
    Private Function FindSoukoCode() As String
        Dim strSoukoCode As String = ""
        Dim strSQL As String

        ' Codes are sorted with Cdbl so they order numerically, "9" before "10", rather than as
        ' text. The picker's selection is returned as is, and callers test it with
        ' String.IsNullOrEmpty before using it.
        strSQL = "SELECT MST_SOUKO.コード AS 使用コード, MST_SOUKO.倉庫コード,MST_SOUKO.検索コード, MST_SOUKO.名称 FROM MST_SOUKO ORDER BY Cdbl(MST_SOUKO.コード);"

        Using fs As New frmSelect(strSQL)
            fs.SelectMst = frmSelect.SelectMaster.Souko
            fs.ShowDialog(Me)
            strSoukoCode = fs.SelectKoumoku
        End Using

        Return strSoukoCode

    End Function

    ''' <summary>
    ''' 担当者コード検索SQL
    ''' </summary>
    ''' <remarks></remarks>
    Private Function FindTantoCode() As String
        Dim strTantoCode As String = ""
        Dim strSQL As String

        ' Manager codes use the same numeric ordering and the same empty-selection rule as
        ' FindSoukoCode.
        strSQL = "SELECT MST_TANTO.コード AS 使用コード, MST_TANTO.担当者コード,MST_TANTO.検索コード, MST_TANTO.名称 FROM MST_TANTO ORDER BY Cdbl(MST_TANTO.コード);"

        Using fs As New frmSelect(strSQL)
            fs.SelectMst = frmSelect.SelectMaster.Tanto
            fs.ShowDialog(Me)
            strTantoCode = fs.SelectKoumoku
        End Using

        Return strTantoCode
    End Function

#End Region

#Region "入力値のチェック=validatingイベント"

    ''' <summary>
    ''' The product code as it was before the current edit, captured in gridMeisai_CellValidating
    ''' and compared in gridMeisai_CellEndEdit to decide whether to look the code up again.
    ''' </summary>
    Private PreviousValue As String     ' 検索用商品コード退避用

    Private Sub gridMeisai_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellDoubleClick
        Dim hti As DataGridView.HitTestInfo
        Dim clickpt As Point

        ' Uses a hit test at the mouse position rather than the event's indices. Nothing happens
        ' on header rows or on rows with a blank category, and FindSyoCode then ignores every
        ' column except the product code.
        clickpt = gridMeisai.PointToClient(Cursor.Position)
        hti = gridMeisai.HitTest(clickpt.X, clickpt.Y)

        If hti.RowIndex > -1 Then
            '種が空欄のはここで終了
            If String.IsNullOrEmpty(Convert.ToString(gridMeisai.Item(gridMeisai.Columns("clmMeiKbn").Index, hti.RowIndex).Value)) Then
                Exit Sub
            End If
            '商品コード検索ダイヤルボックス表示
            FindSyoCode(hti.RowIndex, hti.ColumnIndex)
        End If

    End Sub

    ''' <summary>
    '''  戻り値なしのため、入力情報が正しくない場合編集を妨害することで正腰報を保証する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridMeisai.CellValidating
        Dim dg As DataGridView = CType(sender, DataGridView)
        Try
            ' A category of 0 clears the whole line, puts 1 back into the editor and cancels
            ' validation so the user stays in the cell. Any value above 1 is replaced by 1 in the
            ' editor, and conversion errors are swallowed, leaving the text as typed.
            If dg.Columns(e.ColumnIndex).Name = "clmMeiKbn" Then
                Dim i As Integer = Convert.ToInt32(Nz(e.FormattedValue, 1))
                If i = 0 Then
                    '行削除
                    LineClear(e.RowIndex)
                    CType(dg.EditingControl, TextBox).SelectAll()
                    CType(dg.EditingControl, TextBox).Text = 1
                    e.Cancel = True
                    Exit Sub
                ElseIf i > 1 Then
                    CType(dg.EditingControl, TextBox).Text = 1
                    Exit Sub
                End If
            End If
        Catch

        End Try

        ' 商品コード変更時の処理判断用　前データ保持
        If dg.Columns(e.ColumnIndex).Name = "clmCode" Then
            ' Validating runs before the new value is committed, so the cell still holds the old
            ' code here.
            PreviousValue = Convert.ToString(dg.Item(dg.Columns("clmCode").Index, e.RowIndex).Value)
        End If
    End Sub

    Private Sub gridMeisai_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellValidated


    End Sub

    ''' <summary>
    ''' Clears the row's product fields first, then fills code, name, workshop, both sizes and price
    ''' (使用単価) from the MST_SYOHIN row whose コード equals SyoCode, with single quotes doubled inside
    ''' the literal. It returns False for a negative row index, or when no product matches, in which
    ''' case the fields stay cleared.
    ''' </summary>
    Private Function LoadSyohin(ByVal SyoCode As String, ByVal RowIndex As Integer) As Boolean

        If RowIndex > -1 Then
            SyohinClear(RowIndex)
            Using db As New JetDbAccess(Me.dbPath)
                Dim dt As New DataTable
                Dim strSQL As String = "SELECT * FROM MST_SYOHIN WHERE コード='" + Replace(SyoCode, "'", "''") + "'"

                If db.QueryAndRead(strSQL) Then

                    gridMeisai.Item(gridMeisai.Columns("clmCode").Index, _
                                       RowIndex).Value = db.GetValue("コード")
                    gridMeisai.Item(gridMeisai.Columns("clmSyoNm").Index, _
                                        RowIndex).Value = db.GetValue("名称1")
                    gridMeisai.Item(gridMeisai.Columns("clmKoubou").Index, _
                                        RowIndex).Value = db.GetValue("名称2")
                    gridMeisai.Item(gridMeisai.Columns("clmSize1").Index, _
                                        RowIndex).Value = db.GetValue("名称3")
                    gridMeisai.Item(gridMeisai.Columns("clmSize2").Index, _
                                        RowIndex).Value = db.GetValue("名称4")
                    gridMeisai.Item(gridMeisai.Columns("clmTanka").Index, RowIndex).Value _
                                = db.GetDecimal("使用単価")

                Else
                    '存在しない商品コードだった場合
                    Return False
                End If

            End Using

            Return True
        Else

            Return False
        End If
    End Function

    ''' <summary>
    ''' データクリア
    ''' </summary>
    ''' <param name="rowindex"></param>
    ''' <remarks></remarks>
    Private Sub LineClear(ByVal rowindex As Integer)
        ' Clears every field of a line, including the category, so PutApp skips it;
        ' gridMeisai_CellValidating calls it when 0 is entered as the category.
        gridMeisai.Item(gridMeisai.Columns("clmMeiKbn").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmCode").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmSyoNm").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmKoubou").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmSize1").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmSize2").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmTanka").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmMeiBikou").Index, rowindex).Value = DBNull.Value
    End Sub

    ''' <summary>
    ''' Clears the product-derived fields and the price but keeps the category, code and remarks.
    ''' </summary>
    Private Sub SyohinClear(ByVal rowindex As Integer)
        gridMeisai.Item(gridMeisai.Columns("clmSyoNm").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmKoubou").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmSize1").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmSize2").Index, rowindex).Value = DBNull.Value
        gridMeisai.Item(gridMeisai.Columns("clmTanka").Index, rowindex).Value = DBNull.Value
    End Sub

    ''' <summary>
    ''' colNo and rowNo record the current cell for the editing-control key handlers, whose events
    ''' do not carry cell indices.
    ''' </summary>
    Private colNo As Integer        ' カレントセルの列
    Private rowNo As Integer        ' カレントセルの行
    Private Sub gridMeisai_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridMeisai.CellEnter
        colNo = e.ColumnIndex
        rowNo = e.RowIndex
        With gridMeisai

            Select Case colNo
                Case .Columns("clmMeiKbn").Index, _
                        .Columns("clmCode").Index, _
                        .Columns("clmTanka").Index
                    ' The category, code and price columns take input with the IME disabled; every
                    ' other column switches it to hiragana.
                    .ImeMode = ImeMode.Disable

                Case Else
                    .ImeMode = ImeMode.Hiragana
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The text box the grid uses for in-cell editing. Handlers are attached here and removed in
    ''' gridMeisai_CellEndEdit, which relies on this field still referring to the same control.
    ''' </summary>
    Private TextEditCtrl As DataGridViewTextBoxEditingControl
    Private Sub gridMeisai_EditingControlShowing(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
                                Handles gridMeisai.EditingControlShowing
        If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then
            TextEditCtrl = CType(e.Control, DataGridViewTextBoxEditingControl)
            ' add key press event to control
            AddHandler TextEditCtrl.KeyPress, AddressOf TextEditCtrl_KeyPress
            AddHandler TextEditCtrl.PreviewKeyDown, AddressOf dataGridViewTextBox_PreviewKeyDown
        End If
    End Sub

    ''' <summary>
    ''' On the category column, Enter on a blank cell fills 1, and Up on the first row jumps to
    ''' txtBikou2 with its text selected. On the price column, Enter on a blank cell fills 0. The
    ''' checks read the committed cell value, which is DBNull for a blank work row and converts to
    ''' an empty string.
    ''' </summary>
    Private Sub dataGridViewTextBox_PreviewKeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        ' Return キーを捕獲
        If Me.gridMeisai.Columns(colNo).Name = "clmMeiKbn" Then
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
        ElseIf Me.gridMeisai.Columns(colNo).Name = "clmTanka" Then
            Select Case e.KeyCode
                Case Keys.Enter
                    If String.IsNullOrEmpty(gridMeisai.Item(colNo, rowNo).Value.ToString) Then
                        gridMeisai.Item(colNo, rowNo).Value = 0
                    End If
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Category and price cells accept only digits and backspace; every other character is
    ''' swallowed. In the product code column, space opens the product search instead of typing a
    ''' space.
    ''' </summary>
    Private Sub TextEditCtrl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Select Case colNo
            Case gridMeisai.Columns("clmMeiKbn").Index, _
                 gridMeisai.Columns("clmTanka").Index
                Select Case e.KeyChar
                    Case Chr(8), "0"c To "9"c
                        ' 数字のみカットされたことにする
                    Case " "c
                        If colNo = gridMeisai.Columns("clmCode").Index Then
                            FindSyoCode(gridMeisai.CurrentRow.Index, gridMeisai.CurrentCell.ColumnIndex)
                        End If
                        e.Handled = True
                    Case Else
                        e.Handled = True
                End Select
            Case gridMeisai.Columns("clmCode").Index
                If e.KeyChar = " "c Then
                    FindSyoCode(gridMeisai.CurrentRow.Index, gridMeisai.CurrentCell.ColumnIndex)
                    e.Handled = True
                End If
        End Select
    End Sub

#End Region

#Region "伝票検索"

    ''' <summary>
    ''' 次伝票を読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NextSlip()
        Dim currentNo As Integer
        Dim no As Integer
        ' Finds the nearest slip number above the current one; with slips 3, 5 and 9 stored and 5
        ' displayed, SearchCode returns 9. If there is none, the screen stays and a status message
        ' is posted; otherwise the screen is cleared and that slip opened in Edit mode.
        currentNo = Convert.ToInt32(Nz(txtSlipNum.Text, 0))

        ' 現在の伝票NOから正の方向へ一番近い伝票NOを求める
        no = SearchCode(currentNo, 0)

        If no > 0 Then
            ' 表示クリア
            Initialize()

            If ReadApp(no) Then
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtSlipNum.Enabled = False
            End If
        Else
            MenuUtils.StatusToolStrip("次伝票は存在しません", False, Me.ParentForm, False)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' 前伝票を読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PreviousSlip()
        Dim currentNo As Integer
        Dim no As Integer
        ' Mirror of NextSlip: with slips 3, 5 and 9 stored and 5 displayed, the search below 5
        ' returns 3.
        currentNo = Convert.ToInt32(Nz(txtSlipNum.Text, 0))

        ' 現在の伝票NOから負の方向へ一番近い伝票NOを求める
        no = SearchCode(currentNo, 1)

        If no > 0 Then
            ' 表示クリア
            Initialize()

            If ReadApp(no) Then
                NewEditChanged(True)
                gridMeisai.Enabled = True
                txtSlipNum.Enabled = False
            End If
        Else
            MenuUtils.StatusToolStrip("前伝票は存在しません", False, Me.ParentForm, False)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' 最終伝票を読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LastSlip()
        ' 表示クリア
        Initialize()

        ' SearchCode(0, 1) gives the largest nonzero slip number; with no slips the result is 0,
        ' ReadApp returns False and the cleared new-slip screen stays.
        If ReadApp(SearchCode(0, 1)) Then
            NewEditChanged(True)
            gridMeisai.Enabled = True
            txtSlipNum.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 先頭伝票を読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FirstSlip()
        ' 表示クリア
        Initialize()

        ' Same pattern with the smallest nonzero slip number from SearchCode(0, 0).
        If ReadApp(SearchCode(0, 0)) Then
            NewEditChanged(True)
            gridMeisai.Enabled = True
            txtSlipNum.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 伝票検索
    ''' </summary>
    ''' <param name="code">検索キー</param>
    ''' <param name="index">スキャン方向</param>
    ''' <returns></returns>
    ''' <remarks>検索キー：想定する伝票番号　スキャン方向：0=前方検索 その他=後方検索</remarks>
    Private Function SearchCode(ByVal code As Integer, ByVal index As Integer) As Integer
        Dim strSQL As String = ""

        ' 検索キーが０の時は最大値(index=1)、最小値(index=0)を返す
        ' 0以外の時は想定伝票番号を超える直近の伝票番号を返す
        If code = 0 Then
            If index = 0 Then
                strSQL = "SELECT Min(伝票番号) AS 最小 FROM t_ItakuDen WHERE 伝票番号<>0;"
            Else
                strSQL = "SELECT Max(伝票番号) AS 最大 FROM t_ItakuDen WHERE 伝票番号<>0;"
            End If

            Using db As New JetDbAccess(dbPath)
                Return Convert.ToInt32(Nz(db.ExecuteScalar(strSQL), Nothing))
            End Using
        Else
            If index = 0 Then
                strSQL = "SELECT 伝票番号 FROM t_ItakuDen WHERE 伝票番号 >" & _
                         CStr(code) & " ORDER BY 伝票番号 ASC"
            Else
                strSQL = "SELECT 伝票番号 FROM t_ItakuDen WHERE 伝票番号 <" & _
                                  CStr(code) & " ORDER BY 伝票番号 DESC"
            End If

            Using db As New JetDbAccess(dbPath)
                Return Convert.ToInt32(Nz(db.ExecuteScalar(strSQL), Nothing))
            End Using
        End If
    End Function
#End Region

#Region "グリッド値整形_グリッドDataError_テキストボックスKeypress_伝票日付Validating"
    ''' <summary>
    ''' グリッド値整形　単価が負の場合赤く表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridMeisai_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridMeisai.CellFormatting
        Dim dg As DataGridView = CType(sender, DataGridView)
        Try
            ' A price that converts to a negative integer is drawn red; DBNull is left alone, and
            ' conversion failures are swallowed so formatting never interrupts painting.
            If dg.Columns(e.ColumnIndex).Name = "clmTanka" Then
                If TypeOf e.Value Is DBNull Then
                    Exit Sub
                End If
                Dim ct As Integer = CInt(e.Value)
                If ct < 0 Then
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
    Private Sub gridMeisai_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
                                Handles gridMeisai.DataError


        'DataGridViewEditControlが例外をスローした場合
        'デフォルトのエラー処理をキャンセルする（nullref対策）
        If e.Exception IsNot Nothing Then
            e.Cancel = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' キープレス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtBikou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBikou2.KeyDown
        Select Case e.KeyCode
            ' Enter in the second remarks box enables the grid so focus can continue into the
            ' lines; txtBikou_KeyPress swallows the carriage return so it is not typed into the
            ' box.
            Case Keys.Enter
                'グリッドへカーソル移動
                gridMeisai.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' KyePress
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtBikou_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                Handles txtBikou2.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' 空なら今日をセット
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mtxtOrderDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                    Handles mtxtSlipDate.Validating

        ' An empty slip date becomes today's date in yyyy/MM/dd form when the box is validated,
        ' before InputCheck sees it.
        If String.IsNullOrEmpty(mtxtSlipDate.Text) Then
            mtxtSlipDate.Text = Now.ToString("yyyy/MM/dd")
        End If
    End Sub

#End Region

#Region "ヘッダー部Enter/Leave/MouseDoubleClick=担当者コード/名称・委託先コード/名称表示"

    Private Sub txtTantoCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTantoCode.KeyDown
        ' Space opens the manager picker instead of typing a space; a chosen code is zero-padded
        ' to the configured manager digit count and its name shown, while a cancelled pick leaves
        ' the box unchanged.
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
            Dim code As String = Me.FindTantoCode
            If Not String.IsNullOrEmpty(code) Then
                txtTantoCode.Text = code.PadLeft(SettingsMain.Setting.Digit.Tanto, "0"c)
                lblTantoName.Text = CommonUtil.GetTanto(code)
            End If
        End If
    End Sub

    Private Sub txtTanto_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTantoCode.MouseDoubleClick
        ' A left double-click runs the same lookup as Space.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim code As String = Me.FindTantoCode
            If Not String.IsNullOrEmpty(code) Then
                txtTantoCode.Text = code.PadLeft(SettingsMain.Setting.Digit.Tanto, "0"c)
                lblTantoName.Text = CommonUtil.GetTanto(code)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set by any text change and consumed in txtTanto_Validating, so the name is looked up only
    ''' after the code was edited, not on every focus change.
    ''' </summary>
    Dim changedTanto As Boolean
    Private Sub txtTanto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTantoCode.TextChanged
        changedTanto = True
    End Sub

    Private Sub txtTanto_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTantoCode.Validating
        If changedTanto Then
            lblTantoName.Text = CommonUtil.GetTanto(txtTantoCode.Text)
            changedTanto = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by both warehouse code boxes; sender decides which name label is refreshed after a
    ''' pick from the warehouse list.
    ''' </summary>
    Private Sub txtItakuCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItakusakiCode.KeyDown, txtItakumotoCode.KeyDown

        If e.KeyCode = Keys.Space Then
            Dim txt As TextBox = sender
            e.SuppressKeyPress = True
            Dim code As String = Me.FindSoukoCode
            If Not String.IsNullOrEmpty(code) Then
                txt.Text = code.PadLeft(SettingsMain.Setting.Digit.Souko, "0"c)
                If txt Is txtItakusakiCode Then
                    lblItakusakiName.Text = CommonUtil.GetSouko(code)
                Else
                    lblItakumotoName.Text = CommonUtil.GetSouko(code)
                End If

            End If
        End If

    End Sub
    Private Sub txtKoumoku1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtItakusakiCode.MouseDoubleClick, txtItakumotoCode.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim txt As TextBox = sender
            Dim code As String = Me.FindSoukoCode
            If Not String.IsNullOrEmpty(code) Then
                If txt Is txtItakusakiCode Then
                    txtItakusakiCode.Text = code.PadLeft(SettingsMain.Setting.Digit.Souko, "0"c)
                    lblItakusakiName.Text = CommonUtil.GetSouko(code)
                Else
                    txtItakumotoCode.Text = code.PadLeft(SettingsMain.Setting.Digit.Souko, "0"c)
                    lblItakumotoName.Text = CommonUtil.GetSouko(code)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One flag serves both warehouse boxes: a change in either sets it, and the next Validating of
    ''' either box looks up that box's name and clears it.
    ''' </summary>
    Dim changedSouko As Boolean
    Private Sub txtSouko_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItakusakiCode.TextChanged, txtItakumotoCode.TextChanged
        changedSouko = True
    End Sub

    Private Sub txtSouko_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtItakusakiCode.Validating, txtItakumotoCode.Validating
        If changedSouko Then
            Dim txt As TextBox = DirectCast(sender, TextBox)
            If txt Is txtItakusakiCode Then
                lblItakusakiName.Text = CommonUtil.GetSouko(txt.Text)
            Else
                lblItakumotoName.Text = CommonUtil.GetSouko(txt.Text)
            End If
            changedSouko = False
        End If
    End Sub


    Private Sub txtSlipNum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSlipNum.Validating
        ' An empty number asks whether to abandon loading: Yes resets to a new slip, No keeps
        ' focus in the box. Otherwise the number is read with ReadApp; on success it is
        ' zero-padded, Edit mode is set and the box is locked. If the slip is not found, the
        ' prompt defaults to No, which keeps focus with the text selected, while Yes resets the
        ' screen.
        Dim no As String = txtSlipNum.Text

        If String.IsNullOrEmpty(no) Then
            If MessageBoxEx.Show(Me.ParentForm, "登録修正をキャンセルしますか？", _
                "確認", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Initialize()
            Else
                e.Cancel = True
            End If
            Exit Sub
        End If

        Dim OrderNo As Integer = Convert.ToInt32(Nz(no, 0))
        If Not ReadApp(OrderNo) Then
            If MessageBoxEx.Show(Me.ParentForm, "データが見つかりません。登録修正をキャンセルしますか？", _
                "未登録", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2) = DialogResult.No Then
                txtSlipNum.SelectAll()
                e.Cancel = True
            Else
                Initialize()
            End If
        Else
            txtSlipNum.Text = no.ToString.PadLeft(CommonValue.SlipDigit, "0"c)
            NewEditChanged(True)
            gridMeisai.Enabled = True
            txtSlipNum.Enabled = False
        End If
    End Sub

#End Region

#Region "印刷処理呼出"
    ''' <summary>
    ''' 表示中の委託伝票を委託納品書(Rpt_ItakuNouhin)で印刷する。Shiftを押しながらならプレビュー。
    ''' </summary>
    Private Sub Print()
        ' Holding Shift at the moment of printing selects preview instead of printing.
        Dim preview As Boolean = My.Computer.Keyboard.ShiftKeyDown
        Dim table As DataTable
        Using db As New DatabaseAccess.MsMdb(dbPath)
            ' The OleDb provider binds parameters by position to the ? placeholder, so the name is
            ' only a label; the value is the registration number mapped from the displayed slip
            ' number.
            db.Parameters.Add("@登録番号", System.Data.OleDb.OleDbType.Integer).Value = _
                CommonUtil.GetAppNoFromSlipNo(Convert.ToInt32(Nz(txtSlipNum.Text, 0)), CommonUtil.DenType.Itaku)
            ' The inner join to t_ItakuDenMei means a slip with no stored lines, or a number that
            ' maps to no slip, yields no rows; the left joins keep lines whose master rows are
            ' missing.
            table = db.GetDataTable("SELECT d.伝票番号, d.伝票日付, d.備考1, d.備考2, t.名称 AS 担当者名, " & _
                                    "s1.名称 AS 委託元名, s2.名称 AS 委託先名, " & _
                                    "IIf(d.転送フラグ=1,'転送済','') AS 大臣転送, m.行, m.商品コード, m.商品名, " & _
                                    "y.名称2 AS 工房名, y.名称3 AS サイズ1, y.名称4 AS サイズ2, m.単価, m.備考 " & _
                                    "FROM ((((t_ItakuDen AS d INNER JOIN t_ItakuDenMei AS m ON d.登録番号 = m.伝票登録番号) " & _
                                    "LEFT JOIN MST_TANTO AS t ON d.担当者コード = t.コード) " & _
                                    "LEFT JOIN MST_SOUKO AS s1 ON d.委託元コード = s1.コード) " & _
                                    "LEFT JOIN MST_SOUKO AS s2 ON d.委託先コード = s2.コード) " & _
                                    "LEFT JOIN MST_SYOHIN AS y ON m.商品コード = y.コード " & _
                                    "WHERE d.登録番号 = ? ORDER BY m.行", "委託納品書")
        End Using

        Dim rp As New Report.RptPrint(Report.RptPrint.PrintInfo.ItakuNouhin, preview)
        rp.DataTableSource = table
        ' A False result from the report is reported to the user as nothing to print.
        If Not rp.Print() Then
            MessageBoxEx.Show(Me.ParentForm, "印刷する伝票がありません。登録した伝票を呼び出して下さい。", "情報", _
                              MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub
#End Region

#Region "データ転送処理(HT→販売大臣)"
    ''' <summary>
    ''' 表示中の委託データを販売大臣へ転送
    ''' </summary>
    ''' <remarks></remarks>
    Public Function HtDataTransfer() As Boolean

        Dim no As Integer = Convert.ToInt32(Nz(txtSlipNum.Text, Nothing))

        ' Transfer of the displayed slip requires Edit mode and a positive slip number; anything
        ' else only shows a message.
        If AddOrEdit = App.Edit AndAlso no > 0 Then
            Try
                Dim confirm As Boolean = False
                Dim transferred As Boolean = False
                ' Scans for category-1 lines that have a product code and a price of 0; the first
                ' such line ends the scan, and the user must agree before continuing.
                For Each row As DataRow In dt.Rows
                    If Convert.ToInt32(Nz(row("明細区分"), Nothing)) = 1 Then
                        '　明細区分が1のときのみチェック
                        If Not String.IsNullOrEmpty(row("商品コード").ToString) Then
                            '商品コードが入っていることを確認しその上で単価が0なら要確認
                            If Convert.ToDecimal(Nz(row("単価"), Nothing)) = 0 Then
                                confirm = True
                                Exit For
                            End If
                        End If
                    End If
                Next
                '単価が0のレコードがあれば確認
                If confirm Then
                    If MessageBoxEx.Show(Me, "単価が0の委託データがあります。" + vbCrLf + _
                                               "処理を続行してもよろしいですか？", _
                                             "確認", _
                                             MessageBoxButtons.YesNo, _
                                             MessageBoxIcon.Question, _
                                             MessageBoxDefaultButton.Button1) = DialogResult.No Then
                        Exit Function
                    End If
                End If

                ' Reads the saved slip to warn, with No as the default answer, when it is already
                ' flagged as transferred.
                Using db As New ConsignSlip
                    ' HT読込後処理完了確認用
                    If db.Read(no) Then
                        If db.Transfer = 1 AndAlso _
                            MessageBoxEx.Show(Me, "この伝票は既に転送済に設定されています。" + vbCrLf + _
                                               "処理を続行しますか？", _
                                             "確認", _
                                             MessageBoxButtons.YesNo, _
                                             MessageBoxIcon.Question, _
                                             MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            Exit Function
                        End If
                    End If
                End Using

                If MessageBoxEx.Show(Me, "伝票番号[" + no.ToString.PadLeft(CommonValue.SlipDigit, "0"c) + "]の委託データを販売大臣に転送します。" + vbCrLf + _
                                         "よろしいですか？", _
                                             "確認", _
                                             MessageBoxButtons.YesNo, _
                                             MessageBoxIcon.Question, _
                                             MessageBoxDefaultButton.Button1) = DialogResult.No Then
                    Exit Function
                End If

                ' Controls are disabled before the long transfer and re-enabled in Finally, so
                ' they come back after an early exit or an error too.
                Using dba As New JetDbAccess(dbPath)
                    Application.DoEvents()
                    ControlEnabled(False)

                    MenuUtils.StatusToolStrip("委託データを変換しています。しばらくお待ち下さい....", False, Me.ParentForm, False)

                    'DataSet宣言
                    Dim ds As New DataSet

                    '取得データをDataTableとしてDataSetにセット
                    ds.Tables.Add(dba.GetDataTable("SELECT * FROM t_ItakuDen WHERE 伝票番号= " & no & " ORDER BY 伝票番号;", _
                                                    "t_ItakuDen"))

                    ' The header is selected by slip number and the lines by the registration
                    ' number mapped from it; each table is named after its source table inside the
                    ' DataSet handed to HbOdds.
                    ds.Tables.Add(dba.GetDataTable("SELECT * FROM t_ItakuDenMei WHERE 伝票登録番号=" & _
                                                   CommonUtil.GetAppNoFromSlipNo(no, CommonUtil.DenType.Itaku) & _
                                                   " ORDER BY 行", _
                                                    "t_ItakuDenMei"))

                    Using hbOdd As New HbOdds

                        hbOdd.Connect(False)
                        hbOdd.ProgressBaseForm = Me.ParentForm

                        Try
                            MenuUtils.StatusToolStrip("販売大臣へデータを転送しています。しばらくお待ち下さい....", True, Me.ParentForm, False)
                            ' Only a True result sets the transfer flag by registration number and
                            ' marks the slip as transferred; the screen is cleared and the
                            ' completion message shown only in that case.
                            If hbOdd.HtItakuToHb(ds) Then
                                '　転送フラグセット
                                Using itaku As New ConsignSlip
                                    itaku.SetTransferFlag(CommonUtil.GetAppNoFromSlipNo(no, CommonUtil.DenType.Itaku), True)
                                End Using
                                transferred = True
                            End If
                        Catch ex As NothingDataException
                            ' A NothingDataException is reported as no data; any other exception
                            ' is rethrown to the outer handlers, where a CancelException shows its
                            ' message with a request to check the data.
                            MessageBoxEx.Show(Me.ParentForm, "データが1件もありませんでした。", _
                                            "データ無", _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information, _
                                            MessageBoxDefaultButton.Button1)
                            Exit Try
                        Catch ex As Exception
                            Throw
                        End Try
                    End Using
                End Using
                '画面クリア
                If transferred Then
                    Initialize()
                    MessageBoxEx.Show(Me, "データ転送が終了しました。販売大臣を開いてデータを確認して下さい。", _
                                              "転送完了", _
                                             MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Information, _
                                                 MessageBoxDefaultButton.Button1)
                End If
            Catch ex As CancelException
                MessageBoxEx.Show(Me.ParentForm, ex.Message + "データ確認して下さい。", "キャンセル処理")
            Catch ex As Exception
                MessageBoxEx.Show(Me, ex.Message, "エラー")
            Finally
                MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
                ControlEnabled(True)
                Me.Cursor = Cursors.Default
            End Try
        Else
            MessageBoxEx.Show(Me, "転送する伝票が表示されていません。", _
                                      "未選択", _
                                      MessageBoxButtons.OK)
        End If
    End Function

    ''' <summary>
    ''' 未転送の委託データを販売大臣へ一括転送
    ''' </summary>
    ''' <remarks></remarks>
    Public Function HtDataAllTransfer() As Boolean
        ' Bulk transfer is refused while a slip is open in Edit mode.
        If AddOrEdit = App.Edit Then
            MessageBoxEx.Show(Me, "データの変更中は一括転送できません。", _
                                      "", _
                                      MessageBoxButtons.OK)
            Exit Function
        End If

        Try
            If MessageBoxEx.Show(Me, "転送を行っていないデータを全て販売大臣に転送します。" + vbCrLf + _
                                   "よろしいですか？" + vbCrLf + vbCrLf + _
                                   "※単価0の確認は行いません。", _
                                     "確認", _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Question, _
                                     MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Function
            End If

            Using dba As New JetDbAccess(dbPath)
                Application.DoEvents()
                ControlEnabled(False)

                MenuUtils.StatusToolStrip("委託データを変換しています。しばらくお待ち下さい....", False, Me.ParentForm, False)

                'DataSet宣言
                Dim ds As New DataSet

                '未転送データで読込み
                '取得データをDataTableとしてDataSetにセット
                Dim tdt As DataTable = dba.GetDataTable( _
                                    "SELECT * FROM t_ItakuDen WHERE 転送フラグ=0 ORDER BY 伝票番号;", _
                                                    "t_ItakuDen")

                ' Having no untransferred headers ends the operation here; Exit Try still runs
                ' Finally, which re-enables the controls.
                If tdt.Rows.Count = 0 Then
                    MessageBoxEx.Show(Me.ParentForm, "未転送のデータが見つかりませんでした。", _
                                    "データ無", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1)
                    Exit Try
                End If
                ds.Tables.Add(tdt)

                ' Lines are selected by joining to headers with flag 0, so they belong to the same
                ' slips as the header table read above.
                Dim strSql As String = _
                    "SELECT t_ItakuDenMei.* " +
                        "FROM t_ItakuDen INNER JOIN t_ItakuDenMei ON t_ItakuDen.登録番号 = t_ItakuDenMei.伝票登録番号 " +
                        "WHERE (((t_ItakuDen.転送フラグ)=0));"

                ds.Tables.Add(dba.GetDataTable(strSql, "t_ItakuDenMei"))

                Using hbOdd As New HbOdds

                    hbOdd.Connect(False)
                    hbOdd.ProgressBaseForm = Me.ParentForm

                    Try
                        MenuUtils.StatusToolStrip("販売大臣へデータを転送しています。しばらくお待ち下さい....", False, Me.ParentForm, False)
                        ' After a True result each header row that was sent gets its flag set by
                        ' its 登録番号, with a new ConsignSlip per row.
                        If hbOdd.HtItakuToHb(ds) Then
                            '　転送フラグセット
                            Dim Head As DataTable = ds.Tables("t_ItakuDen")
                            Dim idx As Integer
                            For idx = 0 To Head.Rows.Count - 1
                                Using itaku As New ConsignSlip
                                    itaku.SetTransferFlag(Convert.ToInt32(Head.Rows(idx).Item("登録番号")), True)
                                End Using
                            Next
                        End If
                    Catch ex As NothingDataException
                        MessageBoxEx.Show(Me.ParentForm, "データが1件もありませんでした。", _
                                        "データ無", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information, _
                                        MessageBoxDefaultButton.Button1)
                        Exit Try
                    Catch ex As Exception
                        Throw
                    End Try
                End Using
            End Using
            '画面クリア
            If Not Inputed Then
                Initialize()
            End If
            MessageBoxEx.Show(Me, "データ転送が終了しました。販売大臣を開いてデータを確認して下さい。", _
                                      "転送完了", _
                                     MessageBoxButtons.OK, _
                                         MessageBoxIcon.Information, _
                                         MessageBoxDefaultButton.Button1)
        Catch ex As CancelException
            MessageBoxEx.Show(Me.ParentForm, ex.Message + "データ確認して下さい。", "キャンセル処理")
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.Message, "エラー")
        Finally
            MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
            ControlEnabled(True)
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>有効・無効設定処理</summary>
    Private Sub ControlEnabled(ByVal flg As Boolean)
        ' Sets Enabled on every control except labels and txtSlipNum, whose state is left as the
        ' current mode set it.
        For Each c As Control In Common.CommonUtil.GetAllControls(Me)
            If c Is txtSlipNum Then
                Continue For
            End If
            If Not TypeOf c Is Label Then
                c.Enabled = flg
            End If
        Next

        ' The shared flag is True while the controls are disabled during a transfer and False once
        ' they are enabled again; wd.Start is called when disabling and wd.Stop when enabling.
        Common.CommonValue.IsHandySendingAndReceiving = (Not flg)

        If flg Then
            wd.Stop()
        Else
            wd.Start()
        End If
    End Sub
#End Region

#Region "ボタンイベント処理"

    Private Sub ButtonF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonF2.Click

    End Sub
#End Region

End Class
