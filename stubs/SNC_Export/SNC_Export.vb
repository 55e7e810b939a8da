' Stand-in for the point of sale's SNC_Export.exe, as 003_TorvoVo starts it
' ("SNC_Export.exe XXX XXX -S POSB_CSV"): exports the PLU catalogue of the POS-B file of the POS
' folder (<root>\Pos, the folder the caller copies the result from) to PLUtoCSV.csv in that
' folder, one fixed-width line a PLU: key 1-5, short name 7-18, name 20-43, price 45-54,
' department 56-57. POS-B holds 256-byte records with their type in the first two characters:
' "01" PLU (key 2-6, name 7-30, short name 31-42, price 43-52, department 53-54) and "02" sales
' group (key 2-6, name 7-30, short name 31-42), 0-based.
Module SNC_Export

    Function Main(ByVal args As String()) As Integer
        If Array.IndexOf(args, "POSB_CSV") < 0 Then
            Console.Error.WriteLine("Uso: SNC_Export XXX XXX -S POSB_CSV")
            Return 1
        End If
        Dim strPos As String = Path.Combine(Path.GetPathRoot(Environment.CurrentDirectory), "Pos")
        Dim strPosb As String = Path.Combine(strPos, "POS-B")
        If Not File.Exists(strPosb) Then
            Console.Error.WriteLine("No existe " & strPosb)
            Return 2
        End If
        Dim bytes As Byte() = File.ReadAllBytes(strPosb)
        Dim texto As String = Text.Encoding.GetEncoding(1252).GetString(bytes)
        Dim lineas As New List(Of String)
        For i As Integer = 0 To texto.Length - 256 Step 256
            Dim r As String = texto.Substring(i, 256)
            Select Case r.Substring(0, 2)
                Case "01", "02"
                    Dim l As String = r.Substring(2, 5) & " " & r.Substring(31, 12) & " " & r.Substring(7, 24)
                    If r.Substring(0, 2) = "01" Then l &= " " & r.Substring(43, 10) & " " & r.Substring(53, 2)
                    lineas.Add(l.TrimEnd())
            End Select
        Next
        File.WriteAllLines(Path.Combine(strPos, "PLUtoCSV.csv"), lineas)
        Return 0
    End Function

End Module
