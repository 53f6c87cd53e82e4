' Declares the client-side WCF service contract for a registration service: a test call, a
' data-contract round trip, two lookup lists, and calls named for getting, registering and
' deauthorizing a product registration. Every operation appears twice, once as a blocking function
' and once as a Begin/End pair. Both forms carry the same Action and ReplyAction, so they map to
' one message exchange on the wire and a caller can use either style. A Begin call must be
' completed by its matching End call, using the IAsyncResult that Begin returned.
Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace SeltevanRegistration
    
    ''' <summary>
    ''' ConfigurationName is the contract name that a client endpoint in the application
    ''' configuration must use for a proxy of this interface to be built from that entry. Renaming
    ''' the interface without changing this string keeps existing configuration working.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="SeltevanRegistration.ISeltevanRegistration")>  _
    Public Interface ISeltevanRegistration
        
        ''' <summary>
        ''' The Action string is the SOAP action the server dispatches on, and ReplyAction is the
        ''' action expected on the reply. Both must match the service exactly, or the call ends in a
        ''' fault instead of reaching the intended method.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/test_wcf_service", ReplyAction:="http://tempuri.org/ISeltevanRegistration/test_wcf_serviceResponse")>  _
        Function test_wcf_service(ByVal value As String) As String
        
        ''' <summary>
        ''' AsyncPattern:=True makes WCF treat this Begin method and Endtest_wcf_service as the
        ''' asynchronous form of the same operation. The callback runs when the reply arrives, and
        ''' asyncState comes back as the IAsyncResult's AsyncState.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/test_wcf_service", ReplyAction:="http://tempuri.org/ISeltevanRegistration/test_wcf_serviceResponse")>  _
        Function Begintest_wcf_service(ByVal value As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        ''' <summary>
        ''' End methods carry no attribute because WCF pairs them with their Begin method by name.
        ''' Calling one blocks until the reply is in and raises any fault or communication error
        ''' from the call.
        ''' </summary>
        Function Endtest_wcf_service(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' CompositeType travels as a serialized data contract in both directions, so its members
        ''' must stay compatible with the server's definition of the type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/GetDataUsingDataContract", ReplyAction:="http://tempuri.org/ISeltevanRegistration/GetDataUsingDataContractResponse")>  _
        Function GetDataUsingDataContract(ByVal composite As CompositeType) As CompositeType
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/GetDataUsingDataContract", ReplyAction:="http://tempuri.org/ISeltevanRegistration/GetDataUsingDataContractResponse")>  _
        Function BeginGetDataUsingDataContract(ByVal composite As CompositeType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndGetDataUsingDataContract(ByVal result As System.IAsyncResult) As CompositeType
        
        ''' <summary>
        ''' Takes no arguments; the reply is deserialized into an array of us_state objects.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_us_states", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_us_statesResponse")>  _
        Function SeltevanWS_Get_us_states() As us_state()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_us_states", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_us_statesResponse")>  _
        Function BeginSeltevanWS_Get_us_states(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_Get_us_states(ByVal result As System.IAsyncResult) As us_state()
        
        ''' <summary>
        ''' Same shape as SeltevanWS_Get_us_states but returns world_country elements; on the wire
        ''' the two differ only by their Action strings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_world_countries", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_world_countriesResponse")>  _
        Function SeltevanWS_Get_world_countries() As world_country()
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_world_countries", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_Get_world_countriesResponse")>  _
        Function BeginSeltevanWS_Get_world_countries(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_Get_world_countries(ByVal result As System.IAsyncResult) As world_country()
        
        ''' <summary>
        ''' Sends the key and an Integer registration_id; the reply is a single String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registration", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registrationResponse")>  _
        Function SeltevanWS_get_product_registration(ByVal seltevan_key As String, ByVal registration_id As Integer) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registration", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_get_product_registrationResponse")>  _
        Function BeginSeltevanWS_get_product_registration(ByVal seltevan_key As String, ByVal registration_id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_get_product_registration(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' Takes only the key and returns a seltevan_product_registration object rather than a
        ''' string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_placeholder", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_placeholderResponse")>  _
        Function SeltevanWS_placeholder(ByVal seltevan_key As String) As seltevan_product_registration
        
        ''' <summary>
        ''' Asynchronous form of SeltevanWS_placeholder; EndSeltevanWS_placeholder hands back the
        ''' deserialized seltevan_product_registration.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_placeholder", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_placeholderResponse")>  _
        Function BeginSeltevanWS_placeholder(ByVal seltevan_key As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_placeholder(ByVal result As System.IAsyncResult) As seltevan_product_registration
        
        ''' <summary>
        ''' Both arguments go out as strings and the result comes back as a string. This operation
        ''' and SeltevanWS_deauthorize_product have identical signatures, so the Action string is
        ''' the only thing that tells the server which one is meant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_productResponse")>  _
        Function SeltevanWS_register_product(ByVal inreg As String, ByVal product_code As String) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_register_productResponse")>  _
        Function BeginSeltevanWS_register_product(ByVal inreg As String, ByVal product_code As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_register_product(ByVal result As System.IAsyncResult) As String
        
        ''' <summary>
        ''' Swapping the Action strings of these two operations would silently call the other one
        ''' with the same arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_productResponse")>  _
        Function SeltevanWS_deauthorize_product(ByVal inreg As String, ByVal product_code As String) As String
        
        <System.ServiceModel.OperationContractAttribute(AsyncPattern:=true, Action:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_product", ReplyAction:="http://tempuri.org/ISeltevanRegistration/SeltevanWS_deauthorize_productResponse")>  _
        Function BeginSeltevanWS_deauthorize_product(ByVal inreg As String, ByVal product_code As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Function EndSeltevanWS_deauthorize_product(ByVal result As System.IAsyncResult) As String
    End Interface
    
End Namespace
