' Stand-in for the Pos2Asc.exe utility that 003_TorvoVo copies into TrfAvt (beside "posb"): turns
' a POS-B file of 256-byte records into text, one record a line ("Pos2Asc [POS-B [salida]]",
' by default POS-B of the current folder to POS-B.ASC). 003 only copies it; nothing of 003 runs it.
Module Pos2Asc

    Function Main(ByVal args As String()) As Integer
        Dim strEnt As String = If(args.Length > 0, args(0), "POS-B")
        Dim strSal As String = If(args.Length > 1, args(1), strEnt & ".ASC")
        If Not File.Exists(strEnt) Then
            Console.Error.WriteLine("No existe " & strEnt)
            Return 2
        End If
        Dim texto As String = Text.Encoding.GetEncoding(1252).GetString(File.ReadAllBytes(strEnt))
        Dim lineas As New List(Of String)
        For i As Integer = 0 To texto.Length - 256 Step 256
            lineas.Add(texto.Substring(i, 256).TrimEnd())
        Next
        File.WriteAllLines(strSal, lineas)
        Return 0
    End Function

End Module
