' Stand-in for the ActiveReports style sheet (DDCssLib.StyleSheetRule and the report's StyleSheet)
' and for the CSS-like Style strings of its text controls: font, colours and alignment are read from
' "name: value; ..." text, over the report's "Normal" rule. Only what the project's reports set.
Imports System.Collections.ObjectModel

Namespace DDCssLib

    Public Class StyleSheetRule
        Public ReadOnly Property Css As String
        Public ReadOnly Property Name As String

        ''' <summary>The parent rule is not kept: the stand-in reads only the "Normal" rule.</summary>
        Public Sub New(ByVal css As String, ByVal name As String, Optional ByVal parent As String = "")
            Me.Css = css : Me.Name = name
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports

    Public Class StyleSheet
        Inherits Collection(Of Global.DDCssLib.StyleSheetRule)

        Friend Function NormalCss() As String
            Dim rule As Global.DDCssLib.StyleSheetRule = Me.FirstOrDefault(Function(r) r.Name = "Normal")
            Return If(rule Is Nothing, "", rule.Css)
        End Function
    End Class

    Friend Module CssStyle

        ''' <summary>The entries of both texts, the second winning; names are matched without case.</summary>
        Function Merge(ByVal baseCss As String, ByVal css As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each text As String In {baseCss, css}
                For Each part As String In If(text, "").Split(";"c)
                    Dim i As Integer = part.IndexOf(":"c)
                    If i > 0 Then d(part.Substring(0, i).Trim()) = part.Substring(i + 1).Trim()
                Next
            Next
            Return d
        End Function

        Function Value(ByVal st As Dictionary(Of String, String), ByVal name As String) As String
            Dim v As String = Nothing
            Return If(st.TryGetValue(name, v), v, "")
        End Function

        Function FontOf(ByVal st As Dictionary(Of String, String)) As Font
            Dim family As String = Value(st, "font-family")
            Dim size As Single = 10
            Single.TryParse(Value(st, "font-size").Replace("pt", ""), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, size)
            Dim fs As FontStyle = FontStyle.Regular
            If Value(st, "font-weight").Equals("bold", StringComparison.OrdinalIgnoreCase) Then fs = fs Or FontStyle.Bold
            If Value(st, "font-style").Equals("italic", StringComparison.OrdinalIgnoreCase) Then fs = fs Or FontStyle.Italic
            Return New Font(If(family = "", "MS UI Gothic", family), size, fs)
        End Function

        Function ColorOf(ByVal st As Dictionary(Of String, String), ByVal name As String, ByVal fallback As Color) As Color
            Dim v As String = Value(st, name)
            If v = "" Then Return fallback
            Return ColorTranslator.FromHtml(v)
        End Function

        ''' <summary>text-align / vertical-align to a string alignment (left and top are Near).</summary>
        Function Align(ByVal v As String) As StringAlignment
            Select Case v.ToLowerInvariant()
                Case "center", "middle" : Return StringAlignment.Center
                Case "right", "bottom" : Return StringAlignment.Far
                Case Else : Return StringAlignment.Near
            End Select
        End Function

    End Module

End Namespace
