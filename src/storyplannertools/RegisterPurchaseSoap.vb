' Declares the SOAP contract through which a WCF client asks a remote registration service whether
' a customer code and company name are defined, receiving the result as a DataTable.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace storyplannertools
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://registration-service.example/", ConfigurationName:="storyplannertools.RegisterPurchaseSoap")>  _
    Public Interface RegisterPurchaseSoap
        
        ''' <summary>
        ''' The reply may carry any action ("*"), and XmlSerializer formatting with SupportFaults
        ''' also serializes SOAP faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://registration-service.example/IsUserCodeDefined", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function IsUserCodeDefined(ByVal pstrCustCode As String, ByVal pstrCompName As String) As DataTable
    End Interface
    
End Namespace
