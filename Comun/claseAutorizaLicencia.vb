Imports System.IO

''' <summary>
''' Authorises system Sistema under the licence key modPathLics\SS&lt;ClaveLicencia&gt;.key (one line
''' encrypted with EncDecMD5: 1-6 licence, 7-86 fiscal name, 87-94 code, 103-152 authorisations
''' vector, 153-202 trial status vector, 203-702 trial end dates, 10 characters a system).
''' bolAutorizaLicencia (and modAutorizaLicencia) is True only when the key exists, is of this
''' licence, name and code, has a "1" at position Sistema of its vector, and, where that system
''' is on trial, its trial date has not passed.
''' </summary>
Public Class claseAutorizaLicencia

    Public ClaveLicencia As String
    Public NombreFiscal As String
    Public Codigo As String
    Public Sistema As String
    Public bolAutorizaLicencia As Boolean

    Public Sub Autoriza_Licencia()
        Dim FuncCls As New EncDecMD5
        Dim strLinea As String
        Dim intSis As Integer = CInt(Val(Sistema))
        Dim datPrueba As Date

        bolAutorizaLicencia = False
        Try
            Using objStreamReader As New StreamReader(modPathLics & "\SS" & ClaveLicencia & ".key")
                strLinea = objStreamReader.ReadLine()
            End Using
            strLinea = FuncCls.DecryptPassword(strLinea).ToString

            If ClaveLicencia <> "" AndAlso intSis >= 1 AndAlso intSis <= 50 _
               AndAlso Mid(strLinea, 1, 6).Trim = ClaveLicencia.Trim _
               AndAlso Mid(strLinea, 7, 80).Trim = If(NombreFiscal, "").Trim _
               AndAlso Mid(strLinea, 87, 8).Trim = If(Codigo, "").Trim _
               AndAlso Mid(Mid(strLinea, 103, 50), intSis, 1) = "1" Then
                bolAutorizaLicencia = True
                ' Sistema en prueba: autorizado hasta su fecha de prueba
                If Mid(Mid(strLinea, 153, 50), intSis, 1) = "1" Then
                    datPrueba = CDate(Mid(strLinea, 203 + (intSis - 1) * 10, 10).Trim)
                    bolAutorizaLicencia = (Today.Date <= datPrueba)
                End If
            End If
        Catch ex As Exception
            bolAutorizaLicencia = False
        End Try

        modAutorizaLicencia = bolAutorizaLicencia
        If Not bolAutorizaLicencia Then
            MessageBox.Show("Este sistema no está autorizado" & Chr(13) & _
                            "por su licencia " & ClaveLicencia & "." & Chr(13) & _
                            "Comuniquese a Sierra...", _
                            "Sistema no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
