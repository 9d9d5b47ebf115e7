' Lists, for one month, each supplier whose code lies in a chosen range, with its previous billed
' amount, payment, carried-forward amount, purchases, consumption tax and billed amount.
' GetInstance keeps one shared form. Load either aggregates at once for a preset supplier or fills
' the range with the lowest and highest codes in MST_SHIIRE. funcSyuukei reads the suppliers in
' that range, asks HbOdds for each one's monthly figures and adds a grid row for each success.
' While it runs, isSyuukei blocks a second run and blocks closing by Escape or F12, since DoEvents
' lets other input through.
Imports Common

Public Class FormKaiMotocyou
    ''' <summary>
    ''' Read once when the form is built; every JetDbAccess in this form opens this same connection.
    ''' </summary>
    Private dbPath As String = SettingsMain.Setting().strConnectLink

    Private Shared instance As FormKaiMotocyou = Nothing
    ''' <summary>
    ''' Reuses the live form if one exists and overwrites gShiireCode on each call. The code is only
    ''' read in Load, which runs when the form is first shown.
    ''' </summary>
    Public Shared Function GetInstance(ByVal tCode As String) As FormKaiMotocyou
        If instance Is Nothing Then
            instance = New FormKaiMotocyou()
        End If
        instance.gShiireCode = tCode
        Return instance
    End Function

    ''' <summary>
    ''' Runs on every activation, so the maximized, fixed tool-window look without a control box is
    ''' reapplied each time the form regains focus.
    ''' </summary>
    Private Sub FormKaiMotocyou_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.ControlBox = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.WindowState = Windows.Forms.FormWindowState.Maximized
    End Sub

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Clearing the shared reference makes the next GetInstance build a new form instead of
        ' returning the disposed one.
        instance = Nothing
    End Sub

    ''' <summary>
    ''' Set by GetInstance; an empty value means no supplier was preset, and Load then fills the
    ''' code range from the table.
    ''' </summary>
    Private gShiireCode As String = ""

    ''' <summary>
    ''' True only while funcSyuukei runs; it guards against re-entry and against closing the form
    ''' during the loop.
    ''' </summary>
    Private isSyuukei As Boolean = False

    Private FuncButtons As Button()

    Private Sub FormKaiMotocyou_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TxtYear.Text = Now.Year.ToString
        ' The index is the month minus one, so June selects index 5; funcSyuukei later converts
        ' the selected item's text to an integer month.
        Me.CmbMonth.SelectedIndex = Now.Month - 1
        ' A preset supplier becomes both ends of the range, so the aggregation covers just that
        ' code and starts during Load.
        If gShiireCode <> "" Then
            TxtCode1.Text = gShiireCode
            TxtCode2.Text = gShiireCode
            LblName1.Text = CommonUtil.GetShiire(gShiireCode)
            LblName2.Text = LblName1.Text
            funcSyuukei()
        Else
            ' Without a preset, the range runs from the first to the last supplier. Nothing is
            ' aggregated until F10 is pressed.
            TxtCode1.Text = GetShiireCode(True)
            LblName1.Text = CommonUtil.GetShiire(TxtCode1.Text)
            TxtCode2.Text = GetShiireCode(False)
            LblName2.Text = CommonUtil.GetShiire(TxtCode2.Text)
        End If
    End Sub

    Private Sub MkMotocyou()
    End Sub
    Private Sub TokuiDisp()
    End Sub

    Public Sub New()
        InitializeComponent()
        GridMoto.RowTemplate.HeaderCell = New myDataGridViewRowHeaderCell()

        ' The array order only matters for wiring the handlers; FuncButton_Click picks its action
        ' from each button's Tag, not from its position here.
        FuncButtons = New Button() {Me.ButtonF1, Me.ButtonF2, _
                                    Me.ButtonF3, Me.ButtonF4, _
                                    Me.ButtonF5, Me.ButtonF6, _
                                    Me.ButtonF7, Me.ButtonF8, _
                                    Me.ButtonF9, Me.ButtonF10, _
                                    Me.ButtonF11, Me.ButtonF12}

        For i As Integer = 0 To Me.FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

        GridMoto.AutoGenerateColumns = False

        GridMoto.Columns(GridMoto.Columns("clmCode").Index).DataPropertyName = "コード"
        GridMoto.Columns(GridMoto.Columns("ClmSiharaisaki").Index).DataPropertyName = "支払先名"
        GridMoto.Columns(GridMoto.Columns("ClmZenkai").Index).DataPropertyName = "前回請求額"
        GridMoto.Columns(GridMoto.Columns("ClmSiharai").Index).DataPropertyName = "支払額"
        GridMoto.Columns(GridMoto.Columns("ClmKurikosi").Index).DataPropertyName = "繰越金額"
        GridMoto.Columns(GridMoto.Columns("ClmShiire").Index).DataPropertyName = "仕入額"
        GridMoto.Columns(GridMoto.Columns("ClmZei").Index).DataPropertyName = "消費税額"
        GridMoto.Columns(GridMoto.Columns("ClmSeikyuugaku").Index).DataPropertyName = "請求額"

    End Sub

    Private Sub Form_KeyDown(ByVal sender As System.Object, _
      ByVal e As System.Windows.Forms.KeyEventArgs) _
      Handles Me.KeyDown

        ' 1. Enterキーの動作
        If e.KeyCode = Keys.Enter Then
            Dim moveToNext As Boolean
            ' Shift+Enter moves focus backward and plain Enter moves it forward; the wrap flag
            ' lets focus cycle past the last control back to the first.
            If e.Modifiers = Keys.Shift OrElse e.KeyCode = Keys.Up Then
                moveToNext = False
            Else
                moveToNext = True
            End If

            Me.SelectNextControl( _
                Me.ActiveControl, moveToNext, True, True, True)

            ' 2. Escapeキーの動作
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape does nothing while an aggregation is running.
            If Not isSyuukei Then Me.Close()

        ElseIf e.KeyCode = Keys.F1 Then
            ' Function keys reuse the click handler, passing the matching button so that its Tag
            ' decides the action.
            FuncButton_Click(ButtonF1, Nothing)
        ElseIf e.KeyCode = Keys.F2 Then
            FuncButton_Click(ButtonF2, Nothing)
        ElseIf e.KeyCode = Keys.F3 Then
            FuncButton_Click(ButtonF3, Nothing)
        ElseIf e.KeyCode = Keys.F4 Then
            FuncButton_Click(ButtonF4, Nothing)
        ElseIf e.KeyCode = Keys.F5 Then
            FuncButton_Click(ButtonF5, Nothing)
        ElseIf e.KeyCode = Keys.F6 Then
            FuncButton_Click(ButtonF6, Nothing)
        ElseIf e.KeyCode = Keys.F7 Then
            FuncButton_Click(ButtonF7, Nothing)
        ElseIf e.KeyCode = Keys.F8 Then
            FuncButton_Click(ButtonF8, Nothing)
        ElseIf e.KeyCode = Keys.F9 Then
            FuncButton_Click(ButtonF9, Nothing)
        ElseIf e.KeyCode = Keys.F10 Then
            FuncButton_Click(ButtonF10, Nothing)
        ElseIf e.KeyCode = Keys.F11 Then
            FuncButton_Click(ButtonF11, Nothing)
        ElseIf e.KeyCode = Keys.F12 Then
            FuncButton_Click(ButtonF12, Nothing)
        ElseIf e.KeyCode = Keys.ShiftKey Then
            ' シフトキー動作
        End If
    End Sub

    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' クリックされたコントロールをButtonにキャストする。
        ' (Windows.Forms.Controlにはタグがないため、一回Buttonにする必要あり)
        Dim btn As Button = DirectCast(sender, Button)

        ' Tag is converted with CInt; only 10 (run aggregation) and 12 (close) have actions, and
        ' the other values fall through.
        Select Case CInt(btn.Tag)
            Case 1

            Case 2

            Case 3

            Case 4

            Case 5

            Case 6

            Case 7

            Case 8

            Case 9

            Case 10
                funcSyuukei()

            Case 11

            Case 12
                If Not isSyuukei Then Me.Close()

        End Select
    End Sub

    '=========================================================================
    '  機能      :集計行う
    '  返り値    :なし
    '  機能説明  :仕入先コードが対象のデータを集計する処理を行なう
    '  備考      :
    '=========================================================================
    Private Sub funcSyuukei()
        Dim strWhere As String = ""
        Dim Ks As Integer = 0
        ' The array has three elements, but only the first two are used: the lower and the upper
        ' code bound.
        Dim arrWhere(2) As String
        Dim arr As HBSHIHARLib.arrayReadData
        Dim sitCode As String
        Dim sitName As String
        Dim syuuKaisiDate As DateTime
        Dim syuuSyuryoDate As DateTime

        Dim strSQL As String

        ' DoEvents inside the loop can deliver another F10, so this check stops a nested run from
        ' starting.
        If isSyuukei Then Return

        '変数を初期化する
        For ii As Integer = 0 To 1
            arrWhere(ii) = ""
        Next
        GridMoto.Rows.Clear()
        Me.StatusLabel.Text = ""

        ' The flag is set before Try so that Finally always clears it, even when a date conversion
        ' or query throws.
        isSyuukei = True
        Try
        Using HB As New HbOdds()
            '日本橋インターフェース開放
            HB.Connect(False)
            HB.ProgressBaseForm = Me

            ' Strings build the first and last day of the month, for example year 2024 and month 2
            ' give 2024/2/01 and 2024/2/29. A non-numeric year fails the conversion and throws.
            syuuKaisiDate = Me.TxtYear.Text + "/" + Me.CmbMonth.SelectedItem.ToString + "/01"
            syuuSyuryoDate = Me.TxtYear.Text + "/" + Me.CmbMonth.SelectedItem.ToString + "/" + System.DateTime.DaysInMonth(CType(Me.TxtYear.Text, Integer), CType(Me.CmbMonth.SelectedItem.ToString, Integer)).ToString()

            ' A blank code leaves that side of the range open. Single quotes are doubled to keep
            ' the value inside the SQL literal.
            If Me.TxtCode1.Text <> "" Then
                arrWhere(0) = "(MST_SHIIRE.仕入先コード)>='" & Me.TxtCode1.Text.Replace("'", "''") & "'"
            End If
            If Me.TxtCode2.Text <> "" Then
                arrWhere(1) = "(MST_SHIIRE.仕入先コード)<='" & Me.TxtCode2.Text.Replace("'", "''") & "'"
            End If

            ' j counts the conditions added so far: the first gets WHERE and the second AND, for
            ' example WHERE …>='001' AND …<='050'. With no conditions, every supplier is read.
            Dim j As Integer = 0
            For ii As Integer = 0 To 1
                If arrWhere(ii) <> "" Then
                    If j = 0 Then
                        ' 1つ目
                        strWhere = "WHERE " & arrWhere(ii)
                    Else
                        strWhere &= " AND " & arrWhere(ii)
                    End If
                    j += 1
                End If
            Next

            Using JDb As New JetDbAccess(dbPath)

                strSQL = "SELECT MST_SHIIRE.* " & _
                         "FROM(MST_SHIIRE) " & strWhere & " ORDER BY 仕入先コード"

                JDb.Query(strSQL)
                Do While JDb.Read()
                    sitCode = JDb.GetValue("仕入先コード")
                    sitName = JDb.GetValue("名称1")

                    StatusLabel.Text = "仕入先コード:" & sitCode & "を集計中です"
                    ' A row is added only when GetHbKaikake returns True; its amounts are then
                    ' read from arr.
                    If HB.GetHbKaikake(sitCode, syuuKaisiDate, syuuSyuryoDate, arr) Then
                        ' 5/27 仕入先追加
                        GridMoto.Rows.Add(sitCode, _
                        sitName, _
                        arr.cyZenzan, _
                        arr.cyNyukinKei, _
                        arr.cyKuriZan, _
                        arr.cyUriage, _
                        arr.cyZei, _
                        arr.cyKonkaiZan)
                    End If
                    ' Ks starts at 0, so messages are pumped at suppliers 0, 10, 20 and so on,
                    ' which lets the status label repaint during long runs.
                    If Ks Mod 10 = 0 Then
                        Application.DoEvents()
                    End If
                    Ks += 1
                Loop
            End Using
            ' Ks counts every supplier read, including those for which GetHbKaikake returned
            ' False, so it can exceed the number of grid rows.
            StatusLabel.Text = Ks.ToString + "件:集計が完了しました"

        End Using
        Finally
            isSyuukei = False
        End Try

    End Sub

    Private Sub FormKaiMotocyou_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    Private Sub TxtShiireCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtCode1.KeyDown, TxtCode2.KeyDown

        ' Space opens the picker instead of typing a space. For example, "12" is padded to "00012"
        ' when Digit.Shiire is 5, while the name lookup uses the unpadded code.
        If e.KeyCode = Keys.Space Then
            e.SuppressKeyPress = True
            Dim cd As String = FindShiireCode()
            If String.IsNullOrEmpty(cd) = False Then
                If sender Is TxtCode1 Then
                    TxtCode1.Text = cd.PadLeft(SettingsMain.Setting().Digit.Shiire, "0"c)
                    LblName1.Text = CommonUtil.GetShiire(cd)
                ElseIf sender Is TxtCode2 Then
                    TxtCode2.Text = cd.PadLeft(SettingsMain.Setting().Digit.Shiire, "0"c)
                    LblName2.Text = CommonUtil.GetShiire(cd)
                End If
                ' The comparison is by text, which orders zero-padded codes of equal length
                ' numerically. If the start is now past the end, the end is pulled up to match the
                ' start.
                If TxtCode1.Text > TxtCode2.Text Then
                    TxtCode2.Text = TxtCode1.Text
                    LblName2.Text = LblName1.Text
                End If
            End If

        End If

    End Sub

    Private Sub TxtShiireCode_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtCode1.MouseDoubleClick, TxtCode2.MouseDoubleClick
        ' A left double-click does the same lookup as Space, with the same padding and range
        ' correction.
        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim cd As String = FindShiireCode()
            If String.IsNullOrEmpty(cd) = False Then
                If sender Is TxtCode1 Then
                    TxtCode1.Text = cd.PadLeft(SettingsMain.Setting().Digit.Shiire, "0"c)
                    LblName1.Text = CommonUtil.GetShiire(cd)
                ElseIf sender Is TxtCode2 Then
                    TxtCode2.Text = cd.PadLeft(SettingsMain.Setting().Digit.Shiire, "0"c)
                    LblName2.Text = CommonUtil.GetShiire(cd)
                End If
                If TxtCode1.Text > TxtCode2.Text Then
                    TxtCode2.Text = TxtCode1.Text
                    LblName2.Text = LblName1.Text
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Shows the supplier picker modally and returns its SelectKoumoku; callers treat an empty or
    ''' Nothing result as no choice and change nothing.
    ''' </summary>
    Private Function FindShiireCode() As String
        Dim sCode As String
        Dim sql As String

        sql = "SELECT MST_SHIIRE.コード AS 使用コード, " & _
                "MST_SHIIRE.仕入先コード,MST_SHIIRE.検索コード, MST_SHIIRE.名称1 " & _
                "FROM MST_SHIIRE ORDER BY MST_SHIIRE.コード;"

        Using frm As New frmSelect(sql)
            frm.SelectMst = frmSelect.SelectMaster.Shiire
            frm.ShowDialog(Me)
            sCode = frm.SelectKoumoku
        End Using

        Return sCode
    End Function

    ''' <summary>
    ''' Returns the 仕入先コード of the first row when sorting by コード, not by 仕入先コード, ascending or
    ''' descending. It returns an empty string when the table has no rows.
    ''' </summary>
    Private Function GetShiireCode(asc As Boolean) As String

        Dim sCode As String = String.Empty

        Dim sql As String

        sql = "SELECT MST_SHIIRE.コード AS 使用コード, " & _
                "MST_SHIIRE.仕入先コード,MST_SHIIRE.名称1 " & _
                "FROM MST_SHIIRE " & _
                "ORDER BY MST_SHIIRE.コード "

        If asc = True Then
            sql = sql & "ASC;"
        Else
            sql = sql & "DESC;"
        End If

        Using JDb As New JetDbAccess(dbPath)
            If JDb.QueryAndRead(sql) Then
                sCode = JDb.GetValue("仕入先コード")
            End If
        End Using

        Return sCode

    End Function

End Class
