Imports System.Net.NetworkInformation

''' <summary>
''' As claseMacAdr, for Windows Vista and later (OS major version 6 or more), where an adapter
''' without IP working still counts: modLicMacAdr(1..10) gets the licence of every adapter, those
''' with IP working first.
''' </summary>
Public Class claseMacAdrVista

    Public Sub Licencia_MacAdrVista()
        Dim intI As Integer = 0

        For intJ = 1 To 10
            modLicMacAdr(intJ) = ""
        Next
        Try
            Dim objAdaptadores = NetworkInterface.GetAllNetworkInterfaces()
            For Each bolActivo As Boolean In {True, False}
                For Each objAdaptador As NetworkInterface In objAdaptadores
                    If (objAdaptador.OperationalStatus = OperationalStatus.Up) = bolActivo Then
                        modMac = objAdaptador.GetPhysicalAddress().ToString()
                        If modMac.Length = 12 AndAlso intI < 10 Then
                            intI = intI + 1
                            mdblLic = CLng("&h" & modMac)
                            modLicMacAdr(intI) = Right(mdblLic.ToString, 6)
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
