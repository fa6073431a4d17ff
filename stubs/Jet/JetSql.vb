' Part of the stand-in for the Jet 4.0 OLE DB provider (see OleDb.vb): turns the Jet SQL that
' NoClone writes into SQLite statements with Jet's meaning. True is stored as -1 as in Jet, so
' sum(Marked) = -count(Marked) and sum(IsTarget) < 0 keep their sense.
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend Class JetSql

        Friend Enum Kind
            Space
            Word
            Str
            Bracket
            JetDate
            Sym
        End Enum

        Friend Class Token
            Public K As Kind
            Public T As String
            Public Sub New(ByVal k As Kind, ByVal t As String)
                Me.K = k
                Me.T = t
            End Sub
            Public Function Is_(ByVal word As String) As Boolean
                Return (K = Kind.Word OrElse K = Kind.Sym) AndAlso String.Equals(T, word, StringComparison.OrdinalIgnoreCase)
            End Function
        End Class

        ''' <summary>A SELECT ... INTO [Text;...] or [Excel 8.0;...] export: the query and its target.</summary>
        Friend Class Export
            Public Query As String
            Public Isam As String
            Public Target As String
        End Class

        Private Shared ReadOnly Functions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"isnull", "JetIsNull"}, {"left", "JetLeft"}, {"right", "JetRight"}, {"lcase", "lower"}, {"ucase", "upper"},
            {"len", "length"}, {"cstr", "JetCStr"}, {"cdbl", "JetCDbl"}, {"int", "JetInt"}}

        Friend Shared Function Tokenize(ByVal sql As String) As List(Of Token)
            Dim r As New List(Of Token)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                Dim k As Kind
                If Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                    k = Kind.Space
                ElseIf c = "'"c Then
                    Do
                        While j < sql.Length AndAlso sql(j) <> "'"c : j += 1 : End While
                        j += 1
                        If j < sql.Length AndAlso sql(j) = "'"c Then j += 1 Else Exit Do
                    Loop
                    k = Kind.Str
                ElseIf c = "["c OrElse c = "#"c Then
                    j = sql.IndexOf(If(c = "["c, "]"c, "#"c), i + 1) + 1
                    If j = 0 Then j = sql.Length
                    k = If(c = "["c, Kind.Bracket, Kind.JetDate)
                ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c) : j += 1 : End While
                    k = Kind.Word
                Else
                    If j < sql.Length AndAlso "<>=".IndexOf(c) >= 0 AndAlso "<>=".IndexOf(sql(j)) >= 0 Then j += 1
                    k = Kind.Sym
                End If
                j = Math.Min(j, sql.Length)
                r.Add(New Token(k, sql.Substring(i, j - i)))
                i = j
            End While
            Return r
        End Function

        Friend Shared Function Join(ByVal toks As IEnumerable(Of Token)) As String
            Dim sb As New Text.StringBuilder
            For Each t As Token In toks
                sb.Append(t.T)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Index of the next token that is not white space, or toks.Count.</summary>
        Private Shared Function NextTok(ByVal toks As List(Of Token), ByVal i As Integer) As Integer
            i += 1
            While i < toks.Count AndAlso toks(i).K = Kind.Space : i += 1 : End While
            Return i
        End Function

        Private Shared Function PrevTok(ByVal toks As List(Of Token), ByVal i As Integer) As Integer
            i -= 1
            While i >= 0 AndAlso toks(i).K = Kind.Space : i -= 1 : End While
            Return i
        End Function

        Private Shared Function Quote(ByVal s As String) As String
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        ''' <summary>A date as SQLite stores it here: text that sorts in time order.</summary>
        Friend Shared Function DateText(ByVal d As Date) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Shared Function ParseJetDate(ByVal s As String, ByRef d As Date) As Boolean
            Dim formats() As String = {"dd/MMM/yyyy", "d/MMM/yyyy", "dd/MMM/yyyy HH:mm:ss", "MM/dd/yyyy", "M/d/yyyy", "M/d/yyyy H:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"}
            Return Date.TryParseExact(s.Trim(), formats, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AllowWhiteSpaces, d)
        End Function

        ''' <summary>Word-level changes: literals, functions and operators.</summary>
        Private Shared Sub Lexical(ByVal toks As List(Of Token))
            For i As Integer = 0 To toks.Count - 1
                Dim t As Token = toks(i)
                Dim d As Date
                Select Case t.K
                    Case Kind.JetDate
                        If ParseJetDate(t.T.Trim("#"c), d) Then toks(i) = New Token(Kind.Str, Quote(DateText(d)))
                    Case Kind.Str
                        If Regex.IsMatch(t.T, "^'\d{1,2}/[A-Za-z]{3}/\d{4}'$") AndAlso ParseJetDate(t.T.Trim("'"c), d) Then toks(i) = New Token(Kind.Str, Quote(DateText(d)))
                    Case Kind.Word
                        Dim n As Integer = NextTok(toks, i)
                        If t.Is_("true") Then
                            t.T = "-1"
                        ElseIf t.Is_("false") Then
                            t.T = "0"
                        ElseIf t.Is_("distinctrow") Then
                            ' Jet's DISTINCTROW drops duplicates of whole source rows, while
                            ' DISTINCT compares only the selected columns. Results can therefore
                            ' differ when the selected columns repeat across rows that differ
                            ' elsewhere.
                            t.T = "distinct"
                        ElseIf n < toks.Count AndAlso toks(n).T = "(" AndAlso Functions.ContainsKey(t.T) Then
                            t.T = Functions(t.T)
                        ElseIf t.Is_("delete") AndAlso n < toks.Count AndAlso toks(n).T = "*" Then
                            toks(n).T = ""
                        ElseIf t.Is_("not") AndAlso PrevTok(toks, i) >= 0 AndAlso toks(PrevTok(toks, i)).T = "=" Then
                            ' Jet's Not on a yes/no value is bitwise: Not -1 = 0, Not 0 = -1.
                            t.T = "~"
                            If n > i + 1 Then toks(i + 1).T = ""
                        ElseIf t.Is_("like") AndAlso n < toks.Count AndAlso toks(n).K = Kind.Str AndAlso toks(n).T.Contains("[_]") Then
                            toks(n).T = toks(n).T.Replace("\", "\\").Replace("[_]", "\_") & " ESCAPE '\'"
                        End If
                    Case Kind.Sym
                        If t.T = "&" Then
                            ' Jet's & treats Null as an empty string, but SQLite's || yields NULL
                            ' when either side is NULL, so 'a' & Null gives 'a' in Jet and NULL
                            ' here.
                            t.T = "||"
                        ElseIf t.T = "+" Then
                            Dim p As Integer = PrevTok(toks, i), n As Integer = NextTok(toks, i)
                            ' Jet's + concatenates any two text values. Here it becomes || only
                            ' next to a quoted literal, so SQLite adds two text columns joined by
                            ' + as numbers.
                            If (p >= 0 AndAlso toks(p).K = Kind.Str) OrElse (n < toks.Count AndAlso toks(n).K = Kind.Str) Then t.T = "||"
                        End If
                End Select
            Next
        End Sub

        ''' <summary>SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n, at each nesting level.</summary>
        Private Shared Sub TopToLimit(ByVal toks As List(Of Token))
            Dim pending As New Dictionary(Of Integer, String)
            Dim depth As Integer = 0
            Dim i As Integer = 0
            While i < toks.Count
                Dim t As Token = toks(i)
                If t.T = "(" Then
                    depth += 1
                ElseIf t.T = ")" Then
                    If pending.ContainsKey(depth) Then
                        toks.Insert(i, New Token(Kind.Word, " LIMIT " & pending(depth) & " "))
                        pending.Remove(depth)
                        i += 1
                    End If
                    depth -= 1
                ElseIf t.Is_("select") Then
                    Dim n As Integer = NextTok(toks, i)
                    If n < toks.Count AndAlso toks(n).Is_("distinct") Then n = NextTok(toks, n)
                    Dim m As Integer = NextTok(toks, n)
                    If n < toks.Count AndAlso toks(n).Is_("top") AndAlso m < toks.Count Then
                        ' Under ORDER BY, Jet's TOP n also returns rows tied with the last one,
                        ' whereas LIMIT n stops at exactly n rows.
                        pending(depth) = toks(m).T
                        toks(n).T = ""
                        toks(m).T = ""
                    End If
                End If
                i += 1
            End While
            If pending.ContainsKey(0) Then toks.Add(New Token(Kind.Word, " LIMIT " & pending(0)))
        End Sub

        Private Shared ReadOnly NotNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "as", "on", "and", "or", "not", "join", "inner", "left", "right", "outer", "is", "null", "in", "like"}
        Private Shared ReadOnly EndOfFrom As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "where", "group", "order", "having", "union", "set", "select"}

        ''' <summary>
        ''' Jet finds a column named alias.column through a derived table even when that alias is
        ''' only defined inside it; SQLite does not. A qualifier that names no table or alias of
        ''' its own query or an enclosing one is dropped.
        ''' </summary>
        Private Shared Sub DropUnknownQualifiers(ByVal toks As List(Of Token))
            Dim parent As New List(Of Integer) From {-1}
            Dim names As New List(Of HashSet(Of String)) From {New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)}
            Dim inFrom As New List(Of Boolean) From {False}
            Dim scopeOf(toks.Count - 1) As Integer
            Dim parens As New Stack(Of Boolean)
            Dim cur As Integer = 0
            For i As Integer = 0 To toks.Count - 1
                Dim t As Token = toks(i)
                Dim n As Integer = NextTok(toks, i)
                If t.T = "(" Then
                    Dim opens As Boolean = n < toks.Count AndAlso toks(n).Is_("select")
                    parens.Push(opens)
                    If opens Then
                        parent.Add(cur)
                        names.Add(New HashSet(Of String)(StringComparer.OrdinalIgnoreCase))
                        inFrom.Add(False)
                        cur = names.Count - 1
                    End If
                ElseIf t.T = ")" Then
                    If parens.Count > 0 AndAlso parens.Pop() Then cur = parent(cur)
                ElseIf t.Is_("from") OrElse t.Is_("update") Then
                    inFrom(cur) = True
                ElseIf EndOfFrom.Contains(t.T) Then
                    inFrom(cur) = False
                ElseIf inFrom(cur) AndAlso (t.K = Kind.Word OrElse t.K = Kind.Bracket) AndAlso Not NotNames.Contains(t.T) AndAlso Not (n < toks.Count AndAlso toks(n).T = ".") Then
                    names(cur).Add(t.T.Trim("["c, "]"c))
                End If
                scopeOf(i) = cur
            Next
            For i As Integer = 0 To toks.Count - 3
                If toks(i).K <> Kind.Word OrElse toks(i + 1).T <> "." OrElse (i > 0 AndAlso toks(i - 1).T = ".") Then Continue For
                Dim s As Integer = scopeOf(i)
                Dim known As Boolean = False
                While s >= 0 AndAlso Not known
                    known = names(s).Contains(toks(i).T)
                    s = parent(s)
                End While
                If Not known Then
                    toks(i).T = ""
                    toks(i + 1).T = ""
                End If
            Next
        End Sub

        ''' <summary>Index of the first token at depth 0 from start that is the given word, or -1.</summary>
        Private Shared Function FindTop(ByVal toks As List(Of Token), ByVal word As String, ByVal start As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = start To toks.Count - 1
                If toks(i).T = "(" Then depth += 1
                If toks(i).T = ")" Then depth -= 1
                If depth = 0 AndAlso toks(i).Is_(word) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Translates one Jet statement. Most give one SQLite statement; ALTER ... COUNTER gives
        ''' two. A SELECT ... INTO an external ISAM comes back in export instead.
        ''' </summary>
        Friend Shared Function Translate(ByVal sql As String, ByRef export As Export) As List(Of String)
            export = Nothing
            Dim toks As List(Of Token) = Tokenize(sql)
            Lexical(toks)
            DropUnknownQualifiers(toks)
            Dim result As New List(Of String)
            Dim first As Integer = NextTok(toks, -1)
            If first >= toks.Count Then Return result

            ' ALTER TABLE t ADD COLUMN c COUNTER: an integer column numbered in row order.
            Dim words As List(Of Token) = toks.FindAll(Function(x) x.K <> Kind.Space)
            If words.Count = 7 AndAlso words(0).Is_("alter") AndAlso words(6).Is_("counter") Then
                ' The counter is a plain INTEGER column filled once from rowid. Unlike a Jet
                ' COUNTER, it does not number rows inserted later, and those rows get NULL.
                result.Add(String.Format("ALTER TABLE {0} ADD COLUMN {1} INTEGER", words(2).T, words(5).T))
                result.Add(String.Format("UPDATE {0} SET {1} = rowid", words(2).T, words(5).T))
                Return result
            End If

            TopToLimit(toks)

            If toks(first).Is_("select") Then
                Dim into As Integer = FindTop(toks, "into", first)
                Dim from As Integer = FindTop(toks, "from", first)
                If into > 0 AndAlso (from < 0 OrElse into < from) Then
                    Dim n As Integer = NextTok(toks, into)
                    Dim last As Integer = n
                    Dim name As String = toks(n).T
                    If toks(n).K = Kind.Bracket AndAlso toks(n).T.Contains(";") Then
                        ' [Text;DATABASE=dir].[file.csv] or [Excel 8.0;DATABASE=file].[Sheet]
                        last = NextTok(toks, NextTok(toks, n))
                        export = New Export With {.Isam = toks(n).T.Trim("["c, "]"c), .Target = toks(last).T.Trim("["c, "]"c)}
                    End If
                    For k As Integer = into To last
                        toks(k).T = ""
                    Next
                    If export IsNot Nothing Then
                        export.Query = Join(toks)
                        Return result
                    End If
                    result.Add("CREATE TABLE " & name & " AS " & Join(toks))
                    Return result
                End If
            ElseIf toks(first).Is_("update") Then
                Dim setAt As Integer = FindTop(toks, "set", first)
                Dim target As List(Of Token) = toks.GetRange(first + 1, setAt - first - 1)
                If target.Exists(Function(x) x.Is_("join") OrElse x.T = ",") Then
                    ' UPDATE <joins> SET ... WHERE ... : the rows of the first table that the
                    ' joined query selects are updated.
                    Dim names As List(Of Token) = target.FindAll(Function(x) x.K = Kind.Word OrElse x.K = Kind.Bracket)
                    Dim table As String = names(0).T
                    Dim alias_ As String = table
                    If names.Count > 1 AndAlso Not names(1).Is_("left") AndAlso Not names(1).Is_("inner") AndAlso Not names(1).Is_("right") AndAlso Not names(1).Is_("join") Then alias_ = names(1).T
                    Dim whereAt As Integer = FindTop(toks, "where", setAt)
                    Dim setPart As List(Of Token) = toks.GetRange(setAt + 1, If(whereAt < 0, toks.Count, whereAt) - setAt - 1)
                    For k As Integer = 0 To setPart.Count - 2
                        If setPart(k).K = Kind.Word AndAlso String.Equals(setPart(k).T, alias_, StringComparison.OrdinalIgnoreCase) AndAlso setPart(k + 1).T = "." Then
                            setPart(k).T = ""
                            setPart(k + 1).T = ""
                        End If
                    Next
                    Dim cond As String = If(whereAt < 0, "", Join(toks.GetRange(whereAt, toks.Count - whereAt)))
                    result.Add(String.Format("UPDATE {0} SET {1} WHERE rowid IN (SELECT {2}.rowid FROM {3} {4})", table, Join(setPart), alias_, Join(target), cond))
                    Return result
                End If
            End If
            result.Add(Join(toks))
            Return result
        End Function
    End Class
End Namespace
