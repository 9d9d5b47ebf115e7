' Stand-in for the ActiveReports report controls (DataDynamics.ActiveReports: ARControl, Label, TextBox,
' ReportInfo, Barcode, Line, Shape, CrossSectionLine, CrossSectionBox) and their enums. Sizes are in
' inches, as in the designers. Each control draws itself plainly onto a Page; the barcode is drawn as
' simple bars with its text, not as a real symbology. Only the members the project calls.
Imports System.ComponentModel
Imports DataDynamics.ActiveReports.Document

Namespace DataDynamics.ActiveReports

    Public Enum BorderLineStyle
        None
        Solid
    End Enum

    Public Enum LineStyle
        Solid
        Transparent
    End Enum

    Public Enum ShapeType
        Rectangle
        RoundRect
    End Enum

    Public Enum BarCodeStyle
        Code39
        Code39EC
        Code39NC
        Code_128auto
        Codabar
        NW7
        EAN13
        EAN_13
        EAN128FNC1
        UPC_A
        ITF
        QRCode
    End Enum

    Public Enum BarCodeCaptionPosition
        None
        Below
        BottomCenter
    End Enum

    Public Enum SummaryType
        None
        SubTotal
        PageTotal
        PageCount
    End Enum

    Public Enum SummaryRunning
        None
        Group
        All
    End Enum

    Public Enum SummaryFunc
        Sum
        DCount
    End Enum

    ''' <summary>Inner space of a text control, in pixels (1/96 inch).</summary>
    Public Structure PaddingEx
        Public Left, Top, Right, Bottom As Integer
        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Structure

    Public Class Border
        Public Property TopStyle As BorderLineStyle
        Public Property BottomStyle As BorderLineStyle
        Public Property LeftStyle As BorderLineStyle
        Public Property RightStyle As BorderLineStyle
    End Class

    ''' <summary>Base of every report control.</summary>
    Public MustInherit Class ARControl
        Implements ISupportInitialize

        Public Property Name As String
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Visible As Boolean = True
        Public Property DataField As String = ""
        Public Property Tag As Object

        ''' <summary>The section that holds the control.</summary>
        Friend Section As Section
        ''' <summary>Text and font the control shows; kept here so a run can save and restore them per printed section.</summary>
        Friend TextValue As String
        Friend FontValue As Font

        ''' <summary>Draws the control with its section placed at (x, y) on the page.</summary>
        Friend MustOverride Sub Draw(ByVal page As Page, ByVal x As Single, ByVal y As Single)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Shared part of the controls that show text through a CSS-like Style.</summary>
    Public MustInherit Class TextControl
        Inherits ARControl

        Public Property Style As String = ""
        Public ReadOnly Property Border As New Border
        Public Property Padding As PaddingEx
        Public Property MultiLine As Boolean = True
        Public Property CharacterSpacing As Single

        ''' <summary>The font set by code, or else the one the style (over the report's Normal rule) names.</summary>
        Public Property Font As Font
            Get
                If FontValue IsNot Nothing Then Return FontValue
                Return CssStyle.FontOf(EffectiveStyle())
            End Get
            Set(ByVal value As Font)
                FontValue = value
            End Set
        End Property

        Friend Overridable Function ShownText() As String
            Return TextValue
        End Function

        Friend Function EffectiveStyle() As Dictionary(Of String, String)
            Dim report As ActiveReport = If(Section Is Nothing, Nothing, Section.Report)
            Return CssStyle.Merge(If(report Is Nothing, "", report.StyleSheet.NormalCss()), Style)
        End Function

        Friend Overrides Sub Draw(ByVal page As Page, ByVal x As Single, ByVal y As Single)
            Dim st As Dictionary(Of String, String) = EffectiveStyle()
            Dim r As New RectangleF(x + Left, y + Top, Width, Height)
            Dim back As Color = CssStyle.ColorOf(st, "background-color", Color.Transparent)
            If back.A > 0 Then page.FillRect(r, back)
            Dim inner As New RectangleF(r.X + Padding.Left / 96.0F, r.Y + Padding.Top / 96.0F,
                                        Math.Max(0, r.Width - (Padding.Left + Padding.Right) / 96.0F),
                                        Math.Max(0, r.Height - (Padding.Top + Padding.Bottom) / 96.0F))
            Dim wrap As Boolean = MultiLine AndAlso Not CssStyle.Value(st, "white-space").Equals("nowrap", StringComparison.OrdinalIgnoreCase)
            page.DrawText(ShownText(), inner, Font, CssStyle.ColorOf(st, "color", Color.Black),
                          CssStyle.Align(CssStyle.Value(st, "text-align")), CssStyle.Align(CssStyle.Value(st, "vertical-align")), wrap)
            If Border.TopStyle = BorderLineStyle.Solid Then page.DrawLine(r.Left, r.Top, r.Right, r.Top, 1, Color.Black)
            If Border.BottomStyle = BorderLineStyle.Solid Then page.DrawLine(r.Left, r.Bottom, r.Right, r.Bottom, 1, Color.Black)
            If Border.LeftStyle = BorderLineStyle.Solid Then page.DrawLine(r.Left, r.Top, r.Left, r.Bottom, 1, Color.Black)
            If Border.RightStyle = BorderLineStyle.Solid Then page.DrawLine(r.Right, r.Top, r.Right, r.Bottom, 1, Color.Black)
        End Sub
    End Class

    Public Class Label
        Inherits TextControl

        Public Property HyperLink As String

        Public Property Text As String
            Get
                Return TextValue
            End Get
            Set(ByVal value As String)
                TextValue = value
            End Set
        End Property
    End Class

    Public Class TextBox
        Inherits TextControl

        Public Property OutputFormat As String
        Public Property CanGrow As Boolean = True
        Public Property CountNullValues As Boolean
        Public Property SummaryType As SummaryType
        Public Property SummaryFunc As SummaryFunc
        Public Property SummaryRunning As SummaryRunning
        ''' <summary>Name of the group header whose group the summary covers.</summary>
        Public Property SummaryGroup As String = ""

        Public Property Text As String
            Get
                Return TextValue
            End Get
            Set(ByVal value As String)
                TextValue = value
            End Set
        End Property
    End Class

    ''' <summary>Shows page numbers through FormatString ({PageNumber}, {PageCount}).</summary>
    Public Class ReportInfo
        Inherits TextControl

        Public Property FormatString As String = ""

        Public ReadOnly Property Text As String
            Get
                Return ShownText()
            End Get
        End Property

        Friend Overrides Function ShownText() As String
            Dim report As ActiveReport = If(Section Is Nothing, Nothing, Section.Report)
            If report Is Nothing Then Return FormatString
            Return FormatString.Replace("{PageNumber}", report.PageNumber.ToString()).Replace("{PageCount}", report.PageCount.ToString())
        End Function
    End Class

    Public Class Barcode
        Inherits ARControl

        Public Property Style As BarCodeStyle
        Public Property CaptionPosition As BarCodeCaptionPosition
        Public Property CheckSumEnabled As Boolean

        Public Property Text As String
            Get
                Return TextValue
            End Get
            Set(ByVal value As String)
                TextValue = value
            End Set
        End Property

        Public Property Font As Font
            Get
                Return If(FontValue, New Font(FontFamily.GenericMonospace, 8))
            End Get
            Set(ByVal value As Font)
                FontValue = value
            End Set
        End Property

        ''' <summary>
        ''' Draws a frame with the text (QRCode) or plain bars made from the bits of each character, with
        ''' the text below when a caption position is set. Not a scannable symbology.
        ''' </summary>
        Friend Overrides Sub Draw(ByVal page As Page, ByVal x As Single, ByVal y As Single)
            Dim txt As String = If(TextValue, "")
            Dim r As New RectangleF(x + Left, y + Top, Width, Height)
            If Style = BarCodeStyle.QRCode Then
                page.DrawRect(r, 1, Color.Black)
                page.DrawText(txt, r, Font, Color.Black, StringAlignment.Center, StringAlignment.Center, True)
                Return
            End If
            If CaptionPosition <> BarCodeCaptionPosition.None Then
                Dim h As Single = Font.GetHeight(96) / 96.0F
                page.DrawText(txt, New RectangleF(r.X, r.Bottom - h, r.Width, h), Font, Color.Black, StringAlignment.Center, StringAlignment.Far, False)
                r.Height = Math.Max(0, r.Height - h)
            End If
            ' Each character gives six bars (wide for a 1 bit), with a narrow bar at each end.
            Dim bars As New List(Of Integer) From {1}
            For Each c As Char In txt
                For b As Integer = 0 To 5
                    bars.Add(If((AscW(c) >> b And 1) = 1, 2, 1))
                Next
            Next
            bars.Add(1)
            Dim modules As Integer = bars.Sum() + bars.Count
            Dim w As Single = r.Width / modules
            Dim pos As Single = r.X
            For Each bw As Integer In bars
                page.FillRect(New RectangleF(pos, r.Y, bw * w, r.Height), Color.Black)
                pos += (bw + 1) * w
            Next
        End Sub
    End Class

    Public Class Line
        Inherits ARControl

        Public Property X1 As Single
        Public Property X2 As Single
        Public Property Y1 As Single
        Public Property Y2 As Single
        Public Property LineWeight As Single = 1
        Public Property LineColor As Color = Color.Black

        Friend Overrides Sub Draw(ByVal page As Page, ByVal x As Single, ByVal y As Single)
            page.DrawLine(x + X1, y + Y1, x + X2, y + Y2, LineWeight, LineColor)
        End Sub
    End Class

    Public Class Shape
        Inherits ARControl

        Public Property Style As ShapeType
        Public Property BackColor As Color = Color.Transparent
        Public Property LineStyle As LineStyle
        ''' <summary>Corner radius of a RoundRect, in pixels (1/96 inch).</summary>
        Public Property RoundingRadius As Single

        Friend Overrides Sub Draw(ByVal page As Page, ByVal x As Single, ByVal y As Single)
            Dim radius As Single = If(Style = ShapeType.RoundRect, RoundingRadius / 96.0F, 0)
            page.DrawShape(New RectangleF(x + Left, y + Top, Width, Height), radius, BackColor,
                           If(LineStyle = LineStyle.Transparent, Color.Transparent, Color.Black))
        End Sub
    End Class

    ''' <summary>A vertical line from its place in a header section down to Bottom in the matching footer; the run draws it.</summary>
    Public Class CrossSectionLine
        Inherits ARControl

        Public Property Bottom As Single
        Public Property LineWeight As Single = 1

        Friend Overrides Sub Draw(ByVal page As Page, ByVal x As Single, ByVal y As Single)
        End Sub
    End Class

    ''' <summary>A box from its place in a header section down to Bottom in the matching footer; the run draws it.</summary>
    Public Class CrossSectionBox
        Inherits ARControl

        Public Property Bottom As Single
        Public Property Right As Single
        Public Property LineWeight As Single = 1
        Public Property BackColor As Color = Color.Transparent

        Friend Overrides Sub Draw(ByVal page As Page, ByVal x As Single, ByVal y As Single)
        End Sub
    End Class

End Namespace
