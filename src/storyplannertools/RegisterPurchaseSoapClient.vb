' Provides a WCF client for the RegisterPurchase SOAP service, derived from ClientBase and
' implementing the service's contract interface. The constructors differ only in how the endpoint
' is found: the default configuration, a named configuration entry, a named entry with an
' overriding address, or an explicit binding and address.
Option Strict On
Option Explicit On


Namespace storyplannertools
    
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
    Partial Public Class RegisterPurchaseSoapClient
        Inherits System.ServiceModel.ClientBase(Of StoryPlannerToolsAddin_VSTO_2010.storyplannertools.RegisterPurchaseSoap)
        Implements StoryPlannerToolsAddin_VSTO_2010.storyplannertools.RegisterPurchaseSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Forwards the call directly to the channel and blocks until the service replies. The
        ''' returned table is exactly what the service sends, and the registration form reads its
        ''' first row as a verification flag and a status text.
        ''' </summary>
        Public Function IsUserCodeDefined(ByVal pstrCustCode As String, ByVal pstrCompName As String) As System.Data.DataTable Implements StoryPlannerToolsAddin_VSTO_2010.storyplannertools.RegisterPurchaseSoap.IsUserCodeDefined
            Return MyBase.Channel.IsUserCodeDefined(pstrCustCode, pstrCompName)
        End Function
        
    End Class
    
End Namespace
