' Draws a push button as a rounded rectangle with a soft edge shadow, a flat surface colour, a
' highlight that fades out by mid-height, and wrapped text, all rebuilt from Width and Height each
' time OnPaint runs. Hover and press feedback works differently: the mouse and Space handlers call
' Refresh for a clean repaint, then paint an outline or a darkening straight onto a CreateGraphics
' surface, so that overlay lasts only until the next repaint. btnState decides how the text is
' drawn. mouseDowning is shared by the mouse and keyboard handlers, so a held press is drawn once
' and Space raises Click once. The CornerR and ShadowSize setters recompute Padding before they
' repaint.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

<DefaultEvent("Click")> _
<Description("角が丸いボタン")> _
Public Class RoundButton

#Region "内部変数"
    ''' <summary>
    ''' Set to Pressed only by a left mouse press, and read only by DrawText; OnClick sets Hover or
    ''' Normal, and the mouse-up, leave and enabled-changed handlers reset it to Normal.
    ''' </summary>
    Private btnState As ButtonState
    ''' <summary>
    ''' Width in pixels of the shadow ring around the body; the body path is inset by this amount on
    ''' every side, and 0 skips the shadow entirely.
    ''' </summary>
    Private m_shadowSize As Integer = 1
    ''' <summary>
    ''' Used directly as the width and height of each corner arc's bounding box, so the default 10
    ''' gives a radius of 5.
    ''' </summary>
    Private m_cornerR As Integer = 10 '直径なので半径の2倍 
    Private m_surfaceColor As Color = Color.RoyalBlue
    Private m_highLightColor As Color = Color.White
    Private m_borderColor As Color = Color.GreenYellow
    Private m_buttonText As String = "RoundButton"
    ''' <summary>
    ''' True from the first left-mouse or Space press until its release; while it is set, further
    ''' presses skip the overlay drawing and Space does not raise Click again.
    ''' </summary>
    Private mouseDowning As Boolean = False

    ''' <summary>
    ''' Pen width of the hover and press outline; the pen is centred on the body outline, so half of
    ''' it falls outside the body.
    ''' </summary>
    Private m_flameBorderWidth As Integer = 5

    Private _TextAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Private _StatusMessage As String
#End Region

