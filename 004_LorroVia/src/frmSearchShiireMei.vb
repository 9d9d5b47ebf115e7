''' <summary>
''' Dialog that gathers conditions on slip number, product code, cost, update and creation dates and
''' the detail note, and turns them into a SQL WHERE fragment left in ExtractSQL for the caller. The
''' public properties hold the last accepted conditions as raw text. Each showing copies them into
''' the controls. OK validates the controls, copies them back and rebuilds ExtractSQL. Cancel puts
''' the properties back into the controls and rebuilds ExtractSQL from them, so the caller keeps the
''' earlier filter. Extract reads the note match mode from the combo box, not a property, so the
''' combo must hold the right index before each call.
''' </summary>
Public Class frmSearchShiireMei

#Region "SQL発行用プロパティー"

    '検索条件
    Public Property mySQL As String
    ''' <summary>
    ''' Result read by the caller after the form closes: the conditions joined by AND with no
    ''' leading AND, or Nothing when no condition is set or building fails.
    ''' </summary>
    Public Property ExtractSQL As String
    ''' <summary>
    ''' The condition properties start as Nothing and are filled only by ControlValueToProperty, so
    ''' they change only when OK passes InputCheck.
    ''' </summary>
    Public Property SlipNo1 As String
    Public Property SlipNo2 As String
    Public Property SyohinCode1 As String
    Public Property SyohinLabel1 As String
    Public Property SyohinCode2 As String
    Public Property SyohinLabel2 As String
    Public Property Kingaku1 As String
    Public Property Kingaku2 As String
    Public Property Bikou As String

    '更新日
    Public Property EditDate1 As String
    ''' <summary>
    ''' Date bounds are kept as the masked-box text and are expected in yyyyMMdd form. Text that
    ''' does not parse that way is dropped from the SQL without an error.
    ''' </summary>
    Public Property EditDate2 As String
    '作成日
    Public Property AddDate1 As String
    Public Property AddDate2 As String

#End Region

#Region "メンバー"
    '日付のフォーマット
    Dim format As String = "yyyyMMdd"
    ''' <summary>
    ''' Culture passed to TryParseExact in Extract together with the fixed yyyyMMdd format.
    ''' </summary>
    Dim cu As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
    Dim MessageDeleted As Boolean = True
    ''' <summary>
    ''' Single error provider shared by Initialize, the Shown handler and InputCheck, so clearing it
    ''' in one place clears marks set by another.
    ''' </summary>
    Dim ErrProvider As New ErrorProvider()
    '条件指定をしない場合用に、未条件指定のSQLが必要
    Dim OrgSQL As String
    ''' <summary>
    ''' Accepted note match mode, kept apart from the combo so Cancel and a later showing can
    ''' restore it. A value of -1 means no mode is chosen, and then Extract adds no note condition.
    ''' </summary>
    Dim JokenIndex As Integer = -1
#End Region


#Region "初期処理"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponet() 呼び出しの後で初期化を追加します。
        Initialize()
        ' Items are added after Initialize, so the index -1 set there leaves the combo empty until
        ' the user picks a mode.
        SetCombobox()
    End Sub

    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        ' Walks every nested control, not just direct children. It clears error marks and empties
        ' text and masked boxes but leaves the properties alone, so Clear followed by Cancel still
        ' restores the accepted conditions.
        For Each ctrl As Control In Common.CommonUtil.GetAllControls(Me)
            'ErrProviderに登録されている項目を初期化
            ErrProvider.SetError(ctrl, "")
            If TypeOf ctrl Is TextBox OrElse _
               TypeOf ctrl Is MaskedTextBox Then
                ctrl.Text = ""
            End If
        Next

        lblSyohin1.Text = ""
        lblSyohin2.Text = ""
        cmbJoken.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' 条件コンボセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetCombobox()
        Me.cmbJoken.Items.Add("と一致")
        Me.cmbJoken.Items.Add("を含む")
    End Sub

#End Region

