' Part of the SQL Server stand-in (stubs/SqlServer; Programa.vb says what it stands in for).
' Result sets as TDS: COLMETADATA from the declared types (or, for expressions, from the values),
' then one ROW token per row. char(n) comes back padded to n.
Imports System.Globalization

Public Class ColSalida
    Public Nombre As String
    Public Tipo As TipoColumna
    Public Plp As Boolean
    Public MaxBytes As Integer
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Public Shared Function Crear(nombre As String, tipo As TipoColumna, filas As List(Of Object()), k As Integer, estimado As Boolean) As ColSalida
        Dim c As New ColSalida With {.Nombre = nombre, .Tipo = tipo}
        Dim valores = filas.Select(Function(f) f(k)).Where(Function(v) v IsNot Nothing AndAlso Not TypeOf v Is DBNull).ToList()
        ' a type told from the expression stands only if every value fits it
        If estimado AndAlso tipo IsNot Nothing AndAlso Not valores.All(Function(v) Cabe(tipo, v)) Then c.Tipo = Nothing
        If estimado AndAlso c.Tipo IsNot Nothing AndAlso c.Tipo.Clase = "i" AndAlso valores.Any(Function(v) Math.Abs(AEntero(v, "int")) > Integer.MaxValue) Then c.Tipo = TipoColumna.Leer("bigint")
        ' When no declared type applies, the column type is picked from the returned values (int
        ' or bigint, decimal, datetime, varbinary, else nvarchar(4000)), whereas SQL Server
        ' derives an expression's type from its operands and functions, so the same query can be
        ' typed differently here depending on which rows come back.
        If c.Tipo Is Nothing Then
            If valores.Count > 0 AndAlso valores.All(Function(v) TypeOf v Is Long) Then
                Dim grande = valores.Any(Function(v) CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue)
                c.Tipo = New TipoColumna With {.Nombre = If(grande, "bigint", "int"), .Clase = "i", .Bytes = If(grande, 8, 4)}
            ElseIf valores.Count > 0 AndAlso valores.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then
                Dim escala = valores.Max(Function(v) (Decimal.GetBits(ADecimal(v))(3) >> 16) And 255)
                c.Tipo = New TipoColumna With {.Nombre = "decimal", .Clase = "d", .Precision = 38, .Escala = Math.Min(escala, 10)}
            ElseIf valores.Count > 0 AndAlso valores.All(Function(v) TypeOf v Is String AndAlso EsFecha(CStr(v))) Then
                ' what the date functions give (GETDATE, DATEADD, CONVERT(datetime, ...))
                c.Tipo = New TipoColumna With {.Nombre = "datetime", .Clase = "t"}
            ElseIf valores.Count > 0 AndAlso valores.All(Function(v) TypeOf v Is Byte()) Then
                c.Tipo = New TipoColumna With {.Nombre = "varbinary", .Clase = "x", .Largo = 8000}
            Else
                c.Tipo = New TipoColumna With {.Nombre = "nvarchar", .Clase = "s", .Largo = 4000}
            End If
        End If
        Select Case c.Tipo.Clase
            Case "s"
                Dim maxLen = If(valores.Count = 0, 0, valores.Max(Function(v) Texto(v).Length))
                Dim largo = Math.Max(Math.Max(c.Tipo.Largo, maxLen), 1)
                c.Plp = largo > 4000
                c.MaxBytes = If(c.Plp, 0, largo * 2)
            Case "x"
                Dim maxLen = If(valores.Count = 0, 0, valores.Max(Function(v) If(TypeOf v Is Byte(), CType(v, Byte()).Length, Texto(v).Length)))
                Dim largo = Math.Max(Math.Max(c.Tipo.Largo, maxLen), 1)
                c.Plp = largo > 8000
                c.MaxBytes = If(c.Plp, 0, largo)
        End Select
        Return c
    End Function

    Private Shared Function Cabe(t As TipoColumna, v As Object) As Boolean
        Dim d As Double
        Select Case t.Clase
            Case "i" : Return TypeOf v Is Long OrElse (TypeOf v Is Double AndAlso Math.Floor(CDbl(v)) = CDbl(v))
            Case "d", "m", "f", "b" : Return TypeOf v Is Long OrElse TypeOf v Is Double OrElse (TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, Inv, d))
            Case "t", "dt"
                Dim f As DateTime
                Return LeerFecha(v, f)
            Case "x" : Return TypeOf v Is Byte()
            Case Else : Return True
        End Select
    End Function

    Private Shared Function EsFecha(s As String) As Boolean
        Dim f As DateTime
        Return s.Length = FORMATO_FECHA.Length AndAlso DateTime.TryParseExact(s, FORMATO_FECHA, Inv, DateTimeStyles.None, f)
    End Function

    Public Shared Function Texto(v As Object) As String
        If TypeOf v Is Byte() Then Return Encoding.Latin1.GetString(CType(v, Byte()))
        If TypeOf v Is Double Then Return CDbl(v).ToString("0.###############", Inv)
        Return Convert.ToString(v, Inv)
    End Function

    Public Shared Function ADecimal(v As Object) As Decimal
        If TypeOf v Is Double Then Return Convert.ToDecimal(CDbl(v))
        If TypeOf v Is Long Then Return CDec(CLng(v))
        Dim s = Texto(v).Trim()
        If s = "" Then Return 0D
        Dim d As Decimal
        If Decimal.TryParse(s, NumberStyles.Float, Inv, d) Then Return d
        Throw New SqlError(8114, "Error converting data type varchar to numeric.")
    End Function

    Public Shared Function ADoble(v As Object) As Double
        If TypeOf v Is Double OrElse TypeOf v Is Long Then Return Convert.ToDouble(v)
        Dim s = Texto(v).Trim()
        If s = "" Then Return 0
        Dim d As Double
        If Double.TryParse(s, NumberStyles.Float, Inv, d) Then Return d
        Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type float.")
    End Function

    Public Shared Function AEntero(v As Object, tipo As String) As Long
        If TypeOf v Is Long Then Return CLng(v)
        If TypeOf v Is Double Then Return CLng(Math.Truncate(CDbl(v)))
        Dim s = Texto(v).Trim()
        If s = "" Then Return 0
        Dim d As Double
        If Double.TryParse(s, NumberStyles.Float, Inv, d) Then Return CLng(Math.Truncate(d))
        Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type " & tipo & ".")
    End Function
