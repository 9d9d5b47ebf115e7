' Table layout panel whose background switches to FocusedBackColor while focus is inside it and
' back to white when focus leaves, painted with double buffering to reduce flicker.
Imports System.ComponentModel

Public Class TableLayoutPanelEx
    Inherits TableLayoutPanel

    Public Sub New()
        MyBase.New()

        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

    End Sub

    Private _FocusedBackColor As Color = Color.White
    <DefaultValue(GetType(Color), "White"), Browsable(True)> _
        Public Property FocusedBackColor() As Color
        Get
            Return _FocusedBackColor
        End Get
        Set(ByVal Value As Color)
            _FocusedBackColor = Value
        End Set
    End Property

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        If Me.Enabled Then
            MyBase.BackColor = FocusedBackColor
        End If
        MyBase.OnEnter(e)
    End Sub

    ''' <summary>
    ''' Restores plain white, not any earlier BackColor; a disabled panel keeps its colour.
    ''' </summary>
    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        If Me.Enabled Then
            MyBase.BackColor = Color.White
        End If
        MyBase.OnLeave(e)
    End Sub

End Class
