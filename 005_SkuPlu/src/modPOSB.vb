Imports System.IO
Imports System.Text

''' <summary>
''' Lectura del archivo de articulos del punto de venta (POS-B) y utilerias de los listados.
''' POS-B: registros de 256 caracteres (ANSI) cuyo tipo son sus 2 primeros; los PLUs son los de
''' tipo "01". Posiciones (base 0) del registro "01":
'''   PLU 2-6, Nombre largo 7-30, Nombre corto 31-42, Precio1 43-52, Depto 53-54,
'''   Precio2 55-64, Precio3 65-74, Precio4 75-84, Impuesto 85-86, Clase 87-88, Llamada 89-90.
''' Los precios son texto con punto decimal ("0000050.00").
''' </summary>
Module modPOSB

    Const intLargoRegPOSB As Integer = 256
    Const strTipoPLU As String = "01"

    Public bolReadPOSB As Boolean
    Public dtPOSBPlus As New DataTable
    Public idxPlus As New Dictionary(Of String, DataRow)
    Dim arrPOSB As New List(Of String)

    ''' <summary>Lee Archivo POS-B y acarrea los registros de PLU.</summary>
    Public Sub CargaPOSBArray(ByVal strArchivo As String)
        arrPOSB = New List(Of String)
        Try
            Dim strDatos As String = Encoding.GetEncoding(1252).GetString(File.ReadAllBytes(strArchivo))
            For intPos As Integer = 0 To strDatos.Length - intLargoRegPOSB Step intLargoRegPOSB
                Dim strReg As String = strDatos.Substring(intPos, intLargoRegPOSB)
                If strReg.Substring(0, 2) = strTipoPLU Then
                    arrPOSB.Add(strReg)
                End If
            Next
            bolReadPOSB = True
        Catch ex As Exception
            bolReadPOSB = False
        End Try
    End Sub

    ''' <summary>Pasa los registros de PLU a dtPOSBPlus y a su indice por PLU.</summary>
    Public Sub CargaPOSBArrayATabla()
        Try
            dtPOSBPlus = New DataTable
            dtPOSBPlus.Columns.Add("PLU", GetType(String))
            dtPOSBPlus.Columns.Add("Short", GetType(String))
            dtPOSBPlus.Columns.Add("Long", GetType(String))
            dtPOSBPlus.Columns.Add("Price1", GetType(Decimal))
            dtPOSBPlus.Columns.Add("Price2", GetType(Decimal))
            dtPOSBPlus.Columns.Add("Price3", GetType(Decimal))
            dtPOSBPlus.Columns.Add("Price4", GetType(Decimal))
            dtPOSBPlus.Columns.Add("Tax", GetType(String))
            dtPOSBPlus.Columns.Add("Class", GetType(String))
            dtPOSBPlus.Columns.Add("Call", GetType(String))
            dtPOSBPlus.Columns.Add("Dept", GetType(String))
            dtPOSBPlus.Columns.Add("Q", GetType(Integer))
            idxPlus = New Dictionary(Of String, DataRow)

            For Each strReg As String In arrPOSB
                Dim item As DataRow = dtPOSBPlus.NewRow()
                item("PLU") = strReg.Substring(2, 5).Trim
                item("Long") = strReg.Substring(7, 24).Trim
                item("Short") = strReg.Substring(31, 12).Trim
                item("Price1") = CDec(Val(strReg.Substring(43, 10)))
                item("Dept") = strReg.Substring(53, 2).Trim
                item("Price2") = CDec(Val(strReg.Substring(55, 10)))
                item("Price3") = CDec(Val(strReg.Substring(65, 10)))
                item("Price4") = CDec(Val(strReg.Substring(75, 10)))
                item("Tax") = strReg.Substring(85, 2).Trim
                item("Class") = strReg.Substring(87, 2).Trim
                item("Call") = strReg.Substring(89, 2).Trim
                item("Q") = 1
                dtPOSBPlus.Rows.Add(item)
                idxPlus(item("PLU").ToString) = item
            Next
            bolReadPOSB = True
        Catch ex As Exception
            bolReadPOSB = False
        End Try
    End Sub

    ''' <summary>
    ''' Texto hexadecimal (2 digitos por byte) a sus caracteres ANSI, sin los blancos ni nulos con
    ''' que el registro rellena el campo a la derecha.
    ''' </summary>
    Public Function HexToStr(ByVal strHex As String) As String
        Dim bytes(strHex.Length \ 2 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            bytes(i) = Convert.ToByte(strHex.Substring(i * 2, 2), 16)
        Next
        Return Encoding.GetEncoding(1252).GetString(bytes).TrimEnd(" "c, Chr(0))
    End Function

    ''' <summary>
    ''' Los intLargo bytes del registro en hexadecimal a partir del byte intPos (base 1): sus
    ''' 2 * intLargo digitos.
    ''' </summary>
    Public Function LeerPOStringHex(ByVal strRegHex As String, ByVal intPos As Integer, ByVal intLargo As Integer) As String
        Return Mid(strRegHex, (intPos - 1) * 2 + 1, intLargo * 2)
    End Function

    ''' <summary>
    ''' Numero del POS: bytes en orden inverso (el menos significativo primero), a lo mas
    ''' intBytes de ellos; con bolSigno el byte mas alto lleva el signo (complemento a 2).
    ''' </summary>
    Public Function ConvertPOSRHextoDec(ByVal strHex As String, ByVal intBytes As Integer, ByVal bolSigno As Boolean) As Long
        Dim intN As Integer = Math.Min(intBytes, strHex.Length \ 2)
        Dim lngValor As Long = 0
        For i As Integer = intN - 1 To 0 Step -1
            lngValor = lngValor * 256 + Convert.ToByte(strHex.Substring(i * 2, 2), 16)
        Next
        If bolSigno AndAlso intN > 0 AndAlso lngValor >= 2 ^ (intN * 8 - 1) Then
            lngValor -= CLng(2 ^ (intN * 8))
        End If
        Return lngValor
    End Function

    ''' <summary>Un renglon por cada valor de strColumna, con la suma de strValor en esa columna.</summary>
    Public Function GroupBy(ByVal strColumna As String, ByVal strValor As String, ByVal dt As DataTable) As DataTable
        Dim dtGrupo As New DataTable
        dtGrupo.Columns.Add(strColumna, GetType(String))
        dtGrupo.Columns.Add(strValor, GetType(Integer))
        If dt Is Nothing Then Return dtGrupo
        For Each grupo In dt.AsEnumerable().GroupBy(Function(r) r(strColumna).ToString)
            dtGrupo.Rows.Add(grupo.Key, grupo.Sum(Function(r) CInt(r(strValor))))
        Next
        Return dtGrupo
    End Function

    ''' <summary>
    ''' Escribe la tabla como texto delimitado por chrSep (CSV para Excel), con los nombres de las
    ''' columnas en el primer renglon cuando bolEncabezado. Un valor con el separador o comillas
    ''' va entre comillas.
    ''' </summary>
    Public Sub DataTable_To_TextExcel(ByVal dt As DataTable, ByVal strArchivo As String, ByVal bolEncabezado As Boolean, ByVal chrSep As Char)
        Dim Campo As Func(Of Object, String) = Function(v As Object) As String
                        Dim s As String = v.ToString
                        If s.IndexOf(chrSep) >= 0 OrElse s.IndexOf(""""c) >= 0 Then s = """" & s.Replace("""", """""") & """"
                        Return s
                    End Function
        Using sw As New StreamWriter(strArchivo, False, Encoding.GetEncoding(1252))
            If bolEncabezado Then
                sw.WriteLine(String.Join(chrSep, dt.Columns.Cast(Of DataColumn)().Select(Function(c) Campo(c.ColumnName))))
            End If
            For Each row As DataRow In dt.Rows
                sw.WriteLine(String.Join(chrSep, row.ItemArray.Select(Campo)))
            Next
        End Using
    End Sub

End Module
