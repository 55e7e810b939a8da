' Stand-in for the SAT's public CFDI status service (ConsultaCFDIService.svc, SOAP 1.1 operation
' Consulta), which cannot be reached from here. It listens on 127.0.0.1 and answers each query
' "?re=<issuer RFC>&rr=<receiver RFC>&tt=<total>&id=<UUID>" from the CFDI XML files of the folder
' it is given: "Vigente" when one of them carries that UUID with those RFCs and that total,
' "No Encontrado" otherwise.
'   SatCfdi --port 8095 --xml <folder> [--parent <pid>]
Imports System.Net
Imports System.Xml

Module Programa
    Private ReadOnly Timbrados As New List(Of String())  ' {UUID, re, rr, total}

    Function Main(args As String()) As Integer
        Dim puerto = 8095, carpeta = ".", padre = 0
        For k = 0 To args.Length - 2 Step 2
            Select Case args(k)
                Case "--port" : puerto = CInt(args(k + 1))
                Case "--xml" : carpeta = args(k + 1)
                Case "--parent" : padre = CInt(args(k + 1))
            End Select
        Next
        For Each archivo In Directory.GetFiles(carpeta, "*.xml")
            Dim doc As New XmlDocument With {.XmlResolver = Nothing}
            Try
                doc.Load(archivo)
            Catch
                Continue For
            End Try
            Timbrados.Add({Atributo(doc, "tfd:TimbreFiscalDigital", "UUID"), Atributo(doc, "cfdi:Emisor", "Rfc", "rfc"),
                           Atributo(doc, "cfdi:Receptor", "Rfc", "rfc"), Atributo(doc, "cfdi:Comprobante", "Total", "total")})
        Next
        If padre <> 0 Then
            Dim vigilante As New Threading.Thread(
                Sub()
                    Try
                        Diagnostics.Process.GetProcessById(padre).WaitForExit()
                    Catch
                    End Try
                    Environment.Exit(0)
                End Sub) With {.IsBackground = True}
            vigilante.Start()
        End If
        Dim escucha As New HttpListener()
        escucha.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
        escucha.Start()
        Console.WriteLine("SAT CFDI stand-in listening on http://127.0.0.1:" & puerto & "/ConsultaCFDIService.svc, " & Timbrados.Count & " CFDI")
        Do
            Dim ctx = escucha.GetContext()
            Try
                Atender(ctx)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            End Try
        Loop
    End Function

    ''' <summary>
    ''' The request path is not checked: every request to the port is read as a Consulta, where the
    ''' SAT's service only answers at its own service address.
    ''' </summary>
    Private Sub Atender(ctx As HttpListenerContext)
        Dim cuerpo As String
        Using lector As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            cuerpo = lector.ReadToEnd()
        End Using
        Dim peticion As New XmlDocument()
        peticion.LoadXml(cuerpo)
        Dim expresion = peticion.GetElementsByTagName("expresionImpresa").Item(0).InnerText
        Dim campos As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each par In expresion.TrimStart("?"c).Split("&"c)
            Dim i = par.IndexOf("="c)
            If i > 0 Then campos(par.Substring(0, i)) = WebUtility.UrlDecode(par.Substring(i + 1))
        Next
        Dim vigente = Timbrados.Any(Function(t) Igual(t(0), campos, "id") AndAlso Igual(t(1), campos, "re") AndAlso
                                                Igual(t(2), campos, "rr") AndAlso MismoTotal(t(3), campos))
        Console.WriteLine(expresion & " -> " & If(vigente, "Vigente", "No Encontrado"))
        ' Only Vigente and No Encontrado are ever answered, with fixed EsCancelable and
        ' EstatusCancelacion values; unlike the SAT's service, this one never reports a CFDI as
        ' Cancelado or gives it any other cancellation status.
        Dim acuse = If(vigente,
            "<a:CodigoEstatus>S - Comprobante obtenido satisfactoriamente.</a:CodigoEstatus><a:EsCancelable>Cancelable sin aceptación</a:EsCancelable><a:Estado>Vigente</a:Estado><a:EstatusCancelacion/>",
            "<a:CodigoEstatus>N - 602: Comprobante no encontrado.</a:CodigoEstatus><a:EsCancelable/><a:Estado>No Encontrado</a:Estado><a:EstatusCancelacion/>")
        Dim respuesta = "<s:Envelope xmlns:s=""http://schemas.xmlsoap.org/soap/envelope/""><s:Body>" &
            "<ConsultaResponse xmlns=""http://tempuri.org/""><ConsultaResult xmlns:a=""http://schemas.datacontract.org/2004/07/Sat.Cfdi.Negocio.ConsultaCfdi.Servicio"" xmlns:i=""http://www.w3.org/2001/XMLSchema-instance"">" &
            acuse & "</ConsultaResult></ConsultaResponse></s:Body></s:Envelope>"
        Dim bytes = Encoding.UTF8.GetBytes(respuesta)
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    Private Function Igual(valor As String, campos As Dictionary(Of String, String), clave As String) As Boolean
        Return campos.ContainsKey(clave) AndAlso String.Equals(valor.Trim(), campos(clave).Trim(), StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function MismoTotal(valor As String, campos As Dictionary(Of String, String)) As Boolean
        Dim a, b As Decimal
        Return campos.ContainsKey("tt") AndAlso
            Decimal.TryParse(valor, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, a) AndAlso
            Decimal.TryParse(campos("tt"), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, b) AndAlso a = b
    End Function

    Private Function Atributo(doc As XmlDocument, elemento As String, ParamArray nombres() As String) As String
        Dim nodo = doc.GetElementsByTagName(elemento).Item(0)
        If nodo Is Nothing Then Return ""
        For Each n In nombres
            If nodo.Attributes(n) IsNot Nothing Then Return nodo.Attributes(n).Value
        Next
        Return ""
    End Function
End Module
