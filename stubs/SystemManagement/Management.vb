' Stand-in for System.Management (WMI), which is Windows only: the class Win32_NetworkAdapterConfiguration
' with the properties the service reads (IPEnabled, MacAddress), one instance per network interface
' of this machine as System.Net.NetworkInformation lists it. MacAddress is written as WMI writes it
' ("02:FC:00:00:00:01"), Nothing for an interface without a hardware address; IPEnabled is True
' when the interface has an IP address bound.
Imports System.Net.NetworkInformation

Namespace System.Management

    Public Class ManagementBaseObject
        Inherits System.ComponentModel.Component

        Protected ReadOnly Propiedades As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If Not Propiedades.ContainsKey(propertyName) Then Throw New ManagementException("Not found")
                Return Propiedades(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject

        Friend Sub New(ByVal valores As Dictionary(Of String, Object))
            For Each kv In valores
                Propiedades(kv.Key) = kv.Value
            Next
        End Sub
    End Class

    Public Class ManagementClass
        Inherits ManagementObject

        Private ReadOnly strClase As String

        Public Sub New(ByVal path As String)
            MyBase.New(New Dictionary(Of String, Object))
            strClase = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            ' Only Win32_NetworkAdapterConfiguration can be listed in this stub, whereas WMI gives
            ' the instances of whatever class the path names.
            If Not String.Equals(strClase, "Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase) Then
                Throw New ManagementException("Invalid class")
            End If
            Dim lista As New List(Of ManagementObject)
            For Each adaptador In NetworkInterface.GetAllNetworkInterfaces()
                Dim bytes = adaptador.GetPhysicalAddress().GetAddressBytes()
                Dim mac As String = Nothing
                If bytes.Length > 0 Then mac = String.Join(":", bytes.Select(Function(b) b.ToString("X2")))
                Dim valores As New Dictionary(Of String, Object)
                valores("MacAddress") = mac
                valores("IPEnabled") = adaptador.GetIPProperties().UnicastAddresses.Count > 0
                lista.Add(New ManagementObject(valores))
            Next
            Return New ManagementObjectCollection(lista)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly lista As List(Of ManagementObject)

        Friend Sub New(ByVal objetos As List(Of ManagementObject))
            lista = objetos
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return lista.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            lista.Clear()
        End Sub
    End Class

    Public Class ManagementException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
