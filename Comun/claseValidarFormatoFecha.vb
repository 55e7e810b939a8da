''' <summary>
''' The programs' time labels and their parsing work only under es-MX or en-US:
''' ValidaFormatoFecha sets bolAutorizaFecha to whether the current culture is one of them, and
''' says so when it is not.
''' </summary>
Public Class claseValidarFormatoFecha

    Public bolAutorizaFecha As Boolean

    Public Sub ValidaFormatoFecha()
        Dim strIdioma As String = System.Globalization.CultureInfo.CurrentCulture.Name

        bolAutorizaFecha = (strIdioma = "es-MX" OrElse strIdioma = "en-US")
        If Not bolAutorizaFecha Then
            System.Windows.Forms.MessageBox.Show("Sólo opera para formato español e ingles." & Chr(13) & _
            "Modifique en configuracion regional y de idioma, para poder operar.", _
            "Error: Formato de fecha no permitido", System.Windows.Forms.MessageBoxButtons.OK, _
            System.Windows.Forms.MessageBoxIcon.Error)
        End If
    End Sub

End Class
