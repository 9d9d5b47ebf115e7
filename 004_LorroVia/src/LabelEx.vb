' Label that draws its own border, optionally dashed and rounded, and reformats integer text as
' grouped digits or as currency when it loses focus. BackColor is shadowed so that an Empty value
' follows the parent's colour. OnPaintBackground and OnPaint use the same border settings: the
' base background is painted only for a rounded border, and OnPaint fills and strokes the shape
' before the base class draws the text over it.
Imports System.Drawing
Imports System.ComponentModel

Public Class LabelEx
    Inherits System.Windows.Forms.Label


    <System.ComponentModel.DefaultValue(GetType(Format), "0"), System.ComponentModel.Browsable(True)> _
    Public Property TextFormat As Format
    ''' <summary>
    ''' Only text that Integer.TryParse accepts is reformatted. Under Comma, 1234567 becomes
    ''' "1,234,567"; text already shown as "1,234" no longer parses, so it is left alone. Currency
    ''' uses the current culture's currency format.
    ''' </summary>
    Protected Overloads Overrides Sub OnLeave(ByVal e As System.EventArgs)
        'ロストフォーカスでフォーマットを解除
        If Me.Enabled Then
            MyBase.BackColor = System.Drawing.Color.White
        End If
        Dim res As Integer
        If Not String.IsNullOrEmpty(Me.Text) AndAlso Integer.TryParse(Me.Text, res) Then
            Select Case TextFormat
                Case Format.Comma
                    Me.Text = String.Format("{0:#,##0}", res)
                Case Format.Currency
                    Me.Text = String.Format("{0:c}", res)
                Case Else
                    '処理なし
            End Select
        End If
        MyBase.OnLeave(e)
    End Sub
    ''' <summary>
    ''' None has the value 0, which is the default named on TextFormat.
    ''' </summary>
    Public Enum Format
        None
        Currency
        Comma
    End Enum

    Public Sub New()
        MyBase.New()
        ' The base Label stays transparent and draws no border of its own; the visible background
        ' and border all come from OnPaint, using the properties below.
        MyBase.BackColor = Color.Transparent
        MyBase.BorderStyle = Windows.Forms.BorderStyle.None
    End Sub

    Private _BorderColor As Color = Color.Black
    Private _BorderStyle As BorderStyle = BorderStyle.None
    Private _BorderWidth As Integer = 1
    ''' <summary>
    ''' A Curvature of 0 selects square corners.
    ''' </summary>
    Private _Curvature As Integer = 0

    ''' <summary>
    ''' The base background is needed only for a rounded border, where OnPaint does not fill the
    ''' corners outside the path; in every other case OnPaint fills the whole client rectangle.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not (Me.BorderStyle = LorroVia.BorderStyle.None) AndAlso Me.Curvature > System.Convert.ToInt32(0) Then
            MyBase.OnPaintBackground(e)
        End If

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)


        If Me.BorderStyle = LorroVia.BorderStyle.None Then
            Using b As New SolidBrush(Me.BackColor)
                e.Graphics.FillRectangle(b, Me.ClientRectangle)
            End Using
        Else
            Using p As New Pen(Me.BorderColor, Me.BorderWidth)

                p.DashStyle = ConvertToDashStyle(Me.BorderStyle)
                Dim rect As Rectangle = Me.ClientRectangle
                ' The rectangle moves in by half the pen width, rounded down, and shrinks by the
                ' full width, so the centred stroke stays inside the client area; with BorderWidth
                ' 3 it starts at offset 1 and is 3 pixels narrower and shorter.
                rect.X += rect.X + System.Convert.ToInt32(Math.Floor(System.Convert.ToDecimal(Me.BorderWidth / 2)))
                rect.Y += rect.Y + System.Convert.ToInt32(Math.Floor(System.Convert.ToDecimal(Me.BorderWidth / 2)))
                rect.Width -= Me.BorderWidth
                rect.Height -= Me.BorderWidth
                If Me.Curvature = System.Convert.ToInt32(0) Then
                    Using b As New SolidBrush(Me.BackColor)
                        e.Graphics.FillRectangle(b, Me.ClientRectangle)
                    End Using
                    e.Graphics.DrawRectangle(p, rect)
                Else
                    ' Curvature is used as the width and height of each corner arc's bounding box,
                    ' capped at the rectangle's size. The four 90-degree arcs run clockwise from
                    ' the top right, and CloseFigure joins them with straight edges.
                    Dim arcWidth As Integer = Me.Curvature
                    If Me.Curvature > rect.Width Then
                        arcWidth = rect.Width
                    End If
                    Dim arcHeight As Integer = Me.Curvature
                    If Me.Curvature > rect.Height Then
                        arcHeight = rect.Height
                    End If
                    Using path As New Drawing2D.GraphicsPath
                    path.StartFigure()
                    path.AddArc(rect.Right - arcWidth, rect.Top, arcWidth, arcHeight, 270, 90)
                    path.AddArc(rect.Right - arcWidth, rect.Bottom - arcHeight, arcWidth, arcHeight, 0, 90)
                    path.AddArc(rect.Left, rect.Bottom - arcHeight, arcWidth, arcHeight, 90, 90)
                    path.AddArc(rect.Left, rect.Top, arcWidth, arcHeight, 180, 90)
                    path.CloseFigure()

                    Using b As New SolidBrush(Me.BackColor)
                        e.Graphics.FillPath(b, path)
                    End Using

                    ' Anti-aliasing is switched on only for the rounded outline, and the earlier
                    ' mode is restored so the base text drawing keeps the caller's setting.
                    Dim sm As Drawing2D.SmoothingMode = e.Graphics.SmoothingMode
                    e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    e.Graphics.DrawPath(p, path)
                    e.Graphics.SmoothingMode = sm
                    End Using
                End If
            End Using
        End If

        ' The base OnPaint runs last, so the label text is drawn over the filled shape.
        MyBase.OnPaint(e)
    End Sub
    ''' <summary>
    ''' Maps by numeric value: a border style with value n becomes DashStyle n - 1.
    ''' </summary>
    Private Function ConvertToDashStyle(ByVal style As BorderStyle) As System.Drawing.Drawing2D.DashStyle

        Return CType(CInt(style) - 1, Drawing2D.DashStyle)

    End Function

    ''' <summary>
    ''' Empty means follow the parent's BackColor, or DefaultBackColor when there is no parent;
    ''' OnPaint fills with the resulting colour.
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
    ''' Storing Empty brings back the fallback to the parent, and ShouldSerializeBackColor then
    ''' reports nothing for the designer to persist.
    ''' </summary>
    Public Overrides Sub ResetBackColor()
        Me.BackColor = Color.Empty
    End Sub
    '  内部で使われる
    Private Function ShouldSerializeBackColor() As Boolean

        Return Not Me._BackColor = Color.Empty
    End Function


    <System.ComponentModel.Description("コントロールの境界線色を取得または設定します。"), System.ComponentModel.Category("表示"), System.ComponentModel.DefaultValue(GetType(Color), "Black")> _
    Public Property BorderColor() As Color
        Get
            Return Me._BorderColor
        End Get
        Set(ByVal value As Color)
            Me._BorderColor = value
            Me.Invalidate()
        End Set
    End Property

    Private _BackColor As Color
    <System.ComponentModel.Category("表示"), System.ComponentModel.Description("コントロールの境界線スタイルを取得または設定します。"), System.ComponentModel.DefaultValue(GetType(BorderStyle), "None")> _
    Public Property BorderStyle() As BorderStyle
        Get
            Return Me._BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            Me._BorderStyle = value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("表示"), System.ComponentModel.Description("コントロールの境界線の幅を取得または設定します。"), System.ComponentModel.DefaultValue(1)> _
    Public Property BorderWidth() As Integer
        Get
            Return Me._BorderWidth
        End Get
        Set(ByVal value As Integer)
            Me._BorderWidth = value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Description("コントロールの境界線の角の半径を取得または設定します。"), System.ComponentModel.Category("表示"), System.ComponentModel.DefaultValue(0)> _
    Public Property Curvature() As Integer
        Get
            Return Me._Curvature
        End Get
        Set(ByVal value As Integer)
            Me._Curvature = value
            Me.Invalidate()
        End Set
    End Property

End Class
