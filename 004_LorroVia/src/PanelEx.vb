Imports System.Drawing

''' <summary>
''' Panel with the same optional dashed or rounded border as LabelEx.
''' </summary>
Public Class PanelEx
    Inherits System.Windows.Forms.Panel

    ''' <summary>
    ''' These defaults match the DefaultValue attributes on the properties below, so the designer
    ''' does not serialise unchanged values.
    ''' </summary>
    Private _BorderColor As Color = Color.Black
    Private _BorderStyle As BorderStyle = BorderStyle.None
    Private _BorderWidth As Integer = 1
    Private _Curvature As Integer = 0

    Public Sub New()
        MyBase.New()
        ' The base Panel border is switched off, so only the border drawn in OnPaint appears.
        MyBase.BorderStyle = Windows.Forms.BorderStyle.None
        ' ResizeRedraw repaints the whole panel on resize, because the border position depends on
        ' the client size. Double buffering stops the two-step paint from flickering.
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' With a rounded border the corners outside the arcs show the parent's colour; OnPaint
        ' fills the inside of the arcs.
        If Not (Me.BorderStyle = LorroVia.BorderStyle.None) AndAlso Me.Curvature > 0 Then
            ' With no parent, the corners use DefaultBackColor.
            Using b As New SolidBrush(If(Me.Parent Is Nothing, DefaultBackColor, Me.Parent.BackColor))
                e.Graphics.FillRectangle(b, Me.ClientRectangle)
            End Using
        Else
            MyBase.OnPaintBackground(e)
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not Me.BorderStyle = LorroVia.BorderStyle.None Then
            Using p As New Pen(Me.BorderColor, Me.BorderWidth)
                ' BorderStyle value n is DashStyle value n - 1, as in LabelEx.
                p.DashStyle = CType(CInt(Me.BorderStyle) - 1, Drawing2D.DashStyle)
                Dim rect As Rectangle = Me.ClientRectangle
                ' The rectangle is inset by half the pen width and shrunk by the full width, so
                ' the centred stroke stays inside. Width 3 gives X and Y plus 1, and Width and
                ' Height minus 3.
                rect.X += Me.BorderWidth \ 2
                rect.Y += Me.BorderWidth \ 2
                rect.Width -= Me.BorderWidth
                rect.Height -= Me.BorderWidth
                If Me.Curvature = 0 Then
                    e.Graphics.DrawRectangle(p, rect)
                Else
                    ' Curvature is used as the width and height of each corner's arc box. It is
                    ' capped at the rectangle size so the arcs still fit.
                    Dim arcWidth As Integer = Math.Min(Me.Curvature, rect.Width)
                    Dim arcHeight As Integer = Math.Min(Me.Curvature, rect.Height)
                    Using path As New Drawing2D.GraphicsPath
                        path.StartFigure()
                        ' The four arcs go clockwise from the top-right corner, and CloseFigure
                        ' joins them with the straight edges.
                        path.AddArc(rect.Right - arcWidth, rect.Top, arcWidth, arcHeight, 270, 90)
                        path.AddArc(rect.Right - arcWidth, rect.Bottom - arcHeight, arcWidth, arcHeight, 0, 90)
                        path.AddArc(rect.Left, rect.Bottom - arcHeight, arcWidth, arcHeight, 90, 90)
                        path.AddArc(rect.Left, rect.Top, arcWidth, arcHeight, 180, 90)
                        path.CloseFigure()
                        ' The inside of the arcs is filled with BackColor here, because
                        ' OnPaintBackground painted the whole client area in the parent's colour.
                        Using b As New SolidBrush(Me.BackColor)
                            e.Graphics.FillPath(b, path)
                        End Using
                        ' The caller's smoothing mode is saved and restored, so anti-aliasing
                        ' applies only to the curved border.
                        Dim sm As Drawing2D.SmoothingMode = e.Graphics.SmoothingMode
                        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                        e.Graphics.DrawPath(p, path)
                        e.Graphics.SmoothingMode = sm
                    End Using
                End If
            End Using
        End If
        ' The base OnPaint raises the Paint event after the border is drawn, so Paint handlers
        ' draw on top of it.
        MyBase.OnPaint(e)
    End Sub

    <System.ComponentModel.Description("コントロールの境界線色を取得または設定します。"), System.ComponentModel.Category("表示"), System.ComponentModel.DefaultValue(GetType(Color), "Black")> _
    Public Property BorderColor() As Color
        Get
            Return Me._BorderColor
        End Get
        Set(ByVal value As Color)
            Me._BorderColor = value
            ' Each setter calls Invalidate, so a change made at design time or run time is
            ' repainted at once.
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("表示"), System.ComponentModel.Description("コントロールの境界線スタイルを取得または設定します。"), System.ComponentModel.DefaultValue(GetType(BorderStyle), "None")> _
    Public Shadows Property BorderStyle() As BorderStyle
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
