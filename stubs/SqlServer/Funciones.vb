' Part of the SQL Server stand-in (stubs/SqlServer; Programa.vb says what it stands in for).
' The T-SQL functions the statements use, registered on every SQLite connection, and the
' conversions of stored values (dates are kept as 'yyyy-MM-dd HH:mm:ss.fff' text).
Imports System.Globalization
Imports Microsoft.Data.Sqlite

Public Module Funciones
    Public Const FORMATO_FECHA As String = "yyyy-MM-dd HH:mm:ss.fff"
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Formatos As String() = {"yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd",
        "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.fff", "yyyyMMdd HH:mm", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff",
        "yyyy/MM/dd", "yyyy/MM/dd HH:mm:ss", "MM/dd/yyyy", "MM/dd/yyyy HH:mm:ss", "M/d/yyyy", "M/d/yyyy H:mm:ss", "HH:mm:ss", "HH:mm"}

    Public Function LeerFecha(v As Object, ByRef f As DateTime) As Boolean
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
        If TypeOf v Is DateTime Then f = CType(v, DateTime) : Return True
        If TypeOf v Is Long OrElse TypeOf v Is Double Then
            Dim s0 = Convert.ToString(v, Inv)
            ' An 8-digit number is read as yyyyMMdd, where SQL Server reads any number as a count
            ' of days.
            If s0.Length = 8 Then Return DateTime.TryParseExact(s0, "yyyyMMdd", Inv, DateTimeStyles.None, f)
            ' a number is a count of days from 1900-01-01, as SQL Server reads it
            f = New DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v)) : Return True
        End If
        Dim s = Convert.ToString(v, Inv).Trim()
        If DateTime.TryParseExact(s, Formatos, Inv, DateTimeStyles.AllowWhiteSpaces, f) Then Return True
        Return DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, f)
    End Function

    Public Function TextoFecha(f As DateTime) As String
        Return f.ToString(FORMATO_FECHA, Inv)
    End Function

    ''' <summary>A value to store in a datetime column, or an error as SQL Server gives it.</summary>
    Public Function NormalizarFecha(v As Object) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Dim f As DateTime
        If LeerFecha(v, f) Then Return TextoFecha(f)
        Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
    End Function

    Private Function Texto(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
        If TypeOf v Is Double Then Return CDbl(v).ToString("0.############", Inv)
        Return Convert.ToString(v, Inv)
    End Function

    Public Sub Registrar(cn As SqliteConnection)
        cn.CreateFunction("len", Function(v As Object) As Object
                                     Dim s = Texto(v)
                                     Return If(s Is Nothing, CObj(DBNull.Value), CObj(CLng(s.TrimEnd(" "c).Length)))
                                 End Function, True)
        ' A negative length gives an empty string here, where SQL Server's LEFT and RIGHT raise an
        ' error.
        cn.CreateFunction("sqlsrv_left", Function(v As Object, n As Long) As Object
                                             Dim s = Texto(v)
                                             Return If(s Is Nothing, CObj(DBNull.Value), s.Substring(0, CInt(Math.Max(0, Math.Min(n, s.Length)))))
                                         End Function, True)
        cn.CreateFunction("sqlsrv_right", Function(v As Object, n As Long) As Object
                                              Dim s = Texto(v)
                                              If s Is Nothing Then Return DBNull.Value
                                              Dim k = CInt(Math.Max(0, Math.Min(n, s.Length)))
                                              Return s.Substring(s.Length - k)
                                          End Function, True)
        cn.CreateFunction("sqlsrv_charindex", Function(a As Object, b As Object) As Object
                                                  Dim x = Texto(a), y = Texto(b)
                                                  If x Is Nothing OrElse y Is Nothing Then Return DBNull.Value
                                                  Return CLng(y.IndexOf(x, StringComparison.OrdinalIgnoreCase) + 1)
                                              End Function, True)
        ' A negative count gives an empty string here, where SQL Server's REPLICATE and SPACE
        ' return NULL.
        cn.CreateFunction("replicate", Function(a As Object, n As Long) As Object
                                           Dim s = Texto(a)
                                           If s Is Nothing Then Return DBNull.Value
                                           Return String.Concat(Enumerable.Repeat(s, CInt(Math.Max(0, n))))
                                       End Function, True)
        cn.CreateFunction("space", Function(n As Long) New String(" "c, CInt(Math.Max(0, n))), True)
        cn.CreateFunction("sqlsrv_getdate", Function() TextoFecha(DateTime.Now), False)
        cn.CreateFunction("sqlsrv_fecha", Function(v As Object, dia As Long) As Object
                                              Dim r = NormalizarFecha(v)
                                              If dia = 1 AndAlso TypeOf r Is String Then Return CStr(r).Substring(0, 10) & " 00:00:00.000"
                                              Return r
                                          End Function, True)
        cn.CreateFunction(Of String, Object, Object, Object)("sqlsrv_convert", Function(t, v, estilo) Convertir(t, v, estilo), True)
        cn.CreateFunction("db_name", Function(id As Long) As Object
                                         Dim n = NombrePorId(id)
                                         Return If(n Is Nothing, CObj(DBNull.Value), n)
                                     End Function, False)
        cn.CreateFunction("db_id", Function(n As String) As Object
                                       Dim c = Buscar(n)
                                       Return If(c Is Nothing, CObj(DBNull.Value), CObj(CLng(c.Id)))
                                   End Function, False)
        For Each parte In {"year", "month", "day"}
            Dim p = parte
            cn.CreateFunction(p, Function(v As Object) As Object
                                     Dim f As DateTime
                                     If Not LeerFecha(v, f) Then Return DBNull.Value
                                     Return CLng(If(p = "year", f.Year, If(p = "month", f.Month, f.Day)))
                                 End Function, True)
        Next
        cn.CreateFunction("sqlsrv_datepart", Function(p As String, v As Object) As Object
                                                 Dim f As DateTime
                                                 If Not LeerFecha(v, f) Then Return DBNull.Value
                                                 Return ParteFecha(p, f)
                                             End Function, True)
        cn.CreateFunction("sqlsrv_dateadd", Function(p As String, n As Long, v As Object) As Object
                                                Dim f As DateTime
                                                If Not LeerFecha(v, f) Then Return DBNull.Value
                                                Select Case p.ToLowerInvariant()
                                                    Case "year", "yy", "yyyy" : f = f.AddYears(CInt(n))
                                                    Case "month", "mm", "m" : f = f.AddMonths(CInt(n))
                                                    Case "day", "dd", "d", "dayofyear", "dy", "y", "weekday", "dw" : f = f.AddDays(n)
                                                    Case "week", "wk", "ww" : f = f.AddDays(7 * n)
                                                    Case "hour", "hh" : f = f.AddHours(n)
                                                    Case "minute", "mi", "n" : f = f.AddMinutes(n)
                                                    Case "second", "ss", "s" : f = f.AddSeconds(n)
                                                    ' Parts this Select does not name, such as quarter
                                                    ' or microsecond, add milliseconds here, where SQL
                                                    ' Server adds quarters or microseconds.
                                                    Case Else : f = f.AddMilliseconds(n)
                                                End Select
                                                Return TextoFecha(f)
                                            End Function, True)
        cn.CreateFunction("sqlsrv_datediff", Function(p As String, a As Object, b As Object) As Object
                                                 Dim f1, f2 As DateTime
                                                 If Not LeerFecha(a, f1) OrElse Not LeerFecha(b, f2) Then Return DBNull.Value
                                                 Select Case p.ToLowerInvariant()
                                                     Case "year", "yy", "yyyy" : Return CLng(f2.Year - f1.Year)
                                                     Case "month", "mm", "m" : Return CLng((f2.Year - f1.Year) * 12 + f2.Month - f1.Month)
                                                     Case "hour", "hh" : Return CLng(Math.Floor((f2 - f1.Date.AddHours(f1.Hour)).TotalHours))
                                                     Case "minute", "mi", "n" : Return CLng(Math.Floor((f2 - f1.Date.AddMinutes(Math.Floor(f1.TimeOfDay.TotalMinutes))).TotalMinutes))
                                                     Case "second", "ss", "s" : Return CLng(Math.Floor((f2 - f1.AddMilliseconds(-f1.Millisecond)).TotalSeconds))
                                                     ' Week, quarter and the other unnamed parts fall
                                                     ' back to a count of days, unlike SQL Server, which
                                                     ' counts week or quarter boundaries.
                                                     Case Else : Return CLng((f2.Date - f1.Date).TotalDays)
                                                 End Select
                                             End Function, True)
    End Sub

    Private Function ParteFecha(p As String, f As DateTime) As Long
        Select Case p.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return f.Year
            Case "month", "mm", "m" : Return f.Month
            Case "day", "dd", "d" : Return f.Day
            Case "hour", "hh" : Return f.Hour
            Case "minute", "mi", "n" : Return f.Minute
            Case "second", "ss", "s" : Return f.Second
            Case "weekday", "dw" : Return CInt(f.DayOfWeek) + 1
            Case "dayofyear", "dy", "y" : Return f.DayOfYear
            ' Quarter, week and the other unnamed parts return the millisecond here instead of
            ' that part.
            Case Else : Return f.Millisecond
        End Select
    End Function

    ''' <summary>CONVERT(type, value[, style]) and CAST(value AS type).</summary>
    Public Function Convertir(tipo As String, v As Object, estilo As Object) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Dim t = TipoColumna.Leer(tipo)
        Dim e = If(estilo Is Nothing OrElse TypeOf estilo Is DBNull, -1, CInt(Convert.ToInt64(estilo)))
        Select Case t.Clase
            Case "s"
                Dim s As String
                If TypeOf v Is Byte() Then
                    Dim b = CType(v, Byte())
                    If e = 1 OrElse e = 2 Then
                        s = If(e = 1, "0x", "") & Convert.ToHexString(b)
                    Else
                        s = Encoding.Latin1.GetString(b)
                    End If
                ElseIf e >= 0 AndAlso TypeOf v Is String Then
                    Dim f As DateTime
                    ' A style reformats any string that reads as a date, where SQL Server applies
                    ' a style only to a date or time source and returns a varchar source
                    ' unchanged.
                    If LeerFecha(v, f) AndAlso Not IsNumeric(v) Then s = FormatoEstilo(f, e) Else s = CStr(v)
                Else
                    ' Without a style, a stored date comes out as its yyyy-MM-dd HH:mm:ss.fff
                    ' text, not in SQL Server's default 'mon dd yyyy hh:miAM' form.
                    s = Texto(v)
                End If
                If t.Largo > 0 AndAlso s.Length > t.Largo Then s = s.Substring(0, t.Largo)
                If t.Fijo AndAlso t.Largo > 0 Then s = s.PadRight(t.Largo)
                Return s
            Case "i", "b"
                Dim d As Double
                ' A string such as '1.5' is truncated to 1, and 'true' or 'false' fail as a bit.
                ' SQL Server does the opposite: it rejects the first and accepts the second.
                If TypeOf v Is String Then
                    If Not Double.TryParse(CStr(v).Trim(), NumberStyles.Float, Inv, d) Then Throw New SqlError(245, "Conversion failed when converting the varchar value '" & CStr(v) & "' to data type " & t.Nombre & ".")
                Else
                    d = Convert.ToDouble(v, Inv)
                End If
                If t.Clase = "b" Then Return If(d <> 0, 1L, 0L)
                ' The range given by Bytes is not checked, so 300 converted to tinyint gives 300
                ' instead of SQL Server's overflow error.
                Return CLng(Math.Truncate(d))
            Case "d", "m", "f"
                Dim d As Double
                If TypeOf v Is String Then
                    If Not Double.TryParse(CStr(v).Trim(), NumberStyles.Float, Inv, d) Then Throw New SqlError(8114, "Error converting data type varchar to " & t.Nombre & ".")
                Else
                    d = Convert.ToDouble(v, Inv)
                End If
                ' The precision is not checked and the result is a Double, where SQL Server
                ' returns an exact decimal or raises an overflow error.
                If t.Clase = "d" Then Return Math.Round(d, t.Escala, MidpointRounding.AwayFromZero)
                If t.Clase = "m" Then Return Math.Round(d, 4, MidpointRounding.AwayFromZero)
                Return d
            Case "t", "dt"
                Return NormalizarFecha(v)
            Case "x"
                If TypeOf v Is Byte() Then Return v
                Dim s = Texto(v)
                If (e = 1 OrElse e = 2) Then
                    If s.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then s = s.Substring(2)
                    Return Convert.FromHexString(s)
                End If
                Return Encoding.Latin1.GetBytes(s)
        End Select
        Return v
    End Function

    Private Function FormatoEstilo(f As DateTime, e As Integer) As String
        Select Case e
            Case 101 : Return f.ToString("MM/dd/yyyy", Inv)
            Case 103 : Return f.ToString("dd/MM/yyyy", Inv)
            Case 104 : Return f.ToString("dd.MM.yyyy", Inv)
            Case 105 : Return f.ToString("dd-MM-yyyy", Inv)
            Case 108, 8 : Return f.ToString("HH:mm:ss", Inv)
            Case 111 : Return f.ToString("yyyy/MM/dd", Inv)
            Case 112 : Return f.ToString("yyyyMMdd", Inv)
            Case 120, 20 : Return f.ToString("yyyy-MM-dd HH:mm:ss", Inv)
            Case 121, 21 : Return f.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
            Case 23 : Return f.ToString("yyyy-MM-dd", Inv)
            Case 1 : Return f.ToString("MM/dd/yy", Inv)
            Case 3 : Return f.ToString("dd/MM/yy", Inv)
            Case 12 : Return f.ToString("yyMMdd", Inv)
            ' Styles 0 and 100 pad the day with a zero here ('Jan 05 2024'), where SQL Server pads
            ' it with a space ('Jan  5 2024'). Styles SQL Server does not know also take this
            ' format here instead of failing.
            Case Else : Return f.ToString("MMM dd yyyy  h:mmtt", Inv)
        End Select
    End Function
