' Part of the SQL Server stand-in (stubs/SqlServer; Programa.vb says what it stands in for).
' TDS 7.x framing: reading the client's messages and writing the server's token stream.
Imports System.Net.Sockets

Public Module TdsTipos
    Public Const PKT_BATCH As Byte = 1, PKT_RPC As Byte = 3, PKT_RESULT As Byte = 4, PKT_ATTENTION As Byte = 6
    Public Const PKT_TM As Byte = 14, PKT_LOGIN7 As Byte = 16, PKT_PRELOGIN As Byte = 18
    Public Const DONE_FINAL As Integer = 0, DONE_MORE As Integer = 1, DONE_ERROR As Integer = 2, DONE_COUNT As Integer = &H10, DONE_ATTN As Integer = &H20
    ' Collation sent to the client: Latin1 general, case-insensitive (sort id 52, code page 1252).
    Public ReadOnly COLACION As Byte() = {&H9, &H4, &HD0, &H0, &H34}
End Module

''' <summary>One connection's byte stream: whole messages in, packets out.</summary>
Public Class CanalTds
    Private ReadOnly red As NetworkStream
    Public Spid As Integer
    Public TamPaquete As Integer = 4096

    Public Sub New(s As NetworkStream)
        red = s
    End Sub

    Private Sub LeerExacto(buf As Byte(), n As Integer)
        Dim p = 0
        While p < n
            Dim r = red.Read(buf, p, n - p)
            If r <= 0 Then Throw New EndOfStreamException()
            p += r
        End While
    End Sub

    ''' <summary>Reads packets up to end-of-message. Returns Nothing when the client hung up.</summary>
    Public Function Leer(ByRef tipo As Byte, ByRef estado As Byte) As Byte()
        Dim datos As New MemoryStream
        Dim cab(7) As Byte
        Try
            Do
                LeerExacto(cab, 8)
                tipo = cab(0)
                estado = estado Or cab(1)
                Dim largo = (CInt(cab(2)) << 8) Or cab(3)
                Dim cuerpo(largo - 9) As Byte
                LeerExacto(cuerpo, largo - 8)
                datos.Write(cuerpo, 0, cuerpo.Length)
                If (cab(1) And 1) <> 0 Then Exit Do
            Loop
        Catch ex As Exception When TypeOf ex Is EndOfStreamException OrElse TypeOf ex Is IOException
            Return Nothing
        End Try
        Return datos.ToArray()
    End Function

    Public Sub Enviar(tipo As Byte, datos As Byte())
        Dim max = TamPaquete - 8
        Dim p = 0
        Dim id As Byte = 1
        Do
            Dim n = Math.Min(max, datos.Length - p)
            Dim paquete(n + 7) As Byte
            paquete(0) = tipo
            paquete(1) = If(p + n >= datos.Length, CByte(1), CByte(0))
            paquete(2) = CByte((n + 8) >> 8)
            paquete(3) = CByte((n + 8) And 255)
            paquete(4) = CByte((Spid >> 8) And 255)
            paquete(5) = CByte(Spid And 255)
            paquete(6) = id
            Buffer.BlockCopy(datos, p, paquete, 8, n)
            red.Write(paquete, 0, paquete.Length)
            id = CByte((id + 1) And 255)
            p += n
        Loop While p < datos.Length
        red.Flush()
    End Sub
End Class