End Class

Public Module Salida
    Private ReadOnly Base1900 As New DateTime(1900, 1, 1)

    Public Sub Escribir(r As Respuesta, cols As List(Of ColSalida), filas As List(Of Object()))
        r.U8(&H81) : r.U16(cols.Count)
        For Each c In cols
            ' Every column goes out with user type 0 and flags 1 (nullable only), whatever the
            ' table declares, while SQL Server sets these flags from the column's real
            ' nullability, identity and updatability.
            r.U32(0) : r.U16(1)
            Dim t = c.Tipo
            Select Case t.Clase
                Case "s"
                    r.U8(If(t.Fijo AndAlso Not c.Plp, &HEF, &HE7))
                    r.U16(If(c.Plp, &HFFFF, c.MaxBytes)) : r.Bytes(COLACION)
                Case "i" : r.U8(&H26) : r.U8(t.Bytes)
                Case "b" : r.U8(&H68) : r.U8(1)
                ' Decimal columns always report precision 38, with only the scale taken from the
                ' type, whereas SQL Server reports the column's declared precision.
                Case "d" : r.U8(&H6A) : r.U8(17) : r.U8(38) : r.U8(t.Escala)
                Case "m" : r.U8(&H6E) : r.U8(8)
                Case "f" : r.U8(&H6D) : r.U8(t.Bytes)
                Case "t" : r.U8(&H6F) : r.U8(8)
                Case "dt" : r.U8(&H28)
                Case "x" : r.U8(&HA5) : r.U16(If(c.Plp, &HFFFF, c.MaxBytes))
            End Select
            r.BVarchar(c.Nombre)
        Next
        For Each f In filas
            r.U8(&HD1)
            For k = 0 To cols.Count - 1
                Valor(r, cols(k), f(k))
            Next
        Next
    End Sub

    Private Sub Valor(r As Respuesta, c As ColSalida, v As Object)
        Dim nulo = v Is Nothing OrElse TypeOf v Is DBNull
        Dim t = c.Tipo
        Select Case t.Clase
            Case "s", "x"
                If nulo Then
                    If c.Plp Then r.I64(-1) Else r.U16(&HFFFF)
                    Return
                End If
                Dim b As Byte()
                If t.Clase = "x" Then
                    b = If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.Latin1.GetBytes(ColSalida.Texto(v)))
                Else
                    Dim s = ColSalida.Texto(v)
                    If t.Fijo AndAlso s.Length < t.Largo Then s = s.PadRight(t.Largo)
                    b = Encoding.Unicode.GetBytes(s)
                End If
                If c.Plp Then
                    r.I64(b.Length)
                    If b.Length > 0 Then r.I32(b.Length) : r.Bytes(b)
                    r.I32(0)
                Else
                    r.U16(b.Length) : r.Bytes(b)
                End If
                Return
        End Select
        If nulo Then
            If t.Clase <> "dt" OrElse True Then r.U8(0)
            Return
        End If
        Select Case t.Clase
            Case "i"
                Dim n = ColSalida.AEntero(v, t.Nombre)
                r.U8(t.Bytes)
                Select Case t.Bytes
                    Case 1 : r.U8(CInt(n And 255))
                    Case 2 : r.U16(CInt(n And &HFFFF))
                    Case 4 : r.I32(CInt(n))
                    Case Else : r.I64(n)
                End Select
            Case "b"
                r.U8(1) : r.U8(If(ColSalida.ADoble(v) <> 0, 1, 0))
            Case "d"
                Dim d = Decimal.Round(ColSalida.ADecimal(v), t.Escala, MidpointRounding.AwayFromZero)
                Dim m = New System.Numerics.BigInteger(Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, t.Escala))))
                Dim bytes = m.ToByteArray()
                r.U8(17) : r.U8(If(d < 0, 0, 1))
                For k = 0 To 15
                    r.U8(If(k < bytes.Length, bytes(k), 0))
                Next
            Case "m"
                Dim m = CLng(Decimal.Round(ColSalida.ADecimal(v) * 10000D, 0, MidpointRounding.AwayFromZero))
                r.U8(8) : r.I32(CInt(m >> 32)) : r.U32(CUInt(m And &HFFFFFFFFL))
            Case "f"
                Dim d = ColSalida.ADoble(v)
                r.U8(t.Bytes)
                If t.Bytes = 4 Then r.Bytes(BitConverter.GetBytes(CSng(d))) Else r.Bytes(BitConverter.GetBytes(d))
            Case "t", "dt"
                Dim f As DateTime
                If Not LeerFecha(v, f) Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                If t.Clase = "dt" Then
                    Dim dias = CInt((f.Date - New DateTime(1, 1, 1)).TotalDays)
                    r.U8(3) : r.U8(dias And 255) : r.U8((dias >> 8) And 255) : r.U8((dias >> 16) And 255)
                Else
                    Dim dias = CInt(Math.Floor((f.Date - Base1900).TotalDays))
                    Dim tics = CLng(Math.Round(f.TimeOfDay.TotalMilliseconds * 0.3))
                    If tics >= 25920000L Then dias += 1 : tics = 0
                    r.U8(8) : r.I32(dias) : r.U32(CUInt(tics))
                End If
        End Select
    End Sub
End Module
