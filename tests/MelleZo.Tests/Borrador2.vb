Public Class Borrador2
    <Fact>
    Public Sub GeneraImageStream()
        For Each n In {4, 5, 15}
            Dim il As New ImageList()
            il.ImageSize = New Drawing.Size(16, 16)
            For i = 1 To n
                il.Images.Add(New Drawing.Bitmap(16, 16))
            Next
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            Using ms As New MemoryStream()
                Dim st = il.ImageStream
                Dim bfl = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                st.GetType().GetField("image_size", bfl).SetValue(st, New Drawing.Size(16, 16))
                st.GetType().GetField("images", bfl).SetValue(st, il.Images.Cast(Of Drawing.Image)().ToArray())
                st.GetType().GetField("back_color", bfl).SetValue(st, Drawing.Color.Transparent)
                bf.Serialize(ms, st)
                ms.Position = 0
                Dim back = DirectCast(bf.Deserialize(ms), ImageListStreamer)
                Dim il2 As New ImageList()
                il2.ImageStream = back
                File.WriteAllText("/tmp/m10shots/cnt" & n & ".txt", il2.Images.Count.ToString)
                File.WriteAllText("/tmp/m10shots/ims" & n & ".txt", Convert.ToBase64String(ms.ToArray()))
            End Using
        Next
    End Sub
End Class
