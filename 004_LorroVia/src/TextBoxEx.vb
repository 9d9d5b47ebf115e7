' Extends the standard TextBox for data-entry forms. It paints a colored one-pixel-style border
' and, while the box is empty and unfocused, a gray guide text; both are drawn after the base
' control has handled WM_PAINT. Key presses are filtered by AllowInput and Enter is suppressed.
' The Up and Down arrows move focus to the previous or next control when the caret is on the first
' or last line. On entry and exit it swaps the background color and a status-bar message, and
' whenever the box is unfocused it reformats numeric text in comma or currency form.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Public Class TextBoxEx
    Inherits TextBox

    '入力形式
    '※主にデータバインドでの入出力で使用する形式
    Public Enum InputFormat
        None
        ''' <summary>
        ''' Currency uses the "c" standard format, so the symbol and decimals follow the current
        ''' culture; Comma uses #,##0 with no decimals.
        ''' </summary>
        Currency '通貨形式
        Comma '桁区切り形式
    End Enum

    Public Sub New()
        MyBase.New()
    End Sub

#Region "RectangleBorder"
    ''' <summary>
    ''' Used only when BorderStyle is FixedSingle; changing it invalidates the control so the next
    ''' WM_PAINT redraws the border.
    ''' </summary>
    Private _BorderColor As Color = SystemColors.ControlText
    ''' <summary>
    ''' 境界線の色です。
    ''' BorderStyleプロパティがWindows.Forms.BorderStyle.FixedSingleの場合のみ有効です。
    ''' </summary>
    <System.ComponentModel.Description("境界線の色です。BorderStyleプロパティがWindows.Forms.BorderStyle.FixedSingleの場合のみ有効です。")>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    <System.ComponentModel.Category("カスタム")>
    <System.ComponentModel.DefaultValue(GetType(Color), "ControlText")>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    <System.ComponentModel.Browsable(True)>
    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal value As Color)
            _BorderColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 枠線を描画する
    ''' </summary>
    Protected Overridable Sub DrawRectangle()
        ' Other border styles keep the standard border and get no extra rectangle.
        If Me.BorderStyle = BorderStyle.FixedSingle Then

            ' Draws on top of what the base control has already painted, through a Graphics object
            ' that is released on the dispose line below.
            Dim g As Graphics = Me.CreateGraphics
            Dim rectangle As Rectangle = Me.ClientRectangle

            ' The width field starts at 0, and a GDI+ pen of width 0 still draws one pixel wide.
            Using p As New Pen(BorderColor, CSng(BorderWidth))
                ' One pixel is taken off the width and height so the right and bottom edges fall
                ' inside the client area: a width of 100 puts the vertical lines at x 0 and x 99.
                g.DrawRectangle(p, rectangle.X, rectangle.Y, _
                    rectangle.Width - 1, rectangle.Height - 1)
            End Using
            g.Dispose()
        End If
    End Sub

    Private _BorderWidth As Integer
    ''' <summary>
    ''' コントロールの境界線の幅を取得または設定します。
    ''' </summary>
    ''' <returns>境界線の幅 (単位 : ピクセル)</returns>
    <System.ComponentModel.Category("表示")>
    <System.ComponentModel.DefaultValue(1)>
    <System.ComponentModel.Description("コントロールの境界線の幅を取得または設定します。")>
    Public Property BorderWidth As Integer
        Get
            Return _BorderWidth
        End Get
        Set(ByVal value As Integer)
            _BorderWidth = value
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "キーイベント"
    ''' <summary>
    ''' AllowInput filtering runs first, then Enter is cancelled, and the base handler is called
    ''' last, so it sees e.Handled already set.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
        '入力チェック
        InputCheck(e)

        '改行を無効にする('13'は改行のキーコード)
        If e.KeyChar = Chr(13) Then
            '押されたキーを無効にする
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' Down is mapped to Tab (next control) and every other key to Shift+Tab (previous control);
    ''' the mapping is used only for the Up and Down keys.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs)

        '入力キー（デフォルトは[Shift]+[Tab]）
        Dim Key As Keys

        '入力キーで['↓']が押された時
        If e.KeyCode = Keys.Down Then
            '入力キーを['Tab']キーに変更
            Key = Keys.Tab
        Else
            Key = Keys.Shift Or Keys.Tab
        End If

        '['↓']or['↑']が押された時
        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up) Then
            ' In a one-line box either arrow always moves focus.
            If (Me.Lines.Length < 2) Then 'テキスト行数が1行しかない場合
                MyBase.ProcessDialogKey(Key)
                e.Handled = True        'falseだと下の処理が行われる↓
            ElseIf (e.KeyCode = Keys.Down And Me.Lines.Length = Me.GetLineFromCharIndex(Me.SelectionStart) + 1) Or (e.KeyCode = Keys.Up And Me.GetLineFromCharIndex(Me.SelectionStart) = 0) Then
                MyBase.ProcessDialogKey(Key)
                e.Handled = True        'falseだと下の処理が行われる↓
            End If
        End If

        MyBase.OnKeyDown(e)
    End Sub
#End Region

#Region "フォーカスイベント"
    ''' <summary>文字が入力されている時にフォーカスイベントが発生時していする背景色</summary>
    ''' <returns></returns>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(Color), "White")>
    Public Property FocusedBackColor As Color

    ''' <summary>フォーカスイベントが発生時していする表示メッセージのプロパティ定義</summary>
    ''' <returns>String</returns>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(String), "")>
    Public Property FocusedMessage As String

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(ToolStripStatusLabel), Nothing)>
    Private _FocusedMessageControl As ToolStripStatusLabel

    ''' <summary>
    ''' フォーカスイベントが発生時していする表示コントロール定義
    ''' </summary>
    ''' <returns></returns>
    Public Property FocusedMessageControl As ToolStripStatusLabel
        Get
            Return _FocusedMessageControl
        End Get
        Set(ByVal value As ToolStripStatusLabel)
            _FocusedMessageControl = value
        End Set
    End Property

    ''' <summary>
    ''' The focused color applies only to editable, enabled boxes; FocusedBackColor has no
    ''' initializer, so it stays at its default until it is set.
    ''' </summary>
    Protected Overrides Sub OnEnter(e As System.EventArgs)
        If Me.Enabled AndAlso Not Me.ReadOnly Then
            BackColor = Me.FocusedBackColor
        End If

        '入力テキストがある場合、フォーカス時に全選択する
        If Not String.IsNullOrEmpty(Text) AndAlso Not Multiline Then
            ' Selecting all on entry lets typing replace the existing value; multi-line boxes keep
            ' the caret where it is.
            Me.SelectAll()
        End If

        ' The status label is written only when both the label and the message are set, and
        ' OnLeave clears it under the same condition.
        If FocusedMessageControl IsNot Nothing AndAlso Not String.IsNullOrEmpty(FocusedMessage) Then
            FocusedMessageControl.Text = FocusedMessage
        End If

        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        Dim d As Double

        If Me.Enabled AndAlso Not Me.ReadOnly Then
            ' The background goes back to White, not to the color it had before OnEnter.
            BackColor = Color.White
        End If

        If FocusedMessageControl IsNot Nothing AndAlso Not String.IsNullOrEmpty(FocusedMessage) Then
            FocusedMessageControl.Text = ""
        End If

        ' Text is reformatted on leaving: with Comma, 1234567 becomes 1,234,567 and 1234.6 becomes
        ' 1,235. Currency output contains a symbol that Double.TryParse does not accept by
        ' default, so that text is left as it is on later passes.
        If Not String.IsNullOrEmpty(Text) AndAlso Double.TryParse(Text, d) Then
            Select Case TextFormat
                Case InputFormat.Comma
                    Text = String.Format("{0:#,##0}", d)
                Case InputFormat.Currency
                    Text = String.Format("{0:c}", d)
            End Select
        End If
        MyBase.OnLeave(e)
    End Sub
#End Region

#Region "Format"
    Private _TextFormat As InputFormat
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(InputFormat), "0")>
    Public Property TextFormat As InputFormat
        Get
            Return Me._TextFormat
        End Get
        Set(ByVal Value As InputFormat)
            Me._TextFormat = Value
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        Dim d As Double
        ' Formatting is skipped while the box has focus, so typing is never rewritten; values set
        ' by code or data binding while unfocused are formatted at once.
        If Not String.IsNullOrEmpty(Text) AndAlso Not Me.Focused AndAlso Double.TryParse(Text, d) Then
            Select Case TextFormat
                Case InputFormat.Comma
                    Text = String.Format("{0:#,##0}", d)
                Case InputFormat.Currency
                    Text = String.Format("{0:c}", d)
            End Select
        End If
        MyBase.OnTextChanged(e)
    End Sub
#End Region

#Region "ガイドメッセージの表示"

    '入力を受け付けてない時に、表示するメッセージ文字列
    Private _Guide As String = ""
    ''' ガイドメッセージのプロパティ定義
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(InputFormat), "")>
    Public Property Guide As String
        Get
            Return Me._Guide
        End Get
        Set(ByVal Value As String)
            Me._Guide = Value
            Me.Invalidate()
        End Set
    End Property

    '入力を受け付けてない時に、表示するメッセージの色
    Private _GuideColor As Color = Color.Gray
    ''' メッセージの文字列色定義
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(Color), "Gray")>
    Public Property GuideColor As Color
        Get
            Return Me._GuideColor
        End Get
        Set(ByVal Value As Color)
            Me._GuideColor = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' ウィンドウメッセージが処理されるときに発生する
    ''' </summary>
    ''' <param name="m">処理対象のウィンドウメッセージ</param>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base control paints first, so the guide and border drawn below are placed on top of
        ' its output.
        MyBase.WndProc(m)

        ' 再描画
        If m.Msg = WM_PAINT Then
            ' フォーカスがない
            If Not Me.Focused Then
                ' 文字列が入力されていないか
                If String.IsNullOrEmpty(Replace(Me.Text, vbNewLine, "")) Then
                    ' ガイド描画
                    DrawGuide()
                End If
            End If
            ' 枠線・天地効果
            DrawRectangle()
        End If
    End Sub

    ' 再描画を通知する定数
    Private Const WM_PAINT As Integer = &HF

    ''' <summary>
    ''' ガイド描画
    ''' </summary>
    Private Sub DrawGuide()
        ' The whole client area is first covered so the guide does not overlap what the base
        ' control drew.
        Using g As Graphics = Me.CreateGraphics
            Using b As New SolidBrush(Me.BackColor)
                ' A disabled parent counts as disabled too, so the guide is shown on the system
                ' control color in that case.
                If (Not Me.Enabled) OrElse ((Me.Parent IsNot Nothing) _
                    AndAlso (Not Me.Parent.Enabled)) Then
                    ' 無効
                    g.FillRectangle(SystemBrushes.Control, Me.ClientRectangle)
                Else
                    ' 枠線以外を有効色で塗る
                    g.FillRectangle(b, Me.ClientRectangle)
                End If
                ' 描画形式
                Dim f As TextFormatFlags = TextFormatFlags.VerticalCenter
                ' 描画(垂直方向中央寄せ)
                TextRenderer.DrawText(g, Me._Guide, Me.Font, Me.ClientRectangle, _
                    Me._GuideColor, f)
            End Using
        End Using
    End Sub
