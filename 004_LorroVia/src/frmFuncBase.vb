''' <summary>
''' The function-key row (F1 to F12 at the foot of the screen) that the menu screens share. A
''' screen built on it names its keys in its own designer and acts on them in FunctionKey; a key
''' whose button has no caption does nothing, and Esc closes the screen as F12 does here.
''' </summary>
Public Class frmFuncBase

    ''' <summary>Index 0 is F1 and index 11 is F12; each button's Tag holds its key number.</summary>
    Protected FuncButtons() As Button

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        Me.FuncButtons = New Button() {Me.ButtonF1, Me.ButtonF2, Me.ButtonF3, Me.ButtonF4, Me.ButtonF5, Me.ButtonF6, _
                                       Me.ButtonF7, Me.ButtonF8, Me.ButtonF9, Me.ButtonF10, Me.ButtonF11, Me.ButtonF12}
        For i As Integer = 0 To Me.FuncButtons.Length - 1
            AddHandler Me.FuncButtons(i).Click, AddressOf Me.FuncButton_Click
        Next
    End Sub

    Private Sub FuncButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btnClicked As Button = DirectCast(sender, Button)
        If Not btnClicked.Enabled OrElse String.IsNullOrEmpty(btnClicked.Text.Trim) Then Exit Sub

        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
        FunctionKey(CInt(btnClicked.Tag))
    End Sub

    ''' <summary>ファンクションキーの処理（画面ごとに上書きする）</summary>
    Protected Overridable Sub FunctionKey(ByVal keyNo As Integer)
        If keyNo = 12 Then Me.Close()
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1 To Keys.F12
                FuncButton_Click(Me.FuncButtons(e.KeyCode - Keys.F1), Nothing)
                e.Handled = True
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

End Class
