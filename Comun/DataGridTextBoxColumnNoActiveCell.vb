''' <summary>
''' Columna de texto de DataGrid que no abre la caja de edición en la celda activa: la rejilla
''' sólo muestra y selecciona renglones (columnas de consulta de 001, 003, 010 y 011).
''' </summary>
Public Class DataGridTextBoxColumnNoActiveCell
    Inherits DataGridTextBoxColumn

    Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
        ' Sin caja de edición en la celda activa
    End Sub

End Class