''' <summary>Builds a reply: a stream of TDS tokens.</summary>
Public Class Respuesta
    Public ReadOnly M As New MemoryStream

    Public Sub U8(v As Integer)
        M.WriteByte(CByte(v And 255))
    End Sub
    Public Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Public Sub I32(v As Integer)
        M.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub U32(v As UInteger)
        M.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub I64(v As Long)
        M.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Public Sub Bytes(b() As Byte)
        M.Write(b, 0, b.Length)
    End Sub
    Public Sub BVarchar(s As String)
        If s Is Nothing Then s = ""
        U8(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarchar(s As String)
        If s Is Nothing Then s = ""
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub EnvChange(tipo As Integer, nuevo As String, viejo As String)
        U8(&HE3)
        U16(3 + 2 * (nuevo.Length + viejo.Length))
        U8(tipo) : BVarchar(nuevo) : BVarchar(viejo)
    End Sub

    Public Sub EnvChangeBytes(tipo As Integer, nuevo() As Byte, viejo() As Byte)
        U8(&HE3)
        U16(3 + nuevo.Length + viejo.Length)
        U8(tipo) : U8(nuevo.Length) : Bytes(nuevo) : U8(viejo.Length) : Bytes(viejo)
    End Sub

    Public Sub Done(token As Integer, estado As Integer, cmd As Integer, filas As Long)
        U8(token) : U16(estado) : U16(cmd) : I64(filas)
    End Sub

    Public Sub ErrorSql(numero As Integer, clase As Integer, mensaje As String, Optional token As Integer = &HAA, Optional estado As Integer = 1)
        U8(token)
        U16(4 + 1 + 1 + 2 + 2 * mensaje.Length + 1 + 2 * Servidor.Nombre.Length + 1 + 4)
        I32(numero) : U8(estado) : U8(clase)
        ' The procedure name is always empty and the line number always 1, whereas SQL Server
        ' reports the procedure and the line of the batch where the error arose.
        UsVarchar(mensaje) : BVarchar(Servidor.Nombre) : BVarchar("") : I32(1)
    End Sub

    Public Sub LoginAck(version As UInteger)
        Dim prog = "Microsoft SQL Server"
        U8(&HAD)
        U16(1 + 4 + 1 + 2 * prog.Length + 4)
        U8(1)
        U8(CInt(version >> 24)) : U8(CInt(version >> 16)) : U8(CInt(version >> 8)) : U8(CInt(version))
        BVarchar(prog)
        ' The server version sent here is fixed, whatever the client asked for, and SQL Server
        ' would send its own build number instead.
        U8(11) : U8(0) : U8(&HC) : U8(&H38)
    End Sub

    Public Function ToArray() As Byte()
        Return M.ToArray()
    End Function
End Class

''' <summary>Reads the client's little-endian values from a message.</summary>
Public Class Lector
    Public ReadOnly D As Byte()
    Public P As Integer
    Public Sub New(datos As Byte(), Optional inicio As Integer = 0)
        D = datos : P = inicio
    End Sub
    Public ReadOnly Property Fin As Boolean
        Get
            Return P >= D.Length
        End Get
    End Property
    Public Function U8() As Integer
        P += 1 : Return D(P - 1)
    End Function
    Public Function U16() As Integer
        P += 2 : Return D(P - 2) Or (CInt(D(P - 1)) << 8)
    End Function
    Public Function I32() As Integer
        P += 4 : Return BitConverter.ToInt32(D, P - 4)
    End Function
    Public Function U32() As UInteger
        P += 4 : Return BitConverter.ToUInt32(D, P - 4)
    End Function
    Public Function I64() As Long
        P += 8 : Return BitConverter.ToInt64(D, P - 8)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Buffer.BlockCopy(D, P, b, 0, n)
        P += n
        Return b
    End Function
    Public Function Ucs2(caracteres As Integer) As String
        Dim s = Encoding.Unicode.GetString(D, P, caracteres * 2)
        P += caracteres * 2
        Return s
    End Function
    ''' <summary>Skips the ALL_HEADERS block that TDS 7.2+ puts before a batch or RPC.</summary>
    Public Sub SaltarEncabezados()
        ' The headers are only skipped, never read, so a transaction descriptor or
        ' outstanding-request count from the client has no effect here, unlike SQL Server, which
        ' uses them.
        If D.Length >= 4 Then
            Dim total = BitConverter.ToInt32(D, 0)
            If total >= 4 AndAlso total <= D.Length Then P = total
        End If
    End Sub
End Class
