' Collects search conditions for sales detail rows and turns them into the body of a WHERE clause.
' The caller sets the string properties before showing the form, and the Shown event copies them
' into the controls. OK runs InputCheck, copies the controls back into the properties and builds
' ExtractSQL with Extract. Cancel reloads the controls from the unchanged properties and rebuilds
' ExtractSQL from them. Esc closes the form without touching ExtractSQL. The product-code boxes
' look up names in MST_SYOHIN through ReadSyohin, and Space or a double-click opens a picker
' through FindSyoCode.
Imports System.Text.RegularExpressions
Imports System.Globalization

Imports Common
Imports LorroVia.MenuUtils

Public Class frmSearchUriageMei
    Inherits System.Windows.Forms.Form

    '========================================================================================
    'クラス内共通フィールド
    '========================================================================================
    Private format As String = "yyyyMMdd"
    ''' <summary>
    ''' Culture used with the yyyyMMdd format when Extract parses the date properties.
    ''' </summary>
    Private cu As CultureInfo = CultureInfo.CurrentCulture
    Private MessageDeleted As Boolean = True
    Private ErrProvider As New ErrorProvider
    ''' <summary>
    ''' Index of the 備考 match mode, where -1 means none is chosen. Only ControlValueToProperty sets
    ''' it, and PropertyToControlValue puts it back into cmbJoken, so it keeps its value only within
    ''' the same form instance.
    ''' </summary>
    Private JokenIndex As Integer = -1

