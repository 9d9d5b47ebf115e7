Imports Common

''' <summary>
''' ハンディデータ１行の変更。frmHandyData fills the fields from the selected row, shows this
''' dialog and, when it closes with OK, writes the fields back to the row. KoumokuCode1 is the
''' warehouse (the receiving warehouse for 振替 and 委託) and KoumokuCode2 the customer, the
''' supplier or the issuing warehouse; 棚卸 has no KoumokuCode2, 振替 and 棚卸 no unit price.
''' </summary>
Public Class frmHandyDataEdit

    ''' <summary>ハンディデータの種類（frmHandyData のタブの順）</summary>
    Public Enum DenSyu
        Uri
        Shiire
        Furikae
        Tana
        Itaku
    End Enum

    Public HtDataType As DenSyu
    Public DenDate As Date
    Public KoumokuCode1 As String
    Public KoumokuCode2 As String
    Public SyoCode As String
    Public TantoCode As String
    Public Suryo As Integer
    Public Tanka As Decimal

    Private ErrProvider As New ErrorProvider

    Private Sub frmHandyDataEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Select Case HtDataType
            Case DenSyu.Uri
                Me.lblKoumoku2.Text = "得意先"
            Case DenSyu.Shiire
                Me.lblKoumoku2.Text = "仕入先"
            Case DenSyu.Furikae, DenSyu.Itaku
                Me.lblKoumoku1.Text = "入庫倉庫"
                Me.lblKoumoku2.Text = "出庫倉庫"
        End Select
        Dim hasKoumoku2 As Boolean = (HtDataType <> DenSyu.Tana)
        Me.lblKoumoku2.Visible = hasKoumoku2
        Me.txtKoumoku2.Visible = hasKoumoku2
        Me.lblKoumoku2Name.Visible = hasKoumoku2
        Dim hasTanka As Boolean = (HtDataType <> DenSyu.Furikae AndAlso HtDataType <> DenSyu.Tana)
        Me.lblTanka.Visible = hasTanka
        Me.txtTanka.Visible = hasTanka

        Me.mTxtDenDate.Text = DenDate.ToString("yyyyMMdd")
        Me.txtTanto.Text = TantoCode
        Me.txtKoumoku1.Text = KoumokuCode1
        Me.txtKoumoku2.Text = KoumokuCode2
        Me.txtSyohin.Text = SyoCode
        Me.txtSuryo.Text = Suryo.ToString
        Me.txtTanka.Text = Tanka.ToString
        ShowNames()
    End Sub

    ''' <summary>Koumoku2 is a warehouse for 振替 and 委託, else the customer or the supplier.</summary>
    Private Function Koumoku2Name(ByVal code As String) As String
        Select Case HtDataType
            Case DenSyu.Uri : Return CommonUtil.GetTokui(code)
            Case DenSyu.Shiire : Return CommonUtil.GetShiire(code)
            Case Else : Return CommonUtil.GetSouko(code)
        End Select
    End Function

    Private Sub ShowNames()
        Me.lblTantoName.Text = CommonUtil.GetTanto(Me.txtTanto.Text)
        Me.lblKoumoku1Name.Text = CommonUtil.GetSouko(Me.txtKoumoku1.Text)
        Me.lblKoumoku2Name.Text = Koumoku2Name(Me.txtKoumoku2.Text)
        Me.lblSyohinName.Text = CommonUtil.GetSyohin(Me.txtSyohin.Text)
    End Sub

    Private Sub Code_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtTanto.Validated, txtKoumoku1.Validated, txtKoumoku2.Validated, txtSyohin.Validated
        ShowNames()
    End Sub

    ''' <summary>
    ''' The date, the product and the quantity are required and every code given must be in its
    ''' master; each wrong field gets its own error mark and the last one gets the focus.
    ''' </summary>
    Private Function InputCheck(ByRef denDateValue As Date, ByRef suryoValue As Integer, ByRef tankaValue As Decimal) As Boolean
        Dim bad As Control = Nothing
        For Each c As Control In New Control() {Me.mTxtDenDate, Me.txtTanto, Me.txtKoumoku1, Me.txtKoumoku2, Me.txtSyohin, Me.txtSuryo, Me.txtTanka}
            ErrProvider.SetError(c, "")
        Next

        If Not Date.TryParseExact(Me.mTxtDenDate.Text, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, denDateValue) Then
            ErrProvider.SetError(Me.mTxtDenDate, "日付として認識できません")
            bad = Me.mTxtDenDate
        End If
        If Me.txtTanto.Text <> "" AndAlso Me.lblTantoName.Text = "" Then
            ErrProvider.SetError(Me.txtTanto, "登録がありません")
            bad = Me.txtTanto
        End If
        If Me.txtKoumoku1.Text <> "" AndAlso Me.lblKoumoku1Name.Text = "" Then
            ErrProvider.SetError(Me.txtKoumoku1, "登録がありません")
            bad = Me.txtKoumoku1
        End If
        If Me.txtKoumoku2.Visible AndAlso Me.txtKoumoku2.Text <> "" AndAlso Me.lblKoumoku2Name.Text = "" Then
            ErrProvider.SetError(Me.txtKoumoku2, "登録がありません")
            bad = Me.txtKoumoku2
        End If
        If Me.lblSyohinName.Text = "" Then
            ErrProvider.SetError(Me.txtSyohin, "登録がありません")
            bad = Me.txtSyohin
        End If
        If Not Integer.TryParse(Me.txtSuryo.Text, suryoValue) Then
            ErrProvider.SetError(Me.txtSuryo, "数値を入力して下さい")
            bad = Me.txtSuryo
        End If
        tankaValue = 0
        If Me.txtTanka.Visible AndAlso Not Decimal.TryParse(Me.txtTanka.Text, tankaValue) Then
            ErrProvider.SetError(Me.txtTanka, "数値を入力して下さい")
            bad = Me.txtTanka
        End If

        If bad IsNot Nothing Then
            bad.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ShowNames()
        Dim d As Date
        Dim s As Integer
        Dim t As Decimal
        If Not InputCheck(d, s, t) Then Exit Sub

        DenDate = d
        TantoCode = Me.txtTanto.Text
        KoumokuCode1 = Me.txtKoumoku1.Text
        KoumokuCode2 = If(Me.txtKoumoku2.Visible, Me.txtKoumoku2.Text, KoumokuCode2)
        SyoCode = Me.txtSyohin.Text
        Suryo = s
        Tanka = t
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmHandyDataEdit_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Enter moves to the next field, as on the other input screens.
        If e.KeyCode = Keys.Enter AndAlso Not TypeOf Me.ActiveControl Is Button Then
            Me.SelectNextControl(Me.ActiveControl, e.Modifiers <> Keys.Shift, True, True, True)
            e.Handled = True
        End If
    End Sub

End Class
