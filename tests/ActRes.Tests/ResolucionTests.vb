''' <summary>
''' Checks that pressing btnOriginal and btnActual in ActRes's Form1 writes "1" and "0" to
''' Resolucion.txt under a relative c:/SybeDex folder of a fresh working directory, and that a form
''' opened after the file holds "1" shows the original 1024 x 768 resolution in Label1.
''' </summary>
Public Class ResolucionTests
    <Fact>
    Public Sub SavingAChoiceWritesItsFlagAndTheFormReadsItBack()
        Dim work = Path.Combine(Path.GetTempPath(), "actres" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(work, "c:", "SybeDex"))
        Directory.SetCurrentDirectory(work)
        Dim file = Path.Combine(work, "c:", "SybeDex", "Resolucion.txt")

        Dim frm = Ui.Open(New ActRes.Form1())
        Ui.Click(frm, "btnOriginal")
        Assert.Equal("1", IO.File.ReadAllText(file))
        Ui.Click(frm, "btnActual")
        Assert.Equal("0", IO.File.ReadAllText(file))
        frm.Close()

        IO.File.WriteAllText(file, "1")
        Dim again = Ui.Open(New ActRes.Form1())
        Assert.Equal("Original ( 1024 x 768 )", DirectCast(Ui.Field(again, "Label1"), Label).Text)
        again.Close()
    End Sub
End Class
