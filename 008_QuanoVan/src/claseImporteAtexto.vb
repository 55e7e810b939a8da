''' <summary>
''' Escribe un importe con letra como lo lleva un pagaré: "MIL QUINIENTOS PESOS 50/100 M.N." o
''' "VEINTIÚN DÓLARES 05/100 USD". Se da el importe (Clase_DblImporte) y la moneda
''' (Clase_StrMoneda: "D" dólares, cualquier otro valor pesos) y Clase_ConvierteImporteAtexto deja
''' el texto en Clase_StrImporte.
''' </summary>
Public Class claseImporteAtexto

    ''' <summary>
    ''' Amount to write; its sign only adds the MENOS prefix, the words come from the absolute
    ''' value.
    ''' </summary>
    Public Clase_DblImporte As Double
    ''' <summary>
    ''' Only "D" selects dollars; any other value, including this "P" default, writes pesos.
    ''' </summary>
    Public Clase_StrMoneda As String = "P"
    Public Clase_StrImporte As String = ""

    ''' <summary>
    ''' Indexed by value from 0 to 29, so every number below thirty is a single word and needs no
    ''' "Y"; index 0 only pads the table.
    ''' </summary>
    Private strUnidades() As String = {"", "UNO", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE", _
                                       "DIEZ", "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE", "DIECISÉIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE", _
                                       "VEINTE", "VEINTIUNO", "VEINTIDÓS", "VEINTITRÉS", "VEINTICUATRO", "VEINTICINCO", "VEINTISÉIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
    ''' <summary>
    ''' Indexed by the tens digit; slots 0 to 2 stay empty because values under 30 come from
    ''' strUnidades.
    ''' </summary>
    Private strDecenas() As String = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
    Private strCentenas() As String = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS", "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}

    Public Sub Clase_ConvierteImporteAtexto()
        ' Math.Round on a Decimal rounds a midpoint to the even digit, e.g. 0.125 gives 0.12; a
        ' value too large for Decimal makes CDec throw OverflowException.
        Dim decImporte As Decimal = Math.Round(CDec(Math.Abs(Clase_DblImporte)), 2)
        Dim lngEntero As Long = CLng(Math.Truncate(decImporte))
        ' Exact because decImporte already has two decimals: 1500.50 gives 1500 and 50.
        Dim intCentavos As Integer = CInt((decImporte - lngEntero) * 100)
        Dim strTexto As String

        If lngEntero = 0 Then
            strTexto = "CERO"
        Else
            strTexto = Letras(lngEntero)
        End If
        ' Millones cerrados llevan "DE": UN MILLÓN DE PESOS
        If lngEntero >= 1000000 And lngEntero Mod 1000000 = 0 Then strTexto &= " DE"

        If Clase_StrMoneda = "D" Then
            ' Singular only when the integer part is exactly 1: 1.50 reads UN DÓLAR 50/100 USD,
            ' while zero reads CERO DÓLARES.
            strTexto &= If(lngEntero = 1, " DÓLAR ", " DÓLARES ") & Format(intCentavos, "00") & "/100 USD"
        Else
            strTexto &= If(lngEntero = 1, " PESO ", " PESOS ") & Format(intCentavos, "00") & "/100 M.N."
        End If
        ' Checked after rounding, so -0.004 becomes 0 and gets no MENOS.
        If Clase_DblImporte < 0 And decImporte <> 0 Then strTexto = "MENOS " & strTexto
        Clase_StrImporte = strTexto
    End Sub

    ''' <summary>Número con letra ante un sustantivo (UN, VEINTIÚN, TREINTA Y UN).</summary>
    Private Function Letras(ByVal lngNum As Long) As String
        ' Millions recurse through Letras, so 21,000,000 gives VEINTIÚN MILLONES; thousands and
        ' the rest each stay below 1000 for Centenas.
        Dim lngMillones As Long = lngNum \ 1000000
        Dim lngMiles As Long = (lngNum Mod 1000000) \ 1000
        Dim lngResto As Long = lngNum Mod 1000
        Dim strTexto As String = ""

        If lngMillones = 1 Then
            strTexto = "UN MILLÓN"
        ElseIf lngMillones > 1 Then
            strTexto = Letras(lngMillones) & " MILLONES"
        End If
        ' A single thousand reads MIL, not UN MIL; the leading space left when there are no
        ' millions is removed by the final Trim.
        If lngMiles = 1 Then
            strTexto &= " MIL"
        ElseIf lngMiles > 1 Then
            strTexto &= " " & Centenas(CInt(lngMiles)) & " MIL"
        End If
        If lngResto > 0 Then strTexto &= " " & Centenas(CInt(lngResto))
        Return strTexto.Trim
    End Function

    Private Function Centenas(ByVal intNum As Integer) As String
        Dim intCen As Integer = intNum \ 100
        Dim intDec As Integer = intNum Mod 100
        Dim strTexto As String

        ' Only exactly 100; a hundred thousand gives CIEN MIL, while 101 starts from CIENTO.
        If intNum = 100 Then Return "CIEN"
        strTexto = strCentenas(intCen)
        If intDec > 0 Then
            If intDec < 30 Then
                strTexto &= " " & strUnidades(intDec)
            Else
                strTexto &= " " & strDecenas(intDec \ 10)
                If intDec Mod 10 > 0 Then strTexto &= " Y " & strUnidades(intDec Mod 10)
            End If
        End If
        strTexto = strTexto.Trim
        ' Ante sustantivo (MIL, MILLONES, PESOS) UNO pierde la "O"
        If strTexto.EndsWith("VEINTIUNO") Then
            ' e.g. 21 turns VEINTIUNO into VEINTIÚN; any other ending UNO just loses the O, so 131
            ' gives CIENTO TREINTA Y UN.
            strTexto = strTexto.Substring(0, strTexto.Length - 9) & "VEINTIÚN"
        ElseIf strTexto.EndsWith("UNO") Then
            strTexto = strTexto.Substring(0, strTexto.Length - 1)
        End If
        Return strTexto
    End Function

End Class
