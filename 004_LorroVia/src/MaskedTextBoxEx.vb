' Masked text box that highlights itself and shows a status message while focused, moves focus
' with the Up and Down arrows, ignores Enter, and opens a calendar dialog on double-click or
' Space. OnEnter and OnLeave work as a pair: the first applies FocusedBackColor and
' FocusedMessage, and the second restores White and clears the status label.
Imports System.Drawing
Imports System.ComponentModel
Public Class MaskedTextBoxEx
    Inherits MaskedTextBox

    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(True)> _
    Public Property Calender As Boolean = True
    ''' <summary>
    ''' DefaultValue attributes only guide the designer; CalenderFormat starts as Nothing until it
    ''' is set.
    ''' </summary>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue("yyyy/MM/dd")> _
    Public Property CalenderFormat As String
    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(GetType(Color), "White")> _
    Public Property FocusedBackColor As Color = Color.White
    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(GetType(String), "")> _
    Public Property FocusedMessage As String
    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(GetType(System.Windows.Forms.ToolStripStatusLabel), Nothing)> _
    Private _FocusedMessageControl As ToolStripStatusLabel
    Public Property FocusedMessageControl As ToolStripStatusLabel
        Get
            Return _FocusedMessageControl
        End Get
        Set(ByVal value As ToolStripStatusLabel)
            _FocusedMessageControl = value
        End Set
    End Property


    Protected Overloads Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If (e.KeyChar = ChrW(13)) Then
            '網掛け３（エンター入力キャンセル）
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        'フォーカス取得色
        If Me.Enabled Then
            MyBase.BackColor = _FocusedBackColor
        End If
        'エラーメッセージ
        If Not FocusedMessageControl Is Nothing AndAlso Not String.IsNullOrEmpty(FocusedMessage) Then
            FocusedMessageControl.Text = FocusedMessage
        End If

        ' SelectAll on entry lets typing replace the whole existing entry.
        Me.Focus()

        Me.SelectAll()

        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        If Me.Enabled Then
            MyBase.BackColor = System.Drawing.Color.White
        End If
        'エラーメッセージ
        If Not FocusedMessageControl Is Nothing AndAlso Not String.IsNullOrEmpty(FocusedMessage) Then
            FocusedMessageControl.Text = ""
        End If
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnDoubleClick(e As System.EventArgs)
        'カレンダー表示
        ShowCalenderForm()
        MyBase.OnDoubleClick(e)
    End Sub

    ''' <summary>
    ''' カレンダー表示
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs)
        Dim downflg As Keys
        If e.KeyCode = Keys.Down Then
            downflg = Keys.Tab
        Else
            ' LButton Or Back has the value of Keys.Tab, so Up sends Shift+Tab and moves focus
            ' backward, while Down sends Tab; setting Handled stops the mask box from also acting
            ' on the arrow.
            downflg = Keys.LButton Or Keys.Back Or Keys.Shift
        End If
        If e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up Then
            MyBase.ProcessDialogKey(downflg)
            e.Handled = True
        End If
        If e.KeyCode = Keys.Space Then
            ShowCalenderForm()
        End If
        MyBase.OnKeyDown(e)

    End Sub

    ''' <summary>
    ''' Does nothing when Calender is False. Parent must be set, because the dialog's owner is the
    ''' parent's top-level control. A chosen value is written to Text with CalenderFormat, and an
    ''' unset CalenderFormat passes Nothing as the format.
    ''' </summary>
    Private Sub ShowCalenderForm()
        If Calender Then
            Using frm As New frmCalender(Parent.TopLevelControl)
                frm.MultiSelect = False
                frm.ShowDialog()
                If frm.CalenderValue <> Nothing Then
                    Me.Text = frm.CalenderValue.ToString(CalenderFormat)
                End If
                frm.Close()
            End Using
        End If

    End Sub

End Class
