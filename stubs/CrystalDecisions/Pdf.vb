' Part of the Crystal Reports stand-in: writes a report's plain text as a plain PDF (Courier,
' Letter pages, 60 lines a page), which is what its PDF export gives here.
Imports System.Globalization
Imports System.Text

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' Cuts the text into pages of 60 lines and builds the catalog, page tree and Courier font
    ''' objects, then one page and content-stream pair per page (page p is object 4+2p, and its
    ''' stream is 5+2p). It writes these objects while noting each one's byte offset, and the
    ''' offsets fill the cross-reference table that the trailer points to.
    ''' </summary>
    Friend Module Pdf

        Private Const LineasPorPagina As Integer = 60

        Friend Sub Escribe(ByVal archivo As String, ByVal texto As String)
            Dim ansi As Encoding = Encoding.GetEncoding(1252)
            Dim lineas As String() = texto.Replace(vbCr, "").Split(ChrW(10))
            Dim paginas As New List(Of List(Of String))
            For i As Integer = 0 To lineas.Length - 1 Step LineasPorPagina
                paginas.Add(lineas.Skip(i).Take(LineasPorPagina).ToList())
            Next

            ' Objects: 1 catalog, 2 page tree, 3 font, then page and content pairs.
            Dim objetos As New List(Of Byte())
            Dim kids As New StringBuilder
            For p As Integer = 0 To paginas.Count - 1
                kids.Append((4 + p * 2).ToString(CultureInfo.InvariantCulture) & " 0 R ")
            Next
            objetos.Add(ansi.GetBytes("<< /Type /Catalog /Pages 2 0 R >>"))
            objetos.Add(ansi.GetBytes("<< /Type /Pages /Kids [" & kids.ToString() & "] /Count " & paginas.Count & " >>"))
            objetos.Add(ansi.GetBytes("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"))
            For p As Integer = 0 To paginas.Count - 1
                Dim contenido As New StringBuilder
                contenido.Append("BT /F1 10 Tf 12 TL 40 752 Td" & vbLf)
                For Each linea As String In paginas(p)
                    contenido.Append("(" & linea.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)").Replace(ChrW(12), "") & ") Tj T*" & vbLf)
                Next
                contenido.Append("ET")
                Dim datos As Byte() = ansi.GetBytes(contenido.ToString())
                objetos.Add(ansi.GetBytes("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + p * 2) & " 0 R >>"))
                Dim flujo As New List(Of Byte)
                flujo.AddRange(ansi.GetBytes("<< /Length " & datos.Length & " >>" & vbLf & "stream" & vbLf))
                flujo.AddRange(datos)
                flujo.AddRange(ansi.GetBytes(vbLf & "endstream"))
                objetos.Add(flujo.ToArray())
            Next

            Using ms As New MemoryStream
                Dim escribe = Sub(s As String)
                                  Dim b As Byte() = ansi.GetBytes(s)
                                  ms.Write(b, 0, b.Length)
                              End Sub
                escribe("%PDF-1.4" & vbLf)
                Dim posiciones As New List(Of Long)
                For i As Integer = 0 To objetos.Count - 1
                    posiciones.Add(ms.Position)
                    escribe((i + 1) & " 0 obj" & vbLf)
                    ms.Write(objetos(i), 0, objetos(i).Length)
                    escribe(vbLf & "endobj" & vbLf)
                Next
                Dim inicioXref As Long = ms.Position
                escribe("xref" & vbLf & "0 " & (objetos.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each pos As Long In posiciones
                    escribe(pos.ToString("0000000000", CultureInfo.InvariantCulture) & " 00000 n " & vbLf)
                Next
                escribe("trailer" & vbLf & "<< /Size " & (objetos.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & inicioXref & vbLf & "%%EOF" & vbLf)
                File.WriteAllBytes(archivo, ms.ToArray())
            End Using
        End Sub

    End Module

End Namespace
