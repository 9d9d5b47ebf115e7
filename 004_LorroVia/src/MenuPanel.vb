' Panel that draws its own face: a linear gradient between BackColor1 and BackColor2 inset two
' pixels, a one-pixel frame in each color around it, and TitleText at (10,10). OnPaint hands all
' drawing to DrawPanel. Only the TitleText setter repaints; the color and gradient settings appear
' at the next paint. Resizes are coalesced: OnResize registers a one-shot Application.Idle handler
' that invalidates once and then unregisters itself.
Imports System.ComponentModel

<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.Panel))> _
Public Class MenuPanel

	Sub New()
		' Drawing into an offscreen buffer keeps the full repaint from flickering.
		Me.DoubleBuffered = True

		InitializeComponent()
	End Sub

    <Description("パネル上に表示するテキストです。"),
    Category("表示"),
     DefaultValue("")>
    Public Property TitleText() As String
        Get
            Return panelTitleText
        End Get
        Set(ByVal Value As String)
            panelTitleText = Value

            Me.Invalidate()
        End Set
    End Property

    Private panelTitleText As String = ""

    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)
        DrawPanel(pe.Graphics)
    End Sub

    Public Property BackColor1() As System.Drawing.Color
        Get
            Return _BackColor1
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _BackColor1 = Value

        End Set
    End Property

    Public Property BackColor2() As System.Drawing.Color
        Get
            Return _BackColor2
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _BackColor2 = Value

        End Set
    End Property

    Public Property GradientMode() As System.Drawing.Drawing2D.LinearGradientMode
        Get
            Return _GradientMode
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.LinearGradientMode)
            _GradientMode = Value

        End Set
    End Property

    Private _BackColor1 As System.Drawing.Color = System.Drawing.Color.Silver
    Private _BackColor2 As System.Drawing.Color = System.Drawing.Color.White
    Private _GradientMode As System.Drawing.Drawing2D.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal

    Private Sub DrawPanel(ByVal g As System.Drawing.Graphics)
        Dim r As Rectangle = Me.ClientRectangle
        If r.Width <= 0 Or r.Height <= 0 Then Exit Sub

        ' Leaves a two-pixel margin for the frames; a 100x50 client gives a fill area of
        ' (2,2,96,46).
        r.Inflate(-2, -2)
        ' A gradient brush cannot be built over an empty rectangle, so a client of four pixels or
        ' less in either direction skips the fill.
        If r.Width > 0 And r.Height > 0 Then
            Dim br As New Drawing2D.LinearGradientBrush( _
                r, _BackColor1, _BackColor2, _GradientMode)
            g.FillRectangle(br, r)
            br.Dispose()
        End If

        ' DrawRectangle covers width+1 pixels, so the size shrinks by one first; from (2,2,96,46)
        ' the inner frame becomes (1,1,97,47) and the outer one (0,0,99,49), the client's edge.
        r.Width -= 1
        r.Height -= 1
        r.Inflate(1, 1)
        Using p2 As New Pen(_BackColor2)
            g.DrawRectangle(p2, r)
        End Using
        r.Inflate(1, 1)
        Using p1 As New Pen(_BackColor1)
            g.DrawRectangle(p1, r)
        End Using

        Dim sb As New SolidBrush(Me.ForeColor)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        g.DrawString(panelTitleText, Me.Font, sb, 10, 10)
        sb.Dispose()

    End Sub

    ''' <summary>
    ''' Non-Nothing while an idle repaint is pending.
    ''' </summary>
    Private resizeEeventArgs As System.EventArgs = Nothing

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)

        ' Only the first resize since the last idle repaint subscribes, so the handler is never
        ' added twice.
        If resizeEeventArgs Is Nothing Then
            resizeEeventArgs = e
            AddHandler Application.Idle, AddressOf OnIdleInvalidate
        End If
    End Sub

    Private Sub OnIdleInvalidate( _
        ByVal s As Object, ByVal e As System.EventArgs)

        If Not resizeEeventArgs Is Nothing Then
            Me.Invalidate()

            resizeEeventArgs = Nothing
            RemoveHandler Application.Idle, AddressOf OnIdleInvalidate
        End If
    End Sub

End Class
