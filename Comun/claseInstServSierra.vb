Imports System.ServiceProcess

''' <summary>
''' Sees that the suite's Windows service (006_VelraVan, ServiceName "Service1") is running and
''' starts it when it is installed and stopped. Where the service is not installed, or this
''' machine has no service manager, it does nothing: it never stops its caller.
''' Needs a Reference to System.ServiceProcess in the part that links it.
''' </summary>
Public Class claseInstServSierra

    Private Const strServicio As String = "Service1"

    Public Sub Instalar_ServicioSierra()
        Try
            Using scServicio As New ServiceController(strServicio)
                If scServicio.Status = ServiceControllerStatus.Stopped Then
                    scServicio.Start()
                End If
            End Using
        Catch ex As Exception
        End Try
    End Sub

End Class
