' Lets the user edit search conditions for order-detail rows and turns them into the text of a SQL
' condition, without the WHERE keyword, in ExtractSQL. The conditions live in the string
' properties, which act as the committed state. On Shown, PropertyToControlValue copies them into
' the controls. The OK button validates, copies the controls back with ControlValueToProperty, and
' then calls Extract. The Cancel button copies the saved properties back into the controls before
' calling Extract, so unconfirmed edits are dropped. Clear and Escape change only the screen and
' never touch the properties.
Imports Common
Imports DBConnect

Imports System.Text
Imports System.Data.Common
Imports System.ComponentModel

Public Class frmSearchJyucyuuMei


    ''' <summary>
    ''' Only dates held in this eight-digit form become conditions; any other text in a date
    ''' property fails TryParseExact in Extract and is dropped without an error.
    ''' </summary>
    Private format As String = "yyyyMMdd"
    Private cu As System.Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture


    ''' <summary>不要となったメッセージを消去するべきか</summary>
    Dim MessageDeleted As Boolean = True
    ''' <summary>エラープロバイダー</summary>
    Private ErrProvider As New System.Windows.Forms.ErrorProvider

    ''' <summary>検索条件をクリアする前のＳＱＬ。クリアボタンでのみ使用する。</summary>
    Dim OrgSQL As String
    ''' <summary>
    ''' Holds the committed Bikou match mode as a cmbJoken index; -1 means nothing chosen, and
    ''' PropertyToControlValue applies it so that Extract sees the saved mode.
    ''' </summary>
    Private JokenIndex As Integer = -1


    ''' <summary>Property MySQL property</summary>
    Private _mySQL As String

    ''' <summary>Property MySQL property</summary>
    Public Property mySQL() As String
        Get
            ' Copied into OrgSQL the first time the form is shown.
            Return _mySQL
        End Get
        Set(ByVal value As String)
            _mySQL = value
        End Set
    End Property


    ''' <summary>Property ExtractSQL property</summary>
    Private _ExtractSQL As String

    ''' <summary>Property ExtractSQL property</summary>
    Public Property ExtractSQL() As String
        Get
            ' Set on OK and Cancel from Extract; Nothing means no condition applies or the
            ' conditions could not be built. Escape or closing the window leaves the previous
            ' value.
            Return _ExtractSQL
        End Get
        Set(ByVal value As String)
            _ExtractSQL = value
        End Set
    End Property


    ''' <summary>Property SlipNo1 property</summary>
    Private _SlipNo1 As String

    ''' <summary>Property SlipNo1 property</summary>
    Public Property SlipNo1() As String
        Get
            ' SlipNo1 and SlipNo2 are the inclusive lower and upper slip-number bounds; an empty
            ' string leaves that side open.
            Return _SlipNo1
        End Get
        Set(ByVal value As String)
            _SlipNo1 = value
        End Set
    End Property

    ''' <summary>Property SlipNo2 property</summary>
    Private _SlipNo2 As String

    ''' <summary>Property SlipNo2 property</summary>
    Public Property SlipNo2() As String
        Get
            Return _SlipNo2
        End Get
        Set(ByVal value As String)
            _SlipNo2 = value
        End Set
    End Property


    ''' <summary>Property SyohinCode1 property</summary>
    Private _SyohinCode1 As String

    ''' <summary>Property SyohinCode1 property</summary>
    Public Property SyohinCode1() As String
        Get
            ' The product-code bounds are compared as text, so zero-padding to the same width
            ' keeps the order numeric: "000123" <= "000200" holds, while "123" <= "20" does not.
            Return _SyohinCode1
        End Get
        Set(ByVal value As String)
            _SyohinCode1 = value
        End Set
    End Property

    ''' <summary>Property SyohinLabel1 property</summary>
    Private _SyohinLabel1 As String

    ''' <summary>Property SyohinLabel1 property</summary>
    Public Property SyohinLabel1() As String
        Get
            Return _SyohinLabel1
        End Get
        Set(ByVal value As String)
            _SyohinLabel1 = value
        End Set
    End Property

    ''' <summary>Property SyohinCode2 property</summary>
    Private _SyohinCode2 As String

    ''' <summary>Property SyohinCode2 property</summary>
    Public Property SyohinCode2() As String
        Get
            Return _SyohinCode2
        End Get
        Set(ByVal value As String)
            _SyohinCode2 = value
        End Set
    End Property

    ''' <summary>Property SyohinLabel2 property</summary>
    Private _SyohinLabel2 As String

    ''' <summary>Property SyohinLabel2 property</summary>
    Public Property SyohinLabel2() As String
        Get
            Return _SyohinLabel2
        End Get
        Set(ByVal value As String)
            _SyohinLabel2 = value
        End Set
    End Property


    ''' <summary>Property Kingaku1 property</summary>
    Private _Kingaku1 As String

    ''' <summary>Property Kingaku1 property</summary>
    Public Property Kingaku1() As String
        Get
            ' Kingaku1 and Kingaku2 bound the unit price column inclusively and must parse as
            ' Decimal, or Extract returns Nothing for the whole condition.
            Return _Kingaku1
        End Get
        Set(ByVal value As String)
            _Kingaku1 = value
        End Set
    End Property

    ''' <summary>Property Kingaku2 property</summary>
    Private _Kingaku2 As String

    ''' <summary>Property Kingaku2 property</summary>
    Public Property Kingaku2() As String
        Get
            Return _Kingaku2
        End Get
        Set(ByVal value As String)
            _Kingaku2 = value
        End Set
    End Property


    ''' <summary>Property Bikou property</summary>
    Private _Bikou As String

    ''' <summary>Property Bikou property</summary>
    Public Property Bikou() As String
        Get
            Return _Bikou
        End Get
        Set(ByVal value As String)
            _Bikou = value
        End Set
    End Property


    ''' <summary>Property EditDate1 property</summary>
    Private _EditDate1 As String

    ''' <summary>Property EditDate1 property</summary>
    Public Property EditDate1() As String
        Get
            ' The edit and add date bounds are stored in yyyyMMdd form, as read from the masked
            ' text boxes.
            Return _EditDate1
        End Get
        Set(ByVal value As String)
            _EditDate1 = value
        End Set
    End Property

    ''' <summary>Property EditDate2 property</summary>
    Private _EditDate2 As String

    ''' <summary>Property EditDate2 property</summary>
    Public Property EditDate2() As String
        Get
            Return _EditDate2
        End Get
        Set(ByVal value As String)
            _EditDate2 = value
        End Set
    End Property


    ''' <summary>Property AddDate1 property</summary>
    Private _AddDate1 As String

    ''' <summary>Property AddDate1 property</summary>
    Public Property AddDate1() As String
        Get
            Return _AddDate1
        End Get
        Set(ByVal value As String)
            _AddDate1 = value
        End Set
    End Property

    ''' <summary>Property AddDate2 property</summary>
    Private _AddDate2 As String

    ''' <summary>Property AddDate2 property</summary>
    Public Property AddDate2() As String
        Get
            Return _AddDate2
        End Get
        Set(ByVal value As String)
            _AddDate2 = value
        End Set
    End Property


#Region "フォームイベント"
    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Initialize()
        ' Must run after Initialize and keep its item order, because Extract and InputCheck read
        ' index 0 as exact match and index 1 as contains.
        SetCombobox()
    End Sub

    ''' <summary>
    ''' Resets only the screen: it clears error marks, empties every TextBox and MaskedTextBox
    ''' returned by GetAllControls, blanks the product names and deselects the match mode. The
    ''' properties keep their committed values.
    ''' </summary>
    Private Sub Initialize()

        ' エラープロバイダーをクリア
        For Each ctrl As Control In CommonUtil.GetAllControls(Me)
            ErrProvider.SetError(ctrl, "")
            If TypeOf (ctrl) Is TextBox OrElse TypeOf (ctrl) Is MaskedTextBox Then
                ctrl.Text = ""
            End If
        Next

        Me.lblSyohin1.Text = ""
        Me.lblSyohin2.Text = ""

        Me.cmbJoken.SelectedIndex = -1
    End Sub

    Private Sub SetCombobox()
        Me.cmbJoken.Items.Add("と一致")
        Me.cmbJoken.Items.Add("を含む")
    End Sub