#Region "SQL加工"

    ''' <summary>
    ''' SQL加工
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Extract() As String

        ' Any exception while building, for example Convert.ToInt64 on a non-numeric slip number,
        ' lands in the Catch and discards every condition by returning Nothing.
        Try
            Dim strWhere As String = ""
            Dim strSQL As String = ""
            Dim DateTmp As DateTime

            ' Each condition is appended with a leading "AND " and a trailing space. The first
            ' "AND " is stripped at the end. For example, SlipNo1 "12" with SyohinCode1 "0001"
            ' gives "伝票番号>=12 AND 商品コード>='0001' ".
            strSQL = ""

            '条件設定
            '伝票番号
            If SlipNo1 <> "" Then
                ' The bounds are read as Long, as a ten-digit slip number can exceed 2147483647.
                ' Leading zeros go away, so "0000000123" compares as 123.
                strSQL += "AND 伝票番号>=" & Convert.ToInt64(SlipNo1) & " "
            End If
            If SlipNo2 <> "" Then
                strSQL += "AND 伝票番号<=" & Convert.ToInt64(SlipNo2) & " "
            End If
            '商品コード
            If SyohinCode1 <> "" Then
                ' Single quotes are doubled so a code containing ' stays inside the SQL string
                ' literal. Codes compare as text, which is why the form zero-pads them to a fixed
                ' width.
                strSQL += "AND 商品コード>='" + SyohinCode1.Replace("'", "''") + "' "
            End If
            If SyohinCode2 <> "" Then
                strSQL += "AND 商品コード<='" + SyohinCode2.Replace("'", "''") + "' "
            End If
            '原価
            If Kingaku1 <> "" Then
                ' The cost bounds go into the SQL as typed, as numeric literals without quotes.
                strSQL += "AND 原価>=" + Kingaku1 + " "
            End If
            If Kingaku2 <> "" Then
                strSQL += "AND 原価<=" + Kingaku2 + " "
            End If

            '更新日
            If EditDate1 <> "" Then
                If DateTime.TryParseExact(EditDate1, format, cu, Globalization.DateTimeStyles.None, DateTmp) = True Then
                    ' The lower bound starts at 00:00:00 and the upper bound below ends at
                    ' 23:59:59, so both end dates are included whole. The # marks delimit a Jet
                    ' date literal.
                    strSQL += "AND 更新日>=#" & DateTmp.ToString("yyyy/MM/dd") & " 00:00:00# "
                End If
            End If
            If EditDate2 <> "" Then
                If DateTime.TryParseExact(EditDate2, format, cu, Globalization.DateTimeStyles.None, DateTmp) = True Then
                    strSQL += "AND 更新日<=#" & DateTmp.ToString("yyyy/MM/dd") & " 23:59:59# "
                End If
            End If
            '作成日
            If AddDate1 <> "" Then
                If DateTime.TryParseExact(AddDate1, format, cu, Globalization.DateTimeStyles.None, DateTmp) = True Then
                    strSQL += "AND 作成日>=#" & DateTmp.ToString("yyyy/MM/dd") & " 00:00:00# "
                End If
            End If
            If AddDate2 <> "" Then
                If DateTime.TryParseExact(AddDate2, format, cu, Globalization.DateTimeStyles.None, DateTmp) = True Then
                    strSQL += "AND 作成日<=#" & DateTmp.ToString("yyyy/MM/dd") & " 23:59:59# "
                End If
            End If

            '明細備考
            If cmbJoken.SelectedIndex = 0 Then
                If Bikou <> "" Then
                    strSQL += "AND 明細備考  ='" + Bikou.Replace("'", "''") + "' "
                End If
            ElseIf cmbJoken.SelectedIndex = 1 Then
                If Bikou <> "" Then
                    'Like 検索用に特殊文字をエスケープ
                    Dim strKensakuMei As String = System.Text.RegularExpressions.Regex.Replace(Bikou, "(\\n|\\t|\\r|\~|\(|\)|\#|\\|\/|\=|\>|\<|\+|\-|\*|\%|\&|\||\^|""|\[|\])", "[$1]")
                    strSQL += "AND 明細備考 Like '%" + strKensakuMei.Replace("'", "''") + "%' "
                End If
            End If

            If String.IsNullOrEmpty(strSQL) Then
                Return Nothing
            Else
                ' Removes the four characters of the first "AND " so the fragment can follow WHERE
                ' directly.
                If strSQL.StartsWith("AND ") Then
                    strSQL = strSQL.Remove(0, 4)
                End If
                Return strSQL
            End If

        Catch ex As Exception
            Return Nothing

        End Try
    End Function
#End Region

