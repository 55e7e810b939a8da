' Part of the SQL Server stand-in (stubs/SqlServer; Programa.vb says what it stands in for).
' Types of the result columns that are expressions, for which SQLite declares none (SUM(x),
' a * b, CONVERT(...), a view's computed columns): from the expression itself, the declared types
' of the columns it uses and, through views, their definitions. SQL Server gives these columns
' a type even when no row comes back (DataTable.Compute, GetDecimal rely on it).
Imports Microsoft.Data.Sqlite

Public Class Expresiones
    Private ReadOnly cn As SqliteConnection
    Private ReadOnly conocidas As New Dictionary(Of String, TipoColumna)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly vistos As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(c As SqliteConnection)
        cn = c
    End Sub

    ''' <summary>The type of each result column of sql, Nothing where it cannot be told.</summary>
    Public Function Tipos(sql As String, nombres As List(Of String)) As List(Of TipoColumna)
        Dim toks = Tokenizar(sql)
        Conocer(toks, 0)
        Dim items = ListaSelect(toks)
        Dim directo = items.Count = nombres.Count AndAlso Not items.Any(Function(i) i.Value.Count > 0 AndAlso i.Value(i.Value.Count - 1).EsO("*"))
        Dim r As New List(Of TipoColumna)
        For k = 0 To nombres.Count - 1
            Dim t As TipoColumna = Nothing
            If directo Then t = Clasificar(items(k).Value)
            If t Is Nothing AndAlso nombres(k) <> "" AndAlso conocidas.ContainsKey(nombres(k)) Then t = conocidas(nombres(k))
            r.Add(t)
        Next
        Return r
    End Function

    ''' <summary>Learns the declared columns of the tables and views the tokens name.</summary>
    Private Sub Conocer(toks As List(Of Tok), nivel As Integer)
        If nivel > 4 Then Return
        For Each t In toks.Where(Function(x) x.EsNombre).ToList()
            If Not vistos.Add(t.X) Then Continue For
            Dim tipo As String = Nothing, sql As String = Nothing
            Using c = cn.CreateCommand()
                c.CommandText = "SELECT type, sql FROM temp.sqlite_master WHERE name = $n COLLATE NOCASE UNION ALL SELECT type, sql FROM main.sqlite_master WHERE name = $n COLLATE NOCASE"
                c.Parameters.AddWithValue("$n", t.X)
                Using rd = c.ExecuteReader()
                    If Not rd.Read() Then Continue For
                    tipo = rd.GetString(0)
                    sql = If(rd.IsDBNull(1), "", rd.GetString(1))
                End Using
            End Using
            If tipo = "table" Then
                Using c = cn.CreateCommand()
                    c.CommandText = "SELECT name, type FROM pragma_table_info($n)"
                    c.Parameters.AddWithValue("$n", t.X)
                    Using rd = c.ExecuteReader()
                        While rd.Read()
                            Anotar(rd.GetString(0), TipoColumna.Leer(rd.GetString(1)))
                        End While
                    End Using
                End Using
            ElseIf tipo = "view" Then
                Dim vt = Tokenizar(sql)
                Conocer(vt, nivel + 1)
                For Each i In ListaSelect(vt)
                    If i.Key <> "" Then Anotar(i.Key, Clasificar(i.Value))
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' The first type learned for a column name is kept, whatever table it came from. A name
    ''' declared differently in two tables therefore takes the first type, and a qualifier such as
    ''' t.col is ignored, while SQL Server types each column from its own table.
    ''' </summary>
    Private Sub Anotar(nombre As String, t As TipoColumna)
        If t IsNot Nothing AndAlso Not conocidas.ContainsKey(nombre) Then conocidas(nombre) = t
    End Sub

    ''' <summary>The items of the first SELECT list: (output name, expression).</summary>
    Private Shared Function ListaSelect(toks As List(Of Tok)) As List(Of KeyValuePair(Of String, List(Of Tok)))
        Dim r As New List(Of KeyValuePair(Of String, List(Of Tok)))
        Dim i = toks.FindIndex(Function(x) x.Es("SELECT"))
        If i < 0 Then Return r
        i += 1
        While i < toks.Count AndAlso toks(i).Es("DISTINCT", "ALL") : i += 1 : End While
        Dim act As New List(Of Tok)
        Dim prof = 0
        While i <= toks.Count
            Dim t = If(i < toks.Count, toks(i), Nothing)
            If t Is Nothing OrElse (prof = 0 AndAlso (t.EsO(",") OrElse t.Es("FROM", "UNION", "ORDER", "LIMIT", "WHERE", "GROUP"))) Then
                Dim n = act.Count
                If n >= 2 AndAlso act(n - 2).Es("AS") Then
                    r.Add(New KeyValuePair(Of String, List(Of Tok))(act(n - 1).X, act.Take(n - 2).ToList()))
                ElseIf n >= 2 AndAlso act(n - 1).EsNombre AndAlso Not act(n - 2).EsO(".") AndAlso (act(n - 2).EsO(")") OrElse act(n - 2).EsNombre OrElse act(n - 2).T = "s"c OrElse act(n - 2).T = "n"c) AndAlso Not act(n - 2).Es("END") Then
                    r.Add(New KeyValuePair(Of String, List(Of Tok))(act(n - 1).X, act.Take(n - 1).ToList()))
                ElseIf n >= 1 AndAlso act(n - 1).EsNombre Then
                    r.Add(New KeyValuePair(Of String, List(Of Tok))(act(n - 1).X, act))
                Else
                    r.Add(New KeyValuePair(Of String, List(Of Tok))("", act))
                End If
                act = New List(Of Tok)
                If t Is Nothing OrElse Not t.EsO(",") Then Exit While
            Else
                If t.EsO("(") Then prof += 1
                If t.EsO(")") Then prof -= 1
                act.Add(t)
            End If
            i += 1
        End While
        Return r
    End Function

    Private Shared Function Tipo(decl As String) As TipoColumna
        Return TipoColumna.Leer(decl)
    End Function

    Private Function Clasificar(e As List(Of Tok)) As TipoColumna
        If e Is Nothing OrElse e.Count = 0 Then Return Nothing
        While e.Count > 2 AndAlso e(0).EsO("(") AndAlso Cierre(e, 0) = e.Count - 1
            e = e.GetRange(1, e.Count - 2)
        End While
        If e.Count = 1 Then
            Dim t = e(0)
            If t.T = "n"c Then Return If(t.X.Contains("."c), Tipo("decimal(38," & (t.X.Length - t.X.IndexOf("."c) - 1) & ")"), Tipo("int"))
            If t.T = "s"c Then Return Tipo("varchar(4000)")
            If t.EsNombre AndAlso conocidas.ContainsKey(t.X) Then Return conocidas(t.X)
            Return Nothing
        End If
        If e.Count = 3 AndAlso e(1).EsO(".") Then Return If(conocidas.ContainsKey(e(2).X), conocidas(e(2).X), Nothing)
        ' The first THEN or ELSE branch whose type is known decides the type, where SQL Server
        ' takes the branch type of highest precedence.
        If e(0).Es("CASE") Then
            For k = 1 To e.Count - 1
                If e(k).Es("THEN", "ELSE") Then
                    Dim j = k + 1, prof = 0
                    Dim parte As New List(Of Tok)
                    While j < e.Count AndAlso Not (prof = 0 AndAlso e(j).Es("WHEN", "ELSE", "END"))
                        If e(j).EsO("(") Then prof += 1
                        If e(j).EsO(")") Then prof -= 1
                        parte.Add(e(j)) : j += 1
                    End While
                    Dim t = Clasificar(parte)
                    If t IsNot Nothing Then Return t
                End If
            Next
            Return Nothing
        End If
        ' operators at the top level
        Dim operandos As New List(Of List(Of Tok)), act As New List(Of Tok), ops As New List(Of String)
        Dim p = 0
        For k = 0 To e.Count - 1
            If e(k).EsO("(") Then p += 1
            If e(k).EsO(")") Then p -= 1
            If p = 0 AndAlso e(k).T = "o"c AndAlso {"+", "-", "*", "/", "%", "||"}.Contains(e(k).X) AndAlso act.Count > 0 Then
                ops.Add(e(k).X) : operandos.Add(act) : act = New List(Of Tok)
            Else
                act.Add(e(k))
            End If
        Next
        operandos.Add(act)
        If ops.Contains("||") Then Return Tipo("varchar(4000)")
        If ops.Count > 0 Then
            Dim tipos = operandos.Select(Function(o) Clasificar(o)).ToList()
            If tipos.All(Function(t) t IsNot Nothing AndAlso t.Clase = "i") Then Return Tipo("int")
            If tipos.Any(Function(t) t IsNot Nothing AndAlso t.Clase = "f") Then Return Tipo("float")
            If tipos.All(Function(t) t IsNot Nothing AndAlso (t.Clase = "m" OrElse t.Clase = "i")) Then Return Tipo("money")
            Dim escalas = tipos.Select(Function(t) If(t Is Nothing, 4, If(t.Clase = "m", 4, t.Escala))).ToList()
            ' SQL Server's scales differ (s1 + s2 for *, max(6, s1 + p2 + 1) for /, then fitted to
            ' precision 38). Here the summed or largest scale, capped at 10, is used instead.
            Dim escala = If(ops.Contains("/"), Math.Max(6, escalas.Max()), If(ops.Contains("*"), escalas.Sum(), escalas.Max()))
            Return Tipo("decimal(38," & Math.Min(escala, 10) & ")")
        End If
        If e(0).T = "w"c AndAlso e(1).EsO("(") AndAlso Cierre(e, 1) = e.Count - 1 Then
            Dim args = Argumentos(e, 1)
            If args.Count > 0 AndAlso args(0).Count > 0 AndAlso args(0)(0).Es("DISTINCT") Then args(0) = args(0).Skip(1).ToList()
            Dim a0 = If(args.Count > 0, args(0), New List(Of Tok))
            Select Case e(0).X.ToLowerInvariant()
                Case "count" : Return Tipo("int")
                Case "sum", "total", "avg"
                    Dim t = Clasificar(a0)
                    If t Is Nothing Then Return Tipo("decimal(38,4)")
                    Select Case t.Clase
                        ' SUM keeps a smallint or tinyint argument's type, and AVG keeps a
                        ' decimal's scale. SQL Server returns int for the first and a scale of at
                        ' least 6 for the second.
                        Case "i", "m", "f" : Return t
                        Case "d" : Return Tipo("decimal(38," & t.Escala & ")")
                        Case Else : Return Tipo("decimal(38,4)")
                    End Select
                Case "min", "max", "abs", "round" : Return Clasificar(a0)
                Case "sqlsrv_convert" : Return If(a0.Count = 1, Tipo(a0(0).X), Nothing)
                Case "sqlsrv_getdate", "sqlsrv_dateadd" : Return Tipo("datetime")
                Case "sqlsrv_datediff", "sqlsrv_datepart", "len", "length", "sqlsrv_charindex", "instr", "year", "month", "day"
                    Return Tipo("int")
                ' SQL Server gives ISNULL the type of its first argument and COALESCE the type of
                ' highest precedence; here the first argument whose type is known wins for all
                ' three.
                Case "ifnull", "coalesce", "nullif"
                    For Each a In args
                        Dim t = Clasificar(a)
                        If t IsNot Nothing Then Return t
                    Next
                Case "substr", "sqlsrv_left", "sqlsrv_right", "upper", "lower", "ltrim", "rtrim", "trim", "replace", "replicate", "space", "db_name"
                    Return Tipo("varchar(4000)")
            End Select
        End If
        Return Nothing
    End Function
End Class