#End Region


#Region "コマンドボタンイベント"
    ''' <summary>[Extract]は、条件の新しいＳＱＬを返します。</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Extract() As String
        ' Appends one "AND column op value " clause for each non-empty property, strips the first
        ' "AND ", and returns the rest. For example, SlipNo1 "00123" alone gives "伝票番号>=123 ". Any
        ' conversion error returns Nothing for the whole condition.
        Extract = Nothing
        Try
            Dim retSQL As String = ""
            Dim strAnd As String = ""
            Dim edtDate As DateTime
            strAnd = ""

            If Me.SlipNo1 <> "" Then
                ' The bounds are read as Long, so a ten-digit slip number above the Int32 range
                ' still gives its range.
                strAnd = strAnd & "AND 伝票番号>=" & Convert.ToInt64(Me.SlipNo1) & " "
            End If
            If Me.SlipNo2 <> "" Then
                strAnd = strAnd & "AND 伝票番号<=" & Convert.ToInt64(Me.SlipNo2) & " "
            End If

            ' Single quotes are doubled so that a code containing ' stays inside the string
            ' literal.
            If Me.SyohinCode1 <> "" Then
                strAnd = strAnd & "AND 商品コード>='" & SyohinCode1.Replace("'", "''") & "' "
            End If
            If Me.SyohinCode2 <> "" Then
                strAnd = strAnd & "AND 商品コード<='" & SyohinCode2.Replace("'", "''") & "' "
            End If

            If Me.Kingaku1 <> "" Then
                ' The value is parsed with the current culture and written with the invariant
                ' culture, so the SQL always uses "." as the decimal point; for example, "1500.5"
                ' becomes 単価>=1500.5.
                strAnd = strAnd & "AND 単価>=" & Convert.ToDecimal(Kingaku1).ToString(Globalization.CultureInfo.InvariantCulture) & " "
            End If
            If Me.Kingaku2 <> "" Then
                strAnd = strAnd & "AND 単価<=" & Convert.ToDecimal(Kingaku2).ToString(Globalization.CultureInfo.InvariantCulture) & " "
            End If

            If Me.EditDate1 <> "" Then
                ' The # delimiters form the Jet date-literal syntax. A lower bound starts at
                ' midnight so that the whole first day is included.
                If DateTime.TryParseExact(EditDate1, format, cu, Globalization.DateTimeStyles.None, edtDate) Then
                    strAnd = strAnd & "AND 更新日>=#" & edtDate.ToString("yyyy/MM/dd") & " 00:00:00# "
                End If
            End If
            If Me.EditDate2 <> "" Then
                If DateTime.TryParseExact(EditDate2, format, cu, Globalization.DateTimeStyles.None, edtDate) Then
                    ' An upper bound ends at 23:59:59, so rows stamped any time on the last day
                    ' still match.
                    strAnd = strAnd & "AND 更新日<=#" & edtDate.ToString("yyyy/MM/dd") & " 23:59:59# "
                End If
            End If

            If Me.AddDate1 <> "" Then
                If DateTime.TryParseExact(AddDate1, format, cu, Globalization.DateTimeStyles.None, edtDate) Then
                    strAnd = strAnd & "AND 作成日>=#" & edtDate.ToString("yyyy/MM/dd") & " 00:00:00# "
                End If
            End If
            If Me.AddDate2 <> "" Then
                If DateTime.TryParseExact(AddDate2, format, cu, Globalization.DateTimeStyles.None, edtDate) Then
                    strAnd = strAnd & "AND 作成日<=#" & edtDate.ToString("yyyy/MM/dd") & " 23:59:59# "
                End If
            End If

            ' The match mode is read from the combo box rather than from JokenIndex, so callers
            ' must sync the control first, as the Cancel button does.
            If Me.cmbJoken.SelectedIndex = 0 Then
                If Me.Bikou <> "" Then
                    '条件と一致
                    strAnd = strAnd & "AND 明細備考  ='" & Me.Bikou.Replace("'", "''") & "' "
                End If
            ElseIf Me.cmbJoken.SelectedIndex = 1 Then
                If Me.Bikou <> "" Then
                    '条件を含む
                    Dim ansBikou As String = System.Text.RegularExpressions.Regex.Replace(Me.Bikou, "(\\n|\\t|\\r|\~|\(|\)|\#|\\|\/|\=|\>|\<|\+|\-|\*|\%|\&|\||\^|""|\[|\])", "[$1]")
                    strAnd = strAnd & "AND 明細備考 Like '%" & ansBikou.Replace("'", "''") & "%' "
                End If
            End If

            '最終処理
            If String.IsNullOrEmpty(strAnd) Then
                ' Nothing, not an empty string, signals that no condition was entered.
                retSQL = Nothing
            Else
                If strAnd.StartsWith("AND ") Then
                    strAnd = strAnd.Remove(0, 4)
                End If
                retSQL = strAnd
            End If
            Extract = retSQL
        Catch ex As Exception
            '条件式の生成に失敗しました。
            Extract = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Restores the committed conditions into the controls each time the form appears, then clears
    ''' the status bar and any leftover error marks, and starts input at the first slip-number box.
    ''' </summary>
    Private Sub frmSearchJyucyuuMei_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'mySQL
        If String.IsNullOrEmpty(Me.OrgSQL) Then
            ' Only the first mySQL value seen is kept; later showings do not overwrite it.
            Me.OrgSQL = Me.mySQL
        End If

        Me.mTxtAddDate1.Text = "0"
        Me.mTxtAddDate2.Text = "0"
        Me.mTxtEditDate1.Text = "0"
        Me.mTxtEditDate2.Text = "0"

        Me.mTxtAddDate1.Clear()
        Me.mTxtAddDate2.Clear()
        Me.mTxtEditDate1.Clear()
        Me.mTxtEditDate2.Clear()

        'PropertyをControlに設定する
        PropertyToControlValue()

        ' Clears any message left on the parent form's status strip, such as the one InputCheck
        ' writes.
        MenuUtils.StatusToolStrip("", False, DirectCast(Me.ParentForm, Form), False)

        ' エラープロバイダーをクリア
        For Each ctrl As Control In CommonUtil.GetAllControls(Me)
            ErrProvider.SetError(ctrl, "")
        Next

        ' Focus goes to the first slip-number box.
        Me.txtSlipNo1.Select()
    End Sub

#Region "キー操作"
    ''' <summary>
    ''' Makes Enter behave like Tab on the listed input controls and makes Escape close the form.
    ''' </summary>
    Private Sub frmSearchJyucyuuMei_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Return
                ' TextBox,CheckBox,ComboBox,RadioButtonの場合エンターキーでフォーカス移動
                If TypeOf Me.ActiveControl Is TextBoxEx _
                    OrElse TypeOf Me.ActiveControl Is MaskedTextBoxEx _
                    OrElse TypeOf Me.ActiveControl Is ComboBox _
                    OrElse TypeOf Me.ActiveControl Is RadioButton _
                    OrElse TypeOf Me.ActiveControl Is CheckBox Then

                    Dim pass As Boolean = False
                    ' On a multiline TextBox, Ctrl+Enter is left unhandled so that the box
                    ' receives it as a newline instead of a focus move.
                    If TypeOf Me.ActiveControl Is TextBox AndAlso CType(Me.ActiveControl, TextBox).Multiline Then
                        If (e.Modifiers And Keys.Control) = Keys.Control Then
                            ' マルチラインのテキストボックスはCtrl + Enterで改行を挿入する
                            pass = True
                        ElseIf e.KeyCode = Keys.Down Then
                            pass = True
                        ElseIf (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) _
                            AndAlso CType(Me.ActiveControl, TextBox).GetLineFromCharIndex(CType(Me.ActiveControl, TextBox).SelectionStart) > 0 Then
                            pass = True
                        End If
                    End If

                    If Not pass Then
                        e.Handled = True
                        ' Shift+Enter moves backwards. The SelectNextControl arguments choose the
                        ' direction, visit tab stops only, include nested controls and wrap around
                        ' at the ends.
                        Dim controlBack As Boolean = (e.Modifiers = Keys.Shift OrElse e.KeyCode = Keys.Up)
                        Me.SelectNextControl(Me.ActiveControl, Not controlBack, True, True, True)
                    End If
                End If
            ' Closing here skips Extract, so ExtractSQL and the properties keep their earlier
            ' values.
            Case System.Windows.Forms.Keys.Escape
                ' Escキーで取消
                Me.Close()
                Exit Select
        End Select
    End Sub
