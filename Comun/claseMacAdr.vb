Imports System.Net.NetworkInformation

''' <summary>
''' Fills modLicMacAdr(1..10) with the licence of each network adapter of this PC that has IP
''' working (the adapter's MAC address read as one hexadecimal number, its last six decimal
''' digits, as 006_VelraVan's readmac and Calcular_Licencia derive it). Unused slots stay "".
''' </summary>
Public Class claseMacAdr

    Public Sub Licencia_MacAdr()
        Dim intI As Integer = 0

        For intJ = 1 To 10
            modLicMacAdr(intJ) = ""
        Next
        Try
            For Each objAdaptador As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If objAdaptador.OperationalStatus = OperationalStatus.Up Then
                    modMac = objAdaptador.GetPhysicalAddress().ToString()
                    If modMac.Length = 12 AndAlso intI < 10 Then
                        intI = intI + 1
                        mdblLic = CLng("&h" & modMac)
                        modLicMacAdr(intI) = Right(mdblLic.ToString, 6)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
