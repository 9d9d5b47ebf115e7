' Totals each customer's billing figures for a chosen year and month over a range of customer
' codes from MST_TOKUI, and lists them in a grid. One shared instance is handed out by
' GetInstance, which also sets the customer code and the flag that the load handler and the F11
' and F12 keys read. funcSyuukei reads the customers through JetDbAccess and asks
' HbOdds.GetHbUrikake for each one, passing the first and last day of the month. The isSyuukei
' flag blocks a second run and closing the form while a run is in progress. Double-clicking a grid
' row copies that row's values into FormUriMotocyouKakunin and opens it.
Imports Common

Public Class FormUriMotocyou

    ''' <summary>
    ''' Connection string for every JetDbAccess opened here; it is read once, when the instance is
    ''' created.
    ''' </summary>
    Private dbPath As String = SettingsMain.Setting.strConnectLink
    ''' <summary>
    ''' When this is not empty, the load handler and F11 set both ends of the code range to this one
    ''' customer.
    ''' </summary>
    Private gKokyakuCode As String = "" '顧客マスタコード
    ''' <summary>
    ''' When True, F12 also hides frmMain before this form closes.
    ''' </summary>
    Private p_Call As Boolean = False

    ''' <summary>
    ''' Cleared in the Disposed handler, so the next GetInstance call after a close builds a fresh
    ''' form.
    ''' </summary>
    Private Shared instance As FormUriMotocyou = Nothing

    ''' <summary>
    ''' Reuses a live instance and overwrites its code and flag on every call. Load fires only once
    ''' per form object, so on a reused form the new code shows up only through F11 and F12.
    ''' </summary>
    Public Shared Function GetInstance(ByVal pCall As Boolean, ByVal tCode As String) As FormUriMotocyou

        If instance Is Nothing Then
            instance = New FormUriMotocyou
        End If
        instance.gKokyakuCode = tCode
        instance.p_Call = pCall
        Return instance
    End Function

    ''' <summary>
    ''' Runs on every activation and reapplies the maximized tool-window look with no control box.
    ''' </summary>
    Private Sub FormUriMotocyou_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.ControlBox = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.WindowState = FormWindowState.Maximized
        Me.StartPosition = FormStartPosition.Manual
    End Sub

    Private Sub Form_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed

        instance = Nothing

    End Sub

    ''' <summary>
    ''' Defaults to the first entry in Application.OpenForms at the moment the instance is built.
    ''' </summary>
    Dim _ProgressBaseForm As Form = Application.OpenForms(0)
    ''' <summary>
    ''' funcSyuukei forces this to True before reading it, so its progress window is shown whatever
    ''' the setter received.
    ''' </summary>
    Private _ShowProgressBar As Boolean
    Private FuncButtons As Button()

    ''' <summary>
    ''' True for the length of a funcSyuukei run. Application.DoEvents inside the loop lets key and
    ''' button events fire mid-run, so Esc, F12 and a second run check this flag.
    ''' </summary>
    Private isSyuukei As Boolean = False

    Public WriteOnly Property ProgressBaseForm() As Form
        Set(ByVal value As Form)
            ' Passing Nothing stores Nothing but leaves the progress flag as it was.
            If value IsNot Nothing Then
                Me._ShowProgressBar = True
            End If

            Me._ProgressBaseForm = value
        End Set
    End Property

    ''' <summary>
    ''' Year and month default to the current ones. With a preset code, the range is that single
    ''' customer and totals run at once. Otherwise the range spans the first and last customers
    ''' returned by GetTokuiCode, and nothing runs until F10.
    ''' </summary>
    Private Sub FormUriMotocyou_Load(sender As Object, e As EventArgs) Handles Me.Load
        TxtYear.Text = Now.Year.ToString
        TxtMonth.Text = Now.Month.ToString

        If gKokyakuCode <> "" Then
            TxtCode1.Text = gKokyakuCode
            TxtCode2.Text = gKokyakuCode
            LblName1.Text = CommonUtil.GetTokui(gKokyakuCode)
            LblName2.Text = LblName1.Text
            funcSyuukei()
        Else
            TxtCode1.Text = GetTokuiCode(True)
            LblName1.Text = CommonUtil.GetTokui(TxtCode1.Text)
            TxtCode2.Text = GetTokuiCode(False)
            LblName2.Text = CommonUtil.GetTokui(TxtCode2.Text)
        End If

    End Sub

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.GridMoto.RowTemplate.HeaderCell = New myDataGridViewRowHeaderCell
        ' FuncButton_Click dispatches on CInt(btn.Tag), so each button's Tag must hold its number
        ' from 1 to 12.
        Me.FuncButtons = {Me.ButtonF1, Me.ButtonF2, Me.ButtonF3, Me.ButtonF4, _
                      Me.ButtonF5, Me.ButtonF6, Me.ButtonF7, Me.ButtonF8, _
                      Me.ButtonF9, Me.ButtonF10, Me.ButtonF11, Me.ButtonF12}
        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

        ' funcSyuukei fills the grid with Rows.Add by position, so the values it passes must
        ' follow the column order; the DataPropertyName mappings matter only when the grid is
        ' bound.
        Me.GridMoto.AutoGenerateColumns = False
        GridMoto.Columns(GridMoto.Columns("clmCode").Index).DataPropertyName = "コード"
        GridMoto.Columns(GridMoto.Columns("ClmSeikyuusaki").Index).DataPropertyName = "請求先名"
        GridMoto.Columns(GridMoto.Columns("ClmZenkai").Index).DataPropertyName = "前回請求額"
        GridMoto.Columns(GridMoto.Columns("ClmNyuukin").Index).DataPropertyName = "入金額"
        GridMoto.Columns(GridMoto.Columns("ClmKurikosi").Index).DataPropertyName = "繰越金額"
        GridMoto.Columns(GridMoto.Columns("ClmUriage").Index).DataPropertyName = "売上額"
        GridMoto.Columns(GridMoto.Columns("ClmZei").Index).DataPropertyName = "消費税額"
        GridMoto.Columns(GridMoto.Columns("ClmSeikyuugaku").Index).DataPropertyName = "請求額"

    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter    'Enter:改行
                ' Moves to the next control, wrapping around and including nested controls, or to
                ' the previous one when Shift is held. KeyCode is Enter in this branch, so only
                ' Shift decides the direction.
                Me.SelectNextControl(Me.ActiveControl, Not (e.Modifiers = Keys.Shift Or e.KeyCode = Keys.Up), True, True, True)
            Case Keys.Escape   'ESC:閉じる
                ' Esc does nothing while totals are running.
                If Not isSyuukei Then Me.Close()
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
            ' Shift and every unlisted key fall through with no action.
            Case Keys.ShiftKey
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Only F10, F11 and F12 have actions; the other tags match and do nothing.
    ''' </summary>
    Private Sub FuncButton_Click(sender As Object, e As EventArgs)

        Dim btn As Button = DirectCast(sender, Button)
        Select Case CInt(btn.Tag)
            Case 1 'F1:
            Case 2 'F2:
            Case 3 'F3:
            Case 4 'F4:
            Case 5 'F5:
            Case 6 'F6:
            Case 7 'F7:
            Case 8 'F8:
            Case 9 'F9:
            Case 10 'F10: 検索実行
                funcSyuukei()
            Case 11 'F11: 再表示
                ' Resets the range the same way the load handler does and clears the grid, but
                ' does not rerun the totals.
                If gKokyakuCode <> "" Then
                    TxtCode1.Text = gKokyakuCode
                    TxtCode2.Text = gKokyakuCode
                    LblName1.Text = CommonUtil.GetTokui(gKokyakuCode)
                    LblName2.Text = LblName1.Text
                Else
                    TxtCode1.Text = GetTokuiCode(True)
                    LblName1.Text = CommonUtil.GetTokui(TxtCode1.Text)
                    TxtCode2.Text = GetTokuiCode(False)
                    LblName2.Text = CommonUtil.GetTokui(TxtCode2.Text)
                End If
                GridMoto.Rows.Clear()

            Case 12 'F12: 閉じる
                ' Closing is refused while a run is in progress.
                If isSyuukei Then Exit Select
                If p_Call = True Then
                    frmMain.Hide()
                End If
                Me.Close()

        End Select

    End Sub

    Private Sub funcSyuukei()
        Dim mSyuukei As Integer
        Dim mWhere As String
        Dim mWheres(2) As String
        Dim mSeikyuuDt As DateTime
        Dim mMonthLast As DateTime
        Dim hArryTuki As HBSEIKYULib.arrayReadData
        Dim dt As DataTable
        Dim TKCode As String
        Dim TKName As String

        ' Blocks re-entry from a key or button event that fires during the DoEvents call inside
        ' the loop.
        If isSyuukei Then Return

        mWhere = ""
        mSyuukei = 0
        hArryTuki = Nothing
        dt = New DataTable
        For i As Integer = 0 To 1
            mWheres(i) = ""
        Next

        GridMoto.Rows.Clear()
        StatusLabel.Text = ""

        Using hOdds As New HbOdds
            hOdds.Connect(False)
            hOdds.ProgressBaseForm = Me
            ' The month range runs from day 1 to DateTime.DaysInMonth. For month 2 of a non-leap
            ' year that is the 1st to the 28th, and the 29th in a leap year.
            mSeikyuuDt = CDate(TxtYear.Text & "/" & TxtMonth.Text & "/01")
            mMonthLast = CDate(TxtYear.Text & "/" & TxtMonth.Text & "/" & DateTime.DaysInMonth(CInt(TxtYear.Text), CInt(TxtMonth.Text)))

            If TxtCode1.Text <> "" Then
                ' Single quotes are doubled so the code stays one SQL literal. An empty box leaves
                ' that end of the range open.
                mWheres(0) = "(MST_TOKUI.得意先コード)>='" & TxtCode1.Text.Replace("'", "''") & "'"
            End If
            If TxtCode2.Text <> "" Then
                mWheres(1) = "(MST_TOKUI.得意先コード)<='" & TxtCode2.Text.Replace("'", "''") & "'"
            End If

            '③条件設定
            For i1 As Integer = 0 To 1
                ' Both ends give "WHERE a AND b", one end gives "WHERE a", and none gives no
                ' filter, so every customer is read.
                If mWheres(i1) <> "" Then
                    If mWhere = "" Then
                        mWhere = "WHERE " & mWheres(i1)
                    Else
                        mWhere = mWhere & " AND " & mWheres(i1)
                    End If
                End If
            Next

            Me._ShowProgressBar = True
            Dim sSQL As String
            ' The flag is set just before the Try, so the Finally clears it on every exit,
            ' including cancel and errors.
            isSyuukei = True
            Try
                Using frmProg As New frmProgress(frmMain)
                    If _ShowProgressBar Then
                        frmProg.ShowCancelButton = True
                        frmProg.StatusText = TxtCode1.Text & "から" & TxtCode2.Text & "の請求一覧を集計中です...."
                        frmProg.Show()
                        frmProg.Maximum = 1
                    End If
                    '検索実行 Select実行
                    Using cn As New JetDbAccess(dbPath)
                        sSQL = "SELECT MST_TOKUI.* FROM(MST_TOKUI) " & mWhere & " ORDER BY 得意先コード"
                        ' This query only supplies the row count for the progress maximum. The
                        ' same SQL is then run again with Query and read row by row.
                        dt = cn.GetDataTable(sSQL, "")
                        If _ShowProgressBar Then
                            frmProg.Maximum = dt.Rows.Count
                            frmProg.Value = 0
                        End If
                        cn.Query(sSQL)


                        Do Until cn.Read = False

                            TKCode = cn.GetValue("得意先コード")       '得意先コード
                            TKName = cn.GetValue("名称1")
                            ''ステータスに表示
                            StatusLabel.Text = "得意先コード:" & TKCode & "を集計中です"
                            ' A False result skips the grid row, but the customer still counts
                            ' toward mSyuukei. The final count is therefore customers read, not
                            ' rows shown.
                            If hOdds.GetHbUrikake(TKCode, mSeikyuuDt, mMonthLast, hArryTuki) Then
                                'データグリッドにセット
                                GridMoto.Rows.Add(TKCode, TKName, hArryTuki.cyZenzan, hArryTuki.cyNyukinKei, hArryTuki.cyKuriZan, _
                                                  hArryTuki.cyUriage, hArryTuki.cyZei, hArryTuki.cyKonkaiZan)
                            End If

                            ' Keeps the window responsive and lets a click on the progress
                            ' window's cancel button register before Canceled is checked.
                            Application.DoEvents()
                            mSyuukei = mSyuukei + 1
                            'カウントアップ
                            frmProg.Value = mSyuukei
                            If frmProg.Canceled Then
                                ' The cancel exception goes to the general Catch like any error,
                                ' so it shows a message box and leaves the rows already added in
                                ' the grid.
                                Throw New CancelException("キャンセルされました。")
                            End If
                        Loop

                        StatusLabel.Text = mSyuukei.ToString & "件:集計が完了しました"

                    End Using

                End Using
            Catch ex As Exception
                ' Exits without the completion status, so the label keeps the last per-customer
                ' progress text.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "通信事務次官-集計")
                Exit Sub
            Finally
                isSyuukei = False
            End Try

        End Using

    End Sub


    Private Sub FormUriMotocyou_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Space opens the customer picker instead of typing a space. The chosen code is left-padded
    ''' with zeros to the configured width, so "12" with five digits becomes "00012". The name label
    ''' is looked up with the unpadded code.
    ''' </summary>
    Private Sub TxtTokuiCode_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtCode1.KeyDown, TxtCode2.KeyDown

        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True

            Dim code As String = FindTokuiCode()
            If Not String.IsNullOrEmpty(code) Then
                If sender Is TxtCode1 Then
                    TxtCode1.Text = code.PadLeft(SettingsMain.Setting.Digit.Tokui, "0"c)
                    LblName1.Text = CommonUtil.GetTokui(code)
                ElseIf sender Is TxtCode2 Then
                    TxtCode2.Text = code.PadLeft(SettingsMain.Setting.Digit.Tokui, "0"c)
                    LblName2.Text = CommonUtil.GetTokui(code)
                End If

                ' Compares as strings, which matches numeric order only when both codes have the
                ' same zero-padded width. When the start passes the end, the end is raised to
                ' match it.
                If TxtCode1.Text > TxtCode2.Text Then
                    TxtCode2.Text = TxtCode1.Text
                    LblName2.Text = LblName1.Text
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same lookup as Space, and it reacts only to a left-button double-click.
    ''' </summary>
    Private Sub TxtTokuiCode_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TxtCode1.MouseDoubleClick, TxtCode2.MouseDoubleClick
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        Dim code As String = FindTokuiCode()
        If Not String.IsNullOrEmpty(code) Then
            If sender Is TxtCode1 Then
                TxtCode1.Text = code.PadLeft(SettingsMain.Setting.Digit.Tokui, "0"c)
                LblName1.Text = CommonUtil.GetTokui(code)
            ElseIf sender Is TxtCode2 Then
                TxtCode2.Text = code.PadLeft(SettingsMain.Setting.Digit.Tokui, "0"c)
                LblName2.Text = CommonUtil.GetTokui(code)
            End If

            If TxtCode1.Text > TxtCode2.Text Then
                TxtCode2.Text = TxtCode1.Text
                LblName2.Text = LblName1.Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the customer picker modally and returns its SelectKoumoku. Callers treat an empty or
    ''' Nothing result as no selection.
    ''' </summary>
    Private Function FindTokuiCode() As String
        Dim result As String
        Dim sSQL As String = "SELECT MST_TOKUI.コード AS 使用コード, MST_TOKUI.得意先コード,MST_TOKUI.検索コード, MST_TOKUI.名称1 " & _
                  "FROM MST_TOKUI " & _
                  "ORDER BY MST_TOKUI.コード;"
        Using frmSele As New frmSelect(sSQL)
            frmSele.SelectMst = frmSelect.SelectMaster.Tokui
            frmSele.ShowDialog(Me)
            result = frmSele.SelectKoumoku
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Sorts by コード in either direction and returns the first row's 得意先コード. The result is the
    ''' lowest or highest customer depending on the direction, and an empty string when MST_TOKUI
    ''' has no rows.
    ''' </summary>
    Private Function GetTokuiCode(ByVal asc As Boolean) As String
        Dim result As String = String.Empty
        Dim sSQL As String = "SELECT MST_TOKUI.コード AS 使用コード, MST_TOKUI.得意先コード,MST_TOKUI.名称1 " & _
        "FROM MST_TOKUI " & _
        "ORDER BY MST_TOKUI.コード "

        If asc Then
            sSQL &= "ASC;"
        Else
            sSQL &= "DESC;"
        End If

        Using cn As New JetDbAccess(dbPath)
            If cn.QueryAndRead(sSQL) Then
                result = cn.GetValue("得意先コード")
            End If
        End Using
        Return result
    End Function


    Private Sub GridMoto_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles GridMoto.MouseDoubleClick
        ' This only checks that some row is selected; the values are then read from CurrentRow.
        If GridMoto.SelectedRows.Count <= 0 Then
            Return
        End If

        Dim FormKakunin As FormUriMotocyouKakunin = FormUriMotocyouKakunin.GetInstance
        FormKakunin.p_SMonth = CDate(TxtYear.Text + "/" + TxtMonth.Text + "/01")
        FormKakunin.p_kokyakuCode = GridMoto.Item(GridMoto.Columns("clmCode").Index, Me.GridMoto.CurrentRow.Index).FormattedValue.ToString
        FormKakunin.p_kokyakuname = GridMoto.Item(GridMoto.Columns("ClmSeikyuusaki").Index, Me.GridMoto.CurrentRow.Index).FormattedValue.ToString
        ' Each amount is parsed from the cell's displayed text with CDec, so the grid's formatting
        ' must stay convertible back to a number.
        FormKakunin.p_Zenkai = CDec(GridMoto.Item(GridMoto.Columns("ClmZenkai").Index, Me.GridMoto.CurrentRow.Index).FormattedValue.ToString)
        FormKakunin.p_Nyukin = CDec(GridMoto.Item(GridMoto.Columns("ClmNyuukin").Index, Me.GridMoto.CurrentRow.Index).FormattedValue.ToString)
        FormKakunin.p_Kurikosi = CDec(GridMoto.Item(GridMoto.Columns("ClmKurikosi").Index, Me.GridMoto.CurrentRow.Index).FormattedValue.ToString)
        FormKakunin.p_Uriage = CDec(GridMoto.Item(GridMoto.Columns("ClmUriage").Index, Me.GridMoto.CurrentRow.Index).FormattedValue.ToString)
        FormKakunin.p_Zeigaku = CDec(GridMoto.Item(GridMoto.Columns("ClmZei").Index, Me.GridMoto.CurrentRow.Index).FormattedValue.ToString)
        FormKakunin.p_konkai = CDec(GridMoto.Item(GridMoto.Columns("ClmSeikyuugaku").Index, Me.GridMoto.CurrentRow.Index).FormattedValue.ToString)
        ' Opens the confirmation screen that reads the values just set on the shared
        ' FormUriMotocyouKakunin instance.
        MenuUtils.RunSeikyuKakunin(frmMenu.GetInstance.ParentForm)
    End Sub

    Private Sub TxtYear_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TxtYear.Validating

        Dim y As Integer
        ' The year must parse to a value from 1901 to 2099; the bounds are exclusive. Setting
        ' Cancel keeps focus in the year box until it is fixed.
        If Not Integer.TryParse(TxtYear.Text, y) OrElse (y <= 1900 Or y >= 2100) Then
            StatusLabel.Text = "年は西暦で入力して下さい"
            e.Cancel = True
            Exit Sub
        End If

        ' The year and month must also form a real date with day 01, so month 13 or a blank month
        ' fails here.
        If Not IsDate(TxtYear.Text & "/" & TxtMonth.Text & "/01") Then
            StatusLabel.Text = "年月の入力値が不正です"
            e.Cancel = True
            Exit Sub
        End If

        StatusLabel.Text = ""

    End Sub

    Private Sub TxtMonth_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TxtMonth.Validating

        ' Month 0 or 13, or text that is not a number, fails IsDate and holds focus in the month
        ' box.
        If Not IsDate(TxtYear.Text & "/" & TxtMonth.Text & "/01") Then
            StatusLabel.Text = "年月の入力値が不正です"
            e.Cancel = True
            Exit Sub
        End If

        StatusLabel.Text = ""

    End Sub

    Private Sub TxtCode2_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TxtCode2.Validating

        ' After the end code is left, focus moves to the F10 button so the search can be started
        ' next.
        ButtonF10.Focus()

    End Sub

End Class
