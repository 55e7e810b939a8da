' Part of the SQL Server stand-in (stubs/SqlServer; Programa.vb says what it stands in for).
' T-SQL to SQLite: tokens, statements of a batch, and the rewrites the parts' SQL needs
' ([name], TOP n, db..table, dbo.x, CONVERT/CAST, ISNULL, LEN, LEFT, RIGHT, SUBSTRING, GETDATE,
' DATEADD/DATEDIFF/DATEPART, CHARINDEX, 'text' + x, table hints).

''' <summary>w word, q quoted name, s string, n number, v @variable, o operator.</summary>
Public Class Tok
    Public T As Char
    Public X As String
    Public Sub New(t As Char, x As String)
        Me.T = t : Me.X = x
    End Sub
    Public Function Es(ParamArray palabras() As String) As Boolean
        If T <> "w"c Then Return False
        For Each p In palabras
            If String.Equals(X, p, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function
    Public Function EsO(s As String) As Boolean
        Return T = "o"c AndAlso X = s
    End Function
    Public ReadOnly Property EsNombre As Boolean
        Get
            Return T = "w"c OrElse T = "q"c
        End Get
    End Property
    Public Function Sql() As String
        Select Case T
            Case "q"c : Return """" & X.Replace("""", """""") & """"
            Case "s"c : Return "'" & X.Replace("'", "''") & "'"
            Case "v"c : Return If(X.StartsWith("@@"), X, X.ToLowerInvariant())
            Case Else : Return X
        End Select
    End Function
    Public Overrides Function ToString() As String
        Return Sql()
    End Function
End Class

Public Interface IContexto
    ReadOnly Property BaseActual As String
    ''' <summary>Makes catalog db reachable under its name and returns the schema prefix to use.</summary>
    Function Esquema(db As String, tabla As String) As String
End Interface

