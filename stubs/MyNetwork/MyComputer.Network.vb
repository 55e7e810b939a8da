' Stand-in for one member of the Visual Basic runtime: My.Computer.Network.DownloadFile(address,
' destinationFileName, userName, password, showUI, connectionTimeout, overwrite, onUserCancel).
' Mono's Microsoft.VisualBasic fails it whenever showUI is True (a NullReferenceException in its
' progress dialog), and the parts call it so. Linked into a part, it shadows My.Computer.Network
' with a class of this one member that downloads with WebRequest: the credentials when a user is
' given, the connection timeout in milliseconds, an existing file replaced only with overwrite,
' and, with showUI, a small window naming the address while it downloads.
Imports System.IO
Imports System.Net

Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly red As New MyNetwork

        Public Shadows ReadOnly Property Network As MyNetwork
            Get
                Return red
            End Get
        End Property
    End Class

    Friend Class MyNetwork

        Public Sub DownloadFile(ByVal address As String, ByVal destinationFileName As String, ByVal userName As String, ByVal password As String,
                                ByVal showUI As Boolean, ByVal connectionTimeout As Integer, ByVal overwrite As Boolean,
                                ByVal onUserCancel As Microsoft.VisualBasic.FileIO.UICancelOption)
            If File.Exists(destinationFileName) AndAlso Not overwrite Then Throw New IOException("The file '" & destinationFileName & "' already exists.")
            Dim ventana As System.Windows.Forms.Form = Nothing
            If showUI Then
                ventana = New System.Windows.Forms.Form With {.Text = "Descargando...", .Width = 420, .Height = 90, .ControlBox = False,
                                                              .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog,
                                                              .StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen}
                ventana.Controls.Add(New System.Windows.Forms.Label With {.Text = address, .Dock = System.Windows.Forms.DockStyle.Fill})
                ventana.Show()
                ventana.Refresh()
            End If
            Try
                Dim solicitud = WebRequest.Create(address)
                solicitud.Timeout = connectionTimeout
                If userName <> "" Then solicitud.Credentials = New NetworkCredential(userName, password)
                Using respuesta = solicitud.GetResponse(), origen = respuesta.GetResponseStream(), destino = File.Create(destinationFileName)
                    origen.CopyTo(destino)
                End Using
            Finally
                If ventana IsNot Nothing Then ventana.Close()
            End Try
        End Sub

    End Class

End Namespace
