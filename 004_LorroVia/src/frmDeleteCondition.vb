''' <summary>
''' A dialog that collects one delete condition: the slip type is fixed, the user picks a field from
''' cmbDenItem and types a value for it, and the caller reads the choice through DeleteDenItem and
''' DeleteDenItemValue. Choosing a field resets the value box and switches it between numeric
''' right-aligned and free-text left-aligned input.
''' </summary>
Public Class frmDeleteCondition

    Public ReadOnly Property DeleteDenItem() As Common.CommonValue.DeleteConditionItem
        Get
            ' The raw combo index is returned as the enum value, so the order of the items added
            ' in Load decides what the caller gets; index 0 is the "no condition" entry.
            Return cmbDenItem.SelectedIndex
        End Get
    End Property

    Public ReadOnly Property DeleteDenItemValue() As String
        Get
            Return txtValue.Text
        End Get
    End Property

    Private Sub frmDeleteCondition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'ODDS伝票固定
        Me.cmbDenKbn.Items.Add("ODDS伝票")
        ' A single fixed entry is selected and the box is locked, so the slip type cannot be
        ' changed here.
        Me.cmbDenKbn.SelectedIndex = 0
        Me.cmbDenKbn.Enabled = False

        With cmbDenItem
            .Items.Add("指定しない")
            .Items.Add("伝票種")
            .Items.Add("得意先コード")
            .Items.Add("担当者コード")
            .Items.Add("部門１コード")
            .Items.Add("部門２コード")
            .Items.Add("部門３コード")
            .Items.Add("倉庫コード")
            .Items.Add("摘要")
            .Items.Add("予備数値")
            .Items.Add("予備摘要")
            ' Moving from -1 to 0 raises SelectedIndexChanged, which disables txtValue while no
            ' field is chosen.
            .SelectedIndex = 0
        End With

        txtValue.Text = ""
    End Sub


    Private Sub cmbDenItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDenItem.SelectedIndexChanged
        ' The box is cleared first so a value typed for the previous field, such as free text, is
        ' not left under a numeric-only mode.
        txtValue.Clear()
        ' Index 0 means no field is chosen, so there is nothing to type.
        txtValue.Enabled = (cmbDenItem.SelectedIndex <> 0)

        ' Indexes 1 to 7 and 9 take numbers only and align right; 8 and 10 take any text and align
        ' left; index 0 falls through and keeps the previous mode, with the box disabled.
        Select Case cmbDenItem.SelectedIndex
            Case 1  '伝票種
                txtValue.AllowInput = TextBoxEx.InputType.NumericOnly
                txtValue.TextAlign = HorizontalAlignment.Right
            Case 2  'コード
                txtValue.AllowInput = TextBoxEx.InputType.NumericOnly
                txtValue.TextAlign = HorizontalAlignment.Right
            Case 3  'コード
                txtValue.AllowInput = TextBoxEx.InputType.NumericOnly
                txtValue.TextAlign = HorizontalAlignment.Right
            Case 4  'コード
                txtValue.AllowInput = TextBoxEx.InputType.NumericOnly
                txtValue.TextAlign = HorizontalAlignment.Right
            Case 5  'コード
                txtValue.AllowInput = TextBoxEx.InputType.NumericOnly
                txtValue.TextAlign = HorizontalAlignment.Right
            Case 6  'コード
                txtValue.AllowInput = TextBoxEx.InputType.NumericOnly
                txtValue.TextAlign = HorizontalAlignment.Right
            Case 7  'コード
                txtValue.AllowInput = TextBoxEx.InputType.NumericOnly
                txtValue.TextAlign = HorizontalAlignment.Right
            Case 8  '摘要
                txtValue.AllowInput = TextBoxEx.InputType.All
                txtValue.TextAlign = HorizontalAlignment.Left
            Case 9  '予備数値
                txtValue.AllowInput = TextBoxEx.InputType.NumericOnly
                txtValue.TextAlign = HorizontalAlignment.Right
            Case 10  '予備摘要
                txtValue.AllowInput = TextBoxEx.InputType.All
                txtValue.TextAlign = HorizontalAlignment.Left
        End Select

        ' Errors from moving focus, for example while the box is disabled, are ignored.
        Try
            txtValue.Select()
            txtValue.Focus()
        Catch
        End Try

    End Sub
End Class
