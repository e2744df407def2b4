' Stand-in for the Jet 4.0 SQL dialect: turns the Jet SQL that src/ sends through OleDbCommand into SQLite SQL,
' token by token, and converts values the way Jet stores them (Yes/No as 1/0, dates as ISO text, numbers from text).
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ' What a column or parameter holds, from the declared type of the column it is compared with or stored in.
    Friend Enum JetKind
        None
        Text
        Number
        Bool
        [Date]
    End Enum

    Friend Enum TokKind
        Word
        Bracket
        Str
        Num
        Op
        Param
        Group
    End Enum

    Friend Class Tok
        Public Kind As TokKind
        Public Text As String
        Public Index As Integer            ' Param: which ? it is, counted in the Jet text
        Public Items As List(Of Tok)       ' Group: the tokens between ( and )

        Public Sub New(kind As TokKind, text As String)
            Me.Kind = kind
            Me.Text = text
        End Sub

        Public Function IsWord(w As String) As Boolean
            Return Kind = TokKind.Word AndAlso String.Equals(Text, w, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function IsOp(o As String) As Boolean
            Return Kind = TokKind.Op AndAlso Text = o
        End Function

        Public ReadOnly Property IsName As Boolean
            Get
                Return (Kind = TokKind.Word AndAlso Not JetSql.IsKeyword(Text)) OrElse Kind = TokKind.Bracket
            End Get
        End Property

        Public Function Clone() As Tok
            Dim t As New Tok(Kind, Text)
            t.Index = Index
            If Items IsNot Nothing Then t.Items = JetSql.CloneList(Items)
            Return t
        End Function
    End Class

    ' One Jet statement made ready for SQLite: one or more SQL texts and, per ?, what it is stored in or compared with.
    Friend Class JetStatement
        Public Sqls As New List(Of String)
        Public ParamKinds As New List(Of JetKind)
        Public IsDdl As Boolean
    End Class

    ' Declared types of the tables of one database file, by table and column name (any case).
    Friend Class JetSchema
        Private ReadOnly _tables As New Dictionary(Of String, Dictionary(Of String, JetKind))(StringComparer.OrdinalIgnoreCase)

        Public Sub New(cn As SqliteConnection)
            Dim names As New List(Of String)
            Using cmd As SqliteCommand = cn.CreateCommand()
                cmd.CommandText = "SELECT name FROM sqlite_master WHERE type = 'table'"
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        names.Add(Convert.ToString(r.GetValue(0)))
                    End While
                End Using
                For Each name As String In names
                    Dim cols As New Dictionary(Of String, JetKind)(StringComparer.OrdinalIgnoreCase)
                    cmd.CommandText = "PRAGMA table_info(""" & name.Replace("""", """""") & """)"
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        While r.Read()
                            cols(Convert.ToString(r.GetValue(1))) = KindOfDecl(Convert.ToString(r.GetValue(2)))
                        End While
                    End Using
                    _tables(name) = cols
                Next
            End Using
        End Sub

        Public Function KindOf(tables As List(Of String), column As String) As JetKind
            For Each t As String In tables
                Dim cols As Dictionary(Of String, JetKind) = Nothing
                Dim k As JetKind
                If _tables.TryGetValue(t, cols) AndAlso cols.TryGetValue(column, k) Then Return k
            Next
            Return JetKind.None
        End Function

        Public Shared Function KindOfDecl(decl As String) As JetKind
            Dim d As String = If(decl, "").ToUpperInvariant()
            If d.Contains("BIT") OrElse d.Contains("BOOL") OrElse d.Contains("YESNO") Then Return JetKind.Bool
            If d.Contains("DATE") OrElse d.Contains("TIME") Then Return JetKind.Date
            If d.Contains("CHAR") OrElse d.Contains("TEXT") OrElse d.Contains("CLOB") OrElse d.Contains("MEMO") Then Return JetKind.Text
            For Each n As String In {"INT", "DOUBLE", "REAL", "FLOA", "CURRENCY", "MONEY", "NUM", "DEC", "SINGLE"}
                If d.Contains(n) Then Return JetKind.Number
            Next
            Return JetKind.None
        End Function
    End Class

    Friend NotInheritable Class JetSql

        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "AND", "OR", "NOT", "AS", "FROM", "WHERE", "ORDER", "GROUP", "BY", "HAVING", "SELECT", "SET", "VALUES",
            "LIKE", "BETWEEN", "IS", "IN", "THEN", "ELSE", "WHEN", "END", "CASE", "ON", "LIMIT", "UNION", "ASC",
            "DESC", "INTO", "INSERT", "UPDATE", "DELETE", "DISTINCT", "TOP", "JOIN", "INNER", "LEFT", "RIGHT", "ALL",
            "NULL", "TABLE", "DROP", "CREATE"}

        ' Jet functions answered by the functions of JetFunctions.vb (SQLite's own format and round differ).
        Private Shared ReadOnly FunctionNames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"format", "jetformat"}, {"fix", "jetfix"}, {"iif", "jetiif"}, {"round", "jetround"},
            {"datediff", "jetdatediff"}, {"now", "jetnow"}, {"date", "jetdate"}}

        Private Shared ReadOnly CompareOps As New HashSet(Of String) From {"=", "<>", "<", ">", "<=", ">=", "!="}

        Friend Shared Function IsKeyword(w As String) As Boolean
            Return Keywords.Contains(w)
        End Function

        Friend Shared Function CloneList(src As List(Of Tok)) As List(Of Tok)
            Dim l As New List(Of Tok)(src.Count)
            For Each t As Tok In src
                l.Add(t.Clone())
            Next
            Return l
        End Function

        ' ---------- translation ----------

        Public Shared Function Translate(sql As String, schema As JetSchema) As JetStatement
            Dim st As New JetStatement
            Dim flat As List(Of Tok) = Tokenize(If(sql, ""), st)
            While flat.Count > 0 AndAlso flat(flat.Count - 1).IsOp(";")
                flat.RemoveAt(flat.Count - 1)
            End While
            If flat.Count = 0 Then Throw New InvalidOperationException("Command text was not set for the command object.")
            Dim top As List(Of Tok) = BuildTree(flat)
            Dim verb As String = If(top(0).Kind = TokKind.Word, top(0).Text.ToUpperInvariant(), "")

            Select Case verb
                Case "DROP"
                    ' Jet drops one table a statement; a list of tables is a syntax error.
                    st.IsDdl = True
                    If top.Count > 2 AndAlso top(1).IsWord("TABLE") AndAlso SplitOn(top, 2, top.Count, ",").Count > 1 Then
                        Throw New InvalidOperationException("Syntax error in DROP TABLE or DROP INDEX.")
                    End If
                ' DDL goes to SQLite as written, so a Jet type such as COUNTER gives no
                ' auto-numbering, and forms SQLite does not support, such as ALTER COLUMN, are not
                ' translated.
                Case "CREATE", "ALTER"
                    st.IsDdl = True
                Case "DELETE"
                    If top.Count > 1 AndAlso top(1).IsOp("*") Then top.RemoveAt(1)
                Case "SELECT"
                    MoveTopToLimit(top)
            End Select

            ProcessSelects(top)
            Dim tables As List(Of String) = TablesOf(top)
            CoerceCompared(top, tables, schema, st)
            CoerceInsertValues(top, schema, st)
            RenameFunctions(top)
            Dim setStart As Integer = -1, setEnd As Integer = -1
            If verb = "UPDATE" Then
                For i As Integer = 0 To top.Count - 1
                    If setStart < 0 AndAlso top(i).IsWord("SET") Then setStart = i
                    If setStart >= 0 AndAlso top(i).IsWord("WHERE") Then setEnd = i : Exit For
                Next
                If setStart >= 0 AndAlso setEnd < 0 Then setEnd = top.Count
            End If
            RewriteBooleans(top, setStart, setEnd)
            RealDivision(top)
            Concatenation(top)
            st.Sqls.Add(Emit(top))
            Return st
        End Function

        Private Shared Function Tokenize(sql As String, st As JetStatement) As List(Of Tok)
            Dim toks As New List(Of Tok)
            Dim i As Integer = 0
            Dim n As Integer = sql.Length
            While i < n
                Dim c As Char = sql(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c OrElse c = """"c Then
                    ' Jet takes both quotes for text; a doubled quote stands for one.
                    Dim sb As New StringBuilder
                    i += 1
                    While i < n
                        If sql(i) = c Then
                            If i + 1 < n AndAlso sql(i + 1) = c Then
                                sb.Append(c) : i += 2
                            Else
                                i += 1 : Exit While
                            End If
                        Else
                            sb.Append(sql(i)) : i += 1
                        End If
                    End While
                    ' Text literals are kept as written, so Jet's LIKE wildcards * and ? are not
                    ' turned into SQLite's % and _, and match only themselves.
                    toks.Add(New Tok(TokKind.Str, sb.ToString()))
                ElseIf c = "["c Then
                    Dim e As Integer = sql.IndexOf("]"c, i + 1)
                    ' A [ with no closing ] takes the rest of the text as a name, where Jet
                    ' reports a bracketing error.
                    If e < 0 Then e = n
                    toks.Add(New Tok(TokKind.Bracket, sql.Substring(i + 1, e - i - 1)))
                    i = e + 1
                ElseIf c = "#"c Then
                    ' #date# literal (Jet reads it month first); stored as ISO text.
                    Dim e As Integer = sql.IndexOf("#"c, i + 1)
                    If e < 0 Then e = n
                    Dim text As String = sql.Substring(i + 1, e - i - 1)
                    Dim d As DateTime
                    ' A #...# literal that does not parse as a US date stays plain text, where Jet
                    ' reports a syntax error in the date.
                    If DateTime.TryParse(text, CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.AllowWhiteSpaces, d) Then text = Iso(d)
                    toks.Add(New Tok(TokKind.Str, text))
                    i = e + 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                    Dim s As Integer = i
                    While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c)
                        i += 1
                    End While
                    If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) Then
                        Dim j As Integer = i + 1
                        If j < n AndAlso (sql(j) = "+"c OrElse sql(j) = "-"c) Then j += 1
                        If j < n AndAlso Char.IsDigit(sql(j)) Then
                            i = j
                            While i < n AndAlso Char.IsDigit(sql(i))
                                i += 1
                            End While
                        End If
                    End If
                    toks.Add(New Tok(TokKind.Num, sql.Substring(s, i - s)))
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim s As Integer = i
                    While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c)
                        i += 1
                    End While
                    toks.Add(New Tok(TokKind.Word, sql.Substring(s, i - s)))
                ElseIf c = "?"c Then
                    Dim t As New Tok(TokKind.Param, "?")
                    t.Index = st.ParamKinds.Count
                    st.ParamKinds.Add(JetKind.None)
                    toks.Add(t)
                    i += 1
                Else
                    Dim two As String = If(i + 1 < n, sql.Substring(i, 2), "")
                    ' != is taken here as not-equal, though Jet SQL knows only <>.
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "!=" Then
                        toks.Add(New Tok(TokKind.Op, two)) : i += 2
                    Else
                        toks.Add(New Tok(TokKind.Op, c.ToString())) : i += 1
                    End If
                End If
            End While
            Return toks
        End Function

        ' Nests the tokens between ( and ) into Group tokens.
        Private Shared Function BuildTree(flat As List(Of Tok)) As List(Of Tok)
            Dim stack As New Stack(Of List(Of Tok))
            Dim cur As New List(Of Tok)
            For Each t As Tok In flat
                If t.IsOp("(") Then
                    stack.Push(cur)
                    cur = New List(Of Tok)
                ElseIf t.IsOp(")") AndAlso stack.Count > 0 Then
                    Dim g As New Tok(TokKind.Group, "()")
                    g.Items = cur
                    cur = stack.Pop()
                    cur.Add(g)
                Else
                    cur.Add(t)
                End If
            Next
            While stack.Count > 0
                Dim g As New Tok(TokKind.Group, "()")
                g.Items = cur
                cur = stack.Pop()
                cur.Add(g)
            End While
            Return cur
        End Function

        Private Shared Function GroupOf(items As List(Of Tok)) As Tok
            Dim g As New Tok(TokKind.Group, "()")
            g.Items = items
            Return g
        End Function

        Private Shared Function SplitOn(list As List(Of Tok), start As Integer, [end] As Integer, sep As String) As List(Of List(Of Tok))
            Dim parts As New List(Of List(Of Tok))
            Dim cur As New List(Of Tok)
            For i As Integer = start To [end] - 1
                If list(i).IsOp(sep) Then
                    parts.Add(cur)
                    cur = New List(Of Tok)
                Else
                    cur.Add(list(i))
                End If
            Next
            parts.Add(cur)
            Return parts
        End Function

        Private Shared Function Emit(list As List(Of Tok)) As String
            Dim sb As New StringBuilder
            For Each t As Tok In list
                If sb.Length > 0 Then sb.Append(" "c)
                Select Case t.Kind
                    Case TokKind.Bracket : sb.Append("[").Append(t.Text).Append("]")
                    Case TokKind.Str : sb.Append("'").Append(t.Text.Replace("'", "''")).Append("'")
                    Case TokKind.Param : sb.Append("@p").Append(t.Index)
                    Case TokKind.Group : sb.Append("(").Append(Emit(t.Items)).Append(")")
                    Case Else : sb.Append(t.Text)
                End Select
            Next
            Return sb.ToString()
        End Function

        ' Select top N ... -> Select ... LIMIT N
        Private Shared Sub MoveTopToLimit(top As List(Of Tok))
            Dim i As Integer = 1
            If i < top.Count AndAlso (top(i).IsWord("DISTINCT") OrElse top(i).IsWord("ALL")) Then i += 1
            ' Jet's TOP also returns the rows tied with the last one on the ORDER BY columns,
            ' while LIMIT stops at exactly N rows.
            If i + 1 < top.Count AndAlso top(i).IsWord("TOP") AndAlso top(i + 1).Kind = TokKind.Num Then
                Dim n As Tok = top(i + 1)
                top.RemoveRange(i, 2)
                top.Add(New Tok(TokKind.Word, "LIMIT"))
                top.Add(n)
            End If
        End Sub

        ' Select lists: a name defined by "expr as name" may be used by later items of the same list (Jet); SQLite
        ' does not allow that, so the expression is put in its place. Unnamed expressions get Jet's names Expr1000...
        Private Shared Sub ProcessSelects(list As List(Of Tok))
            For Each t As Tok In list
                If t.Kind = TokKind.Group Then ProcessSelects(t.Items)
            Next
            Dim i As Integer = 0
            While i < list.Count
                If list(i).IsWord("SELECT") Then
                    Dim s As Integer = i + 1
                    While s < list.Count AndAlso (list(s).IsWord("DISTINCT") OrElse list(s).IsWord("ALL"))
                        s += 1
                    End While
                    Dim e As Integer = s
                    While e < list.Count AndAlso Not (list(e).IsWord("FROM") OrElse list(e).IsWord("UNION") OrElse
                                                      list(e).IsWord("WHERE") OrElse list(e).IsWord("ORDER") OrElse list(e).IsWord("LIMIT"))
                        e += 1
                    End While
                    Dim items As List(Of List(Of Tok)) = SplitOn(list, s, e, ",")
                    Dim aliases As New List(Of KeyValuePair(Of String, List(Of Tok)))
                    Dim result As New List(Of Tok)
                    For k As Integer = 0 To items.Count - 1
                        Dim item As List(Of Tok) = items(k)
                        Dim expr As List(Of Tok) = item
                        Dim aliasTok As Tok = Nothing
                        If item.Count >= 3 AndAlso item(item.Count - 2).IsWord("AS") Then
                            aliasTok = item(item.Count - 1)
                            expr = item.GetRange(0, item.Count - 2)
                        End If
                        Dim newExpr As List(Of Tok) = Substitute(expr, aliases)
                        If k > 0 Then result.Add(New Tok(TokKind.Op, ","))
                        result.AddRange(newExpr)
                        If aliasTok IsNot Nothing Then
                            aliases.Add(New KeyValuePair(Of String, List(Of Tok))(aliasTok.Text, newExpr))
                        ElseIf Not IsPlainColumn(expr) Then
                            aliasTok = New Tok(TokKind.Word, "Expr" & (1000 + k).ToString(CultureInfo.InvariantCulture))
                        End If
                        If aliasTok IsNot Nothing Then
                            result.Add(New Tok(TokKind.Word, "AS"))
                            result.Add(aliasTok)
                        End If
                    Next
                    list.RemoveRange(s, e - s)
                    list.InsertRange(s, result)
                    i = s + result.Count
                Else
                    i += 1
                End If
            End While
        End Sub

        Private Shared Function IsPlainColumn(expr As List(Of Tok)) As Boolean
            If expr.Count = 1 Then
                Dim t As Tok = expr(0)
                If t.IsWord("True") OrElse t.IsWord("False") OrElse t.IsWord("Yes") OrElse t.IsWord("No") Then Return False
                Return t.IsName OrElse t.IsOp("*")
            End If
            If expr.Count = 3 AndAlso expr(0).IsName AndAlso expr(1).IsOp(".") Then Return expr(2).IsName OrElse expr(2).IsOp("*")
            Return False
        End Function

        ' Copies expr, putting (expression) in place of each name that an item to the left defined.
        Private Shared Function Substitute(expr As List(Of Tok), aliases As List(Of KeyValuePair(Of String, List(Of Tok)))) As List(Of Tok)
            Dim out As New List(Of Tok)
            For k As Integer = 0 To expr.Count - 1
                Dim t As Tok = expr(k)
                If t.Kind = TokKind.Group Then
                    out.Add(GroupOf(Substitute(t.Items, aliases)))
                    Continue For
                End If
                Dim isCallOrQualified As Boolean =
                    (k + 1 < expr.Count AndAlso (expr(k + 1).Kind = TokKind.Group OrElse expr(k + 1).IsOp("."))) OrElse
                    (k > 0 AndAlso expr(k - 1).IsOp("."))
                If t.IsName AndAlso Not isCallOrQualified Then
                    Dim found As List(Of Tok) = Nothing
                    For a As Integer = aliases.Count - 1 To 0 Step -1
                        If String.Equals(aliases(a).Key, t.Text, StringComparison.OrdinalIgnoreCase) Then
                            found = aliases(a).Value
                            Exit For
                        End If
                    Next
                    If found IsNot Nothing Then
                        out.Add(GroupOf(CloneList(found)))
                        Continue For
                    End If
                End If
                out.Add(t.Clone())
            Next
            Return out
        End Function

        ' Table names of the statement: FROM tables first, then the INSERT/UPDATE target.
        Private Shared Function TablesOf(top As List(Of Tok)) As List(Of String)
            Dim fromTables As New List(Of String)
            Dim others As New List(Of String)
            For i As Integer = 0 To top.Count - 1
                If top(i).IsWord("FROM") OrElse top(i).IsWord("JOIN") Then
                    Dim j As Integer = i + 1
                    While j < top.Count AndAlso top(j).IsName
                        fromTables.Add(top(j).Text)
                        If j + 1 < top.Count AndAlso top(j + 1).IsOp(",") Then j += 2 Else Exit While
                    End While
                ElseIf (top(i).IsWord("INTO") OrElse top(i).IsWord("UPDATE")) AndAlso i + 1 < top.Count AndAlso top(i + 1).IsName Then
                    others.Add(top(i + 1).Text)
                End If
            Next
            fromTables.AddRange(others)
            Return fromTables
        End Function

        ' Is t where a value in "column op value" may end (so the value is the whole right-hand side)?
        Private Shared Function EndsValue(t As Tok) As Boolean
            Return t.IsOp(",") OrElse t.IsOp(";") OrElse (t.Kind = TokKind.Word AndAlso IsKeyword(t.Text))
        End Function

        ' Length of the single value (literal, ? or negative number) starting at i, or 0.
        Private Shared Function ValueLength(list As List(Of Tok), i As Integer) As Integer
            If i >= list.Count Then Return 0
            Dim t As Tok = list(i)
            If t.Kind = TokKind.Param OrElse t.Kind = TokKind.Str OrElse t.Kind = TokKind.Num Then Return 1
            If t.IsOp("-") AndAlso i + 1 < list.Count AndAlso list(i + 1).Kind = TokKind.Num Then Return 2
            Return 0
        End Function

        ' "column = value" (also <>, <, >, ...): the value is converted to what the column holds.
        Private Shared Sub CoerceCompared(list As List(Of Tok), tables As List(Of String), schema As JetSchema, st As JetStatement)
            Dim i As Integer = 0
            While i < list.Count
                Dim t As Tok = list(i)
                If t.Kind = TokKind.Group Then
                    CoerceCompared(t.Items, tables, schema, st)
                ElseIf t.Kind = TokKind.Op AndAlso CompareOps.Contains(t.Text) AndAlso i > 0 AndAlso list(i - 1).IsName Then
                    Dim leftOk As Boolean = (i = 1) OrElse EndsValue(list(i - 2))
                    Dim len As Integer = ValueLength(list, i + 1)
                    If leftOk AndAlso len > 0 AndAlso (i + 1 + len >= list.Count OrElse EndsValue(list(i + 1 + len))) Then
                        ApplyKind(list, i + 1, len, schema.KindOf(tables, list(i - 1).Text), st)
                    End If
                End If
                i += 1
            End While
        End Sub

        ' INSERT INTO t (c1, c2, ...) VALUES (v1, v2, ...): each value is converted to what its column holds.
        Private Shared Sub CoerceInsertValues(top As List(Of Tok), schema As JetSchema, st As JetStatement)
            Dim into As Integer = top.FindIndex(Function(t) t.IsWord("INTO"))
            If into < 0 OrElse into + 2 >= top.Count OrElse top(into + 2).Kind <> TokKind.Group Then Return
            Dim values As Integer = top.FindIndex(Function(t) t.IsWord("VALUES"))
            If values < 0 OrElse values + 1 >= top.Count OrElse top(values + 1).Kind <> TokKind.Group Then Return
            Dim tables As New List(Of String) From {top(into + 1).Text}
            Dim cols As List(Of List(Of Tok)) = SplitOn(top(into + 2).Items, 0, top(into + 2).Items.Count, ",")
            Dim vals As List(Of Tok) = top(values + 1).Items
            ' value positions, found first, then converted from the last so that positions stay valid
            Dim starts As New List(Of Integer)
            starts.Add(0)
            For i As Integer = 0 To vals.Count - 1
                If vals(i).IsOp(",") Then starts.Add(i + 1)
            Next
            For k As Integer = Math.Min(starts.Count, cols.Count) - 1 To 0 Step -1
                Dim s As Integer = starts(k)
                Dim e As Integer = If(k + 1 < starts.Count, starts(k + 1) - 1, vals.Count)
                Dim len As Integer = ValueLength(vals, s)
                If len > 0 AndAlso s + len = e AndAlso cols(k).Count = 1 Then
                    ApplyKind(vals, s, len, schema.KindOf(tables, cols(k)(0).Text), st)
                End If
            Next
        End Sub

        Private Shared Sub ApplyKind(list As List(Of Tok), s As Integer, len As Integer, kind As JetKind, st As JetStatement)
            Dim t As Tok = list(s)
            If t.Kind = TokKind.Param Then
                st.ParamKinds(t.Index) = kind
                Return
            End If
            ' Text values are left as they are, so = and ORDER BY on text columns follow SQLite's
            ' case-sensitive default collation, unlike Jet, which compares text without regard to
            ' case.
            If kind <> JetKind.Bool AndAlso kind <> JetKind.Date AndAlso kind <> JetKind.Number Then Return
            Dim value As Object
            If t.Kind = TokKind.Str Then
                value = t.Text
            Else
                Dim text As String = If(len = 2, "-", "") & list(s + len - 1).Text
                value = Double.Parse(text, NumberStyles.Float, CultureInfo.InvariantCulture)
                If kind = JetKind.Number Then Return
            End If
            Dim v As Object = ToSqlite(value, kind)
            Dim lit As Tok
            If TypeOf v Is String Then
                lit = New Tok(TokKind.Str, CStr(v))
            ElseIf TypeOf v Is Double Then
                lit = New Tok(TokKind.Num, CDbl(v).ToString("R", CultureInfo.InvariantCulture))
            ElseIf v Is DBNull.Value Then
                lit = New Tok(TokKind.Word, "NULL")
            Else
                lit = New Tok(TokKind.Num, Convert.ToString(v, CultureInfo.InvariantCulture))
            End If
            list.RemoveRange(s, len)
            list.Insert(s, lit)
        End Sub

        Private Shared Sub RenameFunctions(list As List(Of Tok))
            For i As Integer = 0 To list.Count - 1
                Dim t As Tok = list(i)
                If t.Kind = TokKind.Group Then
                    RenameFunctions(t.Items)
                ElseIf t.Kind = TokKind.Word AndAlso i + 1 < list.Count AndAlso list(i + 1).Kind = TokKind.Group Then
                    Dim name As String = Nothing
                    ' Only the functions in FunctionNames are renamed; other Jet functions, such
                    ' as Nz, Left, Mid or DateAdd, reach SQLite under their Jet names, and SQLite
                    ' has no built-in functions of those names.
                    If FunctionNames.TryGetValue(t.Text, name) Then t.Text = name
                End If
            Next
        End Sub

        ' True/Yes -> 1, False/No -> 0; "x = True" -> "x <> 0" so that any non-zero Yes/No value counts (Jet's True is -1).
        ' Between SET and WHERE of an UPDATE, "=" assigns and is left alone.
        Private Shared Sub RewriteBooleans(list As List(Of Tok), setStart As Integer, setEnd As Integer)
            For i As Integer = 0 To list.Count - 1
                Dim t As Tok = list(i)
                If t.Kind = TokKind.Group Then
                    RewriteBooleans(t.Items, -1, -1)
                    Continue For
                End If
                If t.Kind <> TokKind.Word Then Continue For
                Dim isTrue As Boolean = t.IsWord("True") OrElse t.IsWord("Yes")
                Dim isFalse As Boolean = t.IsWord("False") OrElse t.IsWord("No")
                If Not (isTrue OrElse isFalse) Then Continue For
                If i + 1 < list.Count AndAlso (list(i + 1).Kind = TokKind.Group OrElse list(i + 1).IsOp(".")) Then Continue For
                If i > 0 AndAlso list(i - 1).IsOp(".") Then Continue For
                Dim assigning As Boolean = i - 1 > setStart AndAlso i - 1 < setEnd
                If i > 0 AndAlso (list(i - 1).IsOp("=") OrElse list(i - 1).IsOp("<>")) AndAlso Not assigning Then
                    Dim isEq As Boolean = list(i - 1).IsOp("=")
                    list(i - 1) = New Tok(TokKind.Op, If(isEq = isTrue, "<>", "="))
                    list(i) = New Tok(TokKind.Num, "0")
                Else
                    list(i) = New Tok(TokKind.Num, If(isTrue, "1", "0"))
                End If
            Next
        End Sub

        ' Jet's "/" always divides as floating point; SQLite's truncates two integers.
        Private Shared Sub RealDivision(list As List(Of Tok))
            ' Jet's other arithmetic operators, \ for whole-number division, Mod and ^, pass
            ' through unchanged, and SQLite has none of these operators.
            Dim i As Integer = 0
            While i < list.Count
                Dim t As Tok = list(i)
                If t.Kind = TokKind.Group Then
                    RealDivision(t.Items)
                ElseIf t.IsOp("/") Then
                    list.Insert(i, New Tok(TokKind.Op, "*"))
                    list.Insert(i + 1, New Tok(TokKind.Num, "1.0"))
                    i += 2
                End If
                i += 1
            End While
        End Sub

        ' a & b & c -> jetcat(a, b, c). "&" binds less tightly than arithmetic, so each operand is everything up to the
        ' next "&" or the next comma, comparison or keyword.
        Private Shared Sub Concatenation(list As List(Of Tok))
            ' Only & becomes jetcat; + between two texts, which Jet also joins as text, stays
            ' SQLite's numeric addition.
            For Each t As Tok In list
                If t.Kind = TokKind.Group Then Concatenation(t.Items)
            Next
            Dim segStart As Integer = 0
            Dim i As Integer = 0
            While i <= list.Count
                Dim boundary As Boolean = (i = list.Count)
                If Not boundary Then
                    Dim t As Tok = list(i)
                    boundary = t.IsOp(",") OrElse t.IsOp(";") OrElse (t.Kind = TokKind.Op AndAlso CompareOps.Contains(t.Text)) OrElse
                               (t.Kind = TokKind.Word AndAlso IsKeyword(t.Text))
                End If
                If boundary Then
                    Dim hasAmp As Boolean = False
                    For k As Integer = segStart To i - 1
                        If list(k).IsOp("&") Then hasAmp = True : Exit For
                    Next
                    If hasAmp Then
                        Dim args As New List(Of Tok)
                        For k As Integer = segStart To i - 1
                            args.Add(If(list(k).IsOp("&"), New Tok(TokKind.Op, ","), list(k)))
                        Next
                        list.RemoveRange(segStart, i - segStart)
                        list.Insert(segStart, New Tok(TokKind.Word, "jetcat"))
                        list.Insert(segStart + 1, GroupOf(args))
                        i = segStart + 2
                    End If
                    segStart = i + 1
                End If
                i += 1
            End While
        End Sub

        ' ---------- values ----------

        Friend Shared Function Iso(d As DateTime) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ' Text to date: ISO first, then the current culture (as VB's CStr(Date) writes it), then US and invariant forms.
        Friend Shared Function TryParseDate(s As String, ByRef d As DateTime) As Boolean
            s = If(s, "").Trim()
            If s.Length = 0 Then Return False
            Dim isoForms() As String = {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm"}
            If DateTime.TryParseExact(s, isoForms, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return True
            If DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return True
            If DateTime.TryParse(s, CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.AllowWhiteSpaces, d) Then Return True
            Return DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d)
        End Function

        ' Text to number as Jet converts it: in the current culture, with thousands separators.
        Friend Shared Function TryParseNumber(s As String, ByRef d As Double) As Boolean
            Return Double.TryParse(If(s, "").Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d)
        End Function

        Private Shared Function NumberValue(d As Double) As Object
            If d = Math.Floor(d) AndAlso Math.Abs(d) < 9.0E+15 Then Return CLng(d)
            Return d
        End Function

        Private Shared Function Mismatch() As Exception
            Return New InvalidCastException("Data type mismatch in criteria expression.")
        End Function

        ' A value as SQLite should get it, for a column of the given kind (None: only dates and Booleans change).
        Friend Shared Function ToSqlite(value As Object, kind As JetKind) As Object
            If value Is Nothing OrElse value Is DBNull.Value Then Return DBNull.Value
            Select Case kind
                Case JetKind.Bool
                    ' Jet itself keeps True as -1, so a Yes/No value read back here is 1, and
                    ' summing a Yes/No column counts up where Jet's sum counts down.
                    If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
                    If TypeOf value Is String Then
                        Dim s As String = CStr(value).Trim()
                        If s.Equals("True", StringComparison.OrdinalIgnoreCase) OrElse s.Equals("Yes", StringComparison.OrdinalIgnoreCase) OrElse
                           s.Equals("On", StringComparison.OrdinalIgnoreCase) Then Return 1L
                        If s.Equals("False", StringComparison.OrdinalIgnoreCase) OrElse s.Equals("No", StringComparison.OrdinalIgnoreCase) OrElse
                           s.Equals("Off", StringComparison.OrdinalIgnoreCase) Then Return 0L
                        Dim d As Double
                        If TryParseNumber(s, d) Then Return If(d <> 0, 1L, 0L)
                        Throw Mismatch()
                    End If
                    If IsNumber(value) Then Return If(Convert.ToDouble(value, CultureInfo.InvariantCulture) <> 0, 1L, 0L)
                    Throw Mismatch()
                Case JetKind.Date
                    ' Dates are kept as ISO text, so adding 1 to a date, which Jet takes as the
                    ' next day, gives a plain number in SQLite's arithmetic on text.
                    If TypeOf value Is DateTime Then Return Iso(CDate(value))
                    If TypeOf value Is String Then
                        Dim d As DateTime
                        If TryParseDate(CStr(value), d) Then Return Iso(d)
                        Throw Mismatch()
                    End If
                    If IsNumber(value) Then Return Iso(DateTime.FromOADate(Convert.ToDouble(value, CultureInfo.InvariantCulture)))
                    Throw Mismatch()
                Case JetKind.Number
                    If TypeOf value Is Boolean Then Return If(CBool(value), -1L, 0L)
                    If TypeOf value Is String Then
                        Dim d As Double
                        If TryParseNumber(CStr(value), d) Then Return NumberValue(d)
                        Throw Mismatch()
                    End If
                    If TypeOf value Is DateTime Then Return CDate(value).ToOADate()
                    If TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Decimal Then Return Convert.ToDouble(value, CultureInfo.InvariantCulture)
                    If IsNumber(value) Then Return Convert.ToInt64(value, CultureInfo.InvariantCulture)
                    Throw Mismatch()
                Case Else
                    If TypeOf value Is DateTime Then Return Iso(CDate(value))
                    If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
                    If TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Decimal Then Return Convert.ToDouble(value, CultureInfo.InvariantCulture)
                    If IsNumber(value) Then Return Convert.ToInt64(value, CultureInfo.InvariantCulture)
                    If TypeOf value Is String OrElse TypeOf value Is Byte() Then Return value
                    Return Convert.ToString(value, CultureInfo.CurrentCulture)
            End Select
        End Function

        Private Shared Function IsNumber(v As Object) As Boolean
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function
    End Class

End Namespace