#Region "コントロールイベント"


    ''' <summary>
    ''' 画面表示時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmSearchShiireMei_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' OrgSQL is captured only on the first showing, so later changes to mySQL do not replace
        ' it.
        If String.IsNullOrEmpty(OrgSQL) Then
            OrgSQL = Me.mySQL
        End If

        '日付初期化
        Me.mTxtAddDate1.Text = "0"
        Me.mTxtAddDate2.Text = "0"
        Me.mTxtEditDate1.Text = "0"
        Me.mTxtEditDate2.Text = "0"

        Me.mTxtAddDate1.Clear()
        Me.mTxtAddDate2.Clear()
        Me.mTxtEditDate1.Clear()
        Me.mTxtEditDate2.Clear()
        ' Refills the controls from the last accepted properties, so reopening the same instance
        ' shows the previous conditions rather than empty boxes.
        PropertyToControlValue()

        ' ステータスバーの表示
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
        For Each ctrl As Control In Common.CommonUtil.GetAllControls(Me)
            'ErrProviderに登録されている項目を初期化
            ErrProvider.SetError(ctrl, "")
        Next
        '初期フォーカス設定
        Me.txtSlipNo1.Select()

    End Sub

    ''' <summary>
    ''' キー操作
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmSearchShiireMei_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim moveForward As Boolean

        ' Handles keys at form level for the whole dialog: Enter moves focus between inputs and
        ' Escape closes without touching ExtractSQL.
        Select Case e.KeyCode
            Case Keys.Enter
                '入力コントロールではEnterキーでフォーカス移動する
                If TypeOf Me.ActiveControl Is TextBoxEx OrElse _
                   TypeOf Me.ActiveControl Is MaskedTextBoxEx OrElse _
                   TypeOf Me.ActiveControl Is ComboBox OrElse _
                   TypeOf Me.ActiveControl Is RadioButton OrElse _
                   TypeOf Me.ActiveControl Is CheckBox Then

                    Dim isMultiline As Boolean = False
                    ' Inside this Enter case, only a held Control key makes the condition true.
                    ' Ctrl+Enter in a multiline TextBox is therefore left to the box instead of
                    ' moving focus.
                    If TypeOf Me.ActiveControl Is TextBox AndAlso DirectCast(Me.ActiveControl, TextBox).Multiline = True Then
                        If (e.Modifiers And Keys.Control) = Keys.Control OrElse _
                            e.KeyCode = Keys.Down OrElse _
                            (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso _
                            DirectCast(Me.ActiveControl, TextBox).GetLineFromCharIndex( _
                            DirectCast(Me.ActiveControl, TextBox).SelectionStart) > 0 Then
                            isMultiline = True
                        End If
                    End If
                    If Not isMultiline Then
                        ' Shift+Enter moves focus backward and plain Enter moves it forward,
                        ' wrapping around and entering nested containers.
                        moveForward = If(e.Modifiers = Keys.Shift OrElse e.KeyCode = Keys.Up, False, True)
                        Me.SelectNextControl(Me.ActiveControl, moveForward, True, True, True)
                    End If
                End If
            Case Keys.Escape
                Me.Close()
                Return
        End Select

    End Sub

    ''' <summary>
    ''' クリアボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Resets only the controls. The properties and ExtractSQL keep their values until OK
        ' succeeds.
        Initialize()
    End Sub

    ''' <summary>
    ''' キャンセルボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Controls are set back from the properties first, including the combo index that Extract
        ' reads. The rebuilt ExtractSQL therefore matches the last accepted conditions, not the
        ' discarded edits.
        PropertyToControlValue()
        Me.ExtractSQL = Extract()
        Me.Close()
    End Sub

    ''' <summary>
    ''' 実行ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If Me.InputCheck Then
            ' Properties are updated before Extract because Extract builds the SQL from the
            ' properties, apart from the note mode it takes from the combo.
            ControlValueToProperty()
            Me.ExtractSQL = Extract()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' 商品コード→名称
    ''' </summary>
    ''' <param name="syohinCode"></param>
    ''' <param name="NameLabel"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadSyohin(ByVal syohinCode As String, ByVal NameLabel As Label) As Boolean
        ' The connection is disposed when the Using block ends, on every path. If no row is read,
        ' or an exception is shown, the function ends without Return and yields False, the Boolean
        ' default.
        Using cn As New JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
            Try
                Dim StrSQL As String = "SELECT * FROM MST_SYOHIN WHERE 商品コード='" & syohinCode.Replace("'", "''") & "'"
                If cn.QueryAndRead(StrSQL) Then
                    ' Only the first row read is used; its 名称1 column becomes the label text.
                    NameLabel.Text = cn.GetValue("名称1")
                    Return True
                End If

            Catch ex As Exception
                MessageBoxEx.Show(Owner, ex.ToString)
            End Try
        End Using

    End Function

    Private Sub txtSyohin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSyohin2.KeyDown, txtSyohin1.KeyDown

        'SPACEキーでマスタ検索
        If e.KeyCode = Keys.Space Then
            ' Space opens the product list instead of typing a space, with the pressed box as the
            ' target.
            FindSyoCode(DirectCast(sender, TextBox))
        End If

    End Sub
    Private Sub txtSyohin_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSyohin1.MouseDoubleClick, txtSyohin2.MouseDoubleClick
        FindSyoCode(DirectCast(sender, TextBox))
    End Sub
    Private Sub txtSyohin1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSyohin1.Validating

        If String.IsNullOrEmpty(Me.txtSyohin1.Text) Then
            Me.lblSyohin1.Text = ""
            Return
        Else
            ' The typed code is left-padded with zeros to the configured product-code width before
            ' lookup. For example, with a width of 6, "12" becomes "000012" and is written back
            ' only if the product exists.
            Dim Tokuisaki As String = Me.txtSyohin1.Text.PadLeft(Common.SettingsMain.Setting.Digit.Syohin, "0"c)
            If ReadSyohin(Tokuisaki, Me.lblSyohin1) = True Then
                Me.txtSyohin1.Text = Tokuisaki
                '商品コード１に値があり２に何も入っていない場合、同じ値をコピーする
                If String.IsNullOrEmpty(Me.txtSyohin2.Text) Then
                    ' An empty upper bound takes the lower code and its name, so entering one code
                    ' searches for that single product.
                    Me.txtSyohin2.Text = Me.txtSyohin1.Text
                    Me.lblSyohin2.Text = Me.lblSyohin1.Text
                End If
            Else
                Me.lblSyohin1.Text = ""
                MessageBoxEx.Show(Owner, "登録がありません")
                ' Cancelling Validating keeps focus in the box until a registered code is entered
                ' or the box is emptied.
                e.Cancel = True
            End If
        End If

    End Sub
    Private Sub txtSyohin2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSyohin2.Validating

        If String.IsNullOrEmpty(Me.txtSyohin2.Text) Then
            Me.lblSyohin2.Text = ""
            Return
        Else
            ' When box 2 equals box 1, the lookup is skipped, because box 1 has already been
            ' checked or copied here, and the label is left as it is.
            If txtSyohin1.Text <> txtSyohin2.Text Then
                Dim Tokuisaki As String = Me.txtSyohin2.Text.PadLeft(Common.SettingsMain.Setting.Digit.Syohin, "0"c)
                If ReadSyohin(Tokuisaki, Me.lblSyohin2) = True Then
                    Me.txtSyohin2.Text = Tokuisaki
                Else
                    Me.lblSyohin2.Text = ""
                    MessageBoxEx.Show(Owner, "登録がありません")
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub txtBikou_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBikou.TextChanged

        ' The match-mode combo is usable only while note text exists. InputCheck still demands a
        ' mode whenever the note is filled.
        Me.cmbJoken.Enabled = Not String.IsNullOrEmpty(Me.txtBikou.Text)

    End Sub

    Private Sub txtSlipNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSlipNo2.Validating, txtSlipNo1.Validating
        Dim slipBox As TextBox = DirectCast(sender, TextBox)
        If Not String.IsNullOrEmpty(slipBox.Text) Then
            ' Zero-pads slip numbers to the common slip width for display. Extract later converts
            ' them to Long, so the padding does not change the comparison.
            slipBox.Text = slipBox.Text.PadLeft(Common.CommonValue.SlipDigit, "0"c)
        End If
    End Sub
#End Region

#Region "前処理"

    ''' <summary>
    ''' 前処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputCheck() As Boolean
        Dim ValidateFlag As Boolean = True
        Dim targetCtrl As Control = Nothing

        '初期化
        ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
        ' The same error message and temporary date are reused for all four date boxes. CheckDate
        ' is called for each box, so every bad date gets its own error mark.
        Dim DateTmp As DateTime = Nothing
        Dim DatechkMsg As String = ""
        DatechkMsg = "日付として認識できません" & vbCrLf & "正しく入力されているか確認して下さい。"
        If Common.CommonUtil.CheckDate(mTxtAddDate1.Text, DateTmp, mTxtAddDate1, DatechkMsg, ErrProvider, True) = False Then
            ValidateFlag = False
            targetCtrl = mTxtAddDate1
        End If
        If Common.CommonUtil.CheckDate(mTxtAddDate2.Text, DateTmp, mTxtAddDate2, DatechkMsg, ErrProvider, True) = False Then
            ValidateFlag = False
            targetCtrl = mTxtAddDate2
        End If
        If Common.CommonUtil.CheckDate(mTxtEditDate1.Text, DateTmp, mTxtEditDate1, DatechkMsg, ErrProvider, True) = False Then
            ValidateFlag = False
            targetCtrl = mTxtEditDate1
        End If
        If Common.CommonUtil.CheckDate(mTxtEditDate2.Text, DateTmp, mTxtEditDate2, DatechkMsg, ErrProvider, True) = False Then
            ValidateFlag = False
            targetCtrl = mTxtEditDate2
        End If

        Dim ErrMsg As String = ""

        ErrMsg = "備考条件が選択されていません。"
        ' A filled note with no match mode chosen fails validation. Otherwise the combo's earlier
        ' error mark is cleared.
        If (Not String.IsNullOrEmpty(Me.txtBikou.Text)) AndAlso Me.cmbJoken.SelectedIndex = -1 Then
            ValidateFlag = False
            targetCtrl = Me.cmbJoken
            ErrProvider.SetError(Me.cmbJoken, ErrMsg)
        Else
            ErrProvider.SetError(Me.cmbJoken, "")
        End If

        ' targetCtrl holds the last failing control in check order: creation dates, update dates,
        ' then the combo. Focus goes there. It is never Nothing here, because every failure also
        ' sets it.
        If Not ValidateFlag Then
            MenuUtils.StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, Me.ParentForm, False)
            If TypeOf targetCtrl Is TextBox Then
                DirectCast(targetCtrl, TextBox).SelectAll()
            End If
            targetCtrl.Focus()
        End If

        Return ValidateFlag
    End Function

    ''' <summary>
    ''' 商品コード検索
    ''' </summary>
    ''' <param name="textbox"></param>
    ''' <remarks></remarks>
    Private Sub FindSyoCode(ByVal textbox As TextBox)

        ' Lists every product with its category name through a left join, so products without a
        ' matching category row still appear.
        Dim sql As String = "" & _
                            "SELECT " & _
                            "MST_SYOHIN.コード AS 使用コード, " & _
                            "MST_SYOHIN.商品コード, MST_SYOHIN.検索コード, " & _
                            "MST_SYOBUN1.名称 AS 部門, " & _
                            "MST_SYOHIN.名称1 AS 商品名, " & _
                            "MST_SYOHIN.名称2 AS 型番, " & _
                            "MST_SYOHIN.使用単価, MST_SYOHIN.標準単価, MST_SYOHIN.原価 " & _
                            "FROM MST_SYOHIN LEFT JOIN MST_SYOBUN1 " & _
                            "ON MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード " & _
                            "ORDER BY MST_SYOHIN.コード;"

        Using f As New frmSelect(sql)

            Me.Cursor = Cursors.WaitCursor
            Try
                f.SelectMst = frmSelect.SelectMaster.Syohin
                f.ShowDialog(Me)

                ' Nothing means the list was closed without a choice, and the box is then left
                ' unchanged.
                If Not f.SelectKoumoku Is Nothing Then
                    textbox.Text = f.SelectKoumoku.ToString.PadLeft(Common.SettingsMain.Setting.Digit.Syohin, "0"c)
                    ' Moving focus forward with Tab processing fires the box's Validating handler,
                    ' which looks up the product name for the chosen code.
                    MyBase.ProcessTabKey(True)
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Me.Owner, ex.ToString)
            End Try
            ' Runs after the Try/Catch, so the wait cursor is reset even when an exception was
            ' shown.
            Me.Cursor = Cursors.Default
        End Using
    End Sub

#End Region

#Region "プロパティーコントロール変換"

    ''' <summary>
    ''' プロパティー→コントロール
    ''' </summary>
    ''' <remarks></remarks>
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
        ' Restores the saved match mode, -1 before the first accepted OK, which leaves the combo
        ' unselected.
        Me.cmbJoken.SelectedIndex = JokenIndex
        ' Properties are Nothing until the first OK, so If substitutes "" for the masked boxes.
        Me.mTxtEditDate1.Text = If(Me.EditDate1, "")
        Me.mTxtEditDate2.Text = If(Me.EditDate2, "")
        Me.mTxtAddDate1.Text = If(Me.AddDate1, "")
        Me.mTxtAddDate2.Text = If(Me.AddDate2, "")

    End Sub

    ''' <summary>
    ''' コントロール→プロパティー
    ''' </summary>
    ''' <remarks></remarks>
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
        ' The combo index is saved to the field and not to a property, so only this form can
        ' restore it.
        JokenIndex = Me.cmbJoken.SelectedIndex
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
