Imports System.ServiceModel
Imports System.Runtime.Serialization

''' <summary>
''' Contrato del servicio público del SAT que da el estado de un CFDI (ConsultaCFDIService.svc,
''' operación Consulta). La dirección del servicio es My.Settings.UrlSat.
''' </summary>
<ServiceContract(Namespace:="http://tempuri.org/", ConfigurationName:="IConsultaCFDIService")> _
Public Interface IConsultaCFDIService

    <OperationContract(Action:="http://tempuri.org/IConsultaCFDIService/Consulta", ReplyAction:="http://tempuri.org/IConsultaCFDIService/ConsultaResponse")> _
    Function Consulta(ByVal expresionImpresa As String) As Acuse

End Interface

''' <summary>
''' Acuse de la consulta: código de estatus, si es cancelable, estado ("Vigente", "Cancelado",
''' "No Encontrado") y estatus de la cancelación.
''' </summary>
<DataContract(Name:="Acuse", Namespace:="http://schemas.datacontract.org/2004/07/Sat.Cfdi.Negocio.ConsultaCfdi.Servicio")> _
Public Class Acuse
    <DataMember()> Public CodigoEstatus As String
    <DataMember()> Public EsCancelable As String
    <DataMember()> Public Estado As String
    <DataMember()> Public EstatusCancelacion As String
End Class