#End Region
#End Region

#Region "［クリアボタン］イベント"
    ''' <summary>
    ''' Blanks the controls only; the cleared state is committed only if OK is pressed afterwards.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        Initialize()
    End Sub
#End Region

#Region "［取消］イベント"
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

        ' Throws away unconfirmed edits by restoring the controls from the properties, so the
        ' combo index matches JokenIndex before Extract runs.
        PropertyToControlValue()

        ' Rebuilds ExtractSQL from the unchanged committed conditions.
        Me.ExtractSQL = Me.Extract()

        Me.Close()
    End Sub
#End Region

#Region "［決定］イベント"
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Nothing is committed unless validation passes; on failure the form stays open with focus
        ' on a failing control.
        If Me.InputCheck() Then

            'ControllerValueをPropertyに設定する
            Me.ControlValueToProperty()
            ' Must follow ControlValueToProperty, because Extract reads the properties, which
            ' would otherwise still hold the previous values.
            Me.ExtractSQL = Me.Extract()

            Me.Close()
        End If
    End Sub
#End Region


#Region "商品名取得"
    ''' <summary>
    ''' Looks up one product by its exact code and, on a hit, shows its 名称1 in the given label. It
    ''' returns False when no row is found or the query throws; an exception is also shown in a
    ''' message box.
    ''' </summary>
    Private Function ReadSyohin(ByVal syohinCode As String, ByVal NameLabel As System.Windows.Forms.Label) As Boolean
        Using jdb As New JetDbAccess(SettingsMain.Setting().strConnectLink)
            Try
                ' Single quotes are doubled so that the code stays a string literal.
                Dim sql As String = "SELECT * FROM MST_SYOHIN WHERE 商品コード='" & syohinCode.Replace("'", "''") & "'"
                If jdb.QueryAndRead(sql) Then
                    NameLabel.Text = jdb.GetValue("名称1")
                    Return True
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Owner, ex.ToString)
            End Try
        End Using
        Return False
    End Function
#End Region

#Region "TextBoxExフォーカス取得、検索フォーム呼び出し"
    Private Sub txtSyohin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSyohin1.KeyDown, txtSyohin2.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Space Then
            ' スペースキーで検索画面を表示
            FindSyoCode(DirectCast(sender, System.Windows.Forms.TextBox))
        End If
    End Sub

    Private Sub txtSyohin_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSyohin1.MouseDoubleClick, txtSyohin2.MouseDoubleClick
        FindSyoCode(DirectCast(sender, System.Windows.Forms.TextBox))
    End Sub
#End Region

#Region "商品コード"
    ''' <summary>
    ''' Skips validation for an empty box. Otherwise it zero-pads the code, checks that the product
    ''' exists, and cancels focus loss when it does not, so the user cannot leave an unknown code
    ''' behind.
    ''' </summary>
    Private Sub txtSyohin1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSyohin1.Validating
        If String.IsNullOrEmpty(Me.txtSyohin1.Text) Then
            Me.lblSyohin1.Text = ""
            Return
        End If
        ' The code is padded to the configured width; for example, with 6 digits, "123" becomes
        ' "000123".
        Dim sCode As String = Me.txtSyohin1.Text.PadLeft(SettingsMain.Setting().Digit.Syohin, "0"c)
        ' 商品名を表示
        If ReadSyohin(sCode, Me.lblSyohin1) Then
            Me.txtSyohin1.Text = sCode
            ' An empty upper bound is filled with the same code and name, so a single entry
            ' searches for exactly one product.
            If String.IsNullOrEmpty(Me.txtSyohin2.Text) Then
                Me.txtSyohin2.Text = Me.txtSyohin1.Text
                Me.lblSyohin2.Text = Me.lblSyohin1.Text
            End If
        Else
            Me.lblSyohin1.Text = ""
            MessageBoxEx.Show(Owner, "登録がありません")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rule as txtSyohin1_Validating, for the upper product bound.
    ''' </summary>
    Private Sub txtSyohin2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSyohin2.Validating
        If String.IsNullOrEmpty(Me.txtSyohin2.Text) Then
            Me.lblSyohin2.Text = ""
            Return
        End If
        ' Skips the lookup when the text equals the lower box, for example after
        ' txtSyohin1_Validating has copied its padded code here. Unpadded text such as "123"
        ' against "000123" still goes through the lookup.
        If (Me.txtSyohin1.Text = Me.txtSyohin2.Text) Then Return
        Dim sCode As String = Me.txtSyohin2.Text.PadLeft(SettingsMain.Setting().Digit.Syohin, "0"c)
        ' 商品名を表示
        If ReadSyohin(sCode, Me.lblSyohin2) Then
            Me.txtSyohin2.Text = sCode
        Else
            Me.lblSyohin2.Text = ""
            MessageBoxEx.Show(Owner, "登録がありません")
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "文字列検索"
    '文字列検索
    Private Sub txtBikou_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtBikou.TextChanged
        ' The match-mode choice is enabled only while there is Bikou text; InputCheck requires a
        ' choice whenever that text is present.
        Me.cmbJoken.Enabled = Not String.IsNullOrEmpty(Me.txtBikou.Text)
    End Sub
#End Region

#Region "伝票番号"
    Private Sub txtSlipNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSlipNo1.Validating, txtSlipNo2.Validating
        If Not String.IsNullOrEmpty(Me.txtSlipNo1.Text) Then
            ' Zero-pads the first slip box to CommonValue.SlipDigit. Extract converts the value to
            ' a number, so the padding does not change the bound.
            Me.txtSlipNo1.Text = Me.txtSlipNo1.Text.PadLeft(CommonValue.SlipDigit, "0"c)
        End If
    End Sub
#End Region

#Region "入力チェック"
    ''' <summary>
    ''' Validates the four date boxes and the Bikou match mode, marking each failing control through
    ''' ErrProvider. It returns False if any check fails.
    ''' </summary>
    Private Function InputCheck() As Boolean
        InputCheck = True

        Dim errCtrl As Control = Nothing
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        Dim dtDate As New System.DateTime

        '//エラーメッセージ初期化
        Dim DateMsg As String = ""
        '//チェック共通メッセージ
        DateMsg = "日付として認識できません" & vbNewLine & "正しく入力されているか確認して下さい。"

        '//作成日
        If Not Common.CommonUtil.CheckDate(Me.mTxtAddDate1.Text, dtDate, Me.mTxtAddDate1, DateMsg, ErrProvider, True) Then
            ' When several checks fail, errCtrl keeps the last failure in check order, so focus
            ' lands on that control, with cmbJoken winning over the date boxes.
            InputCheck = False
            errCtrl = Me.mTxtAddDate1
        End If
        If Not Common.CommonUtil.CheckDate(Me.mTxtAddDate2.Text, dtDate, Me.mTxtAddDate2, DateMsg, ErrProvider, True) Then
            InputCheck = False
            errCtrl = Me.mTxtAddDate2
        End If

        '//更新日
        If Not Common.CommonUtil.CheckDate(Me.mTxtEditDate1.Text, dtDate, Me.mTxtEditDate1, DateMsg, ErrProvider, True) Then
            InputCheck = False
            errCtrl = Me.mTxtEditDate1
        End If
        If Not Common.CommonUtil.CheckDate(Me.mTxtEditDate2.Text, dtDate, Me.mTxtEditDate2, DateMsg, ErrProvider, True) Then
            InputCheck = False
            errCtrl = Me.mTxtEditDate2
        End If

        Dim msgBikou As String = ""
        msgBikou = "備考条件が選択されていません。"
        ' Text without a match mode would otherwise be ignored by Extract, because only indexes 0
        ' and 1 add a Bikou clause.
        If Not String.IsNullOrEmpty(Me.txtBikou.Text) AndAlso Me.cmbJoken.SelectedIndex = -1 Then
            InputCheck = False
            errCtrl = Me.cmbJoken
            ErrProvider.SetError(Me.cmbJoken, msgBikou)
        Else
            ErrProvider.SetError(Me.cmbJoken, "")
        End If

        '//エラーの後始末
        If InputCheck = False Then
            ' Every branch that sets InputCheck to False also sets errCtrl, so errCtrl is not
            ' Nothing on this path.
            MenuUtils.StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, DirectCast(Me.ParentForm, Form), False)
            If TypeOf errCtrl Is TextBox Then
                DirectCast(errCtrl, TextBox).SelectAll()
            End If
            errCtrl.Focus()
        End If

        Return InputCheck
    End Function
#End Region

#Region "商品の検索"

    ''' <summary>商品の検索</summary>
    Private Sub FindSyoCode(ByVal textbox As TextBox)
        ' Lists every product with its department name from the joined category table, ordered by
        ' code, for the picker dialog. Space or a double-click on either product box opens it.
        Dim selectSQL As String = "SELECT MST_SYOHIN.コード AS 使用コード, " & _
                                  "MST_SYOHIN.商品コード, " & _
                                  "MST_SYOHIN.検索コード, " & _
                                  "MST_SYOBUN1.名称 AS 部門, " & _
                                  "MST_SYOHIN.名称1 AS 商品名, " & _
                                  "MST_SYOHIN.名称2 AS 型番, " & _
                                  "MST_SYOHIN.使用単価, " & _
                                  "MST_SYOHIN.標準単価, " & _
                                  "MST_SYOHIN.原価 " & _
                                  "FROM MST_SYOHIN " & _
                                  "LEFT JOIN MST_SYOBUN1 ON MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード " & _
                                  "ORDER BY MST_SYOHIN.コード" & ";"
        ' Using disposes the picker even when an exception is caught. The cursor reset after Try
        ' also runs on that path, because the catch swallows the error.
        Using sl As New frmSelect(selectSQL)

            Me.Cursor = Cursors.WaitCursor
            Try
                sl.SelectMst = frmSelect.SelectMaster.Syohin
                sl.ShowDialog(Me)
                If sl.SelectKoumoku IsNot Nothing Then
                    ' The picked code is padded like typed input, and then focus moves forward,
                    ' which raises Validating and fills in the product name through ReadSyohin.
                    textbox.Text = sl.SelectKoumoku.ToString.PadLeft(SettingsMain.Setting().Digit.Syohin, "0"c)
                    'フォーカス移動
                    Me.ProcessTabKey(True)
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Owner, ex.ToString)
            End Try
            Me.Cursor = Cursors.Default
        End Using
    End Sub
