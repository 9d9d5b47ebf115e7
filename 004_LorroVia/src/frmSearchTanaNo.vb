' ファイル名         : frmSearchTanaNo.vb
' 処理概要           : 抽出条件入力フォーム

Option Explicit On

Imports System.Text.RegularExpressions
Imports Common

''' <summary>
''' Collects search conditions for inventory records in a dialog and turns them into a SQL WHERE
''' fragment. Each time the form is shown, Form_Shown copies the condition properties into the input
''' controls and saves the mode combo selections. OK runs InputCheck, then ControlValueToProperty,
''' so the properties hold only accepted input. Cancel and Escape restore the saved combo selections
''' and leave the properties untouched. After the dialog closes, GetCondition builds the "AND ..."
''' clauses from the properties and the current combo modes. Product and spare code boxes are
''' checked against MST_SYOHIN through ReadSyohin, or filled from the frmSelect picker via
''' FindSyoCode.
''' </summary>
Public Class frmSearchTanaNo

#Region "フィールド"
    ''' <summary>
    ''' Exact pattern that GetCondition uses with TryParseExact to read EditDate1 and EditDate2, so
    ''' a date string must be exactly eight digits in year-month-day order or it is skipped.
    ''' </summary>
    Private format As String = "yyyyMMdd"
    Private cu As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
    Private MessageDeleted As Boolean = True
    ''' <summary>
    ''' Shared by Initialize, Form_Shown and InputCheck, which set and clear error marks on controls
    ''' through it.
    ''' </summary>
    Private ErrProvider As New ErrorProvider
    ''' <summary>
    ''' Filled by SetCombobox in a fixed order; SavedIndexes uses the same positions, so the two
    ''' arrays must stay in step.
    ''' </summary>
    Private ComboBoxes As ComboBox()
    ''' <summary>
    ''' Combo selections captured in Form_Shown; stays Nothing until the form has been shown once,
    ''' and RestoreComboIndexes checks for that.
    ''' </summary>
    Private SavedIndexes As Integer()