#Region "プロパティ(SQL)"
    ''' <summary>
    ''' The Shown event copies this into OrgSQL, the first time only.
    ''' </summary>
    Property mySQL As String
    ''' <summary>
    ''' Holds a WHERE body without the keyword, or Nothing when no condition applies; only btnOK and
    ''' btnCancel assign it.
    ''' </summary>
    Property ExtractSQL As String
    Private OrgSQL As String
#End Region

#Region "プロパティ(コントロール用)"
    Property SlipNo1 As String
    Property SlipNo2 As String
    Property SyohinCode1 As String
    Property SyohinLabel1 As String
    Property SyohinCode2 As String
    Property SyohinLabel2 As String
    Property Kingaku1 As String
    Property Kingaku2 As String

    Property Bikou As String
    ''' <summary>
    ''' Extract parses the date properties strictly as yyyyMMdd, and a value in any other form is
    ''' skipped without an error, so it adds no date condition.
    ''' </summary>
    Property EditDate1 As String
    Property EditDate2 As String
    Property AddDate1 As String
    Property AddDate2 As String
#End Region

    '========================================================================================
    'フォームイベント
    '========================================================================================
    'This メソッドは InitializeComponent() に必要です
    Public Sub New()
        InitializeComponent()
        ' SetCombobox appends items rather than replacing them, so it must run only once; only the
        ' constructor calls it.
        Initialize()
        SetCombobox()
    End Sub

    'デスクトップ検索情報クラス用データの初期化
    Private Sub Initialize()
        ' Clears error marks and the text of every TextBox and MaskedTextBox, but not the
        ' properties, so pressing Clear and then Cancel brings the saved conditions back.
        For Each myControl As Control In CommonUtil.GetAllControls(Me)
            ErrProvider.SetError(myControl, "")
            If TypeOf myControl Is TextBox OrElse TypeOf myControl Is MaskedTextBox Then
                myControl.Text = ""
            End If
        Next myControl
        Me.lblSyohin1.Text = ""
        Me.lblSyohin2.Text = ""
        ' With no selection, Extract ignores Bikou entirely.
        Me.cmbJoken.SelectedIndex = -1
    End Sub

    'データベース用コンボボックスに項目をセット
    Private Sub SetCombobox()
        ' Extract relies on this order: index 0 is an exact match and index 1 is a contains match.
        Me.cmbJoken.Items.Add("と一致")
        Me.cmbJoken.Items.Add("を含む")
    End Sub

    '抽出条件のままSQL文を作成する
    Public Function Extract() As String
        ' Reads only the properties, never the controls, which is why OK copies the controls into
        ' the properties first.
        Try
            Dim whereSQL As String = ""
            Dim selectDate As Date

            ' Leading zeros from the padding disappear here, so "00012" becomes 12. Non-numeric
            ' text throws and is handled in the Catch below.
            If SlipNo1 <> "" Then whereSQL += "AND 伝票番号>=" & Convert.ToInt32(SlipNo1) & " "
            If SlipNo2 <> "" Then whereSQL += "AND 伝票番号<=" & Convert.ToInt32(SlipNo2) & " "

            ' Compares codes as text with quotes doubled, so O'K becomes 'O''K'. Codes padded to
            ' the same width sort like numbers.
            If SyohinCode1 <> "" Then whereSQL += "AND 商品コード>='" & SyohinCode1.Replace("'", "''") & "' "
            If SyohinCode2 <> "" Then whereSQL += "AND 商品コード<='" & SyohinCode2.Replace("'", "''") & "' "

            ' Parses with the current culture but writes with InvariantCulture, so the SQL always
            ' uses a period as the decimal point, whatever the locale.
            If Kingaku1 <> "" Then whereSQL += "AND 単価>=" & Convert.ToDecimal(Kingaku1).ToString(CultureInfo.InvariantCulture) & " "
            If Kingaku2 <> "" Then whereSQL += "AND 単価<=" & Convert.ToDecimal(Kingaku2).ToString(CultureInfo.InvariantCulture) & " "

            If EditDate1 <> "" AndAlso
                Date.TryParseExact(EditDate1, format, cu, DateTimeStyles.None, selectDate) Then
                ' The # delimiters form a Jet date literal. The lower bound starts at midnight so
                ' the whole first day is included.
                whereSQL += "AND 更新日>=#" & selectDate.ToString("yyyy/MM/dd") & " 00:00:00# "
            End If
            If EditDate2 <> "" AndAlso
                Date.TryParseExact(EditDate2, format, cu, DateTimeStyles.None, selectDate) Then
                ' The upper bound runs to 23:59:59 so records from anywhere in the last day still
                ' match.
                whereSQL += "AND 更新日<=#" & selectDate.ToString("yyyy/MM/dd") & " 23:59:59# "
            End If

            If AddDate1 <> "" AndAlso
                Date.TryParseExact(AddDate1, format, cu, DateTimeStyles.None, selectDate) Then
                whereSQL += "AND 作成日>=#" & selectDate.ToString("yyyy/MM/dd") & " 00:00:00# "
            End If
            If AddDate2 <> "" AndAlso
                Date.TryParseExact(AddDate2, format, cu, DateTimeStyles.None, selectDate) Then
                whereSQL += "AND 作成日<=#" & selectDate.ToString("yyyy/MM/dd") & " 23:59:59# "
            End If

            ' Bikou is only applied once a match mode has been chosen.
            If cmbJoken.SelectedIndex = 0 Then
                If Bikou <> "" Then whereSQL += "AND 明細備考  ='" & Bikou.Replace("'", "''") & "' "
            ElseIf cmbJoken.SelectedIndex = 1 Then
                If Bikou <> "" Then
                    ' Wraps Like wildcards and brackets in [ ] so they match literally; 50%
                    ' becomes 50[%] and a_b becomes a[_]b. Quotes are doubled after this step.
                    Dim like_Bikou As String = Regex.Replace(Bikou, "(\\n|\\t|\\r|\~|\(|\)|\#|\\|\/|\=|\>|\<|\+|\-|\*|\%|\&|\||\^|""|\[|\]|_)", "[$1]")
                    whereSQL += "AND 明細備考 Like '%" & like_Bikou.Replace("'", "''") & "%' "
                End If
            End If


            ' Returns Nothing rather than an empty string when no condition was entered.
            If String.IsNullOrEmpty(whereSQL) Then
                Return Nothing
            End If
            ' Every clause starts with "AND ", so dropping the first four characters yields
            ' something like "伝票番号>=12 AND 単価<=500 ".
            If whereSQL.StartsWith("AND ") Then whereSQL = whereSQL.Remove(0, 4)

            Return whereSQL
        Catch ex As Exception
#If DEBUG Then
            ' Debug builds rethrow. Release builds return Nothing, which drops every condition.
            Throw
#End If
            Return Nothing
        End Try
    End Function

    Private Sub frmSearchUriageMei_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If String.IsNullOrEmpty(OrgSQL) Then OrgSQL = mySQL
        ''Maskedtextboxの最初のキー入力は常に"0"が先頭にある様に
        ''マスク解除後に"0"を代入
        Me.mTxtAddDate1.Text = "0"
        Me.mTxtAddDate2.Text = "0"
        Me.mTxtEditDate1.Text = "0"
        Me.mTxtEditDate2.Text = "0"
        Me.mTxtAddDate1.Clear()
        Me.mTxtAddDate2.Clear()
        Me.mTxtEditDate1.Clear()
        Me.mTxtEditDate2.Clear()

        ' Runs after the masked boxes have been cleared, so any saved dates replace that state.
        PropertyToControlValue()
        StatusToolStrip("", False, Me.ParentForm, False)
        For Each myControl As Control In CommonUtil.GetAllControls(Me)
            ErrProvider.SetError(myControl, "")
        Next myControl
        ' Focus starts on the first slip-number box each time the form is shown.
        Me.txtSlipNo1.Select()
    End Sub

    Private Sub frmSearchUriageMei_KeyDown(sender As System.Object, _
            e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '変数宣言=====================================================================
        'Capture a press of the Enter or Esc key and process.
        Select Case e.KeyCode
            'Specifies Enter key
            Case Keys.Enter
                'Specifies if TextBox
                If TypeOf Me.ActiveControl Is TextBoxEx OrElse _
                   TypeOf Me.ActiveControl Is MaskedTextBoxEx OrElse _
                   TypeOf Me.ActiveControl Is ComboBox OrElse _
                   TypeOf Me.ActiveControl Is RadioButton OrElse _
                   TypeOf Me.ActiveControl Is CheckBox Then
                    ' Within the Enter case, only Ctrl+Enter in a multiline TextBox is left to
                    ' that control instead of moving focus.
                    Dim isProcessed As Boolean = False 'Check if key press was processed
                    'Specifies If TextBoxBase
                    If TypeOf Me.ActiveControl Is TextBox AndAlso DirectCast(Me.ActiveControl, TextBox).Multiline Then
                        'Specifies TextBoxBase
                        If (e.Modifiers And Keys.Control) = Keys.Control OrElse _
                                e.KeyCode = Keys.Down OrElse _
                                ((e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso _
                                DirectCast(Me.ActiveControl, TextBox).GetLineFromCharIndex(DirectCast(Me.ActiveControl, TextBox).SelectionStart) > 0) Then
                            'After transferring Ctrl+Enter and text area's last line press Enter key,
                            'isProcessed set to True
                            isProcessed = True
                        End If
                    End If
                    ' Shift+Enter moves focus backward and plain Enter moves it forward, wrapping
                    ' around and skipping controls that are not tab stops.
                    If Not isProcessed Then
                        '判定結果処理
                        'Shift + Enter or Shift + Up
                        Dim NextDirection As Boolean = (e.Modifiers = Keys.Shift OrElse e.KeyCode = Keys.Up) _
                            = False
                        'Processed Enter key press
                        Me.SelectNextControl(Me.ActiveControl, NextDirection, True, True, True)
                    End If
                End If
            ' Esc leaves ExtractSQL as it was before the form opened.
            Case Keys.Escape 'Specifies Esc key
                'Closes form
                Me.Close()
        End Select
    End Sub

    '========================================================================================
    'コントロールイベント
    '========================================================================================
#Region "ボタン"
    ''' <summary>
    ''' Resets the controls only; the stored properties stay as they were.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Initialize()
    End Sub
    ''' <summary>
    ''' Throws away the user's edits: the controls are reloaded from the properties, and ExtractSQL
    ''' is rebuilt from those same values.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        PropertyToControlValue()
        ExtractSQL = Extract()
        Me.Close()
    End Sub

    ''' <summary>
    ''' On failure the form stays open, with focus on a control that failed the check.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If InputCheck() Then
            ControlValueToProperty()
            ExtractSQL = Extract()
            Me.Close()
        End If
    End Sub
