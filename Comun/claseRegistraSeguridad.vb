Imports System.Data.SqlClient

''' <summary>
''' Writes one audit row into BDSeg's SegBitacora (through modstrCnnBDSEG): date and time, user
''' number and name, type ("P" scheduled process, "A", "R") and the activity text (200 chars).
''' </summary>
Public Class claseRegistraSeguridad

    Public NumeroUsuario As String
    Public NombreUsuario As String
    Public Tipo As String
    Public Actividad As String

    Public Sub Registra_Seguridad()
        Try
            Using cnnBDSeg As New SqlConnection(modstrCnnBDSEG & ";POOLING=FALSE")
                cnnBDSeg.Open()
                Using cmdDatos As New SqlCommand("INSERT INTO SegBitacora (SegBitacora_Fec, SegBitacora_Usr, SegBitacora_Nom, SegBitacora_Tip, SegBitacora_Act) " & _
                                                 "VALUES (@Fec, @Usr, @Nom, @Tip, @Act)", cnnBDSeg)
                    cmdDatos.Parameters.AddWithValue("@Fec", Now)
                    cmdDatos.Parameters.AddWithValue("@Usr", If(NumeroUsuario, ""))
                    cmdDatos.Parameters.AddWithValue("@Nom", If(NombreUsuario, ""))
                    cmdDatos.Parameters.AddWithValue("@Tip", If(Tipo, ""))
                    cmdDatos.Parameters.AddWithValue("@Act", Left(If(Actividad, ""), 200))
                    cmdDatos.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

End Class