#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Set to False in Form_Shown and to True only by the Cancel button; the Escape key closes the
    ''' form without setting it.
    ''' </summary>
    Private _IsCanceled As Boolean
    Public Property IsCanceled() As Boolean
        Get
            Return _IsCanceled
        End Get
        Set(ByVal value As Boolean)
            _IsCanceled = value
        End Set
    End Property

    ''' <summary>
    ''' This and the properties below hold the last accepted conditions: ControlValueToProperty
    ''' writes them, PropertyToControlValue loads them back into the controls, and GetCondition
    ''' reads them.
    ''' </summary>
    Private _TanaNo As String
    Public Property TanaNo() As String
        Get
            Return _TanaNo
        End Get
        Set(ByVal value As String)
            _TanaNo = value
        End Set
    End Property

    Private _SyohinCode1 As String
    Public Property SyohinCode1() As String
        Get
            Return _SyohinCode1
        End Get
        Set(ByVal value As String)
            _SyohinCode1 = value
        End Set
    End Property

    Private _SyohinCode2 As String
    Public Property SyohinCode2() As String
        Get
            Return _SyohinCode2
        End Get
        Set(ByVal value As String)
            _SyohinCode2 = value
        End Set
    End Property

    Private _YobiCode1 As String
    Public Property YobiCode1() As String
        Get
            Return _YobiCode1
        End Get
        Set(ByVal value As String)
            _YobiCode1 = value
        End Set
    End Property

    Private _YobiCode2 As String
    Public Property YobiCode2() As String
        Get
            Return _YobiCode2
        End Get
        Set(ByVal value As String)
            _YobiCode2 = value
        End Set
    End Property

    Private _SyohinName1 As String
    Public Property SyohinName1() As String
        Get
            Return _SyohinName1
        End Get
        Set(ByVal value As String)
            _SyohinName1 = value
        End Set
    End Property

    Private _SyohinName2 As String
    Public Property SyohinName2() As String
        Get
            Return _SyohinName2
        End Get
        Set(ByVal value As String)
            _SyohinName2 = value
        End Set
    End Property

    Private _SyohinName3 As String
    Public Property SyohinName3() As String
        Get
            Return _SyohinName3
        End Get
        Set(ByVal value As String)
            _SyohinName3 = value
        End Set
    End Property

    Private _KensakuCode As String
    Public Property KensakuCode() As String
        Get
            Return _KensakuCode
        End Get
        Set(ByVal value As String)
            _KensakuCode = value
        End Set
    End Property

    Private _Tekiyo As String
    Public Property Tekiyo() As String
        Get
            Return _Tekiyo
        End Get
        Set(ByVal value As String)
            _Tekiyo = value
        End Set
    End Property

    Private _SyohinBun1 As String
    Public Property SyohinBun1() As String
        Get
            Return _SyohinBun1
        End Get
        Set(ByVal value As String)
            _SyohinBun1 = value
        End Set
    End Property

    Private _SyohinBun2 As String
    Public Property SyohinBun2() As String
        Get
            Return _SyohinBun2
        End Get
        Set(ByVal value As String)
            _SyohinBun2 = value
        End Set
    End Property

    Private _EditDate1 As String
    Public Property EditDate1() As String
        Get
            Return _EditDate1
        End Get
        Set(ByVal value As String)
            _EditDate1 = value
        End Set
    End Property

    Private _EditDate2 As String
    Public Property EditDate2() As String
        Get
            Return _EditDate2
        End Get
        Set(ByVal value As String)
            _EditDate2 = value
        End Set
    End Property

#End Region

#Region "コンストラクタ"
    ' ----------------------------------------------------------------------------------------
    ' [機能]コンストラクタ
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Public Sub New()

        InitializeComponent()

        'コンボボックスの初期化
        SetCombobox()

        ' Must follow SetCombobox, because Initialize loops over ComboBoxes and would throw on a
        ' Nothing array.
        Initialize()
    End Sub
#End Region

#Region "Initialize"
    ' ----------------------------------------------------------------------------------------
    Private Sub Initialize()
        Dim ctr As Control
        Dim combo As ComboBox
        ' Clears every error mark and empties all plain and masked text boxes on the form,
        ' including nested ones returned by GetAllControls.
        For Each ctr In CommonUtil.GetAllControls(Me)
            Call ErrProvider.SetError(ctr, "")
            If TypeOf ctr Is TextBox OrElse TypeOf ctr Is MaskedTextBox Then
                ctr.Text = ""
            End If

        Next

        ' The lookup name labels are cleared separately because the loop above only empties text
        ' boxes.
        lblSyohin1.Text = ""
        lblSyohin2.Text = ""
        lblSyohin3.Text = ""
        lblSyohin4.Text = ""

        ' Index -1 means no mode is chosen; GetCondition then adds no clause for that field even
        ' if text is present, and InputCheck rejects the entry.
        For Each combo In ComboBoxes
            combo.SelectedIndex = -1
        Next

        txtSyoCode1.Select()

    End Sub
#End Region

#Region "SetCombobox"
    ' -----------------------------------------------------------------
    ' <機能>コンボボックスの選択項目を設定します。</機能>
    ' <備考></備考>
    ' -----------------------------------------------------------------
    Private Sub SetCombobox()
        Dim cmb As ComboBox
        ' The order here sets the index pairing with SavedIndexes; adding a combo means listing it
        ' here so it gets its items, its reset and its save/restore.
        ComboBoxes = New ComboBox() {cmbTanaNo, cmbSyohin1, cmbSyohin2, cmbSyohin3, cmbKensaku, cmbTekiyo, cmbBun1, cmbBun2}
        For Each cmb In ComboBoxes
            ' Index 0 makes GetCondition build an equality clause and index 1 a LIKE contains
            ' clause, so the item order must not change.
            cmb.Items.Add("と一致")
            cmb.Items.Add("を含む")
        Next
    End Sub
#End Region

#Region "条件クリア"
    ' ----------------------------------------------------------------------------------------
    ' [機能]条件クリア
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Public Sub ClearCondition()
        ' Empties the controls first, so the following copy stores empty values in every property
        ' and a later GetCondition returns Nothing as long as the controls read back empty.
        Initialize()

        Call ControlValueToProperty()
    End Sub
#End Region

#Region "条件取得"
    ' ----------------------------------------------------------------------------------------
    ' [機能]条件取得
    ' [備考]条件を返します
    ' ----------------------------------------------------------------------------------------
    Public Function GetCondition() As String

        Try
            Dim likeText As String = ""
            Dim strWhere As String = ""

            ' The code range clauses do not depend on any combo; each bound is added on its own,
            ' so giving only a lower bound filters everything from that code upward.
            If Not String.IsNullOrEmpty(SyohinCode1) Then
                ' Doubling single quotes keeps the value inside the quoted literal: O'K becomes
                ' 'O''K'. With SyohinCode1 = 001 and SyohinCode2 = 005 the result starts "AND
                ' 商品コード>='001' AND 商品コード<='005' ".
                strWhere += "AND 商品コード>='" + SyohinCode1.Replace("'", "''") + "' "
            End If

            ' Comparing with "" in VB treats Nothing as equal to an empty string, so this test
            ' skips both Nothing and empty values, like IsNullOrEmpty.
            If SyohinCode2 <> "" Then
                strWhere += "AND 商品コード<='" + SyohinCode2.Replace("'", "''") + "' "
            End If

            If Not String.IsNullOrEmpty(YobiCode1) Then
                strWhere += "AND 予備コード>='" + YobiCode1.Replace("'", "''") + "' "
            End If

            If Not String.IsNullOrEmpty(YobiCode2) Then
                strWhere += "AND 予備コード<='" + YobiCode2.Replace("'", "''") + "' "
            End If

            ' Pattern of characters that have meaning in a LIKE pattern; each match is wrapped in
            ' square brackets by regVal, so A%B becomes A[%]B before the quotes are doubled.
            Dim regKey As String = "(\\n|\\t|\\r|\~|\(|\)|\#|\\|\/|\=|\>|\<|\+|\-|\*|\%|_|\&|\||\^|" + Chr(34) + "|\[|\])"
            Dim regVal As String = "[$1]"

            ' Each text field follows the same shape: mode 0 adds an exact match, mode 1 adds a
            ' LIKE '%...%' contains match, and -1 adds nothing.
            If cmbTanaNo.SelectedIndex = 0 Then
                '棚番号 = 
                If Not String.IsNullOrEmpty(TanaNo) Then
                    strWhere += "AND 棚番号  ='" + TanaNo.Replace("'", "''") + "' "
                End If
            ElseIf cmbTanaNo.SelectedIndex = 1 Then
                '棚番号 Like %%
                If Not String.IsNullOrEmpty(TanaNo) Then
                    ' Brackets are added before quotes are doubled, so a quote is never wrapped in
                    ' brackets; likeText is reused by every later field.
                    likeText = Regex.Replace(TanaNo, regKey, regVal).Replace("'", "''")
                    strWhere += "AND 棚番号 Like '%" + likeText + "%' "
                End If
            End If

            If cmbSyohin1.SelectedIndex = 0 Then
                '商品名1 = 
                If Not String.IsNullOrEmpty(SyohinName1) Then
                    strWhere += "AND 商品名1  ='" + SyohinName1.Replace("'", "''") + "' "
                End If
            ElseIf cmbSyohin1.SelectedIndex = 1 Then
                '商品名1 Like %%
                If Not String.IsNullOrEmpty(SyohinName1) Then
                    likeText = Regex.Replace(SyohinName1, regKey, regVal).Replace("'", "''")
                    strWhere += "AND 商品名1 Like '%" + likeText + "%' "
                End If
            End If

            If cmbSyohin2.SelectedIndex = 0 Then
                '商品名2 =
                If Not String.IsNullOrEmpty(SyohinName2) Then
                    strWhere += "AND 商品名2  ='" + SyohinName2.Replace("'", "''") + "' "
                End If
            ElseIf cmbSyohin2.SelectedIndex = 1 Then
                '商品名2 Like %%
                If Not String.IsNullOrEmpty(SyohinName2) Then
                    likeText = Regex.Replace(SyohinName2, regKey, regVal).Replace("'", "''")
                    strWhere += "AND 商品名2 Like '%" + likeText + "%' "
                End If
            End If

            If cmbSyohin3.SelectedIndex = 0 Then
                '商品名3 = 
                If Not String.IsNullOrEmpty(SyohinName3) Then
                    strWhere += "AND 商品名3 ='" + SyohinName3.Replace("'", "''") + "' "
                End If
            ElseIf cmbSyohin3.SelectedIndex = 1 Then
                '商品名3 Like %%
                If Not String.IsNullOrEmpty(SyohinName3) Then
                    likeText = Regex.Replace(SyohinName3, regKey, regVal).Replace("'", "''")
                    strWhere += "AND 商品名3 Like '%" + likeText + "%' "
                End If
            End If

            If cmbKensaku.SelectedIndex = 0 Then
                '検索コード = 
                If Not String.IsNullOrEmpty(KensakuCode) Then
                    strWhere += "AND 検索コード ='" + KensakuCode.Replace("'", "''") + "' "
                End If
            ElseIf cmbKensaku.SelectedIndex = 1 Then
                '検索コード Like %%
                If Not String.IsNullOrEmpty(KensakuCode) Then
                    likeText = Regex.Replace(KensakuCode, regKey, regVal).Replace("'", "''")
                    strWhere += "AND 検索コード Like '%" + likeText + "%' "
                End If
            End If

            If cmbTekiyo.SelectedIndex = 0 Then
                '摘要 = 
                If Not String.IsNullOrEmpty(Tekiyo) Then
                    strWhere += "AND 摘要 ='" + Tekiyo.Replace("'", "''") + "' "
                End If
            ElseIf cmbTekiyo.SelectedIndex = 1 Then
                '摘要 Like %%
                If Not String.IsNullOrEmpty(Tekiyo) Then
                    likeText = Regex.Replace(Tekiyo, regKey, regVal).Replace("'", "''")
                    strWhere += "AND 摘要 Like '%" + likeText + "%' "
                End If
            End If

            If cmbBun1.SelectedIndex = 0 Then
                '商品分類名1 =
                If Not String.IsNullOrEmpty(SyohinBun1) Then
                    strWhere += "AND 商品分類名1 ='" + SyohinBun1.Replace("'", "''") + "' "
                End If
            ElseIf cmbBun1.SelectedIndex = 1 Then
                '商品分類名1 Like %%
                If Not String.IsNullOrEmpty(SyohinBun1) Then
                    likeText = Regex.Replace(SyohinBun1, regKey, regVal).Replace("'", "''")
                    strWhere += "AND 商品分類名1 Like '%" + likeText + "%' "
                End If
            End If

            If cmbBun2.SelectedIndex = 0 Then
                '商品分類名2 =
                If Not String.IsNullOrEmpty(SyohinBun2) Then
                    strWhere += "AND 商品分類名2 ='" + SyohinBun2.Replace("'", "''") + "' "
                End If
            ElseIf cmbBun2.SelectedIndex = 1 Then
                '商品分類名2 Like %%
                If Not String.IsNullOrEmpty(SyohinBun2) Then
                    likeText = Regex.Replace(SyohinBun2, regKey, regVal).Replace("'", "''")
                    strWhere += "AND 商品分類名2 Like '%" + likeText + "%' "
                End If
            End If

            ' dAA is reused for both bounds; a value that fails TryParseExact adds no clause at
            ' all rather than raising an error.
            Dim dAA As DateTime
            If EditDate1 <> "" Then
                If DateTime.TryParseExact(EditDate1, format, cu, Globalization.DateTimeStyles.None, dAA) Then
                    ' Uses #...# date literals. The lower bound starts at midnight, and the upper
                    ' bound below ends at 23:59:59, so both end days are included in full. The "/"
                    ' in the format string is output as the current culture's date separator.
                    strWhere += "AND 更新日>=#" + dAA.ToString("yyyy/MM/dd") + " 00:00:00# "
                End If
            End If

            If EditDate2 <> "" Then
                If DateTime.TryParseExact(EditDate2, format, cu, Globalization.DateTimeStyles.None, dAA) Then
                    strWhere += "AND 更新日<=#" + dAA.ToString("yyyy/MM/dd") + " 23:59:59# "
                End If
            End If

            ' No conditions gives Nothing rather than an empty string, so callers get the same
            ' result for an empty form as for a failure.
            If String.IsNullOrEmpty(strWhere) Then
                Return Nothing
            End If

            Return strWhere

        Catch ex As Exception
            ' Any exception while building the text also returns Nothing, which cannot be told
            ' apart from "no conditions".
            Return Nothing
        End Try

    End Function
#End Region

#Region "Form_Shown"
    ' ----------------------------------------------------------------------------------------
    ' [機能]フォーム表示後
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Resets the flag on every showing, so a form instance that is shown again starts as not
        ' cancelled.
        IsCanceled = False

        ' Both masked date boxes are given a value and then cleared, which leaves them empty
        ' before PropertyToControlValue refills them from EditDate1 and EditDate2.
        mTxtEditDate1.Text = "0"
        mTxtEditDate2.Text = "0"

        mTxtEditDate1.Clear()
        mTxtEditDate2.Clear()

        ' Setting the texts here raises TextChanged, so each mode combo is enabled or disabled to
        ' match its reloaded text. The combo selections themselves are not reloaded; they keep
        ' whatever this form instance last had.
        Call PropertyToControlValue()

        ' Snapshot taken after the controls are loaded, so Cancel or Escape puts the mode combos
        ' back to what they were when the dialog opened.
        SavedIndexes = New Integer(ComboBoxes.Length - 1) {}
        For i As Integer = 0 To ComboBoxes.Length - 1
            SavedIndexes(i) = ComboBoxes(i).SelectedIndex
        Next

        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

        Dim ctr As Control
        ' Removes error marks left over from a previous failed OK on this form instance.
        For Each ctr In CommonUtil.GetAllControls(Me)
            Call ErrProvider.SetError(ctr, "")
        Next
        txtSyoCode1.Select()
    End Sub
#End Region

#Region "Form_KeyDown"
    ' -----------------------------------------------------------------
    ' <機能>フォーム上でのキー操作を処理します。</機能>
    ' <備考></備考>
    ' -----------------------------------------------------------------
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter

                ' Enter moves focus like Tab only for these input control types; any other active
                ' control, such as a button, keeps the key.
                If TypeOf Me.ActiveControl Is TextBoxEx _
                        OrElse TypeOf Me.ActiveControl Is MaskedTextBoxEx _
                        OrElse TypeOf Me.ActiveControl Is ComboboxEx _
                        OrElse TypeOf Me.ActiveControl Is RadioButton _
                        OrElse TypeOf Me.ActiveControl Is CheckBox Then

                    ' When this becomes True, the Enter key is left to a multiline TextBox, for
                    ' example when Ctrl is held, instead of moving focus.
                    Dim controlSeparate As Boolean = False
                    'Shift, Ctrlキー+Tabの場合はそのまま処理する
                    If TypeOf Me.ActiveControl Is TextBox AndAlso _
                        DirectCast(Me.ActiveControl, TextBox).Multiline = True Then
                        If ((e.Modifiers And Keys.Control) = Keys.Control) _
                                    OrElse e.KeyCode = Keys.Down _
                                    OrElse ((e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) _
                                        AndAlso DirectCast(Me.ActiveControl, TextBox).GetLineFromCharIndex(DirectCast(Me.ActiveControl, TextBox).SelectionStart) > 0) Then
                            controlSeparate = True
                        End If
                    End If

                    If controlSeparate = False Then
                        ' Shift+Enter moves focus backwards (value 0) and plain Enter moves
                        ' forwards (value 1); the last three arguments of SelectNextControl only
                        ' stop on tab stops, include nested controls and wrap around at the end.
                        Dim value As Integer = If((e.Modifiers = Keys.Shift) OrElse (e.KeyCode = Keys.Up), 0, 1)
                        Me.SelectNextControl(Me.ActiveControl, (value = 1), True, True, True)
                    End If
                End If

            Case Keys.Escape
                '閉じる
                'ボタン押下による選択値なし
                Call RestoreComboIndexes()
                ' Closing without ControlValueToProperty keeps the previous properties, so
                ' GetCondition still returns the conditions that were in force before the dialog
                ' opened.
                Me.Close()

        End Select

    End Sub
#End Region

#Region "クリアボタンクリック"
    ' ----------------------------------------------------------------------------------------
    ' [機能]クリアボタンクリック
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Only the controls are cleared; the properties keep their old values until OK copies the
        ' empty controls into them.
        Call Initialize()
    End Sub
#End Region

#Region "キャンセルボタンクリック"
    ' ----------------------------------------------------------------------------------------
    ' [機能]キャンセルボタンクリック
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        IsCanceled = True
        Call RestoreComboIndexes()
        ' Closes without copying the controls into the properties, so any edits made in this
        ' session are dropped.
        Me.Close()
    End Sub

    Private Sub RestoreComboIndexes()
        ' Guards calls made before Form_Shown has created the snapshot.
        If SavedIndexes Is Nothing Then Return
        For i As Integer = 0 To ComboBoxes.Length - 1
            ComboBoxes(i).SelectedIndex = SavedIndexes(i)
        Next
    End Sub
#End Region

#Region "OKボタンクリック"
    ' ----------------------------------------------------------------------------------------
    ' [機能]OKボタンクリック
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' On failure InputCheck has already marked the bad fields and moved focus, so the form
        ' stays open for the user to correct them.
        If InputCheck() = True Then

            Call ControlValueToProperty()

            Me.Close()
        End If
    End Sub
#End Region

#Region "ReadSyohin"
    ' ----------------------------------------------------------------------------------------
    ' [機能]商品コードの存在チェック
    ' [パラメータ]商品コード、ラベル
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Function ReadSyohin(ByVal syohinCode As String, ByVal NameLabel As Label) As Boolean

        ' Opens its own connection for each lookup and disposes it when the Using block ends,
        ' including on an early Return.
        Using dba As New JetDbAccess(SettingsMain.Setting().strConnectLink)

            Try
                ' The code must already be zero-padded by the caller, because the match is exact
                ' text equality against 商品コード.
                Dim strSql As String = "SELECT * FROM MST_SYOHIN WHERE 商品コード='" + syohinCode.Replace("'", "''") + "'"

                'データを取得
                If dba.QueryAndRead(strSql) Then
                    'ラベルに表示
                    NameLabel.Text = dba.GetValue("名称1")
                    ' If no row is found, or an exception is shown in a message box, execution
                    ' falls out of the function and it returns the default False, which callers
                    ' treat as "not registered".
                    Return True
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Me.Owner, ex.Message)
            End Try
        End Using

    End Function
#End Region

#Region "商品コード検索"
    ' ----------------------------------------------------------------------------------------
    ' [機能]商品検索SPACE入力時の処理
    ' [備考]商品検索を呼出し選択された商品キャプション表示
    ' ----------------------------------------------------------------------------------------
    Private Sub txtSyohin_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSyoCode2.KeyDown, txtSyoCode1.KeyDown
        ' Space opens the picker. The key event is not marked handled, so what the text box does
        ' with the space itself is left to the control.
        If e.KeyCode = Keys.Space Then
            Call FindSyoCode(sender)
        End If
    End Sub
#End Region

#Region "MouseDoubleClick"
    ' ----------------------------------------------------------------------------------------
    ' [機能]商品検索ダブルクリック処理
    ' [備考]商品検索を呼出し選択された商品キャプション表示
    ' ----------------------------------------------------------------------------------------
    Private Sub txtSyohin_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSyoCode1.MouseDoubleClick, txtSyoCode2.MouseDoubleClick
        Call FindSyoCode(sender)
    End Sub
#End Region

#Region "商品コードのバリデートチェック"
    ' ----------------------------------------------------------------------------------------
    ' [機能]商品コードのバリデートチェック
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Sub txtSyohin1_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSyoCode1.Validating

        ' An empty From code is allowed and only clears its name label, so a one-sided range is
        ' possible.
        If String.IsNullOrEmpty(txtSyoCode1.Text) Then
            lblSyohin1.Text = ""
            Return
        End If

        ' Pads on the left with zeros to the configured product code length. With a length of 5,
        ' an input of 12 becomes 00012 and is looked up that way.
        Dim SyohinCode As String = txtSyoCode1.Text.PadLeft(SettingsMain.Setting().Digit.Syohin, "0")

        ' On success the padded code replaces the typed text, and ReadSyohin has already written
        ' the name into lblSyohin1.
        If ReadSyohin(SyohinCode, lblSyohin1) Then
            'コードの存在するとき
            txtSyoCode1.Text = SyohinCode

            ' An empty To code is copied from the From code along with its name, turning the range
            ' into a single code until the user changes To.
            If String.IsNullOrEmpty(txtSyoCode2.Text) Then
                '商品コード(TO)が未入力ならセット
                txtSyoCode2.Text = txtSyoCode1.Text

                lblSyohin2.Text = lblSyohin1.Text

            End If
        Else
            'コードの存在しないとき
            lblSyohin1.Text = ""
            MessageBoxEx.Show(Me.Owner, "登録がありません")
            ' Cancelling validation keeps focus in the box until a registered code is entered or
            ' the box is emptied.
            e.Cancel = True
        End If

    End Sub

    Private Sub txtSyohin2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSyoCode2.Validating

        If String.IsNullOrEmpty(txtSyoCode2.Text) Then
            lblSyohin2.Text = ""
            Return
        End If

        ' The comparison is made before padding, so typing 12 when From holds 00012 still runs a
        ' lookup; equal texts skip it, because the From box was already checked.
        If txtSyoCode1.Text <> txtSyoCode2.Text Then
            Dim SyohinCode As String = txtSyoCode2.Text.PadLeft(SettingsMain.Setting().Digit.Syohin, "0")

            If ReadSyohin(SyohinCode, lblSyohin2) Then
                'コードの存在するとき
                txtSyoCode2.Text = SyohinCode
            Else
                'コードの存在しないとき
                lblSyohin2.Text = ""
                MessageBoxEx.Show(Me.Owner, "登録がありません")
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "予備コード検索"
    ' ----------------------------------------------------------------------------------------
    ' [機能]商品検索SPACE入力時の処理
    ' [備考]商品検索を呼出し選択されたコードをセット
    ' ----------------------------------------------------------------------------------------
    Private Sub YobiCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYobiCode1.KeyDown, txtYobiCode2.KeyDown
        ' Spare code boxes use the same product picker and MST_SYOHIN lookup as the product code
        ' boxes.
        If e.KeyCode = Keys.Space Then
            Call FindSyoCode(sender)
        End If
    End Sub
#End Region

#Region "MouseDoubleClick"
    ' ----------------------------------------------------------------------------------------
    ' [機能]商品検索ダブルクリック処理
    ' [備考]商品検索を呼出し選択されたコードをセット
    ' ----------------------------------------------------------------------------------------
    Private Sub YobiCode_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtYobiCode1.MouseDoubleClick, txtYobiCode2.MouseDoubleClick
        Call FindSyoCode(sender)
    End Sub
#End Region

#Region "予備コードのバリデートチェック"
    ' ----------------------------------------------------------------------------------------
    ' [機能]予備コードのバリデートチェック
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Sub YobiCode1_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtYobiCode1.Validating

        If String.IsNullOrEmpty(txtYobiCode1.Text) Then
            lblSyohin3.Text = ""
            Return
        End If

        ' Padded with the product code length and checked against MST_SYOHIN 商品コード, the same way
        ' as txtSyoCode1.
        Dim SyohinCode As String = txtYobiCode1.Text.PadLeft(SettingsMain.Setting().Digit.Syohin, "0")

        If ReadSyohin(SyohinCode, lblSyohin3) Then
            'コードの存在するとき
            txtYobiCode1.Text = SyohinCode

            ' Mirrors the product code logic: an empty To box takes the From code and its name
            ' label.
            If String.IsNullOrEmpty(txtYobiCode2.Text) Then
                '予備コード(TO)が未入力ならセット
                txtYobiCode2.Text = txtYobiCode1.Text

                lblSyohin4.Text = lblSyohin3.Text

            End If
        Else
            'コードの存在しないとき
            lblSyohin3.Text = ""
            MessageBoxEx.Show(Me.Owner, "登録がありません")
            e.Cancel = True
        End If

    End Sub

    Private Sub YobiCode2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtYobiCode2.Validating

        If String.IsNullOrEmpty(txtYobiCode2.Text) Then
            lblSyohin4.Text = ""
            Return
        End If

        ' Same rule as txtSyohin2_Validating: a text equal to the From box is accepted without
        ' another lookup.
        If txtYobiCode1.Text <> txtYobiCode2.Text Then
            Dim SyohinCode As String = txtYobiCode2.Text.PadLeft(SettingsMain.Setting().Digit.Syohin, "0")

            If ReadSyohin(SyohinCode, lblSyohin4) Then
                'コードの存在するとき
                txtYobiCode2.Text = SyohinCode
            Else
                'コードの存在しないとき
                lblSyohin4.Text = ""
                MessageBoxEx.Show(Me.Owner, "登録がありません")
                e.Cancel = True
            End If
        End If

    End Sub
#End Region

#Region "商品名入力されたらコンボボックスを自動で"
    Private Sub TextBox_TextChanged(sender As Object, e As EventArgs) Handles txtSyoName1.TextChanged, txtSyoName2.TextChanged, txtSyoName3.TextChanged, txtKensaku.TextChanged, txtTekiyo.TextChanged, txtSyoBun2.TextChanged, txtSyoBun1.TextChanged, txtTanaNo.TextChanged
        ' Before the case analysis, the first product name combo is also set from its own box on
        ' every change of any listed box.
        cmbSyohin1.Enabled = Not String.IsNullOrEmpty(txtSyoName1.Text)
        ' DirectCast only works because every handled event comes from a TextBox; a combo is
        ' usable only while its text box has content.
        Dim isEnabled As Boolean = Not String.IsNullOrEmpty(DirectCast(sender, TextBox).Text)
        Select Case True
            Case sender Is txtTanaNo
                cmbTanaNo.Enabled = isEnabled
            Case sender Is txtSyoName1
                cmbSyohin1.Enabled = isEnabled
            Case sender Is txtSyoName2
                cmbSyohin2.Enabled = isEnabled
            Case sender Is txtSyoName3
                cmbSyohin3.Enabled = isEnabled
            Case sender Is txtKensaku
                cmbKensaku.Enabled = isEnabled
            Case sender Is txtTekiyo
                cmbTekiyo.Enabled = isEnabled
            Case sender Is txtSyoBun1
                cmbBun1.Enabled = isEnabled
            Case sender Is txtSyoBun2
                cmbBun2.Enabled = isEnabled
        End Select
    End Sub
#End Region

#Region "InputCheck"
    ' ----------------------------------------------------------------------------------------
    ' [機能]入力チェック
    ' [戻値]true(OK) false(NG)
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Function InputCheck() As Boolean

        Dim result As Boolean = True
        Dim errCtrl As Control = Nothing

        ' Error icons stay steady instead of flashing while this check runs.
        Me.ErrProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink

        'マスターと関連しない項目もここにチェックを入れて下さい
        Dim dt As DateTime
        Dim msg As String = ""

        ' Each text with content but no chosen mode fails with this message; the else branches
        ' clear marks left from an earlier failed check.
        msg = "条件が選択されていません。"

        If Not String.IsNullOrEmpty(txtTanaNo.Text) AndAlso cmbTanaNo.SelectedIndex = -1 Then
            result = False
            ' errCtrl is overwritten by each failure, so focus ends on the last failing control in
            ' check order, with the date boxes checked last.
            errCtrl = cmbTanaNo
            Call ErrProvider.SetError(cmbTanaNo, msg)
        Else
            Call ErrProvider.SetError(cmbTanaNo, "")
        End If

        If Not String.IsNullOrEmpty(txtSyoName1.Text) AndAlso cmbSyohin1.SelectedIndex = -1 Then
            result = False
            errCtrl = cmbSyohin1
            Call ErrProvider.SetError(cmbSyohin1, msg)
        Else
            Call ErrProvider.SetError(cmbSyohin1, "")
        End If

        If Not String.IsNullOrEmpty(txtSyoName2.Text) AndAlso cmbSyohin2.SelectedIndex = -1 Then
            result = False
            errCtrl = cmbSyohin2
            Call ErrProvider.SetError(cmbSyohin2, msg)
        Else
            Call ErrProvider.SetError(cmbSyohin2, "")
        End If

        If Not String.IsNullOrEmpty(txtSyoName3.Text) AndAlso cmbSyohin3.SelectedIndex = -1 Then
            result = False
            errCtrl = cmbSyohin3
            Call ErrProvider.SetError(cmbSyohin3, msg)
        Else
            Call ErrProvider.SetError(cmbSyohin3, "")
        End If

        If Not String.IsNullOrEmpty(txtKensaku.Text) AndAlso cmbKensaku.SelectedIndex = -1 Then
            result = False
            errCtrl = cmbKensaku
            Call ErrProvider.SetError(cmbKensaku, msg)
        Else
            Call ErrProvider.SetError(cmbKensaku, "")
        End If

        If Not String.IsNullOrEmpty(txtTekiyo.Text) AndAlso cmbTekiyo.SelectedIndex = -1 Then
            result = False
            errCtrl = cmbTekiyo
            Call ErrProvider.SetError(cmbTekiyo, msg)
        Else
            Call ErrProvider.SetError(cmbTekiyo, "")
        End If

        If Not String.IsNullOrEmpty(txtSyoBun1.Text) AndAlso cmbBun1.SelectedIndex = -1 Then
            result = False
            errCtrl = cmbBun1
            Call ErrProvider.SetError(cmbBun1, msg)
        Else
            Call ErrProvider.SetError(cmbBun1, "")
        End If

        If Not String.IsNullOrEmpty(txtSyoBun2.Text) AndAlso cmbBun2.SelectedIndex = -1 Then
            result = False
            errCtrl = cmbBun2
            Call ErrProvider.SetError(cmbBun2, msg)
        Else
            Call ErrProvider.SetError(cmbBun2, "")
        End If


        ' dt is only a scratch output shared by both CheckDate calls; the parsed dates are not
        ' kept here, and GetCondition parses EditDate1 and EditDate2 again.
        dt = Nothing
        msg = ""

        msg = "日付として認識できません" + vbCrLf + "正しく入力されているか確認して下さい。"

        '更新日1
        If Not CommonUtil.CheckDate(mTxtEditDate1.Text, dt, mTxtEditDate1, msg, Me.ErrProvider, True) Then
            result = False
            errCtrl = mTxtEditDate1
        End If

        '更新日2
        If Not CommonUtil.CheckDate(mTxtEditDate2.Text, dt, mTxtEditDate2, msg, Me.ErrProvider, True) Then
            result = False
            errCtrl = mTxtEditDate2
        End If

        If result = False Then
            MenuUtils.StatusToolStrip("入力情報が不足しているか不正なデータを登録しようとしています。", False, Me.ParentForm, False)

            ' MaskedTextBox does not derive from TextBox, so a failing date box gets focus without
            ' its text being selected.
            If TypeOf errCtrl Is TextBox Then
                DirectCast(errCtrl, TextBox).SelectAll()
            End If
            errCtrl.Focus()
        End If

        Return result

    End Function
#End Region

#Region "フインドコード"
    ' ----------------------------------------------------------------------------------------
    ' [機能]フインドコード
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Sub FindSyoCode(ByVal txtTarget As TextBox)
        Dim sql As String
        sql = ""
        ' Lists every MST_SYOHIN row with its category name; the LEFT JOIN keeps products whose
        ' 商品分類1コード has no match in MST_SYOBUN1.
        sql = sql + "SELECT "
        sql = sql + "MST_SYOHIN.コード AS 使用コード, "
        sql = sql + "MST_SYOHIN.検索コード, "
        sql = sql + "MST_SYOBUN1.名称 AS 商品分類1, "
        sql = sql + "MST_SYOHIN.名称1 AS 商品名, "
        sql = sql + "MST_SYOHIN.名称2 AS 商品名2, "
        sql = sql + "MST_SYOHIN.名称3 AS 商品名3, "
        sql = sql + "MST_SYOHIN.使用単価, "
        sql = sql + "MST_SYOHIN.標準単価, "
        sql = sql + "MST_SYOHIN.原価 "
        sql = sql + "FROM MST_SYOHIN "
        sql = sql + "LEFT JOIN MST_SYOBUN1 "
        sql = sql + "ON MST_SYOHIN.商品分類1コード = MST_SYOBUN1.コード "
        sql = sql + "ORDER BY MST_SYOHIN.コード;"

        Using frm As New frmSelect(sql)
            ' The wait cursor is set before the modal dialog and reset after the Try, so it is
            ' restored even when the dialog throws.
            Me.Cursor = Cursors.WaitCursor
            Try
                frm.SelectMst = frmSelect.SelectMaster.Syohin
                frm.ShowDialog(Me)
                ' A dialog closed without a choice leaves SelectKoumoku as Nothing and the box
                ' unchanged.
                If Not frm.SelectKoumoku Is Nothing Then
                    ' The picked value is zero-padded like typed input before it is written into
                    ' whichever code box raised the event.
                    txtTarget.Text = frm.SelectKoumoku.ToString().PadLeft(SettingsMain.Setting().Digit.Syohin, "0")
                    ' Moves focus to the next control, so the target box's Validating handler runs
                    ' when focus leaves it and looks up the picked code to fill its name label.
                    Call ProcessTabKey(True)
                End If
            Catch ex As Exception
                MessageBoxEx.Show(Me.Owner, ex.Message)
            End Try
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Using
    End Sub
#End Region

#Region "PropertyToControlValue"
    ' ----------------------------------------------------------------------------------------
    ' [機能]プロパティの値をコントロールに設定
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Sub PropertyToControlValue()
        ' Called from Form_Shown; the Validating lookups do not run here, so name labels stay as
        ' they are until the user leaves a code box.
        txtSyoCode1.Text = SyohinCode1
        txtSyoCode2.Text = SyohinCode2
        txtYobiCode1.Text = YobiCode1
        txtYobiCode2.Text = YobiCode2
        txtTanaNo.Text = TanaNo
        txtSyoName1.Text = SyohinName1
        txtSyoName2.Text = SyohinName2
        txtSyoName3.Text = SyohinName3
        txtKensaku.Text = KensakuCode
        txtTekiyo.Text = Tekiyo
        txtSyoBun1.Text = SyohinBun1
        txtSyoBun2.Text = SyohinBun2
        mTxtEditDate1.Text = EditDate1
        mTxtEditDate2.Text = EditDate2
    End Sub
#End Region

#Region "ControlValueToProperty"
    ' ----------------------------------------------------------------------------------------
    ' [機能]コントロールの値をプロパティに設定
    ' [備考]
    ' ----------------------------------------------------------------------------------------
    Private Sub ControlValueToProperty()

        ' Called only after InputCheck passes, or by ClearCondition; texts are copied as typed, so
        ' a code box that failed validation never reaches the properties through OK.
        SyohinCode1 = txtSyoCode1.Text
        SyohinCode2 = txtSyoCode2.Text
        YobiCode1 = txtYobiCode1.Text
        YobiCode2 = txtYobiCode2.Text
        TanaNo = txtTanaNo.Text
        SyohinName1 = txtSyoName1.Text
        SyohinName2 = txtSyoName2.Text
        SyohinName3 = txtSyoName3.Text
        KensakuCode = txtKensaku.Text
        Tekiyo = txtTekiyo.Text
        SyohinBun1 = txtSyoBun1.Text
        SyohinBun2 = txtSyoBun2.Text
        EditDate1 = mTxtEditDate1.Text
        EditDate2 = mTxtEditDate2.Text
    End Sub
#End Region

End Class
