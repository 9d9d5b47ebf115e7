''' <summary>
''' Gives a ComboBox its own background while focused, plus keyboard shortcuts. OnEnter saves
''' BackColor and opens the list if the control is not yet focused. OnGotFocus then applies
''' FocusedBackColor, and OnLeave restores the saved colour, so this relies on Enter being raised
''' before GotFocus. Down on the last item or Up on the first passes focus to the next or previous
''' control. Only digits and Backspace get through, and a digit selects the item at that index.
''' </summary>
Public Class ComboboxEx
    Inherits ComboBox

    Private _FocusedBackColor As Color = Color.White
    Private _BackColorBeforeFocus As Color
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(Color), "White")>
    Public Property FocusedBackColor() As System.Drawing.Color
        Get
            Return _FocusedBackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            _FocusedBackColor = value
        End Set
    End Property

    Protected Overrides Sub OnEnter(e As EventArgs)
        'Enterイベントが発生するとき（フォーカスを得る直前）、Enterイベントが発生してほしくない場合は、
        'If の行をコメント等で無効にしてビルド後、ComboboxWF.dll をデザイナ上で再度読み込ませてください。

        If Not Me.Focused Then
            Me.DroppedDown = True
        End If

        _BackColorBeforeFocus = Me.BackColor
        MyBase.OnEnter(e)

    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        If Enabled Then
            Me.BackColor = FocusedBackColor
        End If
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)

        If Enabled Then
            ' Restores the colour held before focus.
            Me.BackColor = _BackColorBeforeFocus
        End If
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        ' With no items, SelectedIndex is -1 and equals Count - 1, so Down moves focus on at once.
        If Me.SelectedIndex = Me.Items.Count - 1 AndAlso e.KeyCode = Keys.Down Then
            Me.ProcessDialogKey(Keys.Tab)
        ElseIf Me.SelectedIndex = 0 AndAlso e.KeyCode = Keys.Up Then
            MyBase.ProcessDialogKey(Keys.Shift + Keys.Tab)
        End If
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        If (e.KeyChar < Chr(48) OrElse e.KeyChar > Chr(57)) AndAlso e.KeyChar <> Chr(Keys.Back) Then
            e.Handled = True
        ElseIf e.KeyChar <> Chr(Keys.Back) Then
            Dim iindex As Integer = Convert.ToInt32(e.KeyChar.ToString)
            ' For example '3' selects the fourth item only when at least four exist; otherwise the
            ' selection is left as it was.
            If (Me.Items.Count > iindex) Then SelectedIndex = iindex
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class