#End Region

#Region "入力タイプの判定"
    Public Enum InputType
        [All]
        NumericOnly
        NumMinus
        NumMinusDot
        NumHyphen
        NumAlphabet
    End Enum

    '入力タイプの判定プロパティ定義
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(InputType), "0")>
    Public Property AllowInput As InputType

    '入力を許可しないキーが押されたときに、キー入力を破棄するための処理
    Private Function InputCheck(ByRef e As System.Windows.Forms.KeyPressEventArgs) _
        As System.Windows.Forms.KeyPressEventArgs

        ' A rejected character is dropped by setting e.Handled; the returned value is the same
        ' object and OnKeyPress does not use it.
        Select Case Me.AllowInput
            Case InputType.All
                'すべて入力を許可
            Case InputType.NumericOnly
                '数字&BACKSPACE以外
                If e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then
                    ' Besides digits and Backspace, NumericOnly lets three other control
                    ' characters through; every other character is dropped.
                    If e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> ChrW(3) AndAlso e.KeyChar <> ChrW(22) AndAlso e.KeyChar <> ChrW(24) Then
                        e.Handled = True
                    End If
                End If
            Case InputType.NumMinus
                'マイナス符号の1度のみ
                'マイナス符号の重複を避ける
                If e.KeyChar = "-"c Then
                    ' A minus sign is accepted only when the box is empty, because the length test
                    ' covers the IndexOf test: "" accepts it, "5" rejects it.
                    If Text.IndexOf("-") >= 1 OrElse Text.Length >= 1 Then
                        e.Handled = True
                    End If
                ElseIf e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then
                    ' Unlike NumericOnly, only Backspace passes here among non-digit characters.
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If

            Case InputType.NumMinusDot
                'ドットが1度のみ,'マイナス'はテキスト先頭のみ許矩
                '数字,-,.以外
                If e.KeyChar = "."c Then
                    ' A dot is rejected when the box is empty or already has one: "" rejects it,
                    ' "-" accepts it and gives "-.", "1.2" rejects it.
                    If Text.IndexOf(".") >= 0 OrElse Text.Length = 0 Then
                        e.Handled = True
                    End If
                ElseIf e.KeyChar = "-"c Then
                    If Text.IndexOf("-") >= 1 OrElse Text.Length >= 1 Then
                        e.Handled = True
                    End If
                ElseIf e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If

            Case InputType.NumHyphen
                '数字やBackSpace以外、'-'入力を許可
                If e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then
                    ' Hyphens are accepted at any position and any number of times.
                    If e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "-"c Then
                        e.Handled = True 'Keysプロパティ'数字&-'

                    End If
                End If
            Case InputType.NumAlphabet
                'JANコード用
                '数字 & BackSpace & '-' & 大小文字以外
                If e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then
                    If e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "-"c Then
                        ' Only ASCII letters A–Z and a–z pass this check, together with digits,
                        ' Backspace and the hyphen.
                        If e.KeyChar < "A"c OrElse e.KeyChar > "Z"c Then
                            If e.KeyChar < "a"c OrElse e.KeyChar > "z"c Then '大文字または小文字'
                                e.Handled = True
                            End If
                        End If
                    End If

                End If
        End Select
        ' Returns the same event object it was given, with Handled possibly set.
        Return e
    End Function
#End Region
End Class