#Region "コントロールのプロパティ"

    <Browsable(True), Category("Appearance")> _
    <Description("角の丸さを指定します。（半径）")> _
    Public Property CornerR() As Integer
        Get
            ' Halves the stored diameter, so this getter undoes the setter's doubling: setting 8
            ' stores 16 and reads back 8.
            Return m_cornerR \ 2
        End Get
        Set(ByVal Value As Integer)
            ' A zero or negative radius throws before anything changes; a valid value updates
            ' Padding before Refresh, so the synchronous repaint wraps text against the new inset.
            If Value > 0 Then
                m_cornerR = Value * 2
            Else
                Throw New ArgumentException("0 以上の値を入れてください。", "Corner R")
            End If
            RenewPadding()
            Refresh()
        End Set
    End Property

    <Browsable(True), Category("Appearance")> _
    <Description("ボタン表面のハイライトの色を指定します。")> _
    Public Property HighLightColor() As Color
        Get
            Return m_highLightColor
        End Get
        Set(ByVal Value As Color)
            m_highLightColor = Value
            Refresh()
        End Set
    End Property

    <Browsable(True), Category("Appearance")> _
    <Description("ボタン表面の色を指定します。")> _
    Public Property SurfaceColor() As Color
        Get
            Return m_surfaceColor
        End Get
        Set(ByVal Value As Color)
            m_surfaceColor = Value
            Refresh()
        End Set
    End Property

    <Browsable(True), Category("Appearance")> _
    <Description("ボタン上にマウスが来た時の枠の色を指定します。")> _
    Public Property BorderColor() As Color
        Get
            Return m_borderColor
        End Get
        Set(ByVal Value As Color)
            ' No Refresh here because this colour is used only by the overlay drawn on mouse enter
            ' and press, so a change shows on the next hover.
            m_borderColor = Value
        End Set
    End Property

    <Browsable(True), Category("Appearance")> _
    <Description("枠線の太さを指定します。")> _
    Public Property FlameBorderWidth() As Integer
        Get
            Return m_flameBorderWidth
        End Get
        Set(ByVal Value As Integer)
            ' Also read only when the hover or press outline is drawn, so no repaint is triggered
            ' here.
            m_flameBorderWidth = Value
        End Set
    End Property


    <Browsable(True), Category("Appearance")> _
    <Description("ボタンの文字列を指定します。")> _
    Public Property ButtonText() As String
        Get
            Return m_buttonText
        End Get
        Set(ByVal Value As String)
            m_buttonText = Value
            Refresh()
        End Set
    End Property

    <Browsable(True), Category("Appearance")> _
    <Description("影の大きさを指定します。")> _
    Public Property ShadowSize() As Integer
        Get
            Return m_shadowSize
        End Get
        Set(ByVal Value As Integer)
            ' Zero is allowed and turns the shadow off; Padding is recomputed because the shadow
            ' width is part of it.
            If Value >= 0 Then
                m_shadowSize = Value
            Else
                Throw New ArgumentException("0 以上の値を入れてください。", "ShadowSize")
            End If
            RenewPadding()
            Refresh()
        End Set
    End Property


    <Browsable(True), _
    Description("テキストをどのように配置するかを取得または設定します。")> _
    Public Property TextAlign() As ContentAlignment
        Get
            Return _TextAlign
        End Get
        Set(ByVal Value As ContentAlignment)
            ' No repaint here; the new alignment takes effect at the next paint.
            _TextAlign = Value
        End Set
    End Property

    ''' <summary>
    ''' Routes the base Text to ButtonText, so both names share one string and a change through
    ''' either one repaints.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return ButtonText
        End Get
        Set(ByVal value As String)
            ButtonText = value
        End Set
    End Property

    <Description("表示する文字列を指定します。"), Browsable(True)> _
    Public Property StatusMessage() As String
        Get
            Return _StatusMessage
        End Get
        Set(ByVal value As String)
            _StatusMessage = value
        End Set
    End Property

    Public Enum ButtonState
        Normal
        Hover
        Pressed
    End Enum

#End Region

#Region "コンストラクタ"
    '''<summary>
    ''' RoundButtonクラスのコンストラクタ
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'このメソッドはデザイナで必要です。
        InitializeComponent()

        Me.DoubleBuffered = True

        ' Every path is computed from the current Width and Height, so repainting on resize keeps
        ' the shapes in step; transparent back colour support is what lets BackColor be
        ' Transparent, so the parent shows outside the rounded corners.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent

        ' Brings Padding in line with the default corner and shadow before the first paint.
        RenewPadding()

    End Sub

#End Region

#Region "ライフサイクルメソッド"

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)

        '力技だけど再描画
        Refresh()

        ' Drawn after Refresh onto a temporary screen surface, so the outline sits on top of the
        ' freshly painted button but vanishes on the next repaint.
        Dim g As Graphics = CreateGraphics()
        DrawButtonCorner(g, m_borderColor)
        g.Dispose()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)

        ' Repainting after the reset erases any outline or darkening drawn outside OnPaint.
        btnState = ButtonState.Normal

        Refresh()
    End Sub


    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)

        If e.Button = MouseButtons.Left Then
            ' Setting Pressed before Refresh makes OnPaint draw the smaller, shifted text; the
            ' darkening and the outline are then laid over it.
            btnState = ButtonState.Pressed

            'これのおかげで押しっぱなしが再描画されない
            If Not mouseDowning Then
                mouseDowning = True

                '力技だけど再描画
                Refresh()

                Dim g As Graphics = CreateGraphics()
                DrawButtonSurfaceDown(g)
                DrawButtonCorner(g, m_borderColor)
                g.Dispose()
            End If
        End If

        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        ' Repaints only if a press was recorded, which clears the pressed overlay and the text
        ' offset; this also ends a press that Space started.
        btnState = ButtonState.Normal

        If mouseDowning Then
            mouseDowning = False
            Refresh()
        End If

        MyBase.OnMouseUp(e)
    End Sub

    Private Function GetContainState(ByVal ctrl As Control, ByVal rect As Rectangle) As Boolean
        ' MousePosition is in screen coordinates, so it is converted into ctrl's client space
        ' before rect is tested.
        Dim pos As Point = MousePosition
        Dim clientPos As Point = ctrl.PointToClient(pos)
        Return rect.Contains(clientPos)
    End Function


    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        ' A click raised from the keyboard can arrive while the cursor is elsewhere, so the state
        ' becomes Hover only when the cursor is over the control.
        If Me.ClientRectangle.Contains(Me.PointToClient(MousePosition)) Then
            btnState = ButtonState.Hover
        Else
            btnState = ButtonState.Normal
        End If

        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)

        ' Resetting matters because DrawText draws no text on a disabled control unless the state
        ' is Pressed.
        btnState = ButtonState.Normal

        Refresh()
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)

    End Sub
    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        MyBase.OnEnter(e)

    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        MyBase.OnLostFocus(e)

        ' Repainting drops any hover or press overlay drawn outside OnPaint.
        Refresh()
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        ' Only the first Space press passes this test and raises Click; auto-repeat while the key
        ' is held does not.
        If Not mouseDowning AndAlso e.KeyCode = Keys.Space Then
            mouseDowning = True

            'ひとまず再描画
            Refresh()

            ' Only the darkening is overlaid, and btnState is left as it was, so the text is not
            ' shifted the way a mouse press shifts it.
            Dim g As Graphics = CreateGraphics()
            DrawButtonSurfaceDown(g)
            g.Dispose()

            ' Click is raised on key-down, not on release.
            OnClick(New EventArgs)
        End If

        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
        ' AndAlso binds tighter than OrElse, so this test passes for any Space release, whether or
        ' not a press was recorded.
        If mouseDowning AndAlso (e.KeyCode = Keys.Space) OrElse e.KeyCode = Keys.Space Then
            mouseDowning = False
            Refresh()
        End If

        MyBase.OnKeyUp(e)
    End Sub

#End Region

#Region "描画メソッド"

    ''' <summary>
    ''' Everything, text included, is painted through DrawButtonSurface; base painting is not
    ''' called.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        DrawButtonSurface(e.Graphics)

    End Sub

