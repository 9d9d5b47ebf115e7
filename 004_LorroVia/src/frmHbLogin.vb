''' <summary>
''' A modal login prompt: OK copies the typed user name and password into UserName and Password and
''' closes with OK, while Cancel or Escape closes without copying them. The form-level KeyDown
''' handler moves focus between input controls on Enter, so a form-level handler only sees child
''' keystrokes when KeyPreview is on.
''' </summary>
Public Class frmHbLogin

    Private _UserName As String
    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            _UserName = value
        End Set
    End Property

    Private _Password As String
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' On a modal form, setting DialogResult already ends ShowDialog; the properties are filled
        ' before Close returns control, so the caller can read them.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Password = txtPassword.Text
        Me.UserName = txtUserName.Text
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' UserName and Password keep whatever values they had before, so the caller should check
        ' DialogResult before using them.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmHbLogin_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown


        Select Case e.KeyCode
            Case Keys.Enter

                ' Only these input control types get Enter-to-next-field; Enter on buttons is left
                ' alone.
                If TypeOf Me.ActiveControl Is TextBoxEx OrElse TypeOf Me.ActiveControl Is ComboBox OrElse TypeOf Me.ActiveControl Is RadioButton OrElse TypeOf Me.ActiveControl Is CheckBox OrElse TypeOf Me.ActiveControl Is MaskedTextBox Then
                    Dim skipCursorMove As Boolean = False

                    ' Multiline boxes are handled apart because Enter may be wanted inside the
                    ' text, and Ctrl+Enter keeps focus in the box.
                    If TypeOf Me.ActiveControl Is TextBox Then
                        If CType(Me.ActiveControl, TextBox).Multiline Then
                            'マルチライン時の特別処理
                            If e.Modifiers And Keys.Control Then
                                'Ctrl+Enterはそのまま
                                skipCursorMove = True
                            ElseIf e.KeyCode = Keys.Down Then
                                skipCursorMove = True
                            ElseIf e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up Then
                                '上下キーによるカーソル移動
                                Dim selStart As Integer = CType(Me.ActiveControl, TextBox).SelectionStart
                                '先頭行でないときはそのまま
                                If CType(Me.ActiveControl, TextBox).GetLineFromCharIndex(selStart) > 0 Then
                                    skipCursorMove = True
                                End If
                            End If
                        End If
                    End If

                    If Not skipCursorMove Then
                        ' Shift alone reverses direction, so Shift+Enter goes to the previous
                        ' control; with wrap on, the last control leads back to the first.
                        Dim moveBackwards As Boolean = (e.Modifiers = Keys.Shift) OrElse (e.KeyCode = Keys.Up)
                        Me.SelectNextControl(Me.ActiveControl, Not moveBackwards, True, True, True)
                    End If
                End If

            Case Keys.Escape
                ' Closing a modal form without setting DialogResult returns Cancel to the caller.
                Me.Close()
        End Select
    End Sub
End Class
