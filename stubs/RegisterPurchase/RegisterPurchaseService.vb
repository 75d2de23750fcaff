' Stand-in for the purchase registration SOAP service, a licence server: it hosts the add-in's own
' RegisterPurchaseSoap contract on localhost and refuses every customer code.
Imports System.ServiceModel
Imports System.Threading
Imports StoryPlannerToolsAddin_VSTO_2010.storyplannertools

Public Class RegisterPurchaseService
    Implements RegisterPurchaseSoap

    Public Const Address As String = "http://localhost:8731/RegisterPurchase.asmx"

    ''' <summary>Row 0: False in column 0, a status text naming the code in column 1.</summary>
    Public Function IsUserCodeDefined(ByVal pstrCustCode As String, ByVal pstrCompName As String) As DataTable Implements RegisterPurchaseSoap.IsUserCodeDefined
        Dim dtReply As New DataTable("Registration")
        dtReply.Columns.Add("Verified", GetType(Boolean))
        dtReply.Columns.Add("Status", GetType(String))
        dtReply.Rows.Add(False, "Customer Code " & pstrCustCode & " is not registered.")
        Return dtReply
    End Function

    Public Shared Sub Main()
        Dim objHost As New ServiceHost(GetType(RegisterPurchaseService), New Uri(Address))
        objHost.AddServiceEndpoint(GetType(RegisterPurchaseSoap), New BasicHttpBinding(), "")
        objHost.Open()
        Console.WriteLine("Registration stand-in listening at " & Address)
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Class
