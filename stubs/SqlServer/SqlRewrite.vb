' Stand-in for SQL Server: rewrites the T-SQL of the program's text SQL that MariaDB can't read:
' [x] -> `x` (bracketed type names in CREATE TABLE -> MariaDB types), dbo. dropped, SELECT TOP n / TOP(n) -> LIMIT n,
' GETDATE() -> NOW(3), ISNULL( -> IFNULL(, '+' next to a string literal -> CONCAT(...), DELETE t WHERE -> DELETE FROM t WHERE,
' backslashes in string literals doubled (MariaDB reads them as escapes).
Imports System.Text.RegularExpressions

Public Module SqlRewrite
    Private Enum K
        Ws
        Comment
        Str
        Ident
        Word
        Num
        Punct
        Group
    End Enum

    Private Class Tok
        Public Kind As K
        Public Text As String
        Public Bracket As String   ' content of a [bracketed] identifier
        Public Kids As List(Of Tok) ' contents of a (group)
        Public Sub New(kind As K, text As String)
            Me.Kind = kind : Me.Text = text
        End Sub
    End Class

    Private ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "BY", "ON", "AS", "JOIN", "SET", "INTO", "TABLE", "UPDATE", "DELETE",
        "VALUES", "IN", "IS", "ORDER", "GROUP", "HAVING", "DISTINCT", "TOP", "CASE", "WHEN", "THEN", "ELSE", "END", "LIKE", "BETWEEN", "EXISTS"}

    Private ReadOnly Types As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"nvarchar", "varchar"}, {"varchar", "varchar"}, {"nchar", "char"}, {"char", "char"}, {"ntext", "longtext"}, {"text", "longtext"},
        {"int", "int"}, {"bigint", "bigint"}, {"smallint", "smallint"}, {"tinyint", "tinyint unsigned"}, {"bit", "tinyint(1)"},
        {"decimal", "decimal"}, {"numeric", "decimal"}, {"money", "decimal(19,4)"}, {"float", "double"}, {"real", "float"},
        {"datetime", "datetime(3)"}, {"smalldatetime", "datetime"}, {"datetime2", "datetime(6)"}, {"date", "date"}, {"time", "time"},
        {"uniqueidentifier", "char(36)"}, {"image", "longblob"}, {"varbinary", "varbinary"}, {"binary", "binary"}}

    ''' <summary>True when the statement creates, alters or drops a procedure (the parameter cache is then cleared).</summary>
    Public Function TouchesRoutines(sql As String) As Boolean
        Return Regex.IsMatch(sql, "\b(CREATE|DROP|ALTER)\b[^;]*?\bPROCEDURE\b", RegexOptions.IgnoreCase)
    End Function

    Public Function Rewrite(sql As String) As String
        If String.IsNullOrEmpty(sql) Then Return sql
        Dim pos = 0
        Dim toks = Parse(sql, pos, False)
        Fix(toks)
        Dim sb As New StringBuilder()
        Render(toks, sb)
        Return sb.ToString()
    End Function

    ' ---------------- tokens ----------------
    Private Function Parse(s As String, ByRef i As Integer, inGroup As Boolean) As List(Of Tok)
        Dim list As New List(Of Tok)
        While i < s.Length
            Dim c = s(i)
            If Char.IsWhiteSpace(c) Then
                Dim j = i
                While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
                list.Add(New Tok(K.Ws, s.Substring(i, j - i))) : i = j
            ElseIf c = "-"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "-"c Then
                Dim j = s.IndexOf(ControlChars.Lf, i)
                If j < 0 Then j = s.Length
                list.Add(New Tok(K.Comment, s.Substring(i, j - i))) : i = j
            ElseIf c = "/"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "*"c Then
                Dim j = s.IndexOf("*/", i + 2, StringComparison.Ordinal)
                j = If(j < 0, s.Length, j + 2)
                list.Add(New Tok(K.Comment, s.Substring(i, j - i))) : i = j
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < s.Length AndAlso s(i + 1) = "'"c) Then
                Dim j = If(c = "'"c, i + 1, i + 2)
                Do While j < s.Length
                    If s(j) = "'"c Then
                        If j + 1 < s.Length AndAlso s(j + 1) = "'"c Then j += 2 : Continue Do
                        Exit Do
                    End If
                    j += 1
                Loop
                j = Math.Min(j + 1, s.Length)
                list.Add(New Tok(K.Str, s.Substring(i, j - i).Replace("\", "\\"))) : i = j
            ElseIf c = "["c OrElse c = """"c OrElse c = "`"c Then
                Dim close = If(c = "["c, "]"c, c)
                Dim sb As New StringBuilder()
                Dim j = i + 1
                While j < s.Length
                    If s(j) = close Then
                        If j + 1 < s.Length AndAlso s(j + 1) = close Then sb.Append(close) : j += 2 : Continue While
                        Exit While
                    End If
                    sb.Append(s(j)) : j += 1
                End While
                Dim content = sb.ToString()
                list.Add(New Tok(K.Ident, "`" & content.Replace("`", "``") & "`") With {.Bracket = If(c = "["c, content, Nothing)})
                i = Math.Min(j + 1, s.Length)
            ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c Then
                Dim j = i
                Dim isNum = Char.IsDigit(c)
                While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "@"c OrElse s(j) = "#"c OrElse s(j) = "$"c OrElse (isNum AndAlso s(j) = "."c))
                    j += 1
                End While
                list.Add(New Tok(If(isNum, K.Num, K.Word), s.Substring(i, j - i))) : i = j
            ElseIf c = "("c Then
                i += 1
                Dim g As New Tok(K.Group, "(") With {.Kids = Parse(s, i, True)}
                list.Add(g)
            ElseIf c = ")"c AndAlso inGroup Then
                i += 1
                Return list
            Else
                list.Add(New Tok(K.Punct, c.ToString())) : i += 1
            End If
        End While
        Return list
    End Function

    Private Sub Render(list As List(Of Tok), sb As StringBuilder)
        For Each t In list
            If t.Kind = K.Group Then
                sb.Append("(") : Render(t.Kids, sb) : sb.Append(")")
            Else
                sb.Append(t.Text)
            End If
        Next
    End Sub

    Private Function Sig(t As Tok) As Boolean
        Return t.Kind <> K.Ws AndAlso t.Kind <> K.Comment
    End Function
    Private Function NextSig(list As List(Of Tok), i As Integer) As Integer
        Dim j = i + 1
        While j < list.Count AndAlso Not Sig(list(j)) : j += 1 : End While
        Return If(j < list.Count, j, -1)
    End Function
    Private Function PrevSig(list As List(Of Tok), i As Integer) As Integer
        Dim j = i - 1
        While j >= 0 AndAlso Not Sig(list(j)) : j -= 1 : End While
        Return j
    End Function
    Private Function IsWord(t As Tok, w As String) As Boolean
        Return t.Kind = K.Word AndAlso String.Equals(t.Text, w, StringComparison.OrdinalIgnoreCase)
    End Function

    ' ---------------- rules ----------------
    Private Sub Fix(list As List(Of Tok))
        For Each t In list
            If t.Kind = K.Group Then Fix(t.Kids)
        Next
        Dim i = 0
        While i < list.Count
            Dim t = list(i)
            Dim nx = NextSig(list, i)
            Dim pv = PrevSig(list, i)
            ' dbo. prefix
            If (IsWord(t, "dbo") OrElse String.Equals(t.Bracket, "dbo", StringComparison.OrdinalIgnoreCase)) AndAlso nx = i + 1 AndAlso list(nx).Text = "." Then
                list.RemoveRange(i, 2) : Continue While
            End If
            ' bracketed type name after a column name: [nvarchar](50) -> varchar(50)
            If t.Bracket IsNot Nothing AndAlso Types.ContainsKey(t.Bracket) AndAlso pv >= 0 AndAlso
               (list(pv).Kind = K.Ident OrElse (list(pv).Kind = K.Word AndAlso Not Keywords.Contains(list(pv).Text))) Then
                Dim mapped = Types(t.Bracket)
                Dim g = If(nx >= 0 AndAlso list(nx).Kind = K.Group, list(nx), Nothing)
                If g IsNot Nothing AndAlso mapped.EndsWith("char") Then
                    Dim lenText = String.Concat(g.Kids.Select(Function(x) x.Text)).Trim()
                    Dim n As Integer
                    If lenText.Equals("max", StringComparison.OrdinalIgnoreCase) OrElse (Integer.TryParse(lenText, n) AndAlso n > 1000) Then
                        mapped = "longtext" : list.RemoveRange(i + 1, nx - i)
                    End If
                End If
                list(i) = New Tok(K.Word, mapped)
                i += 1 : Continue While
            End If
            ' GETDATE() -> NOW(3); ISNULL( -> IFNULL(
            If IsWord(t, "GETDATE") AndAlso nx = i + 1 AndAlso list(nx).Kind = K.Group AndAlso Not list(nx).Kids.Any(AddressOf Sig) Then
                list(i) = New Tok(K.Word, "NOW(3)") : list.RemoveAt(nx) : i += 1 : Continue While
            End If
            If IsWord(t, "ISNULL") AndAlso nx = i + 1 AndAlso list(nx).Kind = K.Group Then t.Text = "IFNULL"
            ' SELECT [DISTINCT] TOP n / TOP (n) -> ... LIMIT n at the end of the statement
            If IsWord(t, "TOP") AndAlso pv >= 0 AndAlso (IsWord(list(pv), "SELECT") OrElse IsWord(list(pv), "DISTINCT") OrElse IsWord(list(pv), "ALL")) AndAlso nx > 0 Then
                Dim nTok = list(nx)
                Dim n As String = Nothing
                If nTok.Kind = K.Num Then n = nTok.Text
                If nTok.Kind = K.Group Then
                    Dim inner = nTok.Kids.Where(AddressOf Sig).ToList()
                    If inner.Count = 1 AndAlso (inner(0).Kind = K.Num OrElse inner(0).Text.StartsWith("@")) Then n = inner(0).Text
                End If
                If n IsNot Nothing Then
                    list.RemoveRange(i, nx - i + 1)
                    Dim e = i
                    While e < list.Count AndAlso Not (list(e).Kind = K.Punct AndAlso list(e).Text = ";") : e += 1 : End While
                    While e > i AndAlso Not Sig(list(e - 1)) : e -= 1 : End While
                    list.Insert(e, New Tok(K.Word, " LIMIT " & n))
                    Continue While
                End If
            End If
            ' DELETE table WHERE -> DELETE FROM table WHERE
            If IsWord(t, "DELETE") AndAlso nx > 0 AndAlso (list(nx).Kind = K.Word OrElse list(nx).Kind = K.Ident) AndAlso Not IsWord(list(nx), "FROM") Then
                Dim after = NextSig(list, nx)
                While after > 0 AndAlso list(after).Text = "." : after = NextSig(list, NextSig(list, after)) : End While
                If after < 0 OrElse IsWord(list(after), "WHERE") OrElse list(after).Text = ";" Then
                    list.Insert(nx, New Tok(K.Word, "FROM ")) : i += 1 : Continue While
                End If
            End If
            i += 1
        End While
        Concat(list)
    End Sub

    ''' <summary>a + 'x' + b -> CONCAT(a, 'x', b) where one operand of the chain is a string literal.</summary>
    Private Sub Concat(list As List(Of Tok))
        ' atoms: index ranges of operands (word/ident chains with dots, a function call = word + group, literals, groups)
        Dim i = 0
        While i < list.Count
            Dim a = Atom(list, i)
            If a < 0 Then i += 1 : Continue While
            Dim ops As New List(Of (Integer, Integer)) From {(i, a)}
            Dim hasStr = list(i).Kind = K.Str AndAlso a = i
            Dim j = a
            Do
                Dim plus = NextSig(list, j)
                If plus < 0 OrElse Not (list(plus).Kind = K.Punct AndAlso list(plus).Text = "+") Then Exit Do
                Dim st = NextSig(list, plus)
                If st < 0 Then Exit Do
                Dim en = Atom(list, st)
                If en < 0 Then Exit Do
                ops.Add((st, en))
                If list(st).Kind = K.Str AndAlso en = st Then hasStr = True
                j = en
            Loop
            If ops.Count > 1 AndAlso hasStr Then
                Dim g As New Tok(K.Group, "(") With {.Kids = New List(Of Tok)}
                For q = 0 To ops.Count - 1
                    If q > 0 Then g.Kids.Add(New Tok(K.Punct, ", "))
                    g.Kids.AddRange(list.GetRange(ops(q).Item1, ops(q).Item2 - ops(q).Item1 + 1))
                Next
                list.RemoveRange(i, j - i + 1)
                list.Insert(i, g)
                list.Insert(i, New Tok(K.Word, "CONCAT"))
                i += 2
            Else
                i = a + 1
            End If
        End While
    End Sub

    ''' <summary>Last index of the operand starting at i, or -1 if list(i) starts no operand.</summary>
    Private Function Atom(list As List(Of Tok), i As Integer) As Integer
        Dim t = list(i)
        Select Case t.Kind
            Case K.Str, K.Num, K.Group : Return i
            Case K.Word, K.Ident
                If t.Kind = K.Word AndAlso Keywords.Contains(t.Text) Then Return -1
                Dim e = i
                While e + 2 < list.Count AndAlso list(e + 1).Text = "." AndAlso (list(e + 2).Kind = K.Word OrElse list(e + 2).Kind = K.Ident)
                    e += 2
                End While
                If e + 1 < list.Count AndAlso list(e + 1).Kind = K.Group Then e += 1
                Return e
        End Select
        Return -1
    End Function
End Module
