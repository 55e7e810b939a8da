''' <summary>
''' Variables de módulo de Crear vSft.dat que ningún archivo declaraba: tamaño de diseño de las
''' formas (1024 x 768) que usa claseResizeForm, y las rejillas que ajustan ResizeGrid y
''' ResizeGridView.
''' </summary>
Module modCreVer

    Public Structure RegistroVersion
        Dim RegVer As String
    End Structure

    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768
    Public mGrd As System.Windows.Forms.DataGrid
    Public mGrdView As System.Windows.Forms.DataGridView

End Module