#End Region

#Region "描画系内部メソッド"

    ''' <summary>
    ''' Insets content to where a 45-degree line from a corner arc's centre meets the arc, plus the
    ''' shadow: diameter 10 gives radius 5, cos 45° × 5 = 3.53 truncated to 3, so Padding = 5 + 1 −
    ''' 3 = 3; CornerR 20 with shadow 1 gives 20 + 1 − 14 = 7.
    ''' </summary>
    Private Sub RenewPadding()
        '均等への距離を取得
        Dim margin As Integer = m_cornerR \ 2

        'パディングの取得
        Const radian As Double = 45 * Math.PI / 180
        Dim marginOffset As Integer = CInt(Math.Truncate(Math.Cos(radian) * margin))

        Padding = New Padding(margin + m_shadowSize - marginOffset)
    End Sub

    Private Sub DrawText(ByVal g As Graphics)


        ' This inset rectangle only sets the wrap width; the text itself is laid out against the
        ' full ClientRectangle further down.
        Dim area As New Drawing.Rectangle(Padding.Left, Padding.Top, Width - Padding.Left - Padding.Right, Height - Padding.Top - Padding.Bottom)
        Dim newStr As New System.Text.StringBuilder
        Dim actStr As New System.Text.StringBuilder

        ' Wraps one character at a time: once the growing line measures wider than the area width
        ' minus Font.Size, a line break goes after the character that crossed the limit, which
        ' stays on the current line (the remove-and-reappend leaves it unchanged); with area width
        ' 60 and a 9-point font, a line breaks after exceeding 51 pixels.
        For Each catchar As Char In m_buttonText
            actStr.Append(catchar)
            Dim strLenth As Size = TextRenderer.MeasureText(actStr.ToString, Font)
            If strLenth.Width > area.Width - Font.Size Then
                actStr.Remove(actStr.Length - 1, 1)
                actStr.Append(catchar)
                actStr.AppendLine("")
                newStr.Append(actStr.ToString)
                actStr = New System.Text.StringBuilder
            End If
        Next
        newStr.Append(actStr.ToString)

        Dim strRect As RectangleF = ClientRectangle
        ' Nothing is drawn when the control has no area.
        If strRect.Width <= 0 Or strRect.Height <= 0 Then
            Exit Sub
        End If

        Dim sFormat As StringFormat = GetButtonStringFormat()
        ' Pressed text is drawn 2 points smaller and moved 2 pixels right and down; a disabled
        ' control that is not pressed gets no text at all.
        If btnState = ButtonState.Pressed Then
            Dim downFOnt As New Font(Font.Name, Font.Size - 2)

            strRect.X = strRect.X + 2
            strRect.Y = strRect.Y + 2

            Dim downbrush As New SolidBrush(ForeColor)
            g.DrawString(newStr.ToString, downFOnt, downbrush, strRect, sFormat)
            downbrush.Dispose()
            downFOnt.Dispose()

        ElseIf Enabled Then
            Dim brush As New SolidBrush(ForeColor)
            g.DrawString(newStr.ToString, Font, brush, strRect, sFormat)
            brush.Dispose()
        End If

        sFormat.Dispose()

    End Sub

    Private Function GetButtonStringFormat() As StringFormat
        Dim sFormat As New StringFormat()
        ' Show makes an ampersand underline the character after it instead of printing the
        ' ampersand itself.
        sFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show

        ' LineAlignment carries the vertical part of the ContentAlignment and Alignment the
        ' horizontal part; any other value keeps the StringFormat's initial alignment.
        Select Case TextAlign
            Case Drawing.ContentAlignment.MiddleCenter
                sFormat.LineAlignment = StringAlignment.Center
                sFormat.Alignment = StringAlignment.Center

            Case Drawing.ContentAlignment.MiddleLeft
                sFormat.LineAlignment = StringAlignment.Center
                sFormat.Alignment = StringAlignment.Near

            Case Drawing.ContentAlignment.MiddleRight
                sFormat.LineAlignment = StringAlignment.Center
                sFormat.Alignment = StringAlignment.Far

            Case Drawing.ContentAlignment.TopCenter
                sFormat.LineAlignment = StringAlignment.Near
                sFormat.Alignment = StringAlignment.Center

            Case Drawing.ContentAlignment.TopLeft
                sFormat.LineAlignment = StringAlignment.Near
                sFormat.Alignment = StringAlignment.Near
            Case Drawing.ContentAlignment.TopRight
                sFormat.LineAlignment = StringAlignment.Near
                sFormat.Alignment = StringAlignment.Far

            Case Drawing.ContentAlignment.BottomCenter
                sFormat.LineAlignment = StringAlignment.Far
                sFormat.Alignment = StringAlignment.Center

            Case Drawing.ContentAlignment.BottomLeft
                sFormat.LineAlignment = StringAlignment.Far
                sFormat.Alignment = StringAlignment.Near

            Case Drawing.ContentAlignment.BottomRight
                sFormat.LineAlignment = StringAlignment.Far
                sFormat.Alignment = StringAlignment.Far
        End Select

        Return sFormat
    End Function
    ''' <summary>
    ''' Same mapping expressed as TextRenderer flags; Left and Top are the zero flags, so those
    ''' cases add nothing for them.
    ''' </summary>
    Private Function GetStringFormatFlags() As TextFormatFlags
        Dim flags As New TextFormatFlags()
        Select Case _TextAlign
            Case ContentAlignment.MiddleCenter
                flags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter

            Case ContentAlignment.MiddleLeft
                flags = TextFormatFlags.VerticalCenter

            Case ContentAlignment.MiddleRight
                flags = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter

            Case ContentAlignment.TopCenter
                flags = TextFormatFlags.HorizontalCenter
            Case ContentAlignment.TopLeft
                flags = TextFormatFlags.Default
            Case ContentAlignment.TopRight
                flags = TextFormatFlags.Right

            Case ContentAlignment.BottomCenter
                flags = TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter
            Case ContentAlignment.BottomLeft
                flags = TextFormatFlags.Bottom
            Case ContentAlignment.BottomRight
                flags = TextFormatFlags.Bottom Or TextFormatFlags.Right
        End Select
        Return flags
    End Function

    ''' <summary>
    ''' Applied at the start of each drawing routine because every CreateGraphics surface starts
    ''' with default settings.
    ''' </summary>
    Private Sub SetSmoothMode(ByVal g As Graphics)
        '描画をキレイに
        g.SmoothingMode = SmoothingMode.HighQuality
        '文字列描画もキレイに
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        g.PixelOffsetMode = PixelOffsetMode.HighQuality
    End Sub

    ''' <summary>
    ''' Outline of the whole control: four arcs of diameter m_cornerR, placed clockwise from
    ''' top-left, with w and h as the top-left of the right and bottom arcs' boxes; AddArc joins
    ''' consecutive arcs with straight edges and CloseFigure adds the left edge.
    ''' </summary>
    Private Function GetShadowPath() As GraphicsPath
        Dim graphicsPath As New GraphicsPath()
        Dim w As Integer = Width - m_cornerR
        Dim h As Integer = Height - m_cornerR

        graphicsPath.AddArc(0, 0, m_cornerR, m_cornerR, 180, 90)
        graphicsPath.AddArc(w, 0, m_cornerR, m_cornerR, 270, 90)
        graphicsPath.AddArc(w, h, m_cornerR, m_cornerR, 0, 90)
        graphicsPath.AddArc(0, h, m_cornerR, m_cornerR, 90, 90)
        graphicsPath.CloseFigure()

        Return graphicsPath
    End Function

    ''' <summary>
    ''' In a path gradient, blend position 0 is the path boundary and 1 the centre, so the shadow is
    ''' transparent at the edge, ramps to faint black at per, then stays flat; per = 2 × shadow /
    ''' shorter side, so shadow 1 on a 100×40 button gives 0.05, which is 1 pixel of the 20-pixel
    ''' half-height.
    ''' </summary>
    Private Function GetShadowBrush(ByVal graphicsPath As GraphicsPath) As PathGradientBrush

        Dim btush As New PathGradientBrush(graphicsPath)
        Dim cBlend As New ColorBlend

        Dim per As Single = 0
        If Width < Height Then
            per = ((m_shadowSize * 2.0F) / Width)
        Else
            per = ((m_shadowSize * 2.0F) / Height)
        End If

        cBlend.Positions = New Single() {0.0F, per, 1.0F}
        cBlend.Colors = New Color() {Color.FromArgb(0, Color.White), _
                                    Color.FromArgb(20, 0, 0, 0), _
                                    Color.FromArgb(20, 0, 0, 0)}
        btush.CenterColor = Color.Black
        btush.CenterPoint = New PointF(Width \ 2, Height \ 2)
        btush.InterpolationColors = cBlend

        Return btush
    End Function

    Private Sub DrawButtonSurface(ByVal g As Graphics)
        SetSmoothMode(g)

        '遅いけどとりあえず動く
        'ブラシの用意
        Dim sBrush As Brush
        Dim grBrush As LinearGradientBrush

        ' s, w and h inset the body by s on every side: left arcs start at s, right and bottom
        ' arcs at Width or Height minus m_cornerR minus s.
        Dim s As Integer = m_shadowSize
        Dim w As Integer = Width - m_cornerR
        Dim h As Integer = Height - m_cornerR

        'grBrushはサーフェースに沿って線形にして、全部に影響させないために矩形にする
        Dim gbx2 As Integer = Height \ 2
        'まず下と左がキレイに消えるようにサーフェースとおんなじのパスを用意
        Dim shadowPath As GraphicsPath = Nothing
        If m_shadowSize > 0 Then
            shadowPath = GetShadowPath()
        End If

        'それから上と右が消える用パスをサーフェースの内側までのをば
        Dim graphicsPath As New GraphicsPath()
        graphicsPath.AddArc(s, s, m_cornerR, m_cornerR, 180, 90)
        graphicsPath.AddArc(w - s, s, m_cornerR, m_cornerR, 270, 90)
        graphicsPath.AddArc(w - s, h - s, m_cornerR, m_cornerR, 0, 90)
        graphicsPath.AddArc(s, h - s, m_cornerR, m_cornerR, 90, 90)
        graphicsPath.CloseFigure()
        ' One more pixel of inset keeps the highlight just inside the body's edge.
        s = s + 1
        Dim hglightPath As New GraphicsPath()
        hglightPath.AddArc(s, s, m_cornerR, m_cornerR, 180, 90)
        hglightPath.AddArc(w - s, s, m_cornerR, m_cornerR, 270, 90)
        ' Runs down the right side from where the top-right arc ends to half height; the
        ' zero-length line that follows adds the edge across to the left side, and CloseFigure
        ' closes back up to the top-left arc.
        hglightPath.AddLine(Width - s, s + (m_cornerR \ 2), Width - s, gbx2)
        hglightPath.AddLine(s, gbx2, s, gbx2)

        hglightPath.CloseFigure()

        '影ブラシをば
        Dim shBrush As PathGradientBrush = Nothing
        ' The shadow brush exists only when there is a shadow; the highlight gradient after it
        ' runs from opaque highlight at y 0 to transparent at gbx2 + 1, just past the highlight's
        ' bottom edge, so the highlight spans a single gradient pass and fades out by mid-height.
        If m_shadowSize > 0 Then
            shBrush = GetShadowBrush(shadowPath)
        End If

        'ボタンブラシをば
        sBrush = New SolidBrush(m_surfaceColor)

        'ハイライトブラシをば
        grBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, gbx2 + 1), System.Drawing.Color.FromArgb(255, m_highLightColor), System.Drawing.Color.FromArgb(0, m_surfaceColor))

        'シャドーウ
        If m_shadowSize > 0 Then
            ' Fill order matters: shadow first, then the body over its centre, then the highlight
            ' over the body's top half, so each layer covers the one before.
            g.FillPath(shBrush, shadowPath)
        End If
        'ボタン描く
        g.FillPath(sBrush, graphicsPath)
        'ハイライト描く
        g.FillPath(grBrush, hglightPath)

        ' Text goes last so it sits above the highlight.
        DrawText(g)

        'あとしまつ
        If m_shadowSize > 0 Then
            ' The shadow path and brush are created only when m_shadowSize > 0, so they are
            ' disposed under the same test.
            shadowPath.Dispose()
        End If
        graphicsPath.Dispose()
        hglightPath.Dispose()
        If m_shadowSize > 0 Then
            shBrush.Dispose()
        End If
        grBrush.Dispose()
        sBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Lays a 30-alpha black fill over the body shape used by DrawButtonSurface, darkening whatever
    ''' is already on screen there.
    ''' </summary>
    Private Sub DrawButtonSurfaceDown(ByVal g As Graphics)
        SetSmoothMode(g)

        Dim s As Integer = m_shadowSize
        Dim w As Integer = Width - m_cornerR
        Dim h As Integer = Height - m_cornerR

        'まず下と左がキレイに消えるようにサーフェースとおんなじのパスを用意
        Dim sBrush As Brush = New SolidBrush(Color.FromArgb(30, Color.Black))

        Dim shadowPath As New GraphicsPath()
        shadowPath.AddArc(s, s, m_cornerR, m_cornerR, 180, 90)
        shadowPath.AddArc(w - s, s, m_cornerR, m_cornerR, 270, 90)
        shadowPath.AddArc(w - s, h - s, m_cornerR, m_cornerR, 0, 90)
        shadowPath.AddArc(s, h - s, m_cornerR, m_cornerR, 90, 90)
        shadowPath.CloseFigure()

        g.FillPath(sBrush, shadowPath)

        shadowPath.Dispose()
        sBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Strokes the body outline with a half-transparent pen in lineColor; callers draw it straight
    ''' on screen, so it lasts only until the next repaint.
    ''' </summary>
    Private Sub DrawButtonCorner(ByVal g As Graphics, ByVal lineColor As Color)
        SetSmoothMode(g)

        Dim s As Integer = m_shadowSize
        Dim w As Integer = Width - m_cornerR
        Dim h As Integer = Height - m_cornerR

        'まず下と左がキレイに消えるようにサーフェースとおんなじのパスを用意
        Dim sPen As Pen = New Pen(Color.FromArgb(128, lineColor), m_flameBorderWidth)

        Dim shadowPath As New GraphicsPath()
        shadowPath.AddArc(s, s, m_cornerR, m_cornerR, 180, 90)
        shadowPath.AddArc(w - s, s, m_cornerR, m_cornerR, 270, 90)
        shadowPath.AddArc(w - s, h - s, m_cornerR, m_cornerR, 0, 90)
        shadowPath.AddArc(s, h - s, m_cornerR, m_cornerR, 90, 90)
        shadowPath.CloseFigure()

        g.DrawPath(sPen, shadowPath)

        shadowPath.Dispose()
        sPen.Dispose()

    End Sub
#End Region


End Class 'RoundButton
