' Provides a search dialog that turns the user's criteria into the body of a SQL WHERE clause.
' Criteria live in two places: the public properties hold the committed values, and the controls
' hold what is being edited, with PropertyToControlValue and ControlValueToProperty copying
' between them. On show, the properties fill the controls. OK validates, copies the controls back
' to the properties and builds ExtractSQL from them. Cancel restores the controls from the
' properties and rebuilds ExtractSQL, so the earlier criteria survive. Product code boxes are
' checked against MST_SYOHIN, and a picker dialog can fill them.
Option Strict Off
Option Explicit On

Imports Common
Imports CommLib.NET.CommClass
Imports DatabaseAccess
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Data

Public Class frmSearchItakuMei

    ''' <summary>
    ''' Exact date pattern Extract uses with TryParseExact; a date property that does not parse
    ''' under this pattern and culture adds no condition at all.
    ''' </summary>
    Private format As String = "yyyyMMdd"
    Private cu As CultureInfo = CultureInfo.CurrentCulture

    Dim MessageDeleted As Boolean = True

    ''' <summary>
    ''' One error provider is shared by Initialize, the Shown handler and InputCheck, and is passed
    ''' into CommonUtil.CheckDate, so clearing it in any of these clears marks set by the others.
    ''' </summary>
    Private ErrProvider As New ErrorProvider

    Private OrgSQL As String
    ''' <summary>
    ''' Committed index of the Bikou match mode, saved on OK and restored to cmbJoken by
    ''' PropertyToControlValue; -1 means no mode chosen.
    ''' </summary>
    Private JokenIndex As Integer = -1
    ''' <summary>
    ''' Incoming SQL, copied into OrgSQL only on the first show.
    ''' </summary>
    Public Property mySQL As String
    ''' <summary>
    ''' WHERE body without the WHERE keyword, or Nothing when no condition was given or building it
    ''' failed; callers read it after the dialog closes.
    ''' </summary>
    Public Property ExtractSQL As String

    Public Property SlipNo1() As String
    Public Property SlipNo2() As String
    Public Property SyohinCode1() As String
    Public Property SyohinLabel1() As String
    Public Property SyohinCode2() As String
    Public Property SyohinLabel2() As String
    Public Property Kingaku1() As String
    Public Property Kingaku2() As String
    Public Property Bikou() As String
    Public Property EditDate1() As String
    Public Property EditDate2() As String
    Public Property AddDate1() As String
    Public Property AddDate2() As String


    Public Sub New()
        InitializeComponent()
        ' Initialize runs before SetCombobox, so its SelectedIndex = -1 acts on an empty list.
        Initialize()

        SetCombobox()

    End Sub

    ''' <summary>
    ''' Clears every error mark, all text and masked boxes, both product name labels and the combo
    ''' selection. The public properties are left alone, so Cancel can still restore them.
    ''' </summary>
    Private Sub Initialize()
        Dim ctl As Control
        For Each ctl In Common.CommonUtil.GetAllControls(Me)
            ErrProvider.SetError(ctl, "")
            If TypeOf ctl Is TextBox _
            OrElse TypeOf ctl Is MaskedTextBox Then
                ctl.Text = ""
            End If
        Next
        lblSyohin1.Text = ""
        lblSyohin2.Text = ""

        cmbJoken.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Extract relies on this order: index 0 builds an equality test on 明細備考, index 1 a LIKE
    ''' containment test.
    ''' </summary>
    Private Sub SetCombobox()
        cmbJoken.Items.Add("と一致")
        cmbJoken.Items.Add("を含む")
    End Sub


    ''' <summary>
    ''' Appends an "AND ..." fragment for each non-empty property, then strips the first "AND ". For
    ''' example, SlipNo1 "0000000123" with everything else empty gives "伝票番号&gt;=123 ". The Bikou
    ''' mode comes from cmbJoken rather than JokenIndex, so the callers set the combo first. Any
    ''' conversion error, such as non-numeric Kingaku1 text, makes the whole result Nothing through
    ''' the Catch.
    ''' </summary>
    Public Function Extract() As String
        Try
            Dim WhereStr1 As String = ""
            Dim WhereStr As String = ""

            '伝票番号
            If Not SlipNo1 = "" Then
                ' Ten-digit slip numbers can exceed the Int32 range, so the bounds are read as Long.
                WhereStr = WhereStr & "AND 伝票番号>=" & Convert.ToInt64(SlipNo1) & " "
            End If
            If Not SlipNo2 = "" Then
                WhereStr = WhereStr & "AND 伝票番号<=" & Convert.ToInt64(SlipNo2) & " "
            End If
            '商品コード
            If Not SyohinCode1 = "" Then
                ' Doubling single quotes keeps a code containing ' inside the string literal.
                WhereStr = WhereStr & "AND 商品コード>='" & SyohinCode1.Replace("'", "''") & "' "
            End If
            If Not SyohinCode2 = "" Then
                WhereStr = WhereStr & "AND 商品コード<='" & SyohinCode2.Replace("'", "''") & "' "
            End If
            '委託金額
            If Not Kingaku1 = "" Then
                ' The value is parsed with the current culture but written with the invariant one,
                ' so "1500" becomes 1500 and the decimal point in the SQL is always a period.
                WhereStr = WhereStr & "AND 委託金額>=" & Convert.ToDecimal(Kingaku1).ToString(CultureInfo.InvariantCulture) & " "
            End If
            If Not Kingaku2 = "" Then
                WhereStr = WhereStr & "AND 委託金額<=" & Convert.ToDecimal(Kingaku2).ToString(CultureInfo.InvariantCulture) & " "
            End If

            '更新日
            If Not EditDate1 = "" Then
                Dim dt As DateTime
                If DateTime.TryParseExact(EditDate1, format, cu, DateTimeStyles.None, dt) Then
                    ' Lower bounds start at 00:00:00 and upper bounds end at 23:59:59, so both end
                    ' days are included in full.
                    WhereStr = WhereStr & "AND 更新日>=#" & dt.ToString("yyyy/MM/dd") & " 00:00:00# "
                End If
            End If
            If Not EditDate2 = "" Then
                Dim dt As DateTime
                If DateTime.TryParseExact(EditDate2, format, cu, DateTimeStyles.None, dt) Then
                    WhereStr = WhereStr & "AND 更新日<=#" & dt.ToString("yyyy/MM/dd") & " 23:59:59# "
                End If
            End If

            '作成日
            If Not AddDate1 = "" Then
                Dim dt As DateTime
                If DateTime.TryParseExact(AddDate1, format, cu, DateTimeStyles.None, dt) Then
                    WhereStr = WhereStr & "AND 作成日>=#" & dt.ToString("yyyy/MM/dd") & " 00:00:00# "
                End If
            End If
            If Not AddDate2 = "" Then
                Dim dt As DateTime
                If DateTime.TryParseExact(AddDate2, format, cu, DateTimeStyles.None, dt) Then
                    WhereStr = WhereStr & "AND 作成日<=#" & dt.ToString("yyyy/MM/dd") & " 23:59:59# "
                End If
            End If

            If cmbJoken.SelectedIndex = 0 Then
                If Not Bikou = "" Then
                    WhereStr = WhereStr & "AND 明細備考  ='" & Bikou.Replace("'", "''") & "' "
                End If
            ElseIf cmbJoken.SelectedIndex = 1 Then
                If Not Bikou = "" Then
                    Dim rep As String
                    ' Wraps each matched special character in brackets so the LIKE pattern treats
                    ' it literally. For example, input 5% becomes 5[%], matching the text "5%"
                    ' instead of any text starting with 5.
                    rep = Regex.Replace(Bikou, "(\\n|\\t|\\r|\~|\(|\)|\#|\\|\/|\=|\>|\<|\+|\-|\*|\%|\&|\||\^|""|\[|\])", "[$1]")
                    WhereStr = WhereStr & "AND 明細備考 Like '%" & rep.Replace("'", "''") & "%' "
                End If
            End If

            ' With no criteria, Nothing is returned rather than an empty string.
            If String.IsNullOrEmpty(WhereStr) Then Return Nothing

            If WhereStr.StartsWith("AND ") Then WhereStr = WhereStr.Remove(0, 4)

            Return WhereStr
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    Private Sub frmSearchItakuMei_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'SQLを初期化しておく
        If String.IsNullOrEmpty(Me.OrgSQL) Then
            ' Captured only once, so reopening the same form instance keeps the SQL from the first
            ' show.
            Me.OrgSQL = mySQL
        End If

        '日付型をクリア
        mTxtAddDate1.Text = "0"
        mTxtAddDate2.Text = "0"
        mTxtEditDate1.Text = "0"
        mTxtEditDate2.Text = "0"

        mTxtAddDate1.Clear()
        mTxtAddDate2.Clear()
        mTxtEditDate1.Clear()
        mTxtEditDate2.Clear()

        'プロパティの値をコントロールにセットする
        PropertyToControlValue()

        ' Empties the parent form's status strip, including any message left by a failed
        ' InputCheck.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

        '全てのバリデータも解除する
        Dim ctl As Control
        For Each ctl In Common.CommonUtil.GetAllControls(Me)
            ErrProvider.SetError(ctl, "")
        Next

        txtSlipNo1.Select()
    End Sub

    Private Sub frmSearchItakuMei_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Enter moves focus between the listed input types, Shift+Enter moves backwards, and
        ' Escape closes the form without touching ExtractSQL.
        If _
            e.KeyCode = Keys.Enter AndAlso ( _
            TypeOf Me.ActiveControl Is TextBoxEx OrElse _
            TypeOf Me.ActiveControl Is MaskedTextBoxEx OrElse _
            TypeOf Me.ActiveControl Is ComboBox OrElse _
            TypeOf Me.ActiveControl Is RadioButton OrElse _
            TypeOf Me.ActiveControl Is CheckBox) _
        Then
            Dim forward As Boolean = False

            ' For a multiline TextBox with Control held, forward is set and focus does not move,
            ' so Ctrl+Enter stays in the box.
            If TypeOf Me.ActiveControl Is TextBox Then
                If DirectCast(Me.ActiveControl, TextBox).Multiline Then
                    If (e.Modifiers And Keys.Control) = Keys.Control Then
                        'ControlキーとEnterキーで改行
                        forward = True
                    ElseIf (e.KeyCode = Keys.Down) Then
                        'DownキーをEnterキーの代わり
                        forward = True
                    ElseIf (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso
                        DirectCast(Me.ActiveControl, TextBox).GetLineFromCharIndex( _
                                   DirectCast(Me.ActiveControl, TextBox).SelectionStart) > 0 Then
                        forward = True
                    End If
                End If
            End If

            If Not forward Then
                ' The arguments are direction, tab stops only, nested containers and wrap-around.
                ' Shift or Up selects the previous control, otherwise the next.
                Me.SelectNextControl(Me.ActiveControl, _
                    If(e.Modifiers = Keys.Shift OrElse _
                          (e.KeyCode = Keys.Up), False, True), _
                    True, True, True)
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click


        ' Only the controls are reset; the criteria take effect only if OK is then pressed.
        Call Initialize()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Puts the committed criteria, including JokenIndex, back into the controls first, because
        ' Extract reads the Bikou mode from cmbJoken.
        PropertyToControlValue()
        ExtractSQL = Extract()
        Me.Close()

    End Sub


    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If Not Me.InputCheck() Then
            Exit Sub
        End If

        ' The properties must be updated before Extract, which reads only from them.
        ControlValueToProperty()

        ExtractSQL = Extract()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Looks up one product code. When a row is found, the label gets its 名称1 and the result is
    ''' True. With no row, or after an error has been shown, control falls out of the Using and the
    ''' function returns its default False.
    ''' </summary>
    Private Function ReadSyohin(ByVal syohinCode As String, ByVal NameLabel As Label) As Boolean
        Using UridateDA As New JetDbAccess(SettingsMain.Setting.strConnectLink)
            Try
                Dim sql As String
                sql = "SELECT * FROM MST_SYOHIN WHERE 商品コード='" & syohinCode.Replace("'", "''") & "'"
                If UridateDA.QueryAndRead(sql) Then
                    NameLabel.Text = UridateDA.GetValue("名称1")
                    Return True
                End If
            Catch ex As Exception
                MessageBoxEx.Show( _
                        Me.Owner, ex.ToString _
                    )
            End Try
        End Using

    End Function

    Private Sub txtSyohin_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
    Handles txtSyohin1.KeyDown, txtSyohin2.KeyDown
        'SPACEキーが押されたときは、検索
        If e.KeyCode = Keys.Space Then
            FindSyoCode(DirectCast(sender, TextBox))
        End If
    End Sub

    Private Sub txtSyohin_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) _
    Handles txtSyohin1.MouseDoubleClick, txtSyohin2.MouseDoubleClick
        FindSyoCode(DirectCast(sender, TextBox))
    End Sub


    Private Sub txtSyohin1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSyohin1.Validating
        If String.IsNullOrEmpty(txtSyohin1.Text) Then
            lblSyohin1.Text = ""
        Else
            '商品コードの入力があるときは、その入力チェック
            Dim temp As String = txtSyohin1.Text.PadLeft(SettingsMain.Setting.Digit.Syohin, "0"c)
            If ReadSyohin(temp, lblSyohin1) Then
                txtSyohin1.Text = temp

                ' Filling an empty second box with the same code turns a single entry into a
                ' one-product range.
                If String.IsNullOrEmpty(txtSyohin2.Text) Then
                    txtSyohin2.Text = txtSyohin1.Text
                    lblSyohin2.Text = lblSyohin1.Text
                End If

            Else
                lblSyohin1.Text = ""
                MessageBoxEx.Show( _
                    Me.Owner, "登録がありません" _
                        )
                ' Cancelling the validation keeps focus in the box until a registered code or
                ' empty text is entered.
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub txtSyohin2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSyohin2.Validating
        If String.IsNullOrEmpty(txtSyohin2.Text) Then
            lblSyohin2.Text = ""
        Else
            '商品コードの入力があるときは、その入力チェック
            If Not txtSyohin1.Text = txtSyohin2.Text Then

                Dim temp As String = txtSyohin2.Text.PadLeft(SettingsMain.Setting.Digit.Syohin, "0"c)
                If ReadSyohin(temp, lblSyohin2) Then
                    txtSyohin2.Text = temp
                Else
                    lblSyohin2.Text = ""
                    MessageBoxEx.Show( _
                            Me.Owner, "登録がありません" _
                        )
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub txtBikou_TextChanged(ByVal sender As Object, e As EventArgs) Handles txtBikou.TextChanged
        ' The match mode can be chosen only while Bikou text exists; InputCheck rejects text with
        ' no mode chosen.
        If String.IsNullOrEmpty(txtBikou.Text) Then
            cmbJoken.Enabled = False
        Else
            cmbJoken.Enabled = True
        End If
    End Sub

    Private Sub txtSlipNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSlipNo1.Validating, txtSlipNo2.Validating

        Dim slipBox As TextBox = DirectCast(sender, TextBox)
        If Not String.IsNullOrEmpty(slipBox.Text) Then
            ' Extract converts slip numbers to Int64, so the zero padding changes only the
            ' display, not the bound.
            slipBox.Text = slipBox.Text.PadLeft(CommonValue.SlipDigit, "0"c)
        End If

    End Sub

    ''' <summary>
    ''' Every check runs even after a failure, so all bad fields get error marks. focused ends on
    ''' the last failing control, with cmbJoken taking precedence over the dates, and that control
    ''' is focused and its text selected.
    ''' </summary>
    Private Function InputCheck() As Boolean
        Dim result As Boolean = True
        Dim focused As Control = Nothing

        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        '日付入力チェック
        Dim dc As DateTime = Nothing  'チェック結果格納用
        '日付入力チェック情報出力用
        Dim msg As String = ""
        msg = "日付として認識できません" & vbNewLine & "正しく入力されているか確認して下さい。"
        '入力日(自)
        If Not Common.CommonUtil.CheckDate(mTxtAddDate1.Text, dc, mTxtAddDate1, msg, ErrProvider, True) Then
            result = False
            focused = mTxtAddDate1
        End If
        '入力日(至)
        If Not Common.CommonUtil.CheckDate(mTxtAddDate2.Text, dc, mTxtAddDate2, msg, ErrProvider, True) Then
            result = False
            focused = mTxtAddDate2
        End If
        '更新日(自)
        If Not Common.CommonUtil.CheckDate(mTxtEditDate1.Text, dc, mTxtEditDate1, msg, ErrProvider, True) Then
            result = False
            focused = mTxtEditDate1
        End If
        '更新日(至)
        If Not Common.CommonUtil.CheckDate(mTxtEditDate2.Text, dc, mTxtEditDate2, msg, ErrProvider, True) Then
            result = False
            focused = mTxtEditDate2
        End If

        Dim strMsg As String = ""
        strMsg = "備考条件が選択されていません。"
        If Not String.IsNullOrEmpty(txtBikou.Text) AndAlso cmbJoken.SelectedIndex = -1 Then
            result = False
            focused = cmbJoken
            ErrProvider.SetError(cmbJoken, strMsg)
        Else
            ErrProvider.SetError(cmbJoken, "")
        End If

        If Not result Then
            MenuUtils.StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, Me.ParentForm, False)
            If TypeOf focused Is TextBox Then
                DirectCast(focused, TextBox).SelectAll()
            End If
            focused.Focus()
        End If

        Return result

    End Function

    Private Sub FindSyoCode(ByVal textbox As TextBox)
        Dim mySQL As String
        ' This local variable hides the form's mySQL property inside this method.
        mySQL = "SELECT " & _
                    "MST_SYOHIN.コード AS 使用コード, " & _
                    "MST_SYOHIN.商品コード, " & _
                    "MST_SYOHIN.検索コード, " & _
                    "MST_SYOBUN1.名称 AS 商品分類1, " & _
                    "MST_SYOHIN.名称1 AS 商品名, " & _
                    "MST_SYOHIN.名称2 AS 工房名, " & _
                    "MST_SYOHIN.名称3 AS 長さ, " & _
                    "MST_SYOHIN.名称4 AS 巾, " & _
                    "MST_SYOHIN.使用単価, " & _
                    "MST_SYOHIN.標準単価, " & _
                    "MST_SYOHIN.原価 " & _
                "FROM MST_SYOHIN " & _
                "LEFT JOIN MST_SYOBUN1 ON MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード " & _
                "ORDER BY MST_SYOHIN.コード;"


        Using frmSelect = New frmSelect(mySQL)
            Me.Cursor = Cursors.WaitCursor
            Try

                '処理を選択するために必要な情報を設定
                frmSelect.SelectMst = frmSelect.SelectMaster.Syohin

                'ダイアログを表示する
                Call frmSelect.ShowDialog(Me)

                'OKボタンを選択時の処理
                If Not frmSelect.SelectKoumoku Is Nothing Then
                    'データをセット
                    textbox.Text = frmSelect.SelectKoumoku.ToString().PadLeft(SettingsMain.Setting.Digit.Syohin, "0"c)

                    'Tabキー押下処理を呼ぶ
                    Call ProcessTabKey(True)
                End If

            Catch ex As Exception
                MessageBoxEx.Show( _
                    Me.Owner, ex.ToString _
                    )
            End Try
            ' Runs after the Try, so the cursor is restored even when the picker throws.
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
        cmbJoken.SelectedIndex = JokenIndex

        ' A null property becomes empty text in the date box.
        mTxtEditDate1.Text = If(EditDate1, "")
        mTxtEditDate2.Text = If(EditDate2, "")
        mTxtAddDate1.Text = If(AddDate1, "")
        mTxtAddDate2.Text = If(AddDate2, "")

    End Sub

    ''' <summary>
    ''' Copies the edited values into the properties. Called only from OK after InputCheck, so
    ''' Cancel and Clear never change the committed criteria.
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
        JokenIndex = cmbJoken.SelectedIndex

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
