' Stand-in for the Jet expression functions that SQLite lacks, as SQLite user functions (JetEngine
' registers every SqliteFunction of this namespace): IsNull, Left, Format, & (JetStr), Switch, CDbl,
' StrConv, Now, the Last aggregate, and LIKE with Jet's [..] character classes, case-insensitive.
Option Strict On
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    <SqliteFunction(Name:="JetIsNull", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetIsNullFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' Jet's IsNull gives True as -1, but this stub gives 1 for Null and 0 otherwise.
            Return If(args(0) Is DBNull.Value, 1, 0)
        End Function
    End Class

    <SqliteFunction(Name:="JetLeft", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLeftFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is DBNull.Value Then Return DBNull.Value
            Dim s As String = JetStrFunction.Text(args(0))
            Return s.Substring(0, Math.Min(s.Length, Convert.ToInt32(args(1))))
        End Function
    End Class

    ' The text of a value as Jet's & gives it: a stored date in the current culture, Null as "".
    <SqliteFunction(Name:="JetStr", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetStrFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return Text(args(0))
        End Function
        Friend Shared Function Text(ByVal value As Object) As String
            If value Is DBNull.Value Then Return ""
            Dim d As Date
            If TypeOf value Is String AndAlso Date.TryParseExact(CStr(value), JetEngine.DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), If(d.Date = New Date(1899, 12, 30), d.ToLongTimeString(), d.ToString()))
            End If
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function
    End Class

    ' Format(value, "yyyy/mm/dd (aaa) HH:mm:ss" | "0000000000" ...): VBA date and number formats.
    <SqliteFunction(Name:="JetFormat", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetFormatFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is DBNull.Value Then Return DBNull.Value
            Dim fmt As String = Convert.ToString(args(1), CultureInfo.InvariantCulture)
            Dim d As Date
            If TypeOf args(0) Is String AndAlso JetEngine.TryParseDate(CStr(args(0)), d) Then Return FormatDate(d, fmt)
            Return Convert.ToDouble(args(0), CultureInfo.InvariantCulture).ToString(fmt, CultureInfo.CurrentCulture)
        End Function

        Private Shared Function FormatDate(ByVal d As Date, ByVal fmt As String) As String
            Dim sb As New StringBuilder()
            Dim i As Integer = 0
            Dim afterHour As Boolean = False
            While i < fmt.Length
                Dim c As Char = Char.ToLowerInvariant(fmt(i))
                Dim n As Integer = 1
                While i + n < fmt.Length AndAlso Char.ToLowerInvariant(fmt(i + n)) = c
                    n += 1
                End While
                Select Case c
                    ' Any run of y gives a two- or four-digit year here, but VBA's Format reads a
                    ' lone y as the day of the year.
                    Case "y"c
                        sb.Append(If(n >= 4, d.ToString("yyyy", CultureInfo.InvariantCulture), d.ToString("yy", CultureInfo.InvariantCulture)))
                    ' A run of three or more m still gives a number here, not the month name that
                    ' VBA's mmm and mmmm give.
                    Case "m"c
                        ' mm is the minute after an hour or before seconds, else the month.
                        Dim rest As String = fmt.Substring(i + n).TrimStart(":"c, " "c)
                        Dim minute As Boolean = afterHour OrElse rest.StartsWith("s", StringComparison.OrdinalIgnoreCase)
                        sb.Append(If(minute, d.Minute, d.Month).ToString(If(n >= 2, "00", "0"), CultureInfo.InvariantCulture))
                    Case "n"c
                        sb.Append(d.Minute.ToString(If(n >= 2, "00", "0"), CultureInfo.InvariantCulture))
                    ' Every run of d gives the day number here, but in VBA ddd and dddd give the
                    ' weekday name and ddddd and dddddd a whole date.
                    Case "d"c
                        sb.Append(d.Day.ToString(If(n >= 2, "00", "0"), CultureInfo.InvariantCulture))
                    Case "h"c
                        sb.Append(d.Hour.ToString(If(n >= 2, "00", "0"), CultureInfo.InvariantCulture))
                    Case "s"c
                        sb.Append(d.Second.ToString(If(n >= 2, "00", "0"), CultureInfo.InvariantCulture))
                    Case "a"c
                        sb.Append("日月火水木金土"(CInt(d.DayOfWeek)))
                    Case Else
                        sb.Append(fmt, i, n)
                End Select
                If Char.IsLetter(c) Then afterHour = (c = "h"c)
                i += n
            End While
            Return sb.ToString()
        End Function
    End Class

    <SqliteFunction(Name:="Switch", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class JetSwitchFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' VBA's Switch raises an error when its arguments are not in pairs, but here a lone
            ' last argument is ignored.
            For i As Integer = 0 To args.Length - 2 Step 2
                If args(i) IsNot DBNull.Value AndAlso Convert.ToDouble(args(i), CultureInfo.InvariantCulture) <> 0 Then Return args(i + 1)
            Next
            Return DBNull.Value
        End Function
    End Class

    <SqliteFunction(Name:="CDbl", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetCDblFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is DBNull.Value Then Throw New InvalidCastException("Invalid use of Null")
            Return Convert.ToDouble(args(0), CultureInfo.CurrentCulture)
        End Function
    End Class

    ' StrConv(x, 8) (vbNarrow): full-width letters, digits, signs, spaces and katakana to half width.
    <SqliteFunction(Name:="StrConv", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetStrConvFunction
        Inherits SqliteFunction
        Private Const Kana As String = "。「」、・ヲァィゥェォャュョッーアイウエオカキクケコサシスセソタチツテトナニヌネノハヒフヘホマミムメモヤユヨラリルレロワン"
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is DBNull.Value Then Return DBNull.Value
            Dim s As String = JetStrFunction.Text(args(0))
            ' Only conversion 8 is handled here. Any other, such as the upper, lower and proper
            ' case conversions that VBA's StrConv supports, throws NotSupportedException.
            If Convert.ToInt32(args(1)) <> 8 Then Throw New NotSupportedException("StrConv " & args(1).ToString())
            Dim sb As New StringBuilder()
            For Each c As Char In s
                If c >= ChrW(&HFF01) AndAlso c <= ChrW(&HFF5E) Then
                    sb.Append(ChrW(AscW(c) - &HFEE0))
                ElseIf c = ChrW(&H3000) Then
                    sb.Append(" "c)
                ElseIf Kana.IndexOf(c) >= 0 OrElse (c >= ChrW(&H30A1) AndAlso c <= ChrW(&H30FC)) Then
                    For Each part As Char In c.ToString().Normalize(NormalizationForm.FormD)
                        Dim k As Integer = Kana.IndexOf(part)
                        If k >= 0 Then
                            sb.Append(ChrW(&HFF61 + k))
                        ElseIf part = ChrW(&H3099) Then
                            sb.Append(ChrW(&HFF9E))
                        ElseIf part = ChrW(&H309A) Then
                            sb.Append(ChrW(&HFF9F))
                        Else
                            sb.Append(part)
                        End If
                    Next
                Else
                    sb.Append(c)
                End If
            Next
            Return sb.ToString()
        End Function
    End Class

    <SqliteFunction(Name:="Now", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class JetNowFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return JetEngine.ToDb(Date.Now)
        End Function
    End Class

    ' Last(x): the value of the last row of the group.
    <SqliteFunction(Name:="Last", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Friend Class JetLastFunction
        Inherits SqliteFunction
        Public Overrides Sub [Step](ByVal args() As Object, ByVal stepNumber As Integer, ByRef contextData As Object)
            contextData = args(0)
        End Sub
        Public Overrides Function Final(ByVal contextData As Object) As Object
            Return If(contextData, DBNull.Value)
        End Function
    End Class

    ' x LIKE p (SQLite calls like(p, x)): % any text, _ one character, [..] and [!..] a character class.
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLikeFunction
        Inherits SqliteFunction
        Private Shared ReadOnly Cache As New Dictionary(Of String, Regex)
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is DBNull.Value OrElse args(1) Is DBNull.Value Then Return DBNull.Value
            Dim pattern As String = Convert.ToString(args(0), CultureInfo.InvariantCulture)
            Dim re As Regex = Nothing
            SyncLock Cache
                If Not Cache.TryGetValue(pattern, re) Then
                    re = New Regex(ToRegex(pattern), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
                    Cache(pattern) = re
                End If
            End SyncLock
            Return If(re.IsMatch(JetStrFunction.Text(args(1))), 1, 0)
        End Function

        Private Shared Function ToRegex(ByVal pattern As String) As String
            Dim sb As New StringBuilder("^")
            Dim i As Integer = 0
            While i < pattern.Length
                Dim c As Char = pattern(i)
                Dim close As Integer = If(c = "["c AndAlso i + 2 <= pattern.Length, pattern.IndexOf("]"c, i + 2), -1)
                If c = "%"c Then
                    sb.Append(".*")
                ElseIf c = "_"c Then
                    sb.Append(".")
                ElseIf close > 0 Then
                    Dim body As String = pattern.Substring(i + 1, close - i - 1)
                    Dim negate As Boolean = body.StartsWith("!") OrElse body.StartsWith("^")
                    If negate Then body = body.Substring(1)
                    sb.Append(If(negate, "[^", "["))
                    For Each b As Char In body
                        sb.Append(If(b = "-"c, "-", Regex.Escape(b.ToString()).Replace("]", "\]")))
                    Next
                    sb.Append("]")
                    i = close
                Else
                    sb.Append(Regex.Escape(c.ToString()))
                End If
                i += 1
            End While
            Return sb.Append("$").ToString()
        End Function
    End Class

End Namespace
