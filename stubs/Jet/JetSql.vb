' Stand-in for the Jet SQL dialect: turns one Jet statement, as the program sends it, into SQLite
' SQL. #date# literals become stored-form text, & a null-safe text join, ISNULL/LEFT/Format the
' JetFunctions, DELETE * a DELETE, @@IDENTITY last_insert_rowid(), "..." strings '...', named @markers
' positional ?, full-width digits in names ASCII (a result column keeps the name the select list
' writes), [file].[table] an attached schema, SET a.x = .. a
' SET x = .., UPDATE a INNER JOIN b ON c SET .. an UPDATE .. FROM, and INSERT INTO t SELECT s.* a
' by-name column list.
Option Strict On
Imports System.Collections.Generic
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        ' Kind: w white space, s string, b [name], d #date#, p parameter, i word, o any other character.
        Private Class Tok
            Public Kind As Char
            Public Text As String
            Public Sub New(ByVal kind As Char, ByVal text As String)
                Me.Kind = kind
                Me.Text = text
            End Sub
            Public Function Is_(ByVal word As String) As Boolean
                Return (Kind = "i"c OrElse Kind = "o"c) AndAlso String.Equals(Text, word, StringComparison.OrdinalIgnoreCase)
            End Function
            ' The name without its brackets.
            Public ReadOnly Property Name As String
                Get
                    Return If(Kind = "b"c, Text.Substring(1, Text.Length - 2), Text)
                End Get
            End Property
        End Class

        Private Shared ReadOnly Renamed As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"ISNULL", "JetIsNull"}, {"LEFT", "JetLeft"}, {"FORMAT", "JetFormat"}}

        ' The SQLite text of one Jet statement and the number of its parameter markers.
        Friend Shared Function Rewrite(ByVal sql As String, ByVal cn As SqliteConnection, ByVal attached As Dictionary(Of String, String), ByRef markers As Integer) As String
            Dim t As List(Of Tok) = Tokenize(sql.Trim().TrimEnd(";"c, " "c))
            markers = 0
            For i As Integer = 0 To t.Count - 1
                Dim k As Tok = t(i)
                Select Case k.Kind
                    Case "d"c
                        Dim d As Date
                        If JetEngine.TryParseDate(k.Text.Trim("#"c), d) Then k.Kind = "s"c : k.Text = "'" & JetEngine.ToDb(d) & "'"
                    Case "p"c
                        k.Text = "?"
                        markers += 1
                    Case "b"c
                        k.Text = Narrowed(t, i)
                        Dim n As Integer = NextSig(t, i)
                        If n > 0 AndAlso t(n).Text = "." AndAlso IsFileName(k.Name) Then k.Text = JetEngine.Attach(cn, k.Name, attached) : k.Kind = "i"c
                    Case "i"c
                        k.Text = Narrowed(t, i)
                        Dim n As Integer = NextSig(t, i)
                        If k.Is_("@@IDENTITY") Then
                            k.Text = "last_insert_rowid()"
                        ElseIf n > 0 AndAlso t(n).Text = "(" AndAlso Renamed.ContainsKey(k.Text) Then
                            k.Text = Renamed(k.Text)
                        ElseIf k.Is_("DELETE") AndAlso n > 0 AndAlso t(n).Text = "*" Then
                            t(n).Text = ""
                        End If
                End Select
            Next
            For i As Integer = t.Count - 1 To 0 Step -1
                If t(i).Kind = "o"c AndAlso t(i).Text = "&" Then JoinText(t, i)
            Next
            Dim first As Integer = NextSig(t, -1)
            If first >= 0 AndAlso t(first).Is_("UPDATE") Then Return UpdateSet(t)
            If first >= 0 AndAlso t(first).Is_("INSERT") Then InsertStar(t, cn)
            Return Join(t, 0, t.Count)
        End Function

        ' The first word of a statement, upper case.
        Friend Shared Function Verb(ByVal sql As String) As String
            Dim t As List(Of Tok) = Tokenize(sql)
            Dim i As Integer = NextSig(t, -1)
            While i >= 0 AndAlso t(i).Text = "("
                i = NextSig(t, i)
            End While
            Return If(i >= 0, t(i).Text.ToUpperInvariant(), "")
        End Function

        Private Shared Function Tokenize(ByVal sql As String) As List(Of Tok)
            Dim list As New List(Of Tok)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                Dim kind As Char = "o"c
                If Char.IsWhiteSpace(c) Then
                    kind = "w"c
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
                        j += 1
                    End While
                ElseIf c = "'"c OrElse c = """"c Then
                    kind = "s"c
                    Do
                        While j < sql.Length AndAlso sql(j) <> c
                            j += 1
                        End While
                        j = Math.Min(j + 1, sql.Length)
                        If j < sql.Length AndAlso sql(j) = c Then j += 1 Else Exit Do
                    Loop
                ElseIf c = "["c AndAlso sql.IndexOf("]"c, j) > 0 Then
                    kind = "b"c
                    j = sql.IndexOf("]"c, j) + 1
                ElseIf c = "#"c AndAlso sql.IndexOf("#"c, j) > 0 Then
                    kind = "d"c
                    j = sql.IndexOf("#"c, j) + 1
                ElseIf c = "?"c Then
                    kind = "p"c
                ElseIf c = "@"c OrElse IsWordChar(c) Then
                    kind = If(c = "@"c AndAlso Not (j < sql.Length AndAlso sql(j) = "@"c), "p"c, "i"c)
                    While j < sql.Length AndAlso (IsWordChar(sql(j)) OrElse sql(j) = "@"c)
                        j += 1
                    End While
                End If
                Dim text As String = sql.Substring(i, j - i)
                If kind = "s"c AndAlso c = """"c Then
                    text = "'" & text.Substring(1, Math.Max(0, text.Length - 2)).Replace("""""", """").Replace("'", "''") & "'"
                End If
                list.Add(New Tok(kind, text))
                i = j
            End While
            Return list
        End Function

        Private Shared Function IsWordChar(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse (AscW(c) > 127 AndAlso Not Char.IsWhiteSpace(c))
        End Function

        ' Full-width digits in a name are the ASCII ones (商品分類１コード is 商品分類1コード).
        Private Shared Function Narrow(ByVal name As String) As String
            Dim sb As New StringBuilder(name)
            For i As Integer = 0 To sb.Length - 1
                If sb(i) >= ChrW(&HFF10) AndAlso sb(i) <= ChrW(&HFF19) Then sb(i) = ChrW(AscW(sb(i)) - &HFF10 + 48)
            Next
            Return sb.ToString()
        End Function

        ' Name i narrowed; in the statement's own select list an alias stays as written, and a column
        ' that is a whole item is given its written name as alias: Jet names the result so.
        Private Shared Function Narrowed(ByVal t As List(Of Tok), ByVal i As Integer) As String
            Dim ascii As String = Narrow(t(i).Text)
            If ascii = t(i).Text OrElse Not InSelectList(t, i) Then Return ascii
            Dim p As Integer = PrevSig(t, i)
            If t(p).Is_("AS") Then Return t(i).Text
            Dim n As Integer = NextSig(t, i)
            If n >= 0 AndAlso t(n).Text <> "," AndAlso Not t(n).Is_("FROM") Then Return ascii
            While t(p).Text = "."
                p = PrevSig(t, PrevSig(t, p))
            End While
            If t(p).Text = "," OrElse t(p).Is_("SELECT") OrElse t(p).Is_("DISTINCT") Then Return ascii & " AS [" & t(i).Name & "]"
            Return ascii
        End Function

        ' Whether token i is in the select list of the statement itself, not of a subquery.
        Private Shared Function InSelectList(ByVal t As List(Of Tok), ByVal i As Integer) As Boolean
            Dim depth As Integer = 0
            Dim word As String = ""
            For j As Integer = i - 1 To 0 Step -1
                If t(j).Text = ")" Then depth += 1
                If t(j).Text = "(" Then depth -= 1
                If depth < 0 Then Return False
                If depth = 0 AndAlso word = "" AndAlso (t(j).Is_("SELECT") OrElse t(j).Is_("FROM")) Then word = t(j).Text.ToUpperInvariant()
            Next
            Return word = "SELECT"
        End Function

        Private Shared Function IsFileName(ByVal name As String) As Boolean
            Dim ext As String = Global.System.IO.Path.GetExtension(name).ToLowerInvariant()
            Return ext = ".dat" OrElse ext = ".mdb" OrElse ext = ".accdb"
        End Function

        Private Shared Function NextSig(ByVal t As List(Of Tok), ByVal i As Integer) As Integer
            For j As Integer = i + 1 To t.Count - 1
                If t(j).Kind <> "w"c AndAlso t(j).Text <> "" Then Return j
            Next
            Return -1
        End Function

        Private Shared Function PrevSig(ByVal t As List(Of Tok), ByVal i As Integer) As Integer
            For j As Integer = i - 1 To 0 Step -1
                If t(j).Kind <> "w"c AndAlso t(j).Text <> "" Then Return j
            Next
            Return -1
        End Function

        Private Shared Function Join(ByVal t As List(Of Tok), ByVal from As Integer, ByVal upTo As Integer) As String
            Dim sb As New StringBuilder()
            For i As Integer = from To upTo - 1
                sb.Append(t(i).Text)
            Next
            Return sb.ToString().Trim()
        End Function

        ' The index of a word outside any parentheses, from start on; -1 if there is none.
        Private Shared Function FindTop(ByVal t As List(Of Tok), ByVal word As String, ByVal start As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = start To t.Count - 1
                If t(i).Text = "(" Then depth += 1
                If t(i).Text = ")" Then depth -= 1
                If depth = 0 AndAlso t(i).Is_(word) Then Return i
            Next
            Return -1
        End Function

        ' The index of the parenthesis that matches the one at i, searching in direction dir.
        Private Shared Function Match(ByVal t As List(Of Tok), ByVal i As Integer, ByVal dir As Integer) As Integer
            Dim depth As Integer = 0
            Do
                If t(i).Text = "(" Then depth += dir
                If t(i).Text = ")" Then depth -= dir
                If depth = 0 Then Return i
                i += dir
            Loop While i >= 0 AndAlso i < t.Count
            Return If(dir > 0, t.Count - 1, 0)
        End Function

        ' a & b: Jet joins the text of both sides, a date as the current culture writes it and Null as "".
        Private Shared Sub JoinText(ByVal t As List(Of Tok), ByVal amp As Integer)
            Dim leftEnd As Integer = PrevSig(t, amp)
            Dim rightStart As Integer = NextSig(t, amp)
            If leftEnd < 0 OrElse rightStart < 0 Then Return
            ' The left operand: a (group) with the function name before it, or a dotted name.
            Dim leftStart As Integer = leftEnd
            If t(leftStart).Text = ")" Then
                leftStart = Match(t, leftStart, -1)
                If leftStart > 0 AndAlso t(leftStart - 1).Kind = "i"c Then leftStart -= 1
            End If
            While leftStart >= 2 AndAlso t(leftStart - 1).Text = "." AndAlso (t(leftStart - 2).Kind = "i"c OrElse t(leftStart - 2).Kind = "b"c)
                leftStart -= 2
            End While
            ' The right operand likewise, forward.
            Dim rightEnd As Integer = rightStart
            While rightEnd + 2 < t.Count AndAlso t(rightEnd + 1).Text = "." AndAlso (t(rightEnd + 2).Kind = "i"c OrElse t(rightEnd + 2).Kind = "b"c)
                rightEnd += 2
            End While
            If rightEnd + 1 < t.Count AndAlso t(rightEnd + 1).Text = "(" AndAlso t(rightEnd).Kind = "i"c Then rightEnd += 1
            If t(rightEnd).Text = "(" Then rightEnd = Match(t, rightEnd, 1)
            t.Insert(rightEnd + 1, New Tok("o"c, ")"))
            t.Insert(rightStart, New Tok("o"c, "("))
            t.Insert(rightStart, New Tok("i"c, "JetStr"))
            t(amp).Text = "||"
            t.Insert(leftEnd + 1, New Tok("o"c, ")"))
            t.Insert(leftStart, New Tok("o"c, "("))
            t.Insert(leftStart, New Tok("i"c, "JetStr"))
        End Sub

        ' UPDATE a SET a.x = e: a qualified name on the left of an assignment is the target's own column.
        ' UPDATE a INNER JOIN b ON c SET a.x = e [WHERE w]  ->  UPDATE a SET x = e FROM b WHERE (c) [AND (w)]
        Private Shared Function UpdateSet(ByVal t As List(Of Tok)) As String
            Dim setAt As Integer = FindTop(t, "SET", 0)
            If setAt < 0 Then Return Join(t, 0, t.Count)
            Dim whereAt As Integer = FindTop(t, "WHERE", setAt)
            If whereAt < 0 Then whereAt = t.Count
            Dim target As Integer = NextSig(t, 0)
            Dim targetName As String = t(target).Name
            Dim atStart As Boolean = True
            Dim depth As Integer = 0
            For i As Integer = setAt + 1 To whereAt - 1
                If t(i).Text = "(" Then depth += 1
                If t(i).Text = ")" Then depth -= 1
                If t(i).Kind = "w"c Then Continue For
                If atStart AndAlso String.Equals(t(i).Name, targetName, StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < whereAt AndAlso t(i + 1).Text = "." Then
                    t(i).Text = ""
                    t(i + 1).Text = ""
                End If
                atStart = depth = 0 AndAlso t(i).Text = ","
            Next
            Dim inner As Integer = FindTop(t, "INNER", 0)
            If inner < 0 OrElse inner > setAt OrElse Not t(NextSig(t, inner)).Is_("JOIN") Then Return Join(t, 0, t.Count)
            Dim onAt As Integer = FindTop(t, "ON", inner)
            Dim sql As String = "UPDATE " & Join(t, target, inner) & " SET " & Join(t, setAt + 1, whereAt) &
                " FROM " & Join(t, NextSig(t, inner) + 1, onAt) & " WHERE (" & Join(t, onAt + 1, setAt) & ")"
            If whereAt < t.Count Then sql &= " AND (" & Join(t, whereAt + 1, t.Count) & ")"
            Return sql
        End Function

        ' INSERT INTO t SELECT s.* ...: Jet fills t's columns from s's columns of the same name.
        Private Shared Sub InsertStar(ByVal t As List(Of Tok), ByVal cn As SqliteConnection)
            Dim into As Integer = NextSig(t, NextSig(t, -1))
            If into < 0 OrElse Not t(into).Is_("INTO") Then Return
            Dim target As Integer = NextSig(t, into)
            Dim sel As Integer = NextSig(t, target)
            If target < 0 OrElse sel < 0 OrElse Not t(sel).Is_("SELECT") Then Return
            Dim star As Integer = NextSig(t, sel)
            Dim source As String
            If star > 0 AndAlso t(star).Text = "*" Then
                source = t(NextSig(t, FindTop(t, "FROM", star))).Name
            ElseIf star > 0 AndAlso NextSig(t, star) > 0 AndAlso t(NextSig(t, star)).Text = "." AndAlso t(NextSig(t, NextSig(t, star))).Text = "*" Then
                source = t(star).Name
                t(star).Text = "" : t(NextSig(t, star)).Text = ""
                star = NextSig(t, star + 1)
            Else
                Return
            End If
            Dim have As New HashSet(Of String)(JetEngine.Columns(cn, source), StringComparer.OrdinalIgnoreCase)
            Dim cols As New List(Of String)
            For Each c As String In JetEngine.Columns(cn, t(target).Name)
                If have.Contains(c) Then cols.Add("[" & c & "]")
            Next
            Dim qualified As New List(Of String)
            For Each c As String In cols
                qualified.Add("[" & source & "]." & c)
            Next
            t(star).Text = String.Join(", ", qualified)
            t(target).Text = t(target).Text & " (" & String.Join(", ", cols) & ")"
        End Sub

    End Class

End Namespace
