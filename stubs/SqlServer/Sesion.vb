' Part of the SQL Server stand-in (stubs/SqlServer; Programa.vb says what it stands in for).
' One client connection: login, SQL batches, RPCs (sp_executesql with typed parameters), the
' statements that SQL Server handles itself (databases, USE, identity, sp_detach_db/sp_attach_db),
' and the result sets written as TDS tokens.
Imports System.Net.Sockets
Imports Microsoft.Data.Sqlite

Public Class Sesion
    Implements IContexto

    Private Shared siguienteSpid As Integer = 51
    Public Spid As Integer
    Public Host As String = "", Usuario As String = "", Programa As String = "", Cmd As String = "AWAITING COMMAND"
    Public PidCliente As Integer
    Public Base As String = "master", BaseLogin As String = "master"
    Public Inicio As DateTime = DateTime.Now, Ultimo As DateTime = DateTime.Now
    Private canal As CanalTds, socketCliente As Socket
    Private cn As SqliteConnection, archivoAbierto As String
    Private sinCuenta As Boolean
    Private ReadOnly adjuntos As New List(Of String)
    Private ultimaIdentidad As Object = DBNull.Value
    Private version As UInteger = &H74000004UI
    Private enTransaccion As Boolean

    Public ReadOnly Property BaseActual As String Implements IContexto.BaseActual
        Get
            Return Base
        End Get
    End Property

    Public Sub Atender(cliente As TcpClient)
        SyncLock Cerrojo
            Spid = siguienteSpid
            siguienteSpid += 1
        End SyncLock
        canal = New CanalTds(cliente.GetStream()) With {.Spid = Spid}
        socketCliente = cliente.Client
        Try
            Do
                Dim tipo As Byte = 0, estado As Byte = 0
                Dim datos = canal.Leer(tipo, estado)
                If datos Is Nothing Then Exit Do
                Dim r As New Respuesta
                Select Case tipo
                    Case PKT_PRELOGIN
                        Prelogin(r)
                    Case PKT_LOGIN7
                        If Not Login(datos, r) Then canal.Enviar(PKT_RESULT, r.ToArray()) : Exit Do
                    Case PKT_ATTENTION
                        r.Done(&HFD, DONE_ATTN, 0, 0)
                    Case Else
                        ' Every batch, RPC and transaction request of every session runs under the
                        ' one shared lock, so sessions execute one at a time. SQL Server runs
                        ' sessions concurrently and serializes them only through its own locking.
                        SyncLock Cerrojo
                            Ultimo = DateTime.Now
                            If (estado And &H18) <> 0 Then Reiniciar(r, (estado And &H10) <> 0)
                            Try
                                Select Case tipo
                                    Case PKT_BATCH
                                        Dim l As New Lector(datos)
                                        l.SaltarEncabezados()
                                        Lote(l.Ucs2((datos.Length - l.P) \ 2), New Dictionary(Of String, Object), r, False)
                                    Case PKT_RPC
                                        Rpc(datos, r)
                                    Case PKT_TM
                                        Transaccion(datos, r)
                                    Case Else
                                        r.ErrorSql(4002, 16, "The incoming tabular data stream (TDS) protocol stream is incorrect.")
                                        r.Done(&HFD, DONE_ERROR, 0, 0)
                                End Select
                            Finally
                                Cmd = "AWAITING COMMAND"
                            End Try
                        End SyncLock
                End Select
                canal.Enviar(PKT_RESULT, r.ToArray())
            Loop
        Catch ex As Exception
            Console.Error.WriteLine("spid " & Spid & ": " & ex.Message)
        Finally
            SyncLock Cerrojo
                Sesiones.Remove(Me)
                If cn IsNot Nothing Then cn.Dispose()
            End SyncLock
            cliente.Close()
        End Try
    End Sub

    Private Sub Prelogin(r As Respuesta)
        ' VERSION, ENCRYPTION (NOT_SUP), INSTOPT, THREADID, MARS, terminator
        Dim cuerpo As Byte()() = {New Byte() {11, 0, &HC, &H38, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim desp = cuerpo.Length * 5 + 1
        For k = 0 To cuerpo.Length - 1
            r.U8(k) : r.U8(desp >> 8) : r.U8(desp) : r.U8(0) : r.U8(cuerpo(k).Length)
            desp += cuerpo(k).Length
        Next
        r.U8(&HFF)
        For Each c In cuerpo
            r.Bytes(c)
        Next
    End Sub

    Private Function Login(d As Byte(), r As Respuesta) As Boolean
        version = BitConverter.ToUInt32(d, 4)
        If version < &H72000000UI Then version = &H74000004UI
        PidCliente = BitConverter.ToInt32(d, 16)
        Dim campo = Function(pos As Integer) As String
                        Dim o = BitConverter.ToUInt16(d, pos), n = BitConverter.ToUInt16(d, pos + 2)
                        Return Encoding.Unicode.GetString(d, o, n * 2)
                    End Function
        ' No password is read or checked, so any login whose database exists is accepted. SQL
        ' Server authenticates the login and fails with error 18456 on a wrong password.
        Host = campo(36) : Usuario = campo(40) : Programa = campo(48)
        Dim bd = campo(68)
        If bd = "" Then bd = "master"
        SyncLock Cerrojo
            Dim cat = Buscar(bd)
            If cat Is Nothing Then
                r.ErrorSql(4060, 11, "Cannot open database """ & bd & """ requested by the login. The login failed.")
                r.ErrorSql(18456, 14, "Login failed for user '" & Usuario & "'.")
                r.Done(&HFD, DONE_ERROR, 0, 0)
                Return False
            End If
            Base = cat.Nombre : BaseLogin = Base
            Sesiones.Add(Me)
        End SyncLock
        r.EnvChange(1, Base, "master")
        r.EnvChangeBytes(7, COLACION, New Byte() {})
        r.EnvChange(2, "us_english", "")
        r.EnvChange(4, "4096", "4096")
        r.LoginAck(version)
        r.Done(&HFD, 0, 0, 0)
        Return True
    End Function

    ''' <summary>sp_reset_connection (a pooled connection taken again); 0x10 keeps the transaction.</summary>
    Private Sub Reiniciar(r As Respuesta, conservarTransaccion As Boolean)
        If enTransaccion AndAlso Not conservarTransaccion Then EjecutarSimple("ROLLBACK") : enTransaccion = False
        sinCuenta = False
        If Not Base.Equals(BaseLogin, StringComparison.OrdinalIgnoreCase) Then
            r.EnvChange(1, BaseLogin, Base)
            Base = BaseLogin
        End If
    End Sub

    ' ---------------------------------------------------------------- SQLite connection

    Private Function Conexion() As SqliteConnection
        Dim cat = Buscar(Base)
        If cat Is Nothing Then Throw New SqlError(911, "Database '" & Base & "' does not exist. Make sure that the name is entered correctly.")
        If cn Is Nothing OrElse archivoAbierto <> cat.Archivo Then
            If cn IsNot Nothing Then cn.Dispose()
            cn = Abrir(cat.Archivo)
            archivoAbierto = cat.Archivo
            cn.CreateFunction("sqlsrv_identity", Function() ultimaIdentidad, False)
        End If
        Return cn
    End Function

    ''' <summary>Its client has closed the connection; its own thread has yet to end the session.</summary>
    Public ReadOnly Property Cerrada As Boolean
        Get
            Return socketCliente.Poll(0, SelectMode.SelectRead) AndAlso socketCliente.Available = 0
        End Get
    End Property

    Public Sub CerrarSiUsa(archivo As String)
        If cn IsNot Nothing AndAlso archivoAbierto = archivo Then cn.Dispose() : cn = Nothing : archivoAbierto = Nothing
    End Sub

    Private Function EjecutarSimple(sql As String, ParamArray valores() As Object) As Object
        Using c = Conexion().CreateCommand()
            c.CommandText = sql
            For k = 0 To valores.Length - 1
                c.Parameters.AddWithValue("$p" & k, If(valores(k), DBNull.Value))
            Next
            Return c.ExecuteScalar()
        End Using
    End Function

    Public Function Esquema(db As String, tabla As String) As String Implements IContexto.Esquema
        If db.Equals(Base, StringComparison.OrdinalIgnoreCase) OrElse db = "" Then Return ""
        If db.Equals("master", StringComparison.OrdinalIgnoreCase) AndAlso {"sysprocesses", "sysdatabases"}.Contains(tabla.ToLowerInvariant()) Then Return ""
        Dim cat = Buscar(db)
        If cat Is Nothing Then Throw New SqlError(208, "Invalid object name '" & db & ".." & tabla & "'.")
        If Not adjuntos.Contains(cat.Nombre, StringComparer.OrdinalIgnoreCase) Then
            EjecutarSimple("ATTACH DATABASE $p0 AS """ & cat.Nombre & """", cat.Archivo)
            adjuntos.Add(cat.Nombre)
        End If
        Return """" & cat.Nombre & """."
    End Function

    Private Sub Desadjuntar()
        For Each a In adjuntos
            Try
                EjecutarSimple("DETACH DATABASE """ & a & """")
            Catch
            End Try
        Next
        adjuntos.Clear()
    End Sub

    ' ---------------------------------------------------------------- batches and RPCs

    ''' <summary>Runs a script (batches split on GO lines) in a catalog; gives back the first error.</summary>
    Public Function Script(catalogo As String, texto As String) As String
        Base = catalogo : BaseLogin = catalogo
        Try
            For Each parte In System.Text.RegularExpressions.Regex.Split(texto, "^\s*GO\s*;?\s*$", System.Text.RegularExpressions.RegexOptions.Multiline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                If parte.Trim() = "" Then Continue For
                Dim err = Lote(parte, New Dictionary(Of String, Object), New Respuesta, False)
                If err IsNot Nothing Then Return err
            Next
        Finally
            If cn IsNot Nothing Then cn.Dispose() : cn = Nothing
        End Try
        Return Nothing
    End Function

    Private Function Lote(texto As String, parametros As Dictionary(Of String, Object), r As Respuesta, enProc As Boolean) As String
        Dim tokDone = If(enProc, &HFF, &HFD)
        Dim sentencias = Dividir(Tokenizar(texto))
        Dim saltar = False, ultimoSi = True, fallo = False, mensaje As String = Nothing
        Dim k = -1
        While k + 1 < sentencias.Count
            k += 1
            Dim s = sentencias(k)
            If saltar Then
                ' a skipped BEGIN ... END block is skipped whole
                saltar = False
                If EsBloque(s) Then
                    Dim nivel = 0
                    Do
                        If EsBloque(sentencias(k)) Then nivel += 1
                        If sentencias(k)(0).Es("END") Then nivel -= 1
                        k += 1
                    Loop While nivel > 0 AndAlso k < sentencias.Count
                    k -= 1
                End If
                Continue While
            End If
            Try
                If s(0).Es("IF") Then
                    ultimoSi = Condicion(s.Skip(1).ToList(), parametros)
                    saltar = Not ultimoSi
                    Continue While
                End If
                If s(0).Es("ELSE") Then
                    saltar = ultimoSi
                    If s.Count > 1 Then
                        If saltar Then saltar = False : Continue While
                        s = s.Skip(1).ToList()
                    Else
                        Continue While
                    End If
                End If
                Cmd = s(0).X.ToUpperInvariant()
                Sentencia(s, parametros, r, tokDone)
            Catch ex As Exception
                Dim numero = 102, clase = 16, msg = ex.Message
                If TypeOf ex Is SqlError Then
                    numero = CType(ex, SqlError).Numero : clase = CType(ex, SqlError).Clase
                ElseIf TypeOf ex Is SqliteException Then
                    Dim se = CType(ex, SqliteException)
                    msg = MensajeSqlite(se, numero)
                End If
                Console.Error.WriteLine("spid " & Spid & " error " & numero & ": " & msg & " [" & Unir(s.Select(Function(x) x.Sql())) & "]")
                r.ErrorSql(numero, clase, msg)
                r.Done(tokDone, DONE_ERROR Or DONE_MORE, 0, 0)
                fallo = True
                mensaje = msg
                Exit While
            Finally
                Desadjuntar()
            End Try
        End While
        If Not enProc Then r.Done(&HFD, If(fallo, DONE_ERROR, DONE_FINAL), 0, 0)
        If enProc Then
            r.U8(&H79) : r.I32(If(fallo, -6, 0))
            r.Done(&HFE, If(fallo, DONE_ERROR, DONE_FINAL), &HE0, 0)
        End If
        Return mensaje
    End Function

    Private Shared Function EsBloque(s As List(Of Tok)) As Boolean
        Return s(0).Es("BEGIN") AndAlso (s.Count = 1 OrElse Not s(1).Es("TRAN", "TRANSACTION"))
    End Function

    Private Function MensajeSqlite(se As SqliteException, ByRef numero As Integer) As String
        Dim m = se.Message
        Dim p1 = m.IndexOf("'"c), p2 = m.LastIndexOf("'"c)
        If p1 >= 0 AndAlso p2 > p1 Then m = m.Substring(p1 + 1, p2 - p1 - 1)
        Dim que = m.Substring(m.LastIndexOf(":"c) + 1).Trim()
        If m.StartsWith("no such table") OrElse m.StartsWith("no such view") Then
            numero = 208 : Return "Invalid object name '" & que & "'."
        ElseIf m.StartsWith("no such column") Then
            numero = 207 : Return "Invalid column name '" & que & "'."
        ElseIf m.Contains("already exists") Then
            numero = 2714 : Return "There is already an object named '" & m.Split(" "c)(1).Trim() & "' in the database."
        ElseIf m.StartsWith("UNIQUE constraint failed") Then
            numero = 2627 : Return "Violation of PRIMARY KEY constraint. Cannot insert duplicate key in object '" & que & "'."
        ElseIf m.StartsWith("NOT NULL constraint failed") Then
            numero = 515 : Return "Cannot insert the value NULL into column '" & que & "'; column does not allow nulls. INSERT fails."
        ElseIf m.StartsWith("duplicate column name") Then
            numero = 2705 : Return "Column names in each table must be unique. Column name '" & que & "' is specified more than once."
        ElseIf m.Contains("values for") AndAlso m.Contains("columns") Then
            numero = 213 : Return "Column name or number of supplied values does not match table definition."
        ElseIf m.Contains("syntax error") Then
            numero = 102 : Return "Incorrect syntax " & m.Replace(": syntax error", "") & "."
        End If
        ' SQLite errors not matched above keep SQLite's own text, and the caller's number stays at
        ' 102. SQL Server would give each such error its own number and wording.
        Return m
    End Function

    Private Function Condicion(toks As List(Of Tok), parametros As Dictionary(Of String, Object)) As Boolean
        Dim sql = "SELECT CASE WHEN " & Reescribir(toks, Me) & " THEN 1 ELSE 0 END"
        Dim res = Consultar(sql, toks, parametros)
        Return res.Filas.Count > 0 AndAlso Convert.ToInt64(res.Filas(0)(0)) = 1
    End Function

    Private Sub Rpc(datos As Byte(), r As Respuesta)
        Dim l As New Lector(datos)
        l.SaltarEncabezados()
        While Not l.Fin
            Dim nl = l.U16()
            Dim nombre As String
            If nl = &HFFFF Then
                Dim id = l.U16()
                ' The ids for sp_prepare, sp_execute, sp_prepexec, sp_unprepare and the cursor
                ' procedures only give a name here. Procedimiento knows none of them and answers
                ' error 2812, whereas SQL Server runs them.
                nombre = If(id = 10, "sp_executesql", If(id = 11, "sp_prepare", If(id = 12, "sp_execute", If(id = 13, "sp_prepexec", If(id = 15, "sp_unprepare", "sp_cursor" & id)))))
            Else
                nombre = l.Ucs2(nl)
            End If
            l.U16()
            Dim nombres As New List(Of String), valores As New List(Of Object)
            While Not l.Fin
                Dim b = l.D(l.P)
                If b = &HFF OrElse b = &H80 OrElse b = &HFE Then l.P += 1 : Exit While
                nombres.Add(l.Ucs2(l.U8()).ToLowerInvariant())
                l.U8()
                valores.Add(Global.SqlServer.Parametros.Leer(l))
            End While
            Dim p = nombre.LastIndexOf("."c)
            If p >= 0 Then nombre = nombre.Substring(p + 1)
            If nombre.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Dim dic As New Dictionary(Of String, Object)
                For k = 2 To nombres.Count - 1
                    dic(nombres(k)) = valores(k)
                Next
                Cmd = "EXECUTE"
                Lote(CStr(valores(0)), dic, r, True)
            Else
                Try
                    Procedimiento(nombre, valores, r, &HFF)
                    r.U8(&H79) : r.I32(0)
                    r.Done(&HFE, DONE_FINAL, &HE0, 0)
                Catch ex As SqlError
                    r.ErrorSql(ex.Numero, ex.Clase, ex.Message)
                    r.U8(&H79) : r.I32(-6)
                    r.Done(&HFE, DONE_ERROR, &HE0, 0)
                End Try
            End If
        End While
    End Sub

    Private Sub Transaccion(datos As Byte(), r As Respuesta)
        Dim l As New Lector(datos)
        l.SaltarEncabezados()
        Dim tipo = l.U16()
        Dim descriptor = BitConverter.GetBytes(CLng(Spid))
        ' Only begin (5), commit (7) and rollback (8) requests act; any other transaction-manager
        ' request, such as a savepoint, gets just the final DONE token with no change and no
        ' error. SQL Server acts on those other request types.
        Select Case tipo
            Case 5
                EjecutarSimple("BEGIN") : enTransaccion = True
                r.EnvChangeBytes(8, descriptor, New Byte() {})
            Case 7, 8
                If enTransaccion Then EjecutarSimple(If(tipo = 7, "COMMIT", "ROLLBACK"))
                enTransaccion = False
                r.EnvChangeBytes(If(tipo = 7, 9, 10), New Byte() {}, descriptor)
        End Select
        r.Done(&HFD, DONE_FINAL, 0, 0)
    End Sub

    ' ---------------------------------------------------------------- statements

    Private Sub Sentencia(s As List(Of Tok), parametros As Dictionary(Of String, Object), r As Respuesta, tokDone As Integer)
        Dim k = s(0).X.ToUpperInvariant()
        Dim k2 = If(s.Count > 1, s(1).X.ToUpperInvariant(), "")
        Select Case k
            Case "SET"
                ' Only SET NOCOUNT has an effect here; every other SET option is accepted and
                ' ignored. In SQL Server those options change how later statements behave.
                If k2 = "NOCOUNT" AndAlso s.Count > 2 Then sinCuenta = s(2).Es("ON")
            Case "USE"
                Dim cat = Buscar(s(1).X)
                If cat Is Nothing Then Throw New SqlError(911, "Database '" & s(1).X & "' does not exist. Make sure that the name is entered correctly.")
                r.EnvChange(1, cat.Nombre, Base)
                Base = cat.Nombre
            ' PRINT sends nothing to the client. SQL Server returns the printed text as an
            ' informational message.
            Case "PRINT", "GO", "END"
            Case "BEGIN"
                ' A BEGIN TRAN while a transaction is already open reaches SQLite's BEGIN, which
                ' fails. SQL Server allows that nesting and counts it in @@TRANCOUNT; here one
                ' COMMIT ends the whole transaction.
                If k2 = "TRAN" OrElse k2 = "TRANSACTION" Then EjecutarSimple("BEGIN") : enTransaccion = True
            Case "COMMIT", "ROLLBACK"
                If Not enTransaccion Then Throw New SqlError(3902, "The " & k & " TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                EjecutarSimple(k) : enTransaccion = False
            Case "CREATE"
                If k2 = "DATABASE" Then
                    CrearBase(s)
                ElseIf k2 = "TABLE" Then
                    CrearTabla(s)
                ElseIf k2 = "PROCEDURE" OrElse k2 = "PROC" OrElse k2 = "TRIGGER" OrElse k2 = "FUNCTION" Then
                    Throw New SqlError(156, "CREATE " & k2 & " is not supported by this stand-in.")
                Else
                    Dim limpio = Limpiar(s)
                    Ejecutar(Reescribir(limpio, Me), limpio, parametros, r, tokDone, 0)
                End If
                Exit Sub
            Case "DROP"
                If k2 = "DATABASE" Then
                    BorrarBase(s)
                Else
                    Ejecutar(Reescribir(s, Me), s, parametros, r, tokDone, 0)
                    If k2 = "TABLE" Then EjecutarSimple("DELETE FROM __identidad WHERE tabla = $p0", s(s.Count - 1).X)
                End If
                Exit Sub
            Case "ALTER"
                If k2 = "TABLE" Then AlterarTabla(s) : Exit Sub
                Ejecutar(Reescribir(s, Me), s, parametros, r, tokDone, 0)
                Exit Sub
            Case "EXEC", "EXECUTE"
                Exec(s, parametros, r, tokDone)
                Exit Sub
            Case "TRUNCATE"
                Dim t = s(s.Count - 1).X
                Ejecutar("DELETE FROM " & Reescribir(s.Skip(2).ToList(), Me), s, parametros, r, tokDone, 0)
                EjecutarSimple("UPDATE __identidad SET actual = semilla, usado = 0 WHERE tabla = $p0", t)
                Exit Sub
            ' Of the DBCC commands, only CHECKIDENT with RESEED and a value does anything. All
            ' others, and CHECKIDENT without RESEED, just get a DONE token, where SQL Server would
            ' run them and report.
            Case "DBCC"
                If k2 = "CHECKIDENT" AndAlso s.Count > 3 Then
                    Dim a = Argumentos(s, 2)
                    If a.Count >= 3 AndAlso a(1).Count = 1 AndAlso a(1)(0).Es("RESEED") Then
                        Dim n = CLng(Val(String.Concat(a(2).Select(Function(x) x.X))))
                        EjecutarSimple("UPDATE __identidad SET actual = $p0 WHERE tabla = $p1", n, a(0)(0).X)
                    End If
                End If
            Case "INSERT"
                Dim t = Insertar(s)
                Ejecutar(Reescribir(t, Me), t, parametros, r, tokDone, &HC3)
                Exit Sub
            Case "DELETE"
                Dim t = New List(Of Tok)(s)
                If Not t(1).Es("FROM") Then t.Insert(1, New Tok("w"c, "FROM"))
                Ejecutar(Reescribir(t, Me), t, parametros, r, tokDone, &HC4)
                Exit Sub
            Case "UPDATE"
                Ejecutar(Reescribir(s, Me), s, parametros, r, tokDone, &HC5)
                Exit Sub
            Case "SELECT", "WITH"
                Ejecutar(Reescribir(s, Me), s, parametros, r, tokDone, &HC1)
                Exit Sub
            Case Else
                Ejecutar(Reescribir(s, Me), s, parametros, r, tokDone, 0)
                Exit Sub
        End Select
        r.Done(tokDone, DONE_MORE, 0, 0)
    End Sub

    ''' <summary>Drops what SQLite does not know: CLUSTERED, ON [PRIMARY], WITH (options).</summary>
    Private Function Limpiar(s As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < s.Count
            Dim t = s(i)
            If t.Es("CLUSTERED", "NONCLUSTERED", "ROWGUIDCOL") Then i += 1 : Continue While
            If t.Es("ON") AndAlso i + 1 < s.Count AndAlso (s(i + 1).Es("PRIMARY") OrElse s(i + 1).X.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase)) AndAlso (i + 2 >= s.Count OrElse Not s(i + 2).EsO("(")) Then i += 2 : Continue While
            If t.Es("TEXTIMAGE_ON") Then i += 2 : Continue While
            If t.Es("WITH") AndAlso i + 1 < s.Count AndAlso s(i + 1).EsO("(") AndAlso i + 2 < s.Count AndAlso s(i + 2).Es("PAD_INDEX", "FILLFACTOR", "IGNORE_DUP_KEY", "STATISTICS_NORECOMPUTE", "ALLOW_ROW_LOCKS", "ALLOW_PAGE_LOCKS", "DATA_COMPRESSION", "SORT_IN_TEMPDB", "ONLINE", "DROP_EXISTING") Then
                i = Cierre(s, i + 1) + 1 : Continue While
            End If
            If t.Es("ASC", "DESC") AndAlso i > 0 AndAlso r.Count > 0 Then
                ' keep: SQLite accepts ASC/DESC in key lists
            End If
            r.Add(t)
            i += 1
        End While
        Return r
    End Function

    ''' <summary>A column definition for SQLite; gives back identity and date columns.</summary>
    Private Function DefColumna(d As List(Of Tok), ByRef identidad As String(), fechas As List(Of String)) As String
        Dim col = d(0)
        Dim j = 1
        Dim tipo As New List(Of Tok)
        If j < d.Count AndAlso d(j).EsNombre AndAlso Not d(j).Es("AS") Then
            tipo.Add(d(j)) : j += 1
            If j < d.Count AndAlso d(j).Es("VARYING", "PRECISION") Then tipo.Add(d(j)) : j += 1
            If j < d.Count AndAlso d(j).EsO("(") Then
                Dim f = Cierre(d, j)
                tipo.AddRange(d.GetRange(j, f - j + 1))
                j = f + 1
            End If
        End If
        Dim tipoTxt = TextoTipo(tipo).Replace("(max)", "(2147483647)")
        Dim resto As New List(Of Tok)
        Dim esIdentidad = False
        While j < d.Count
            If d(j).Es("IDENTITY") Then
                Dim semilla = "1", inc = "1"
                If j + 1 < d.Count AndAlso d(j + 1).EsO("(") Then
                    Dim a = Argumentos(d, j + 1)
                    semilla = TextoTipo(a(0))
                    If a.Count > 1 Then inc = TextoTipo(a(1))
                    j = Cierre(d, j + 1)
                End If
                identidad = {col.X, semilla, inc}
                esIdentidad = True
            ElseIf d(j).Es("COLLATE") Then
                j += 1
            ElseIf d(j).Es("NOT") AndAlso j + 1 < d.Count AndAlso d(j + 1).Es("NULL") AndAlso esIdentidad Then
                j += 1
            Else
                resto.Add(d(j))
            End If
            j += 1
        End While
        Dim tc = TipoColumna.Leer(tipoTxt)
        If tc IsNot Nothing AndAlso (tc.Clase = "t" OrElse tc.Clase = "dt") Then fechas.Add(col.X & If(tc.Clase = "dt", "|", ""))
        Dim sql = col.Sql() & " " & tipoTxt
        If tc IsNot Nothing AndAlso (tc.Clase = "t" OrElse tc.Clase = "dt") Then
            ' dates are kept as text (TEXT affinity) and compared as dates: '20120101' = '2012-01-01'
            sql = col.Sql() & " " & tc.Nombre & " text COLLATE " & COLACION_FECHA
        End If
        If tc IsNot Nothing AndAlso tc.EsTexto Then sql &= " COLLATE " & COLACION_CI
        If resto.Count > 0 Then sql &= " " & Reescribir(Limpiar(resto), Me)
        If esIdentidad Then
            ' IDENTITY columns take NULL here: the trigger below gives them their value.
            sql = sql.Replace(" NOT NULL", "")
        End If
        Return sql
    End Function

    Private Function NombreTabla(s As List(Of Tok), desde As Integer, ByRef hasta As Integer, ByRef tabla As String) As String
        Dim j = desde
        While j + 1 < s.Count AndAlso (s(j + 1).EsO(".") OrElse s(j).EsO("."))
            j += 1
        End While
        hasta = j + 1
        tabla = s(j).X
        Return Reescribir(s.GetRange(desde, j - desde + 1), Me)
    End Function

    Private Sub CrearTabla(s As List(Of Tok))
        Dim fin As Integer, tabla As String = Nothing
        Dim nombre = NombreTabla(s, 2, fin, tabla)
        Dim defs = Argumentos(s, fin)
        Dim identidad As String() = Nothing
        Dim fechas As New List(Of String)
        Dim partes As New List(Of String)
        For Each d In defs
            If d.Count = 0 Then Continue For
            If d(0).Es("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX") Then
                partes.Add(Reescribir(Limpiar(d), Me))
            Else
                partes.Add(DefColumna(d, identidad, fechas))
            End If
        Next
        EjecutarSimple("CREATE TABLE " & nombre & " (" & String.Join(", ", partes) & ")")
        Dim prefijo = nombre.Substring(0, nombre.Length - s(fin - 1).Sql().Length)
        If identidad IsNot Nothing Then
            EjecutarSimple("INSERT OR REPLACE INTO " & prefijo & "__identidad VALUES ($p0, $p1, $p2, $p3, $p2, 0)", tabla, identidad(0), CLng(Val(identidad(1))), CLng(Val(identidad(2))))
            Dim q = """" & tabla.Replace("""", """""") & """"
            EjecutarSimple("CREATE TRIGGER " & prefijo & """__id_" & tabla & """ AFTER INSERT ON " & q & " FOR EACH ROW WHEN NEW.""" & identidad(0) & """ IS NULL BEGIN " &
                "UPDATE __identidad SET actual = CASE WHEN usado = 1 THEN actual + incremento ELSE actual END, usado = 1 WHERE tabla = '" & tabla.Replace("'", "''") & "'; " &
                "UPDATE " & q & " SET """ & identidad(0) & """ = (SELECT actual FROM __identidad WHERE tabla = '" & tabla.Replace("'", "''") & "') WHERE rowid = NEW.rowid; END")
        End If
        TriggersFecha(prefijo, tabla, fechas)
    End Sub

    Private Sub TriggersFecha(prefijo As String, tabla As String, fechas As List(Of String))
        Dim q = """" & tabla.Replace("""", """""") & """"
        For Each cf In fechas
            ' a date column (marked "|") keeps the day only
            Dim c = cf.TrimEnd("|"c)
            Dim qc = """" & c & """"
            Dim cuerpo = " FOR EACH ROW WHEN NEW." & qc & " IS NOT NULL BEGIN UPDATE " & q & " SET " & qc & " = sqlsrv_fecha(NEW." & qc & ", " & If(cf.EndsWith("|"), 1, 0) & ") WHERE rowid = NEW.rowid; END"
            EjecutarSimple("CREATE TRIGGER " & prefijo & """__fi_" & tabla & "_" & c & """ AFTER INSERT ON " & q & cuerpo)
            EjecutarSimple("CREATE TRIGGER " & prefijo & """__fu_" & tabla & "_" & c & """ AFTER UPDATE OF " & qc & " ON " & q & cuerpo)
        Next
    End Sub

    Private Sub AlterarTabla(s As List(Of Tok))
        Dim fin As Integer, tabla As String = Nothing
        Dim nombre = NombreTabla(s, 2, fin, tabla)
        If fin < s.Count AndAlso s(fin).Es("ADD") Then
            Dim resto = s.Skip(fin + 1).ToList()
            ' Constraints and defaults added by ALTER TABLE ... ADD are only logged and skipped,
            ' so they are never enforced. SQL Server adds them and checks them.
            If resto.Count > 0 AndAlso resto(0).Es("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "DEFAULT") Then
                Console.Error.WriteLine("ignored: " & Unir(s.Select(Function(x) x.Sql())))
                Return
            End If
            resto.Insert(0, New Tok("o"c, "("))
            resto.Add(New Tok("o"c, ")"))
            Dim fechas As New List(Of String)
            Dim identidad As String() = Nothing
            For Each d In Argumentos(resto, 0)
                EjecutarSimple("ALTER TABLE " & nombre & " ADD COLUMN " & DefColumna(d, identidad, fechas))
            Next
            TriggersFecha(nombre.Substring(0, nombre.Length - s(fin - 1).Sql().Length), tabla, fechas)
        Else
            EjecutarSimple(Reescribir(s, Me))
        End If
    End Sub

    Private Function Insertar(s As List(Of Tok)) As List(Of Tok)
        Dim t As New List(Of Tok)(s)
        If Not t(1).Es("INTO") Then t.Insert(1, New Tok("w"c, "INTO"))
        Dim fin As Integer, tabla As String = Nothing
        NombreTabla(t, 2, fin, tabla)
        If fin < t.Count AndAlso t(fin).Es("VALUES", "SELECT") AndAlso fin = 3 Then
            Dim col = EjecutarSimple("SELECT columna FROM __identidad WHERE tabla = $p0", tabla)
            If col IsNot Nothing AndAlso Not TypeOf col Is DBNull Then
                Dim cols As New List(Of Tok) From {New Tok("o"c, "(")}
                Using c = Conexion().CreateCommand()
                    c.CommandText = "SELECT name FROM pragma_table_info($p0)"
                    c.Parameters.AddWithValue("$p0", tabla)
                    Using rd = c.ExecuteReader()
                        While rd.Read()
                            If Not rd.GetString(0).Equals(CStr(col), StringComparison.OrdinalIgnoreCase) Then
                                If cols.Count > 1 Then cols.Add(New Tok("o"c, ","))
                                cols.Add(New Tok("q"c, rd.GetString(0)))
                            End If
                        End While
                    End Using
                End Using
                cols.Add(New Tok("o"c, ")"))
                t.InsertRange(fin, cols)
            End If
        End If
        Return t
    End Function

    ' ---------------------------------------------------------------- databases and procedures

    Private Function EnUso(nombre As String, incluirme As Boolean) As Boolean
        Return Sesiones.Any(Function(x) (incluirme OrElse x IsNot Me) AndAlso x.Base.Equals(nombre, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Sub CrearBase(s As List(Of Tok))
        Dim nombre = s(2).X
        If Buscar(nombre) IsNot Nothing Then Throw New SqlError(1801, "Database '" & nombre & "' already exists. Choose a different database name.")
        Dim archivo As String = Nothing, log As String = Nothing
        For j = 3 To s.Count - 3
            If s(j).Es("FILENAME") AndAlso s(j + 2).T = "s"c Then
                If archivo Is Nothing Then archivo = RutaLocal(s(j + 2).X) Else If log Is Nothing Then log = RutaLocal(s(j + 2).X)
            End If
        Next
        For Each a In {archivo, log}
            If a IsNot Nothing AndAlso File.Exists(a) Then Throw New SqlError(5170, "Cannot create file '" & a & "' because it already exists. Change the file path or the file name, and retry the operation.")
        Next
        If archivo Is Nothing AndAlso File.Exists(Path.Combine(Datos, nombre & ".mdf")) Then File.Delete(Path.Combine(Datos, nombre & ".mdf"))
        Crear(nombre, archivo)
        If log IsNot Nothing Then
            Directory.CreateDirectory(Path.GetDirectoryName(log))
            ' The log file is created empty, only so that its path exists. SQL Server writes a
            ' real transaction log there.
            File.WriteAllBytes(log, New Byte() {})
        End If
    End Sub

    Private Sub BorrarBase(s As List(Of Tok))
        Dim nombre = s(2).X
        Dim cat = Buscar(nombre)
        If cat Is Nothing Then Throw New SqlError(3701, "Cannot drop the database '" & nombre & "', because it does not exist or you do not have permission.")
        If EnUso(cat.Nombre, True) Then Throw New SqlError(3702, "Cannot drop database """ & cat.Nombre & """ because it is currently in use.")
        Quitar(cat.Nombre)
        For Each x In Sesiones
            x.CerrarSiUsa(cat.Archivo)
        Next
        File.Delete(cat.Archivo)
    End Sub

    Private Sub Exec(s As List(Of Tok), parametros As Dictionary(Of String, Object), r As Respuesta, tokDone As Integer)
        Dim j = 1
        While j + 1 < s.Count AndAlso s(j + 1).EsO(".")
            j += 1
            While j < s.Count AndAlso s(j).EsO(".") : j += 1 : End While
        End While
        Dim nombre = s(j).X
        Dim valores As New List(Of Object)
        Dim args = New List(Of Tok)(s.Skip(j + 1))
        args.Insert(0, New Tok("o"c, "("))
        args.Add(New Tok("o"c, ")"))
        For Each a In Argumentos(args, 0)
            If a.Count = 0 Then Continue For
            Dim v = a(a.Count - 1)
            Select Case v.T
                Case "s"c : valores.Add(v.X)
                Case "n"c : valores.Add(Val(v.X))
                Case "v"c : valores.Add(If(parametros.ContainsKey(v.X.ToLowerInvariant()), parametros(v.X.ToLowerInvariant()), DBNull.Value))
                Case Else : valores.Add(v.X)
            End Select
        Next
        Procedimiento(nombre, valores, r, tokDone)
    End Sub

    Private Sub Procedimiento(nombre As String, valores As List(Of Object), r As Respuesta, tokDone As Integer)
        Select Case nombre.ToLowerInvariant()
            Case "sp_detach_db"
                Dim cat = Buscar(CStr(valores(0)))
                If cat Is Nothing Then Throw New SqlError(15010, "The database '" & CStr(valores(0)) & "' does not exist. Supply a valid database name. To see available databases, use sys.databases.")
                ' A session whose client has just closed ends on its own thread: wait (briefly) for it.
                Dim limite = DateTime.Now.AddSeconds(2)
                While DateTime.Now < limite AndAlso Sesiones.Any(Function(x) x.Cerrada AndAlso x.Base.Equals(cat.Nombre, StringComparison.OrdinalIgnoreCase))
                    Threading.Monitor.Wait(Cerrojo, 10)
                End While
                If EnUso(cat.Nombre, True) Then Throw New SqlError(3703, "Cannot detach the database '" & cat.Nombre & "' because it is currently in use.")
                For Each x In Sesiones
                    x.CerrarSiUsa(cat.Archivo)
                Next
                Quitar(cat.Nombre)
            Case "sp_attach_db"
                Dim n = CStr(valores(0))
                If Buscar(n) IsNot Nothing Then Throw New SqlError(1801, "Database '" & n & "' already exists. Choose a different database name.")
                Dim archivo = RutaLocal(CStr(valores(1)))
                If Not File.Exists(archivo) Then Throw New SqlError(5120, "Unable to open the physical file """ & CStr(valores(1)) & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
                Crear(n, archivo)
            ' Only sp_detach_db and sp_attach_db are known; every other procedure, system or user,
            ' fails with 2812. SQL Server would run the procedure if it exists.
            Case Else
                Throw New SqlError(2812, "Could not find stored procedure '" & nombre & "'.")
        End Select
        r.Done(tokDone, DONE_MORE, &HE0, 0)
    End Sub

    ' ---------------------------------------------------------------- queries and result sets

    Public Class Resultado
        Public Nombres As New List(Of String)
        Public Declarados As New List(Of String)
        Public Filas As New List(Of Object())
        Public Afectadas As Integer = -1
    End Class

    Private Function Consultar(sql As String, toks As List(Of Tok), parametros As Dictionary(Of String, Object)) As Resultado
        Dim c = Conexion()
        If toks.Any(Function(t) t.Es("sysprocesses", "sysdatabases", "sysobjects")) Then Sistema()
        Dim res As New Resultado
        Using cmd = c.CreateCommand()
            cmd.CommandText = sql
            For Each v In toks.Where(Function(t) t.T = "v"c AndAlso Not t.X.StartsWith("@@")).Select(Function(t) t.X.ToLowerInvariant()).Distinct()
                If Not parametros.ContainsKey(v.ToLowerInvariant()) Then Throw New SqlError(137, "Must declare the scalar variable """ & v & """.", 15)
                cmd.Parameters.AddWithValue(v, Global.SqlServer.Parametros.ParaSqlite(parametros(v.ToLowerInvariant())))
            Next
            res.Declarados = TiposDeclarados(c, sql)
            Using rd = cmd.ExecuteReader()
                If rd.FieldCount > 0 Then
                    For k = 0 To rd.FieldCount - 1
                        ' an expression without an alias has no name, as in SQL Server
                        Dim n = rd.GetName(k)
                        Dim expr = k >= res.Declarados.Count OrElse res.Declarados(k) Is Nothing
                        res.Nombres.Add(If(expr AndAlso (n = "" OrElse n.Contains("("c) OrElse n.Contains(" "c) OrElse Not (Char.IsLetter(n(0)) OrElse n(0) = "_"c)), "", n))
                    Next
                    While rd.Read()
                        Dim fila(rd.FieldCount - 1) As Object
                        rd.GetValues(fila)
                        res.Filas.Add(fila)
                    End While
                End If
                res.Afectadas = rd.RecordsAffected
            End Using
        End Using
        Return res
    End Function

    Private Shared Function TiposDeclarados(c As SqliteConnection, sql As String) As List(Of String)
        Dim r As New List(Of String)
        Dim st As SQLitePCL.sqlite3_stmt = Nothing
        If SQLitePCL.raw.sqlite3_prepare_v2(c.Handle, sql, st) = 0 AndAlso st IsNot Nothing Then
            For k = 0 To SQLitePCL.raw.sqlite3_column_count(st) - 1
                r.Add(SQLitePCL.raw.sqlite3_column_decltype(st, k).utf8_to_string())
            Next
            SQLitePCL.raw.sqlite3_finalize(st)
        End If
        Return r
    End Function

    Private Sub Ejecutar(sql As String, toks As List(Of Tok), parametros As Dictionary(Of String, Object), r As Respuesta, tokDone As Integer, codigo As Integer)
        Dim res = Consultar(sql, toks, parametros)
        If res.Nombres.Count > 0 Then
            Dim cols = Columnas(res, sql)
            Salida.Escribir(r, cols, res.Filas)
            r.Done(tokDone, DONE_MORE Or If(sinCuenta, 0, DONE_COUNT), &HC1, res.Filas.Count)
        ElseIf codigo <> 0 AndAlso codigo <> &HC1 Then
            If codigo = &HC3 Then
                Dim id = EjecutarSimple("SELECT actual FROM __identidad WHERE usado = 1 AND tabla = $p0", toks.FirstOrDefault(Function(t) t.EsNombre AndAlso Not t.Es("INSERT", "INTO"))?.X)
                If id IsNot Nothing Then ultimaIdentidad = id
            End If
            r.Done(tokDone, DONE_MORE Or If(sinCuenta, 0, DONE_COUNT), codigo, Math.Max(0, res.Afectadas))
        Else
            r.Done(tokDone, DONE_MORE, 0, 0)
        End If
    End Sub

    Private Function Columnas(res As Resultado, sql As String) As List(Of ColSalida)
        Dim cols As New List(Of ColSalida)
        Dim estimados As List(Of TipoColumna) = Nothing
        For k = 0 To res.Nombres.Count - 1
            Dim decl = If(k < res.Declarados.Count, res.Declarados(k), Nothing)
            Dim t = TipoColumna.Leer(decl)
            Dim estimado = False
            If t Is Nothing Then
                If estimados Is Nothing Then estimados = New Expresiones(Conexion()).Tipos(sql, res.Nombres)
                t = estimados(k)
                estimado = True
            End If
            cols.Add(ColSalida.Crear(res.Nombres(k), t, res.Filas, k, estimado))
        Next
        Return cols
    End Function

    ''' <summary>master's sysprocesses and sysdatabases, and sysobjects, filled from the live state.</summary>
    Private Sub Sistema()
        Dim ci = " COLLATE " & COLACION_CI
        EjecutarSimple("CREATE TEMP TABLE IF NOT EXISTS sysprocesses (spid smallint, kpid smallint, blocked smallint, dbid smallint, uid smallint, " &
            "cpu int, physical_io bigint, memusage int, login_time datetime, last_batch datetime, ecid smallint, open_tran smallint, status nchar(30)" & ci &
            ", hostname nchar(128)" & ci & ", program_name nchar(128)" & ci & ", hostprocess nchar(10)" & ci & ", cmd nchar(16)" & ci &
            ", nt_domain nchar(128)" & ci & ", nt_username nchar(128)" & ci & ", net_address nchar(12)" & ci & ", net_library nchar(12)" & ci & ", loginame nchar(128)" & ci & ")")
        EjecutarSimple("CREATE TEMP TABLE IF NOT EXISTS sysdatabases (name nvarchar(128)" & ci & ", dbid smallint, mode smallint, status int, crdate datetime, cmptlevel tinyint, filename nvarchar(260)" & ci & ")")
        EjecutarSimple("CREATE TEMP VIEW IF NOT EXISTS sysobjects AS SELECT name COLLATE " & COLACION_CI & " AS name, rowid AS id, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' WHEN 'trigger' THEN 'TR' ELSE 'K' END AS xtype, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' WHEN 'trigger' THEN 'TR' ELSE 'K' END AS type FROM main.sqlite_master WHERE name NOT LIKE '\_\_%' ESCAPE '\'")
        EjecutarSimple("DELETE FROM temp.sysprocesses")
        EjecutarSimple("DELETE FROM temp.sysdatabases")
        For Each x In Sesiones
            Dim cat = Buscar(x.Base)
            ' kpid, blocked, cpu, physical_io, memusage, the NT names and the net address are
            ' always zero or empty text, and uid is always 1. SQL Server reports each session's
            ' real values.
            EjecutarSimple("INSERT INTO temp.sysprocesses VALUES ($p0, 0, 0, $p1, 1, 0, 0, 0, $p2, $p3, 0, $p4, $p5, $p6, $p7, $p8, $p9, '', '', '', 'TCP/IP', $p10)",
                x.Spid, If(cat Is Nothing, 0, cat.Id), TextoFecha(x.Inicio), TextoFecha(x.Ultimo), If(x.enTransaccion, 1, 0),
                If(x Is Me, "runnable", "sleeping"), x.Host, x.Programa, x.PidCliente.ToString(), x.Cmd, x.Usuario)
        Next
        For Each cat In Catalogos.Values
            ' mode, status and cmptlevel are the same fixed values for every catalog. SQL Server
            ' reads them from each database.
            EjecutarSimple("INSERT INTO temp.sysdatabases VALUES ($p0, $p1, 0, 0, $p2, 100, $p3)", cat.Nombre, cat.Id, TextoFecha(cat.Creado), cat.Archivo)
        Next
    End Sub
End Class
