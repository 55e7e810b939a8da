' Part of the SQL Server stand-in (stubs/SqlServer; Programa.vb says what it stands in for).
' Typed values of RPC parameters (TYPE_INFO + value, as SqlClient sends them) and their SQLite form.
Public Module Parametros
    Private ReadOnly Base1900 As New DateTime(1900, 1, 1)

    Public Function Leer(l As Lector) As Object
        Dim tipo = l.U8()
        Select Case tipo
            Case &H1F : Return DBNull.Value
            Case &H30 : Return CLng(l.U8())
            Case &H32 : Return CLng(l.U8())
            Case &H34 : Return CLng(CShort(l.U16() << 16 >> 16))
            Case &H38 : Return CLng(l.I32())
            Case &H7F : Return l.I64()
            Case &H3B : Return CDbl(BitConverter.ToSingle(l.Bytes(4), 0))
            Case &H3E : Return BitConverter.ToDouble(l.Bytes(8), 0)
            Case &H3C : Return Dinero(l, 8)
            Case &H7A : Return Dinero(l, 4)
            Case &H3D : Return FechaHora(l, 8)
            Case &H3A : Return FechaHora(l, 4)
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                l.U8()
                Dim n = l.U8()
                If n = 0 Then Return DBNull.Value
                Select Case tipo
                    Case &H26
                        Select Case n
                            Case 1 : Return CLng(l.U8())
                            Case 2 : Return CLng(CShort(l.U16() << 16 >> 16))
                            Case 4 : Return CLng(l.I32())
                            Case Else : Return l.I64()
                        End Select
                    Case &H68 : Return CLng(l.U8())
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(l.Bytes(4), 0)), BitConverter.ToDouble(l.Bytes(8), 0))
                    Case &H6E : Return Dinero(l, n)
                    Case &H6F : Return FechaHora(l, n)
                    Case Else : Return New Guid(l.Bytes(16)).ToString()
                End Select
            Case &H6A, &H6C
                l.U8()
                l.U8()
                Dim escala = l.U8()
                Dim n = l.U8()
                If n = 0 Then Return DBNull.Value
                Dim signo = l.U8()
                Dim mag = New System.Numerics.BigInteger(l.Bytes(n - 1).Concat(New Byte() {0}).ToArray())
                Dim v = CDec(mag) / CDec(Math.Pow(10, escala))
                Return If(signo = 1, v, -v)
            Case &H28
                Dim n = l.U8()
                If n = 0 Then Return DBNull.Value
                Dim b = l.Bytes(3)
                Return New DateTime(1, 1, 1).AddDays(b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16))
            Case &H29, &H2A, &H2B
                Dim escala = l.U8()
                Dim n = l.U8()
                If n = 0 Then Return DBNull.Value
                Dim b = l.Bytes(n)
                Dim lt = If(escala <= 2, 3, If(escala <= 4, 4, 5))
                Dim unidades As Long = 0
                For k = lt - 1 To 0 Step -1
                    unidades = (unidades << 8) Or b(k)
                Next
                Dim hora = TimeSpan.FromTicks(unidades * CLng(Math.Pow(10, 7 - escala)))
                If tipo = &H29 Then Return hora.ToString()
                Dim dias = b(lt) Or (CInt(b(lt + 1)) << 8) Or (CInt(b(lt + 2)) << 16)
                Return New DateTime(1, 1, 1).AddDays(dias).Add(hora)
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
                Dim maximo = l.U16()
                If tipo = &HA7 OrElse tipo = &HAF OrElse tipo = &HE7 OrElse tipo = &HEF Then l.Bytes(5)
                Dim datos As Byte()
                If maximo = &HFFFF Then
                    datos = Plp(l)
                Else
                    Dim n = l.U16()
                    datos = If(n = &HFFFF, Nothing, l.Bytes(n))
                End If
                If datos Is Nothing Then Return DBNull.Value
                Select Case tipo
                    Case &HE7, &HEF : Return Encoding.Unicode.GetString(datos)
                    ' The five collation bytes skipped above are not used, so char and varchar
                    ' values are always decoded as Latin-1, whereas SQL Server decodes them with
                    ' the code page of the collation sent with the parameter.
                    Case &HA7, &HAF : Return Encoding.Latin1.GetString(datos)
                    Case Else : Return datos
                End Select
            Case &H22, &H23, &H63
                l.I32()
                If tipo <> &H22 Then l.Bytes(5)
                Dim n = l.I32()
                If n = -1 Then Return DBNull.Value
                Dim datos = l.Bytes(n)
                If tipo = &H63 Then Return Encoding.Unicode.GetString(datos)
                If tipo = &H23 Then Return Encoding.Latin1.GetString(datos)
                Return datos
            Case Else
                ' Any other parameter type, such as xml, sql_variant or a table-valued parameter,
                ' ends the request with error 8009 here, while SQL Server accepts those types.
                Throw New SqlError(8009, "The incoming RPC parameter type 0x" & tipo.ToString("X2") & " is not supported by this stand-in.")
        End Select
    End Function

    Private Function Plp(l As Lector) As Byte()
        Dim total = l.I64()
        If total = -1 Then Return Nothing
        Dim m As New MemoryStream
        Do
            Dim n = l.I32()
            If n = 0 Then Exit Do
            m.Write(l.Bytes(n), 0, n)
        Loop
        Return m.ToArray()
    End Function

    Private Function Dinero(l As Lector, n As Integer) As Decimal
        If n = 4 Then Return CDec(l.I32()) / 10000D
        Dim alto = CLng(l.I32()), bajo = CLng(l.U32())
        Return CDec((alto << 32) Or bajo) / 10000D
    End Function

    Private Function FechaHora(l As Lector, n As Integer) As DateTime
        If n = 4 Then
            Dim d = l.U16(), m = l.U16()
            Return Base1900.AddDays(d).AddMinutes(m)
        End If
        Dim dias = l.I32(), tics = l.U32()
        Return Base1900.AddDays(dias).AddMilliseconds(Math.Round(tics / 0.3))
    End Function

    ''' <summary>The value bound to SQLite: dates as text, decimals as doubles, booleans as 0/1.</summary>
    Public Function ParaSqlite(v As Object) As Object
        If v Is Nothing Then Return DBNull.Value
        If TypeOf v Is DateTime Then Return TextoFecha(CType(v, DateTime))
        If TypeOf v Is Decimal Then Return CDbl(v)
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        Return v
    End Function
End Module