Public Module Traductor
    Public Function Tokenizar(s As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < s.Length
            Dim c = s(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "-"c Then
                While i < s.Length AndAlso s(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "*"c Then
                Dim f = s.IndexOf("*/", i + 2)
                i = If(f < 0, s.Length, f + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < s.Length AndAlso s(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder
                i += 1
                While i < s.Length
                    If s(i) = "'"c Then
                        If i + 1 < s.Length AndAlso s(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2 : Continue While
                        End If
                        Exit While
                    End If
                    sb.Append(s(i)) : i += 1
                End While
                i += 1
                r.Add(New Tok("s"c, sb.ToString()))
            ElseIf c = "["c OrElse c = """"c Then
                Dim cierre = If(c = "["c, "]"c, """"c)
                Dim sb As New StringBuilder
                i += 1
                While i < s.Length
                    If s(i) = cierre Then
                        If i + 1 < s.Length AndAlso s(i + 1) = cierre Then
                            sb.Append(cierre) : i += 2 : Continue While
                        End If
                        Exit While
                    End If
                    sb.Append(s(i)) : i += 1
                End While
                i += 1
                r.Add(New Tok("q"c, sb.ToString()))
            ElseIf c = "0"c AndAlso i + 1 < s.Length AndAlso (s(i + 1) = "x"c OrElse s(i + 1) = "X"c) Then
                Dim j = i + 2
                While j < s.Length AndAlso Uri.IsHexDigit(s(j)) : j += 1 : End While
                Dim hex = s.Substring(i + 2, j - i - 2)
                If hex.Length Mod 2 = 1 Then hex = "0" & hex
                r.Add(New Tok("n"c, "X'" & hex & "'"))
                i = j
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                Dim j = i
                While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c) : j += 1 : End While
                If j < s.Length AndAlso (s(j) = "e"c OrElse s(j) = "E"c) AndAlso j + 1 < s.Length AndAlso (Char.IsDigit(s(j + 1)) OrElse s(j + 1) = "-"c OrElse s(j + 1) = "+"c) Then
                    j += 2
                    While j < s.Length AndAlso Char.IsDigit(s(j)) : j += 1 : End While
                End If
                r.Add(New Tok("n"c, s.Substring(i, j - i)))
                i = j
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "@"c Then
                Dim j = i + 1
                While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "$"c OrElse s(j) = "#"c OrElse s(j) = "@"c) : j += 1 : End While
                r.Add(New Tok(If(c = "@"c, "v"c, "w"c), s.Substring(i, j - i)))
                i = j
            Else
                Dim dos = If(i + 1 < s.Length, s.Substring(i, 2), "")
                If dos = "<=" OrElse dos = ">=" OrElse dos = "<>" OrElse dos = "!=" OrElse dos = "||" OrElse dos = "!<" OrElse dos = "!>" Then
                    r.Add(New Tok("o"c, If(dos = "!<", ">=", If(dos = "!>", "<=", dos)))) : i += 2
                Else
                    r.Add(New Tok("o"c, c.ToString())) : i += 1
                End If
            End If
        End While
        Return r
    End Function

    Private ReadOnly Iniciales As String() = {"INSERT", "DELETE", "UPDATE", "DROP", "ALTER", "EXEC", "EXECUTE", "TRUNCATE", "DBCC", "USE",
        "PRINT", "DECLARE", "CREATE", "COMMIT", "ROLLBACK", "BEGIN", "END", "IF", "ELSE", "SET", "SELECT", "GRANT", "RAISERROR"}

    ''' <summary>Splits a batch into statements: at ';' and where a statement keyword begins.</summary>
    Public Function Dividir(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok))
        Dim act As New List(Of Tok)
        Dim prof = 0
        Dim conSet = False, conCuerpo = False, casos = 0
        For Each t In toks
            If t.EsO(";") AndAlso prof = 0 Then
                If act.Count > 0 Then r.Add(act)
                act = New List(Of Tok) : conSet = False : conCuerpo = False
                Continue For
            End If
            ' CASE ... ELSE ... END inside a statement is no statement boundary
            Dim enCaso = casos > 0 AndAlso t.Es("ELSE", "END")
            If t.Es("CASE") Then casos += 1
            If t.Es("END") AndAlso casos > 0 Then casos -= 1
            If prof = 0 AndAlso act.Count > 0 AndAlso Not enCaso AndAlso t.T = "w"c AndAlso Iniciales.Contains(t.X.ToUpperInvariant()) Then
                Dim k = act(0).X.ToUpperInvariant()
                Dim ant = act(act.Count - 1)
                Dim corta = True
                Select Case t.X.ToUpperInvariant()
                    Case "SET"
                        If (k = "UPDATE" AndAlso Not conSet) OrElse k = "ALTER" Then corta = False
                    Case "SELECT"
                        If ant.Es("UNION", "ALL", "EXCEPT", "INTERSECT", "AS") Then corta = False
                        If k = "INSERT" AndAlso Not conCuerpo Then corta = False
                        If k = "CREATE" Then corta = False
                    Case "DELETE", "INSERT", "UPDATE", "DROP", "SELECT"
                        If k = "ALTER" Then corta = False
                End Select
                If k = "IF" AndAlso act.Count = 1 Then corta = False
                ' WITH cte AS (...) SELECT|INSERT|UPDATE|DELETE: the CTE's statement
                If k = "WITH" AndAlso Not conCuerpo AndAlso t.Es("SELECT", "INSERT", "UPDATE", "DELETE") Then corta = False : conCuerpo = True
                If corta Then
                    r.Add(act)
                    act = New List(Of Tok) : conSet = False : conCuerpo = False
                End If
            End If
            If prof = 0 AndAlso t.Es("SET") Then conSet = True
            If prof = 0 AndAlso t.Es("VALUES", "SELECT") AndAlso act.Count > 0 Then conCuerpo = True
            If t.EsO("(") Then prof += 1
            If t.EsO(")") Then prof -= 1
            act.Add(t)
        Next
        If act.Count > 0 Then r.Add(act)
        Return r
    End Function

    ''' <summary>Index of the ')' that closes the '(' at position i.</summary>
    Public Function Cierre(toks As List(Of Tok), i As Integer) As Integer
        Dim prof = 0
        For j = i To toks.Count - 1
            If toks(j).EsO("(") Then prof += 1
            If toks(j).EsO(")") Then
                prof -= 1
                If prof = 0 Then Return j
            End If
        Next
        Return toks.Count - 1
    End Function

    ''' <summary>Arguments of a call whose '(' is at i (split at top-level commas).</summary>
    Public Function Argumentos(toks As List(Of Tok), i As Integer) As List(Of List(Of Tok))
        Dim f = Cierre(toks, i)
        Dim r As New List(Of List(Of Tok))
        Dim act As New List(Of Tok)
        Dim prof = 0
        For j = i + 1 To f - 1
            Dim t = toks(j)
            If t.EsO(",") AndAlso prof = 0 Then r.Add(act) : act = New List(Of Tok) : Continue For
            If t.EsO("(") Then prof += 1
            If t.EsO(")") Then prof -= 1
            act.Add(t)
        Next
        If act.Count > 0 OrElse r.Count > 0 Then r.Add(act)
        Return r
    End Function

    Public Function Unir(partes As IEnumerable(Of String)) As String
        Dim sb As New StringBuilder
        Dim ant = ""
        For Each p In partes
            If sb.Length > 0 AndAlso p <> "." AndAlso ant <> "." AndAlso p <> "," AndAlso p <> ")" AndAlso ant <> "(" Then sb.Append(" "c)
            sb.Append(p)
            ant = p
        Next
        Return sb.ToString()
    End Function

    Public Function TextoTipo(toks As IEnumerable(Of Tok)) As String
        Return String.Concat(toks.Select(Function(t) t.X)).ToLowerInvariant()
    End Function

    ''' <summary>
    ''' NEWID here yields 32 lowercase hex digits with no hyphens, whereas SQL Server's NEWID
    ''' returns a uniqueidentifier shown in the hyphenated 8-4-4-4-12 form.
    ''' </summary>
    Private ReadOnly Renombres As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"ISNULL", "ifnull"}, {"SUBSTRING", "substr"}, {"LEFT", "sqlsrv_left"}, {"RIGHT", "sqlsrv_right"},
        {"GETDATE", "sqlsrv_getdate"}, {"CHARINDEX", "sqlsrv_charindex"}, {"CURRENT_TIMESTAMP", "sqlsrv_getdate()"},
        {"NEWID", "lower(hex(randomblob(16)))"}, {"SCOPE_IDENTITY", "sqlsrv_identity"}}

    ''' <summary>Rewrites the tokens of a statement (or part of one) to SQLite text.</summary>
    Public Function Reescribir(toks As List(Of Tok), ctx As IContexto) As String
        Return Unir(Partes(toks, ctx))
    End Function

    Private Function Partes(toks As List(Of Tok), ctx As IContexto) As List(Of String)
        Dim o As New List(Of String)
        Dim limites As New Dictionary(Of Integer, String)
        Dim prof = 0
        Dim i = 0
        While i < toks.Count
            Dim t = toks(i)
            Dim sig = If(i + 1 < toks.Count, toks(i + 1), Nothing)
            ' functions
            If t.T = "w"c AndAlso sig IsNot Nothing AndAlso sig.EsO("(") Then
                Dim f = Cierre(toks, i + 1)
                Dim nombre = t.X.ToUpperInvariant()
                If nombre = "CONVERT" OrElse nombre = "CAST" OrElse nombre = "DATEADD" OrElse nombre = "DATEDIFF" OrElse nombre = "DATEPART" Then
                    Dim args = Argumentos(toks, i + 1)
                    Dim tipo As String, resto As New List(Of String)
                    If nombre = "CAST" Then
                        Dim a = args(0)
                        Dim k = a.FindLastIndex(Function(x) x.Es("AS"))
                        tipo = TextoTipo(a.Skip(k + 1))
                        resto.Add(Reescribir(a.Take(k).ToList(), ctx))
                        resto.Add("NULL")
                    Else
                        tipo = TextoTipo(args(0))
                        For Each a In args.Skip(1)
                            resto.Add(Reescribir(a, ctx))
                        Next
                        If nombre = "CONVERT" AndAlso resto.Count = 1 Then resto.Add("NULL")
                    End If
                    Dim fn = If(nombre = "CAST", "sqlsrv_convert", "sqlsrv_" & nombre.ToLowerInvariant())
                    o.Add(fn & "('" & tipo & "', " & String.Join(", ", resto) & ")")
                    i = f + 1
                    Continue While
                End If
                If Renombres.ContainsKey(nombre) Then
                    o.Add(Renombres(nombre))
                    i += 1
                    Continue While
                End If
                If nombre = "OBJECT_ID" Then
                    Dim args = Argumentos(toks, i + 1)
                    Dim n = If(args.Count > 0 AndAlso args(0).Count = 1, args(0)(0).X, "")
                    n = n.Substring(n.LastIndexOf("."c) + 1).Trim("["c, "]"c)
                    ' Only the part after the last dot is looked up, case-insensitively, among
                    ' SQLite tables and views, and any second argument is ignored; SQL Server also
                    ' resolves the database and schema parts, finds other kinds of object such as
                    ' procedures, and returns its own object id rather than a rowid.
                    o.Add("(SELECT rowid FROM sqlite_master WHERE name = '" & n.Replace("'", "''") & "' COLLATE NOCASE AND type IN ('table','view'))")
                    i = f + 1
                    Continue While
                End If
            End If
            If t.Es("CURRENT_TIMESTAMP") Then o.Add("sqlsrv_getdate()") : i += 1 : Continue While
            ' table hints WITH (NOLOCK)
            If t.Es("WITH") AndAlso sig IsNot Nothing AndAlso sig.EsO("(") AndAlso i + 2 < toks.Count AndAlso toks(i + 2).Es("NOLOCK", "READUNCOMMITTED", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "TABLOCK", "TABLOCKX", "NOWAIT", "READPAST", "PAGLOCK", "XLOCK") Then
                ' Table hints are dropped entirely, so NOLOCK, UPDLOCK and the like have none of
                ' their SQL Server locking effect here.
                i = Cierre(toks, i + 1) + 1
                Continue While
            End If
            ' TOP n
            If t.Es("TOP") AndAlso i > 0 AndAlso toks(i - 1).Es("SELECT", "DISTINCT", "ALL") Then
                Dim j = i + 1
                Dim n As String
                If toks(j).EsO("(") Then
                    Dim f = Cierre(toks, j)
                    n = Reescribir(toks.GetRange(j + 1, f - j - 1), ctx)
                    j = f + 1
                Else
                    n = toks(j).X
                    j += 1
                End If
                If j < toks.Count AndAlso toks(j).Es("PERCENT") Then
                    ' TOP n PERCENT sets no limit at all, so every row comes back, whereas SQL
                    ' Server returns only that percentage of the rows.
                    j += 1
                Else
                    limites(prof) = n
                End If
                ' WITH TIES is dropped, so rows that tie with the last one are not added as SQL
                ' Server would add them.
                If j < toks.Count AndAlso toks(j).Es("WITH") AndAlso j + 1 < toks.Count AndAlso toks(j + 1).Es("TIES") Then j += 2
                i = j
                Continue While
            End If
            ' names: db..t, db.schema.t, dbo.t
            If t.EsNombre AndAlso (i = 0 OrElse Not toks(i - 1).EsO(".")) AndAlso sig IsNot Nothing AndAlso sig.EsO(".") Then
                If i + 3 < toks.Count AndAlso toks(i + 2).EsO(".") AndAlso toks(i + 3).EsNombre Then
                    o.Add(ctx.Esquema(t.X, toks(i + 3).X) & toks(i + 3).Sql())
                    i += 4
                    Continue While
                End If
                If i + 4 < toks.Count AndAlso toks(i + 2).EsNombre AndAlso toks(i + 3).EsO(".") AndAlso toks(i + 4).EsNombre AndAlso (Buscar(t.X) IsNot Nothing OrElse toks(i + 2).Es("dbo")) Then
                    o.Add(ctx.Esquema(t.X, toks(i + 4).X) & toks(i + 4).Sql())
                    i += 5
                    Continue While
                End If
                If t.X.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso i + 2 < toks.Count AndAlso toks(i + 2).EsNombre Then
                    o.Add(toks(i + 2).Sql())
                    i += 3
                    Continue While
                End If
            End If
            ' 'text' + x
            If t.EsO("+") AndAlso ((i > 0 AndAlso toks(i - 1).T = "s"c) OrElse (sig IsNot Nothing AndAlso sig.T = "s"c)) Then
                ' + becomes || only next to a string literal, while SQL Server decides by the
                ' operand types: '1' + 1 concatenates here but gives 2 in SQL Server, and two
                ' string columns keep +, which SQLite treats as numeric addition.
                o.Add("||") : i += 1 : Continue While
            End If
            If t.EsO("(") Then prof += 1
            If t.EsO(")") Then
                If limites.ContainsKey(prof) Then o.Add("LIMIT " & limites(prof)) : limites.Remove(prof)
                prof -= 1
            End If
            If t.T = "v"c AndAlso t.X.StartsWith("@@") Then
                Select Case t.X.ToUpperInvariant()
                    ' @@VERSION gives a fixed text built from SQLite's version instead of SQL
                    ' Server's own version string, and any other @@ variable passes through
                    ' untranslated.
                    Case "@@VERSION" : o.Add("'Microsoft SQL Server stand-in (SQLite ' || sqlite_version() || ')'")
                    Case "@@IDENTITY" : o.Add("sqlsrv_identity()")
                    Case Else : o.Add(t.X)
                End Select
                i += 1
                Continue While
            End If
            o.Add(t.Sql())
            i += 1
        End While
        If limites.ContainsKey(0) Then o.Add("LIMIT " & limites(0))
        Return o
    End Function
End Module
