' A search-condition dialog for order detail rows that turns user-entered ranges and a remarks
' filter into the body of an SQL WHERE clause. The public properties carry the conditions in and
' out: when the form is shown, they are copied into the controls, and OK validates the controls,
' copies them back and rebuilds ExtractSQL. Cancel restores the controls from the unchanged
' properties and rebuilds ExtractSQL from them, so the caller always reads ExtractSQL after the
' form closes. Product-code boxes look up names in MST_SYOHIN on validation, or through a
' selection dialog opened with Space or a double-click.
Imports System.ComponentModel
Imports System.Globalization

Public Class frmSearchHatcyuuMei

#Region "Public"
    ''' <summary>
    ''' ExtractSQL receives the result of Extract when OK or Cancel closes the form, and it is
    ''' Nothing when no condition is set or the build fails; mySQL is read once, on the first Shown,
    ''' into OrgSQL.
    ''' </summary>
    Private _mySQL, _ExtractSQL As String

    Public Property mySQL() As String
        Get
            Return Me._mySQL
        End Get
        Set(ByVal value As String)
            Me._mySQL = value
        End Set
    End Property

    Public Property ExtractSQL() As String
        Get
            Return Me._ExtractSQL
        End Get
        Set(ByVal value As String)
            Me._ExtractSQL = value
        End Set
    End Property
#End Region
    Private _SlipNo1 As String
    Public Property SlipNo1() As String
        Get
            Return Me._SlipNo1
        End Get
        Set(ByVal value As String)
            Me._SlipNo1 = value
        End Set
    End Property

    Private _SlipNo2 As String
    Public Property SlipNo2() As String
        Get
            Return Me._SlipNo2
        End Get
        Set(ByVal value As String)
            Me._SlipNo2 = value
        End Set
    End Property
    Private _SyohinCode1 As String
    Public Property SyohinCode1() As String
        Get
            Return Me._SyohinCode1
        End Get
        Set(ByVal value As String)
            Me._SyohinCode1 = value
        End Set
    End Property

    Private _SyohinLabel1 As String
    Public Property SyohinLabel1() As String
        Get
            Return Me._SyohinLabel1
        End Get
        Set(ByVal value As String)
            Me._SyohinLabel1 = value
        End Set
    End Property

    Private _SyohinCode2 As String
    Public Property SyohinCode2() As String
        Get
            Return Me._SyohinCode2
        End Get
        Set(ByVal value As String)
            Me._SyohinCode2 = value
        End Set
    End Property

    Private _SyohinLabel2 As String
    Public Property SyohinLabel2() As String
        Get
            Return Me._SyohinLabel2
        End Get
        Set(ByVal value As String)
            Me._SyohinLabel2 = value
        End Set
    End Property

    Private _Kingaku1 As String
    Public Property Kingaku1() As String
        Get
            Return Me._Kingaku1
        End Get
        Set(ByVal value As String)
            Me._Kingaku1 = value
        End Set
    End Property

    Private _Kingaku2 As String
    Public Property Kingaku2() As String
        Get
            Return Me._Kingaku2
        End Get
        Set(ByVal value As String)
            Me._Kingaku2 = value
        End Set
    End Property
    Private _Bikou As String
    Public Property Bikou() As String
        Get
            Return Me._Bikou
        End Get
        Set(ByVal value As String)
            Me._Bikou = value
        End Set
    End Property

    Private _EditDate1 As String
    Public Property EditDate1() As String
        Get
            Return Me._EditDate1
        End Get
        Set(ByVal value As String)
            Me._EditDate1 = value
        End Set
    End Property

    Private _EditDate2 As String
    Public Property EditDate2() As String
        Get
            Return Me._EditDate2
        End Get
        Set(ByVal value As String)
            Me._EditDate2 = value
        End Set
    End Property

    Private _AddDate1 As String
    Public Property AddDate1() As String
        Get
            Return Me._AddDate1
        End Get
        Set(ByVal value As String)
            Me._AddDate1 = value
        End Set
    End Property

    Private _AddDate2 As String
    Public Property AddDate2() As String
        Get
            Return Me._AddDate2
        End Get
        Set(ByVal value As String)
            Me._AddDate2 = value
        End Set
    End Property
#Region "Private"
    ''' <summary>
    ''' Date properties hold eight-digit text in this pattern, and Extract parses them with it using
    ''' the current culture.
    ''' </summary>
    Private format As String = "yyyyMMdd"
    Private cu As Globalization.CultureInfo = _
        Globalization.CultureInfo.CurrentCulture
    '削除したメッセージを表示したかどうかを表すフラグ
    Private MessageDeleted As Boolean = True
    Private ErrProvider As ErrorProvider = New ErrorProvider
#End Region
    Private OrgSQL As String
    ''' <summary>
    ''' Remembers the remarks condition index between showings (-1 means none chosen);
    ''' ControlValueToProperty saves it and PropertyToControlValue restores it to cmbJoken.
    ''' </summary>
    Private _BikouJoken As Integer = -1

    Public Sub New()
        InitializeComponent()
        ' Initialize runs before SetCombobox, so setting SelectedIndex to -1 happens while the
        ' combo is still empty; the items are added afterwards, and their order fixes index 0 as
        ' exact match and index 1 as contains, which Extract relies on.
        Initialize()

        SetCombobox()
    End Sub

    Private Sub Initialize()  ' フォームの初期化
        ' Clears error marks on every control and blanks only TextBox and MaskedTextBox text; the
        ' properties are untouched, so the Clear button changes nothing the caller sees until OK
        ' copies the blank controls back.
        Dim MyControls() As Control = Common.CommonUtil.GetAllControls(Me)
        Dim MyControl As Control
        For Each MyControl In MyControls
            ErrProvider.SetError(MyControl, "")
            If TypeOf MyControl Is TextBox OrElse TypeOf MyControl Is MaskedTextBox Then
                MyControl.Text = ""
            End If
        Next
        lblSyohin1.Text = ""
        lblSyohin2.Text = ""
        cmbJoken.SelectedIndex = -1

    End Sub

    Private Sub SetCombobox()
        '備考用
        cmbJoken.Items.Add("と一致")
        cmbJoken.Items.Add("を含む")
    End Sub

    ''' <summary>
    ''' Builds the condition from the properties, not the controls, except the remarks mode, which
    ''' is read from cmbJoken; every clause is prefixed with "AND " and the leading one is stripped
    ''' at the end, so the caller gets text such as "伝票番号&gt;=12 AND 原価&lt;=500 " that it can append
    ''' after WHERE or AND.
    ''' </summary>
    Public Function Extract() As String
        Try
            Dim ws As String = ""
            Dim SQL As String = ""

            If SlipNo1 <> "" Then
                ' Slip numbers go in as integers, so padded text like "00012" becomes 12;
                ' non-numeric text makes Convert throw, and the Catch returns Nothing for the
                ' whole condition.
                SQL &= "AND 伝票番号>=" & Convert.ToInt32(SlipNo1) & " "

            End If
            If SlipNo2 <> "" Then
                SQL &= "AND 伝票番号<=" & Convert.ToInt32(SlipNo2) & " "

            End If
            If SyohinCode1 <> "" Then
                ' Product codes are compared as quoted strings with single quotes doubled; because
                ' codes are zero-padded to a fixed width, string order matches numeric order.
                SQL &= "AND 商品コード>='" & SyohinCode1.Replace("'", "''") & "' "

            End If
            If SyohinCode2 <> "" Then
                SQL &= "AND 商品コード<='" & SyohinCode2.Replace("'", "''") & "' "

            End If
            If Kingaku1 <> "" Then
                SQL &= "AND 原価>=" & Convert.ToDecimal(Kingaku1) & " "

            End If
            If Kingaku2 <> "" Then
                SQL &= "AND 原価<=" & Convert.ToDecimal(Kingaku2) & " "

            End If
            ' Dates that fail to parse are skipped silently instead of failing the build; the
            ' lower bound gets 00:00:00 and the upper bound gets 23:59:59, so both end days are
            ' fully included.
            Dim d As DateTime
            If EditDate1 <> "" Then
                If DateTime.TryParseExact(EditDate1, format, cu, _
                DateTimeStyles.None, d) Then
                    SQL &= "AND 更新日>=#" & d.ToString("yyyy/MM/dd") & " 00:00:00# "
                End If
            End If
            If EditDate2 <> "" Then
                If DateTime.TryParseExact(EditDate2, format, cu, _
                DateTimeStyles.None, d) Then
                    SQL &= "AND 更新日<=#" & d.ToString("yyyy/MM/dd") & " 23:59:59# "
                End If
            End If
            If AddDate1 <> "" Then
                If DateTime.TryParseExact(AddDate1, format, cu, _
                DateTimeStyles.None, d) Then
                    SQL &= "AND 作成日>=#" & d.ToString("yyyy/MM/dd") & " 00:00:00# "
                End If
            End If
            If AddDate2 <> "" Then
                If DateTime.TryParseExact(AddDate2, format, cu, _
                DateTimeStyles.None, d) Then
                    SQL &= "AND 作成日<=#" & d.ToString("yyyy/MM/dd") & " 23:59:59# "
                End If
            End If
            ' With no mode chosen (-1), remarks add no clause even when Bikou has text.
            If cmbJoken.SelectedIndex = 0 Then
                If Bikou <> "" Then
                    SQL &= "AND 明細備考  ='" & Bikou.Replace("'", "''") & "' "
                End If
            ElseIf cmbJoken.SelectedIndex = 1 Then
                If Bikou <> "" Then
                    ' Wraps each LIKE metacharacter in brackets so it matches literally; for
                    ' example, "10%" becomes "10[%]", giving "Like '%10[%]%'", which finds remarks
                    ' containing the text 10%.
                    Dim ExpBikou As String = _
                        System.Text.RegularExpressions.Regex.Replace(Bikou, _
                        "(\\n|\\t|\\r|\~|\(|\)|\#|\\|\/|\=|\>|\<|\+|\-|\*|\%|_|\&|\||\^|" & Chr(34) & "|\[|\])", "[$1]")
                    SQL &= "AND 明細備考 Like '%" & ExpBikou.Replace("'", "''") & "%' "
                End If
            End If

            ' Returns Nothing rather than an empty string when no property produced a clause.
            If String.IsNullOrEmpty(SQL) Then
                Return Nothing
            End If

            If SQL.StartsWith("AND ") Then
                SQL = SQL.Remove(0, 4)
            End If

            Return SQL
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    Private Sub frmSearchHatcyuuMei_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        'フォームが最初にアクティブになる直前（=最初に表示される時）に発生する
        '※ ダイアログを閉じたり(.Hide)、別のフォームを開いたりしても発生しないので注意。再度アクティブになる時にはGotFocusイベントが発生する

        'SQLが空なら初期化する
        If String.IsNullOrEmpty(OrgSQL) Then
            OrgSQL = mySQL
        End If

        ' The four date boxes are emptied before the properties are copied in, so a Nothing date
        ' property leaves its box blank.
        mTxtAddDate1.Text = "0"
        mTxtAddDate2.Text = "0"
        mTxtEditDate1.Text = "0"
        mTxtEditDate2.Text = "0"
        mTxtAddDate1.Clear()
        mTxtAddDate2.Clear()
        mTxtEditDate1.Clear()
        mTxtEditDate2.Clear()

        'プロパティ値をコントロールに設定
        PropertyToControlValue()

        ' The parent's status strip is cleared, and any error marks left from an earlier check are
        ' removed before focus goes to the first slip box.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

        Dim MyControls() As Control = Common.CommonUtil.GetAllControls(Me)
        Dim MyControl As Control
        For Each MyControl In MyControls
            ErrProvider.SetError(MyControl, "")
        Next
        txtSlipNo1.Select()
    End Sub
    Private Sub frmSearchHatcyuuMei_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves focus between input controls instead of Tab; Shift+Enter moves backwards,
        ' because down is False only when Shift is the modifier.
        If e.KeyCode = Keys.Enter Then
            'テキストボックスのTabキー動作モードは固定で、よって、Tabキーは使用できない。
            '該当してEnterキーの場合、SelectNextControlを使い、フォーカス移動させる。
            If TypeOf Me.ActiveControl Is TextBoxEx OrElse _
                TypeOf Me.ActiveControl Is MaskedTextBoxEx OrElse _
                TypeOf Me.ActiveControl Is ComboBox OrElse _
                TypeOf Me.ActiveControl Is RadioButton OrElse _
                TypeOf Me.ActiveControl Is CheckBox Then
                Dim moveCursor As Boolean = False
                ' In a multiline text box, holding Ctrl with Enter sets moveCursor, so focus stays
                ' and the box keeps the key.
                If TypeOf Me.ActiveControl Is TextBox AndAlso _
                    CType(Me.ActiveControl, TextBox).Multiline = True Then

                    Dim tb As TextBox = CType(Me.ActiveControl, TextBox)

                    If (e.Modifiers And Keys.Control) = Keys.Control OrElse _
                        e.KeyCode = Keys.Down OrElse _
                        ((e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso _
                        tb.GetLineFromCharIndex(tb.SelectionStart) > 0) Then

                        moveCursor = True
                    End If
                End If

                If moveCursor = False Then
                    Dim down As Boolean = (e.Modifiers <> Keys.Shift) AndAlso e.KeyCode <> Keys.Up
                    Me.SelectNextControl(Me.ActiveControl, down, True, True, True)
                End If
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape closes the form without touching the properties or ExtractSQL, so the caller
            ' keeps whatever they held before.
            Me.Close()
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Initialize()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel discards control edits by reloading them from the properties, then rebuilds
        ' ExtractSQL from those same unchanged values.
        PropertyToControlValue()
        ExtractSQL = Extract()
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' On a failed check the form stays open, and InputCheck has already focused an offending
        ' control.
        If InputCheck() = False Then Return
        ControlValueToProperty()
        ExtractSQL = Extract()

        Me.Close()
    End Sub

    Private Function ReadSyohin(ByVal syohinCode As String, ByVal NameLabel As Label) As Boolean
        ' Returns True and writes 名称1 into the label only when a row is found; with no row, or
        ' after an exception (shown in a message box), the function falls through and returns the
        ' default False.
        Using db As New JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
            Try
                Dim strSQL As String = "SELECT * FROM MST_SYOHIN WHERE 商品コード='" & _
                                         syohinCode.Replace("'", "''") & "'"
                If db.QueryAndRead(strSQL) Then
                    NameLabel.Text = db.GetValue("名称1")

                    Return True
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Me.Owner, ex.ToString())
            End Try
        End Using
    End Function

    Private Sub txtSyohin_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSyohin2.KeyDown, txtSyohin1.KeyDown
        If e.KeyCode = Keys.Space Then
            ' Space opens the product selection dialog rather than typing a space into the code
            ' box.
            FindSyoCode(CType(sender, TextBox))
        End If
    End Sub

    Private Sub txtSyohin_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles txtSyohin2.MouseDoubleClick, txtSyohin1.MouseDoubleClick
        FindSyoCode(CType(sender, TextBox))
    End Sub

    Private Sub txtSyohin1_Validating(sender As Object, e As CancelEventArgs) Handles txtSyohin1.Validating
        If String.IsNullOrEmpty(txtSyohin1.Text) Then
            lblSyohin1.Text = ""
            Exit Sub
        End If

        ' Pads the entry with leading zeros to the configured product-code width before the
        ' lookup; for example, with a width of 6, "123" becomes "000123".
        Dim Syohin As String = txtSyohin1.Text.PadLeft(Common.SettingsMain.Setting.Digit.Syohin, "0"c)
        If ReadSyohin(Syohin, lblSyohin1) = True Then
            'OK
            txtSyohin1.Text = Syohin
            ' An empty upper bound is filled with the lower one, so entering a single code
            ' searches for exactly that product.
            If String.IsNullOrEmpty(txtSyohin2.Text) Then
                txtSyohin2.Text = txtSyohin1.Text
                lblSyohin2.Text = lblSyohin1.Text
            End If
        Else
            lblSyohin1.Text = ""

            MessageBoxEx.Show(Me.Owner, "登録がありません")
            ' Cancelling the validation keeps focus in the box until a registered code or an empty
            ' value is entered.
            e.Cancel = True
        End If
    End Sub

    Private Sub txtSyohin2_Validating(sender As Object, e As CancelEventArgs) Handles txtSyohin2.Validating
        If String.IsNullOrEmpty(txtSyohin2.Text) Then
            lblSyohin2.Text = ""
            Exit Sub
        End If

        ' When the raw text equals the lower code, the lookup is skipped, and the label keeps what
        ' was last written to it.
        If txtSyohin1.Text <> txtSyohin2.Text Then
            Dim Syohin As String = txtSyohin2.Text.PadLeft(Common.SettingsMain.Setting.Digit.Syohin, "0"c)
            If ReadSyohin(Syohin, lblSyohin2) = True Then
                'OK
                txtSyohin2.Text = Syohin
            Else
                lblSyohin2.Text = ""

                MessageBoxEx.Show(Me.Owner, "登録がありません")
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub txtBikou_TextChanged(sender As Object, e As EventArgs) Handles txtBikou.TextChanged
        ' The condition combo is only usable while remarks text exists, matching Extract, which
        ' ignores the mode when Bikou is empty.
        cmbJoken.Enabled = Not String.IsNullOrEmpty(txtBikou.Text)
    End Sub
    Private Sub txtSlipNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSlipNo1.Validating, txtSlipNo2.Validating
        Dim slipBox As TextBox = CType(sender, TextBox)
        If Not String.IsNullOrEmpty(slipBox.Text) Then
            ' Slip numbers are zero-padded to the common slip width on leaving the box; Extract
            ' later converts them back to integers.
            slipBox.Text = slipBox.Text.PadLeft(Common.CommonValue.SlipDigit, "0"c)
        End If

    End Sub
    ''' <summary>
    ''' 入力チェックを行う
    ''' </summary>
    ''' <returns>チェックの結果</returns>
    Private Function InputCheck() As Boolean
        ' Every failed check overwrites focusCon, so the control focused is the last failing one
        ' in check order: dates, amounts, slip numbers, then the remarks combo.
        Dim Msg As String = ""
        Dim Result As Boolean = True
        Dim focusCon As Control = Nothing
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        Msg = ""

        '日付チェック
        Dim d As DateTime = New DateTime
        Dim DateMsg As String = ""
        '日付チェック
        DateMsg = "日付として認識できません" & vbNewLine & _
                "正しく入力されているか確認して下さい。"
        ' The same message and the same DateTime variable are shared by all four date checks; only
        ' the Boolean result decides failure here.
        If Not Common.CommonUtil.CheckDate(CType(mTxtAddDate1, MaskedTextBox).Text, d, mTxtAddDate1, DateMsg, ErrProvider, True) Then
            Result = False
            focusCon = mTxtAddDate1
        End If
        If Not Common.CommonUtil.CheckDate(CType(mTxtAddDate2, MaskedTextBox).Text, d, mTxtAddDate2, DateMsg, ErrProvider, True) Then
            Result = False
            focusCon = mTxtAddDate2
        End If
        If Not Common.CommonUtil.CheckDate(CType(mTxtEditDate1, MaskedTextBox).Text, d, mTxtEditDate1, DateMsg, ErrProvider, True) Then
            Result = False
            focusCon = mTxtEditDate1
        End If
        If Not Common.CommonUtil.CheckDate(CType(mTxtEditDate2, MaskedTextBox).Text, d, mTxtEditDate2, DateMsg, ErrProvider, True) Then
            Result = False
            focusCon = mTxtEditDate2
        End If

        '数値チェック
        Dim num As Decimal
        For Each numCon As Control In New Control() {txtKingaku1, txtKingaku2}
            ' Empty amount boxes pass; non-empty ones must parse as Decimal, which mirrors the
            ' Convert.ToDecimal call in Extract.
            If numCon.Text <> "" AndAlso Not Decimal.TryParse(numCon.Text, num) Then
                Result = False
                focusCon = numCon
                ErrProvider.SetError(numCon, "数値として認識できません")
            Else
                ErrProvider.SetError(numCon, "")
            End If
        Next
        Dim slip As Integer
        For Each numCon As Control In New Control() {txtSlipNo1, txtSlipNo2}
            ' Slip numbers must parse as Integer, which keeps Convert.ToInt32 in Extract from
            ' throwing after OK.
            If numCon.Text <> "" AndAlso Not Integer.TryParse(numCon.Text, slip) Then
                Result = False
                focusCon = numCon
                ErrProvider.SetError(numCon, "数値として認識できません")
            Else
                ErrProvider.SetError(numCon, "")
            End If
        Next

        Msg = ""
        Msg = "備考条件が選択されていません。"
        ' Remarks text with no mode chosen is an error, because Extract would otherwise drop the
        ' remarks condition silently.
        If String.IsNullOrEmpty(txtBikou.Text) = False AndAlso _
            cmbJoken.SelectedIndex = -1 Then

            Result = False
            focusCon = cmbJoken
            ErrProvider.SetError(cmbJoken, Msg)
        Else
            ErrProvider.SetError(cmbJoken, "")
        End If


        If Not Result Then
            MenuUtils.StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, Me.ParentForm, False)
            ' Only TextBoxEx controls get their text selected before focusing, so the user can
            ' retype at once.
            If TypeOf focusCon Is TextBoxEx Then
                CType(focusCon, TextBoxEx).SelectAll()
            End If
            focusCon.Focus()
        End If

        Return Result

    End Function
    Private Sub FindSyoCode(ByVal textbox As TextBox)
        ' Lists every product with its first-level category name, using a LEFT JOIN so products
        ' without a category still appear, ordered by the product master's コード column.
        Dim sql As String = "SELECT " & _
                       "MST_SYOHIN.コード AS 使用コード, " & _
                       "MST_SYOHIN.商品コード, " & _
                       "MST_SYOHIN.検索コード, " & _
                       "MST_SYOBUN1.名称 AS 部門, " & _
                       "MST_SYOHIN.名称1 AS 商品名, " & _
                       "MST_SYOHIN.名称2 AS 型番, " & _
                       "MST_SYOHIN.使用単価, " & _
                       "MST_SYOHIN.標準単価, " & _
                       "MST_SYOHIN.原価 " & _
                  "FROM MST_SYOHIN LEFT JOIN MST_SYOBUN1 ON " & _
                             "MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード " & _
              "ORDER BY MST_SYOHIN.コード;"

        Using frmKensaku As New frmSelect(sql)

            Me.Cursor = Cursors.WaitCursor

            Try
                'DataGridViewに表示する結果が返される
                frmKensaku.SelectMst = frmSelect.SelectMaster.Syohin
                frmKensaku.ShowDialog(Me)

                ' A Nothing SelectKoumoku means the dialog closed without a choice, and the box is
                ' left unchanged.
                If frmKensaku.SelectKoumoku IsNot Nothing Then
                    textbox.Text = frmKensaku.SelectKoumoku.ToString _
                                            .PadLeft(Common.SettingsMain.Setting.Digit.Syohin, "0"c)
                    ' Moving focus forward after filling the box lets that box's Validating
                    ' handler look up the code and fill its name label.
                    ProcessTabKey(True)
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Me.Owner, ex.ToString())
            End Try
            ' This runs after the Try block, so the cursor is reset even when the dialog throws.
            Me.Cursor = Cursors.Default
        End Using

    End Sub
    Private Sub PropertyToControlValue()
        txtSlipNo1.Text = SlipNo1
        txtSlipNo2.Text = SlipNo2
        txtSyohin1.Text = SyohinCode1
        lblSyohin1.Text = SyohinLabel1
        txtSyohin2.Text = SyohinCode2
        lblSyohin2.Text = SyohinLabel2
        txtKingaku1.Text = Kingaku1
        txtKingaku2.Text = Kingaku2
        txtBikou.Text = Bikou
        ' Restoring the index from _BikouJoken, instead of a property, keeps the remarks mode in
        ' step with what Extract reads from cmbJoken.
        cmbJoken.SelectedIndex = _BikouJoken

        ' Nothing date properties, as on first show, are turned into empty text for the masked
        ' boxes.
        mTxtEditDate1.Text = If(EditDate1, "")
        mTxtEditDate2.Text = If(EditDate2, "")
        mTxtAddDate1.Text = If(AddDate1, "")
        mTxtAddDate2.Text = If(AddDate2, "")


    End Sub
    ''' <summary>
    ''' Mirrors PropertyToControlValue so that the next showing, and Cancel, restore exactly what OK
    ''' accepted.
    ''' </summary>
    Private Sub ControlValueToProperty()
        SlipNo1 = txtSlipNo1.Text
        SlipNo2 = txtSlipNo2.Text
        SyohinCode1 = txtSyohin1.Text
        SyohinLabel1 = lblSyohin1.Text
        SyohinCode2 = txtSyohin2.Text
        SyohinLabel2 = lblSyohin2.Text
        Kingaku1 = txtKingaku1.Text
        Kingaku2 = txtKingaku2.Text
        Bikou = txtBikou.Text
        _BikouJoken = cmbJoken.SelectedIndex

        SyohinCode1 = txtSyohin1.Text
        SyohinCode2 = txtSyohin2.Text
        SyohinLabel1 = lblSyohin1.Text
        SyohinLabel2 = lblSyohin2.Text

        EditDate1 = mTxtEditDate1.Text
        EditDate2 = mTxtEditDate2.Text
        AddDate1 = mTxtAddDate1.Text
        AddDate2 = mTxtAddDate2.Text

    End Sub

End Class
