' Text box that caps its content by Shift_JIS byte count instead of character count. WndProc
' intercepts WM_CHAR (&H102), dropping the message when OnChar marks it handled, and WM_PASTE
' (&H302), which OnPaste replaces by inserting only as much clipboard text as fits. The custom
' paste runs only when MaxLength could let more bytes in than MaxByteLength allows.
Imports System.ComponentModel

Namespace Ralletro.Windows.Forms
    Public Class MaxByteLengthTextBox
        Inherits System.Windows.Forms.TextBox

        Sub New()
            MaxByteLength = 65535
        End Sub

        <Description("エディット コントロールに入力できる最大文字バイト数を指定します。"), _
            Category("動作"), DefaultValue(&HFFFF)> Public Overridable Property MaxByteLength() As Integer
            Get
                Return _MaxByteLength
            End Get
            Set(ByVal Value As Integer)
                If _MaxByteLength <> Value Then
                    _MaxByteLength = Value
                End If
            End Set
        End Property

        Private _MaxByteLength As Integer

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

            Select Case m.Msg
                Case &H102
                    Dim e As New KeyPressEventArgs(ChrW(m.WParam.ToInt32))
                    OnChar(e)
                    If e.Handled Then
                        Exit Sub
                    End If
                Case &H302
                    ' Shift_JIS uses at most two bytes per character; with the defaults, 32767*2 =
                    ' 65534 is not above 65535, so the normal paste is kept.
                    If MaxLength * 2 > MaxByteLength Then
                        OnPaste(New EventArgs)
                        'OnPasteが呼び出された時、
                        'Handledプロパティを使用できないため、例外的に直接return
                        Exit Sub
                    End If
            End Select

            MyBase.WndProc(m)
        End Sub

        Protected Overridable Sub OnChar(ByVal e As System.Windows.Forms.KeyPressEventArgs)
            ' Control characters such as backspace are never blocked.
            If Char.IsControl(e.KeyChar) Then Exit Sub

            Dim sjisEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
            Dim cbEdit As Integer = sjisEnc.GetByteCount(Text)
            Dim cbKey As Integer = sjisEnc.GetByteCount(e.KeyChar.ToString)
            Dim cbSelect As Integer = sjisEnc.GetByteCount(SelectedText)
            ' Bytes after the keystroke replaces the selection: text あいう (6 bytes) with い selected
            ' (2) and key A (1) gives 5.
            If cbEdit + cbKey - cbSelect > MaxByteLength Then
                e.Handled = True
            End If
        End Sub

        Protected Overridable Sub OnPaste(ByVal e As System.EventArgs)
            Dim clipValue As Object = System.Windows.Forms.Clipboard.GetDataObject.GetData(System.Windows.Forms.DataFormats.Text)

            If clipValue Is Nothing Then Exit Sub

            Dim sjisEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
            Dim edit As String = clipValue.ToString
            Dim cbEdit As Integer = sjisEnc.GetByteCount(Text)
            Dim cbInput As Integer = sjisEnc.GetByteCount(edit)
            Dim cbSelect As Integer = sjisEnc.GetByteCount(SelectedText)
            ' Room left once the selection is replaced; zero or less means the paste does nothing.
            Dim cbEnabe As Integer = MaxByteLength - (cbEdit - cbSelect)

            If cbEnabe <= 0 Then
                Exit Sub
            ElseIf cbEnabe >= cbInput Then
                SelectedText = edit
            Else
                Dim cutLength As Integer = 0
                ' Keeps the longest prefix that fits: with 3 bytes free, あいう stops after あ (2
                ' bytes), since あい needs 4.
                While cutLength < edit.Length AndAlso sjisEnc.GetByteCount(edit.Substring(0, cutLength + 1)) <= cbEnabe
                    cutLength += 1
                End While
                SelectedText = edit.Substring(0, cutLength)
            End If
        End Sub

    End Class
End Namespace
