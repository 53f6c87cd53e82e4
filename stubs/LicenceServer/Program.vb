' Stand-in for the licence server: hosts the registration, status and deauthorization operations
' of ISeltevanRegistration over basicHttpBinding and refuses every key, so no product is ever
' activated against it.
' Usage: mono LicenceServer.exe [address, default http://127.0.0.1:8733/SeltevanRegistration]
Imports System.ServiceModel

Module Program

    <ServiceContract(Name:="ISeltevanRegistration", [Namespace]:="http://tempuri.org/")> _
    Public Interface ILicence
        <OperationContract(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_productResponse")> _
        Function SeltevanWS_register_product(ByVal inreg As String, ByVal product_code As String) As String

        <OperationContract(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registration", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registrationResponse")> _
        Function SeltevanWS_get_product_registration(ByVal seltevan_key As String, ByVal registration_id As Integer) As String

        <OperationContract(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_productResponse")> _
        Function SeltevanWS_deauthorize_product(ByVal inreg As String, ByVal product_code As String) As String
    End Interface

    Public Class Licence
        Implements ILicence

        Public Function SeltevanWS_register_product(ByVal inreg As String, ByVal product_code As String) As String Implements ILicence.SeltevanWS_register_product
            Return "Activation refused: the license key " & inreg & " is not valid."
        End Function

        Public Function SeltevanWS_get_product_registration(ByVal seltevan_key As String, ByVal registration_id As Integer) As String Implements ILicence.SeltevanWS_get_product_registration
            Return "Not registered"
        End Function

        Public Function SeltevanWS_deauthorize_product(ByVal inreg As String, ByVal product_code As String) As String Implements ILicence.SeltevanWS_deauthorize_product
            Return "Deauthorization refused: the license key " & inreg & " is not registered."
        End Function
    End Class

    Sub Main(ByVal args As String())
        Dim address As String = If(args.Length > 0, args(0), "http://127.0.0.1:8733/SeltevanRegistration")
        Dim host As New ServiceHost(GetType(Licence), New Uri(address))
        host.AddServiceEndpoint(GetType(ILicence), New BasicHttpBinding(), "")
        host.Open()
        Console.WriteLine("Licence server (stand-in) listening on " & address)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