#End Region

#Region "相手先"
    ''' <summary>
    ''' On a hit it writes 名称1 into the given label and returns True. A database error is shown and
    ''' then returns False, just like a missing code, so callers also show their not-found message.
    ''' </summary>
    Private Function ReadSyohin(ByVal syohinCode As String, ByVal NameLabel As Label) As Boolean
        Using AccessDB As New JetDbAccess(SettingsMain.Setting.strConnectLink)
            Try
                Dim selectSQL As String = "SELECT * FROM MST_SYOHIN WHERE 商品コード='" & syohinCode.Replace("'", "''") & "'"
                If AccessDB.QueryAndRead(selectSQL) Then
                    NameLabel.Text = AccessDB.GetValue("名称1")
                    Return True
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Me.Owner, ex.ToString)
            End Try
        End Using
        Return False
    End Function


    Private Sub txtSyohin_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles txtSyohin2.KeyDown, txtSyohin1.KeyDown
        ' Space opens the product picker instead of typing a space.
        If e.KeyCode = Keys.Space Then FindSyoCode(DirectCast(sender, TextBox))
    End Sub

    Private Sub txtSyohin_MouseDoubleClick(sender As Object, e As MouseEventArgs) _
        Handles txtSyohin2.MouseDoubleClick, txtSyohin1.MouseDoubleClick
        FindSyoCode(DirectCast(sender, TextBox))
    End Sub
    Private Sub txtSyohin1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtSyohin1.Validating
        If String.IsNullOrEmpty(Me.txtSyohin1.Text) Then
            Me.lblSyohin1.Text = ""
            Exit Sub
        Else
            ' Pads on the left to the configured product-code width; with a width of 6, "123"
            ' becomes "000123".
            Dim syohinCode As String = Me.txtSyohin1.Text.PadLeft(SettingsMain.Setting.Digit.Syohin, "0"c)
            If ReadSyohin(syohinCode, Me.lblSyohin1) Then
                Me.txtSyohin1.Text = syohinCode
                ' An empty upper bound gets the same code and name, which turns the range into a
                ' single product.
                If String.IsNullOrEmpty(txtSyohin2.Text) Then
                    txtSyohin2.Text = txtSyohin1.Text
                    lblSyohin2.Text = lblSyohin1.Text
                End If
            Else
                Me.lblSyohin1.Text = ""
                MessageBoxEx.Show(Me.Owner, "登録がありません")
                ' Cancelling validation keeps focus in the box until a valid code is entered or
                ' the box is cleared.
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub txtSyohin2_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtSyohin2.Validating
        If String.IsNullOrEmpty(Me.txtSyohin2.Text) Then
            Me.lblSyohin2.Text = ""
            Exit Sub
        End If
        ' When the text equals box 1, the lookup is skipped and the label is left as it is.
        If Me.txtSyohin1.Text = Me.txtSyohin2.Text Then
            Exit Sub
        End If
        Dim syohinCode As String = Me.txtSyohin2.Text.PadLeft(SettingsMain.Setting.Digit.Syohin, "0"c)
        If ReadSyohin(syohinCode, Me.lblSyohin2) Then
            Me.txtSyohin2.Text = syohinCode
        Else
            Me.lblSyohin2.Text = ""
            MessageBoxEx.Show(Me.Owner, "登録がありません")
            e.Cancel = True
        End If
    End Sub