End Module

''' <summary>An error to send to the client as SQL Server numbers it.</summary>
Public Class SqlError
    Inherits Exception
    Public Numero As Integer
    Public Clase As Integer
    Public Sub New(numero As Integer, mensaje As String, Optional clase As Integer = 16)
        MyBase.New(mensaje)
        Me.Numero = numero
        Me.Clase = clase
    End Sub
End Class

''' <summary>A declared SQL Server type: its class (s string, i integer, b bit, d decimal,
''' m money, f float, t datetime, dt date, x binary), length, precision and scale.</summary>
Public Class TipoColumna
    Public Nombre As String
    Public Clase As String
    Public Largo As Integer
    Public Fijo As Boolean
    Public Bytes As Integer = 4
    Public Precision As Integer = 18
    Public Escala As Integer

    Public Shared Function Leer(decl As String) As TipoColumna
        If String.IsNullOrWhiteSpace(decl) Then Return Nothing
        Dim s = decl.ToLowerInvariant().Trim()
        If s.EndsWith(" text") AndAlso s.Contains("date") Then s = s.Substring(0, s.Length - 5)
        s = s.Replace(" ", "").Replace("""", "").Replace("[", "").Replace("]", "")
        Dim args As String() = {}
        Dim p = s.IndexOf("("c)
        If p >= 0 Then
            Dim q = s.IndexOf(")"c, p)
            args = s.Substring(p + 1, If(q < 0, s.Length, q) - p - 1).Split(","c)
            s = s.Substring(0, p)
        End If
        Dim n1 = If(args.Length > 0, If(args(0) = "max", Integer.MaxValue, Val(args(0))), -1)
        Dim t As New TipoColumna With {.Nombre = s}
        Select Case s
            Case "char", "nchar", "character"
                t.Clase = "s" : t.Fijo = True : t.Largo = If(n1 > 0, CInt(n1), 1)
            Case "varchar", "nvarchar", "sysname", "text", "ntext", "xml", "uniqueidentifier", "time"
                ' A varchar with no length gets 30, the CAST/CONVERT default, even when read from
                ' a column declaration, where SQL Server gives 1.
                t.Clase = "s" : t.Largo = If(n1 > 0, CInt(n1), If(s = "sysname", 128, If(s.EndsWith("text") OrElse s = "xml", Integer.MaxValue, If(args.Length > 0, 1, 30))))
            Case "int", "integer" : t.Clase = "i" : t.Bytes = 4
            Case "smallint" : t.Clase = "i" : t.Bytes = 2
            Case "tinyint" : t.Clase = "i" : t.Bytes = 1
            Case "bigint" : t.Clase = "i" : t.Bytes = 8
            Case "bit", "boolean" : t.Clase = "b"
            Case "decimal", "numeric", "dec"
                t.Clase = "d" : t.Precision = If(n1 > 0, CInt(n1), 18) : t.Escala = If(args.Length > 1, CInt(Val(args(1))), 0)
            Case "money", "smallmoney" : t.Clase = "m"
            Case "float", "real", "double" : t.Clase = "f" : t.Bytes = If(s = "real", 4, 8)
            Case "datetime", "smalldatetime", "datetime2", "datetimeoffset" : t.Clase = "t"
            Case "date" : t.Clase = "dt"
            Case "binary", "varbinary", "image", "blob", "timestamp", "rowversion"
                t.Clase = "x" : t.Largo = If(n1 > 0, CInt(n1), If(s = "image" OrElse s = "blob", Integer.MaxValue, 8000))
            Case Else
                Return Nothing
        End Select
        Return t
    End Function

    Public ReadOnly Property EsTexto As Boolean
        Get
            Return Clase = "s" AndAlso Nombre <> "uniqueidentifier" AndAlso Nombre <> "time"
        End Get
    End Property
End Class
