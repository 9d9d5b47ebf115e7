' Radio button whose Up and Down arrows move focus like Shift+Tab and Tab: IsInputKey claims both
' arrows so they reach OnKeyDown, which forwards a Tab-style dialog key before the base handler
' runs.
Option Strict On
Public Class RadioButtonEx
    Inherits System.Windows.Forms.RadioButton

#Region "コンストラクタ&メソッド"

#Region "コンストラクタ"

    Public Sub New()
        MyBase.New()

    End Sub

#End Region

#End Region

#Region "オーバーライドメソッド"

#Region "IsInputKey"

    Protected Overrides Function IsInputKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return keyData = Keys.Up OrElse _
            keyData = Keys.Down OrElse _
            MyBase.IsInputKey(keyData)
    End Function

#End Region

#Region "OnKeyDown"

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Down Then
            Me.ProcessDialogKey(Keys.Tab)
        ElseIf e.KeyCode = Keys.Up Then
            MyBase.ProcessDialogKey(Keys.Tab Or Keys.Shift Or _
                                Keys.LButton)
        End If

        ' The base call still raises KeyDown for subscribers after focus has moved.
        MyBase.OnKeyDown(e)
    End Sub

#End Region

#End Region

End Class