#End Region

    Private Sub txtBikou_TextChanged(sender As Object, e As EventArgs) Handles txtBikou.TextChanged
        ' The match-mode combo is usable only when 備考 has text, which fits InputCheck requiring a
        ' mode in that case.
        Me.cmbJoken.Enabled = (Not String.IsNullOrEmpty(txtBikou.Text))
    End Sub

    Private Sub txtSlipNo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles txtSlipNo1.Validating, txtSlipNo2.Validating
        Dim slipNoBox As TextBox = DirectCast(sender, TextBox)
        If Not String.IsNullOrEmpty(slipNoBox.Text) Then
            ' Padding only affects what is displayed; Extract converts slip numbers back to
            ' integers.
            slipNoBox.Text = slipNoBox.Text.PadLeft(CommonValue.SlipDigit, "0"c)
        End If
    End Sub


    '========================================================================================
    'NMメソッド
    '========================================================================================
    Private Function InputCheck() As Boolean
        ' Every field is checked rather than stopping at the first error. cntlFlg ends up as the
        ' last failing control in check order, and that control gets focus.
        Dim RetErr As Boolean = True
        Dim cntlFlg As Control = Nothing
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        Dim checkDate As New DateTime
        Dim txt As String
        Dim DateErr As String = ""
        DateErr = "日付として認識できません" & vbNewLine & _
        "正しく入力されているか確認して下さい。"

        If CommonUtil.CheckDate(Me.mTxtAddDate1.Text, checkDate, _
                Me.mTxtAddDate1, DateErr, ErrProvider, True) = False Then
            RetErr = False
            cntlFlg = Me.mTxtAddDate1
        End If

        If CommonUtil.CheckDate(Me.mTxtAddDate2.Text, checkDate, _
                Me.mTxtAddDate2, DateErr, ErrProvider, True) = False Then
            RetErr = False
            cntlFlg = Me.mTxtAddDate2
        End If

        If CommonUtil.CheckDate(Me.mTxtEditDate1.Text, checkDate, _
                Me.mTxtEditDate1, DateErr, ErrProvider, True) = False Then
            RetErr = False
            cntlFlg = Me.mTxtEditDate1
        End If

        If CommonUtil.CheckDate(Me.mTxtEditDate2.Text, checkDate, _
                Me.mTxtEditDate2, DateErr, ErrProvider, True) = False Then
            RetErr = False
            cntlFlg = Me.mTxtEditDate2
        End If

        Dim checkDec As Decimal
        Dim checkInt As Integer
        txt = "数値として認識できません。"
        For Each numBox As Control In New Control() {Me.txtKingaku1, Me.txtKingaku2}
            ' Uses the current culture, as Convert.ToDecimal does in Extract, so any value
            ' accepted here will convert there too.
            If numBox.Text <> "" AndAlso Not Decimal.TryParse(numBox.Text, checkDec) Then
                RetErr = False
                cntlFlg = numBox
                ErrProvider.SetError(numBox, txt)
            Else
                ErrProvider.SetError(numBox, "")
            End If
        Next numBox
        For Each numBox As Control In New Control() {Me.txtSlipNo1, Me.txtSlipNo2}
            ' Also rejects values outside the Integer range, such as 99999999999, which
            ' Convert.ToInt32 in Extract would fail on.
            If numBox.Text <> "" AndAlso Not Integer.TryParse(numBox.Text, checkInt) Then
                RetErr = False
                cntlFlg = numBox
                ErrProvider.SetError(numBox, txt)
            Else
                ErrProvider.SetError(numBox, "")
            End If
        Next numBox

        txt = ""
        txt = "備考条件が選択されていません。"
        ' A 備考 text with no match mode is an error, because Extract would otherwise drop it
        ' silently.
        If (Not String.IsNullOrEmpty(Me.txtBikou.Text)) AndAlso Me.cmbJoken.SelectedIndex = -1 Then
            RetErr = False
            cntlFlg = Me.cmbJoken
            ErrProvider.SetError(Me.cmbJoken, txt)
        Else
            ErrProvider.SetError(Me.cmbJoken, "")
        End If

        If RetErr = False Then
            StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, Me.ParentForm, False)
            ' MaskedTextBox does not derive from TextBox, so a failing date box gets focus but no
            ' select-all.
            If TypeOf (cntlFlg) Is TextBox Then
                DirectCast(cntlFlg, TextBox).SelectAll()
            End If
            cntlFlg.Focus()
            Return RetErr
        End If

        Return RetErr
    End Function

    Private Sub FindSyoCode(ByVal textbox As TextBox)
        ' Product list for the picker, joined to the first product category for its name and
        ' ordered by コード.
        Dim sql As String = _
            "SELECT " & _
            "MST_SYOHIN.コード AS 使用コード, " & _
            "MST_SYOHIN.商品コード, " & _
            "MST_SYOHIN.検索コード, " & _
            "MST_SYOBUN1.名称 AS 部門, " & _
            "MST_SYOHIN.名称1 AS 商品名, " & _
            "MST_SYOHIN.名称2 AS 型番, " & _
            "MST_SYOHIN.使用単価, " & _
            "MST_SYOHIN.標準単価, " & _
            "MST_SYOHIN.原価 " & _
        "FROM " & _
            "MST_SYOHIN " & _
            "LEFT JOIN " & _
            "MST_SYOBUN1 " & _
        "ON " & _
        "MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード " & _
        "ORDER BY " & _
            "MST_SYOHIN.コード;" 'select文を設定
        Using frmSelect As New frmSelect(sql)
            Me.Cursor = Cursors.WaitCursor 'カーソルをビジー状態にする 
            Try
                '商品マスタから選択
                frmSelect.SelectMst = frmSelect.SelectMaster.Syohin
                frmSelect.ShowDialog(Me)
                ' When the picker closes without a choice, the box is left unchanged.
                If frmSelect.SelectKoumoku IsNot Nothing Then
                    textbox.Text = frmSelect.SelectKoumoku.ToString.PadLeft(SettingsMain.Setting.Digit.Syohin, "0"c)
                    ' Moving focus on raises the box's Validating event, which looks up the
                    ' product and fills its label.
                    Me.ProcessTabKey(True)
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Me.Owner, ex.ToString)
            End Try

            Me.Cursor = Cursors.Default 'カーソルを元に戻す
        End Using
    End Sub

    'プロパティをControl値に格納
    Private Sub PropertyToControlValue()
        Me.txtSlipNo1.Text = SlipNo1
        Me.txtSlipNo2.Text = SlipNo2
        Me.txtSyohin1.Text = SyohinCode1
        Me.lblSyohin1.Text = SyohinLabel1
        Me.txtSyohin2.Text = SyohinCode2
        Me.lblSyohin2.Text = SyohinLabel2

        Me.txtKingaku1.Text = Kingaku1
        Me.txtKingaku2.Text = Kingaku2

        Me.txtBikou.Text = Bikou
        ' -1 clears the combo selection, which matches the state after Initialize.
        Me.cmbJoken.SelectedIndex = JokenIndex
        Me.mTxtEditDate1.Text = If(EditDate1, "")
        Me.mTxtEditDate2.Text = If(EditDate2, "")
        Me.mTxtAddDate1.Text = If(AddDate1, "")
        Me.mTxtAddDate2.Text = If(AddDate2, "")
    End Sub

    'Control値をプロパティの格納
    Private Sub ControlValueToProperty()
        ' Stores the raw control text, including any padding, which Extract later parses.
        SlipNo1 = Me.txtSlipNo1.Text
        SlipNo2 = Me.txtSlipNo2.Text
        SyohinCode1 = Me.txtSyohin1.Text
        SyohinLabel1 = lblSyohin1.Text
        SyohinCode2 = Me.txtSyohin2.Text
        SyohinLabel2 = lblSyohin2.Text

        Kingaku1 = Me.txtKingaku1.Text
        Kingaku2 = Me.txtKingaku2.Text

        Bikou = Me.txtBikou.Text
        JokenIndex = Me.cmbJoken.SelectedIndex

        SyohinCode1 = Me.txtSyohin1.Text
        SyohinCode2 = Me.txtSyohin2.Text
        SyohinLabel1 = lblSyohin1.Text
        SyohinLabel2 = lblSyohin2.Text

        ' The masked boxes' Text is stored as it is, and Extract accepts it only if it reads as
        ' yyyyMMdd.
        EditDate1 = Me.mTxtEditDate1.Text
        EditDate2 = Me.mTxtEditDate2.Text
        AddDate1 = Me.mTxtAddDate1.Text
        AddDate2 = Me.mTxtAddDate2.Text
    End Sub
End Class
