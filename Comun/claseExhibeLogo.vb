''' <summary>
''' Logo de las formas de consulta y captura (003, 010): carga el logo chico de la carpeta de
''' imágenes modPathImag (Module1), la misma ruta que las formas ponen en modLogoChico.
''' </summary>
Public Class claseExhibeLogo
    Public clase_imgLogo As Image

    Public Sub clase_ExhibeLogo()
        ' Si el archivo no está, el campo queda sin imagen
        Try
            clase_imgLogo = Image.FromFile(modPathImag & "\Sierra1x.png")
        Catch ex As Exception

        End Try
    End Sub

End Class