#End Region

#Region "PropertyとControlの値コピー"
    ''' <summary>
    ''' Empty date properties are replaced with "", so the masked boxes get text rather than
    ''' Nothing. Labels are restored from the saved names, so no database lookup is needed.
    ''' </summary>
    Private Sub PropertyToControlValue()
        Me.txtSlipNo1.Text = Me.SlipNo1
        Me.txtSlipNo2.Text = Me.SlipNo2
        Me.txtSyohin1.Text = Me.SyohinCode1
        Me.lblSyohin1.Text = Me.SyohinLabel1
        Me.txtSyohin2.Text = Me.SyohinCode2
        Me.lblSyohin2.Text = Me.SyohinLabel2
        Me.txtKingaku1.Text = Me.Kingaku1
        Me.txtKingaku2.Text = Me.Kingaku2
        Me.txtBikou.Text = Me.Bikou
        ' With the initial value of -1, no match mode is selected.
        Me.cmbJoken.SelectedIndex = Me.JokenIndex
        Me.mTxtEditDate1.Text = If(Me.EditDate1, "")
        Me.mTxtEditDate2.Text = If(Me.EditDate2, "")
        Me.mTxtAddDate1.Text = If(Me.AddDate1, "")
        Me.mTxtAddDate2.Text = If(Me.AddDate2, "")
    End Sub

    ''' <summary>
    ''' Saves the product labels together with the codes, so PropertyToControlValue can show the
    ''' names again without a lookup.
    ''' </summary>
    Private Sub ControlValueToProperty()
        Me.SlipNo1 = Me.txtSlipNo1.Text
        Me.SlipNo2 = Me.txtSlipNo2.Text
        Me.SyohinCode1 = Me.txtSyohin1.Text
        Me.SyohinLabel1 = Me.lblSyohin1.Text
        Me.SyohinCode2 = Me.txtSyohin2.Text
        Me.SyohinLabel2 = Me.lblSyohin2.Text
        Me.Kingaku1 = Me.txtKingaku1.Text
        Me.Kingaku2 = Me.txtKingaku2.Text
        Me.Bikou = Me.txtBikou.Text
        Me.JokenIndex = Me.cmbJoken.SelectedIndex
        Me.SyohinCode1 = Me.txtSyohin1.Text
        Me.SyohinCode2 = Me.txtSyohin2.Text
        Me.SyohinLabel1 = Me.lblSyohin1.Text
        Me.SyohinLabel2 = Me.lblSyohin2.Text
        Me.EditDate1 = Me.mTxtEditDate1.Text
        Me.EditDate2 = Me.mTxtEditDate2.Text
        Me.AddDate1 = Me.mTxtAddDate1.Text
        Me.AddDate2 = Me.mTxtAddDate2.Text
    End Sub
#End Region

End Class
