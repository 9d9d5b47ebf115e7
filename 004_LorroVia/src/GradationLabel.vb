' Draws a label whose background is a linear gradient between BackColor and BackColor2 and whose
' text is an outlined path. Both colours are held in this class, and leaving one Empty makes it
' follow the parent's BackColor, or DefaultBackColor when there is no parent. OnPaintBackground
' fills the gradient; OnPaint then strokes the text outline with EdgeColor and EdgeLineWidth and
' fills it with ForeColor, placing it through GetButtonStringFormat according to TextAlign. The
' base OnPaint is not called, so the label's normal text rendering never appears.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Public Class GradationLabel
    Inherits System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()

        ' Sets the base control's colour rather than the shadowing BackColor below, so the
        ' underlying Label stays transparent while the gradient colours are kept separately.
        MyBase.BackColor = Color.Transparent
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.CompositingQuality = CompositingQuality.HighQuality
        Dim drawstring As String = Me.Text '文字列

        Dim p As New GraphicsPath  '文字列のパス
        Dim sf As StringFormat = GetButtonStringFormat()
        ' Font.Height, the font's line spacing in pixels, is used as the em size, and the text is
        ' laid out in the client rectangle with the alignment from GetButtonStringFormat.
        p.AddString(drawstring, Me.Font.FontFamily, CType(Me.Font.Style, Integer), Me.Font.Height, Me.ClientRectangle, sf)
        sf.Dispose()

        Dim myedgepen As New Pen(_EdgeColor, _EdgeLineWidth)  '縁取りのためのペン
        ' The outline is stroked before the fill, so the fill covers the inner half of the pen;
        ' with EdgeLineWidth 3, about 1.5 pixels of edge remain visible outside each glyph.
        e.Graphics.DrawPath(myedgepen, p)

        Dim myBrush As New SolidBrush(Me.ForeColor)
        e.Graphics.FillPath(myBrush, p) '文字列のパスに色をつける

        myedgepen.Dispose()
        myBrush.Dispose()
        p.Dispose()

    End Sub
    ''' <summary>
    ''' Translates TextAlign into StringFormat settings: the Top, Middle or Bottom part sets
    ''' LineAlignment, and the Left, Center or Right part sets Alignment. The caller owns the result
    ''' and disposes it.
    ''' </summary>
    Private Function GetButtonStringFormat() As StringFormat
        Dim Result As New StringFormat

        Select Case Me.TextAlign
            Case ContentAlignment.MiddleCenter
                Result.LineAlignment = StringAlignment.Center
                Result.Alignment = StringAlignment.Center
            Case ContentAlignment.MiddleLeft
                Result.LineAlignment = StringAlignment.Center
                Result.Alignment = StringAlignment.Near
            Case ContentAlignment.MiddleRight
                Result.LineAlignment = StringAlignment.Center
                Result.Alignment = StringAlignment.Far
            Case ContentAlignment.TopCenter
                Result.LineAlignment = StringAlignment.Near
                Result.Alignment = StringAlignment.Center
            Case ContentAlignment.TopLeft
                Result.LineAlignment = StringAlignment.Near
                Result.Alignment = StringAlignment.Near
            Case ContentAlignment.TopRight
                Result.LineAlignment = StringAlignment.Near
                Result.Alignment = StringAlignment.Far
            Case ContentAlignment.BottomCenter
                Result.LineAlignment = StringAlignment.Far
                Result.Alignment = StringAlignment.Center
            Case ContentAlignment.BottomLeft
                Result.LineAlignment = StringAlignment.Far
                Result.Alignment = StringAlignment.Near
            Case ContentAlignment.BottomRight
                Result.LineAlignment = StringAlignment.Far
                Result.Alignment = StringAlignment.Far
        End Select
        Return Result
    End Function
    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        ' When either end colour is Transparent, the base background is painted first; the
        ' gradient is then filled over the whole client area in every case.
        If Me.BackColor = Color.Transparent OrElse Me.BackColor2 = Color.Transparent Then
            MyBase.OnPaintBackground(pevent)
        End If
        Using gb As New LinearGradientBrush( _
            Me.ClientRectangle, Me.BackColor, Me.BackColor2, Me.GradientMode)
            pevent.Graphics.FillRectangle(gb, Me.ClientRectangle)
        End Using

    End Sub

    ''' <summary>
    ''' Shadows Control.BackColor with Overloads, so code that holds the label as a Control or Label
    ''' reads the base colour, which stays Transparent, rather than this one.
    ''' </summary>
    Public Overloads Property BackColor() As Color

        Get
            If Not Me._BackColor = Color.Empty Then
                Return Me._BackColor
            End If

            If Not Me.Parent Is Nothing Then
                Return Me.Parent.BackColor
            Else
                Return DefaultBackColor
            End If
        End Get
        Set(ByVal Value As Color)
            Me._BackColor = Value
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Resetting stores Empty, which makes the getter follow the parent again;
    ''' ShouldSerializeBackColor, which the designer finds by name, then reports nothing to persist.
    ''' </summary>
    Public Overrides Sub ResetBackColor()
        Me.BackColor = Color.Empty
    End Sub
    '  内部で使われる
    Private Function ShouldSerializeBackColor() As Boolean

        Return Not Me._BackColor = Color.Empty
    End Function

    Private _BackColor As Color

    Private _BackColor2 As Color
    <System.ComponentModel.Category("表示"), System.ComponentModel.Description( _
    "コンポーネントの背景色のグラデーションの終了色です。")> _
    Public Property BackColor2() As Color

        Get
            ' Falls back in the same way as BackColor, so a label with neither colour set paints a
            ' flat gradient in the parent's colour.
            If Not Me._BackColor2 = Color.Empty Then
                Return Me._BackColor2
            End If

            If Not Me.Parent Is Nothing Then
                Return Me.Parent.BackColor
            Else
                Return DefaultBackColor
            End If
        End Get
        Set(ByVal Value As Color)
            Me._BackColor2 = Value
            Me.Invalidate()
        End Set
    End Property
    Public Sub ResetBackColor2()
        Me.BackColor2 = Color.Empty
    End Sub
    '  内部で使われる
    Private Function ShouldSerializeBackColor2() As Boolean

        Return Not Me._BackColor2 = Color.Empty
    End Function

    ''' <summary>
    ''' EdgeLineWidth and EdgeColor repaint at once through Refresh, while the colour and gradient
    ''' setters only Invalidate and wait for the next paint.
    ''' </summary>
    Private _EdgeLineWidth As Integer = 3
    <System.ComponentModel.Category("表示"), System.ComponentModel.Description("縁の太さを設定します。")> _
    Public Property EdgeLineWidth() As Integer
        Get
            Return Me._EdgeLineWidth
        End Get
        Set(ByVal Value As Integer)
            Me._EdgeLineWidth = Value
            Me.Refresh()
        End Set
    End Property
    Private _EdgeColor As Color = Color.Black
    <System.ComponentModel.Category("表示"), System.ComponentModel.Description("縁の色を設定します。")> _
    Public Property EdgeColor() As Color
        Get
            Return Me._EdgeColor
        End Get
        Set(ByVal Value As Color)
            Me._EdgeColor = Value
            Me.Refresh()
        End Set
    End Property

    Private _GradientMode As System.Drawing.Drawing2D.LinearGradientMode = System.Drawing.Drawing2D. _
    LinearGradientMode.Horizontal

    ''' <summary>
    ''' The gradient spans the client rectangle; with Horizontal it runs from BackColor at the left
    ''' edge to BackColor2 at the right.
    ''' </summary>
    <System.ComponentModel.Category("表示"), System.ComponentModel.Description( _
    "コンポーネントの背景色のグラデーションの方向です。"), System.ComponentModel. _
    DefaultValue(GetType(System.Drawing.Drawing2D.LinearGradientMode), "Horizontal")> _
    Public Property GradientMode() As System.Drawing.Drawing2D.LinearGradientMode

        Get
            Return Me._GradientMode
        End Get
        Set(ByVal Value As LinearGradientMode)
            Me._GradientMode = Value
            Me.Invalidate()
        End Set
    End Property

End Class
