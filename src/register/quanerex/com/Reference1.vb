' Client proxy for a SOAP service whose operations cover order and email checks, license counts,
' registration codes, version numbers, test and production URLs, machine registration and
' notifications. Every operation appears twice on svcSoapClient: a message-level method that
' implements the svcSoap contract and hands a request object straight to the channel that
' ClientBase manages, and a plain-parameter overload. The overload builds the request and its
' Body, calls the message-level method through the interface, and unwraps the single result field
' from the response Body. GetNotificationsRequestBody is the body object for the notifications
' call; its fields are written to the message in their declared Order.
Namespace register.quanerex.com
    
    ''' <summary>
    ''' Body of the GetNotifications request, serialized by DataContractSerializer in Order 0 to 4.
    ''' The four strings carry EmitDefaultValue false, so any field left as Nothing is dropped from
    ''' the message instead of being sent empty. The Boolean has no such setting, so it is always
    ''' written, even when False.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetNotificationsRequestBody
        Inherits Object
        
        ''' <summary>
        ''' Because EmitDefaultValue is false, a Nothing here means the element is absent on the
        ''' wire. That is not the same as sending an empty string, which is still written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public SoftwareCode As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public SoftwareVersion As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public PageCode As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public SoftwareProductCode As String
        
        ''' <summary>
        ''' EmitDefaultValue keeps its default of True here, so a False value is still serialized.
        ''' The receiver therefore always gets an explicit value at position 4.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public tmpActiveInd As Boolean
        
        ''' <summary>
        ''' Leaves every string as Nothing and tmpActiveInd as False. The GetNotifications overload
        ''' in svcSoapClient uses this constructor and then assigns each field one by one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Positional constructor that fills all five fields in one step. Me. is required on each
        ''' assignment because the parameters have the same names as the fields and would otherwise
        ''' shadow them.
        ''' </summary>
        Public Sub New(ByVal SoftwareCode As String, ByVal SoftwareVersion As String, ByVal PageCode As String, ByVal SoftwareProductCode As String, ByVal tmpActiveInd As Boolean)
            MyBase.New
            Me.SoftwareCode = SoftwareCode
            Me.SoftwareVersion = SoftwareVersion
            Me.PageCode = PageCode
            Me.SoftwareProductCode = SoftwareProductCode
            Me.tmpActiveInd = tmpActiveInd
        End Sub
    End Class
    
    ''' <summary>
    ''' Typed client for the svcSoap contract. ClientBase creates the underlying channel lazily on
    ''' first use of Channel, and all calls on one instance share that channel. Once a call faults
    ''' the channel, the instance cannot make further calls, so create a new instance in that case.
    ''' Calls can throw the usual WCF exceptions such as CommunicationException, TimeoutException or
    ''' FaultException. The caller should Close the client after use, or Abort it if it has faulted.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class svcSoapClient
        Inherits System.ServiceModel.ClientBase(Of Global.quaneRex.register.quanerex.com.svcSoap)
        Implements Global.quaneRex.register.quanerex.com.svcSoap
        
        ''' <summary>
        ''' Takes its binding and address from the client endpoint in application configuration that
        ''' matches the svcSoap contract. ClientBase throws if no such endpoint exists, or if more
        ''' than one exists without a name being given.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Chooses a configured client endpoint by its name attribute. This constructor is needed
        ''' when the configuration holds several endpoints for the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the binding from the named configuration entry but replaces its address with
        ''' remoteAddress. A malformed URI string fails when the EndpointAddress is built.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but the caller supplies a ready-made EndpointAddress, which
        ''' can also carry identity or headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration at all: the binding and address come entirely from code. The
        ''' binding must match what the service expects, for example a basic HTTP binding for plain
        ''' SOAP.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message-level form of the operation. EditorBrowsable Advanced hides it from default
        ''' IntelliSense, which steers callers to the simpler overload below. It forwards the
        ''' request unchanged to the channel, which serializes it, sends it and blocks until the
        ''' reply or a fault arrives.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function HelloWorld(ByVal request As Global.quaneRex.register.quanerex.com.HelloWorldRequest) As Global.quaneRex.register.quanerex.com.HelloWorldResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.HelloWorld
            Return MyBase.Channel.HelloWorld(request)
        End Function
        
        ''' <summary>
        ''' Shows the pattern every convenience overload in this class follows. A new request gets a
        ''' new body, the body fields are filled from the parameters, the request goes through the
        ''' svcSoap interface, and one field of the response Body is returned. This operation has no
        ''' inputs, so the body stays empty.
        ''' </summary>
        Public Function HelloWorld() As String
            Dim inValue As Global.quaneRex.register.quanerex.com.HelloWorldRequest = New Global.quaneRex.register.quanerex.com.HelloWorldRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.HelloWorldRequestBody()
            ' Casting Me to svcSoap makes the call go to the method that implements the interface
            ' member rather than to this parameterless overload.
            Dim retVal As Global.quaneRex.register.quanerex.com.HelloWorldResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).HelloWorld(inValue)
            ' If the reply arrives with no Body, this line throws NullReferenceException instead
            ' of returning Nothing.
            Return retVal.Body.HelloWorldResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function VerifyOrderNumber(ByVal request As Global.quaneRex.register.quanerex.com.VerifyOrderNumberRequest) As Global.quaneRex.register.quanerex.com.VerifyOrderNumberResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.VerifyOrderNumber
            Return MyBase.Channel.VerifyOrderNumber(request)
        End Function
        
        ''' <summary>
        ''' Sends the order number and customer email together in one body and returns the Boolean
        ''' result from the service as is. Nothing in this method checks the inputs, so Nothing or
        ''' empty strings are passed through unchanged.
        ''' </summary>
        Public Function VerifyOrderNumber(ByVal orderno As String, ByVal custemail As String) As Boolean
            Dim inValue As Global.quaneRex.register.quanerex.com.VerifyOrderNumberRequest = New Global.quaneRex.register.quanerex.com.VerifyOrderNumberRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.VerifyOrderNumberRequestBody()
            inValue.Body.orderno = orderno
            inValue.Body.custemail = custemail
            Dim retVal As Global.quaneRex.register.quanerex.com.VerifyOrderNumberResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).VerifyOrderNumber(inValue)
            Return retVal.Body.VerifyOrderNumberResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetNumberOfLicensesUsingOrderNoandEmail(ByVal request As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailRequest) As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.GetNumberOfLicensesUsingOrderNoandEmail
            Return MyBase.Channel.GetNumberOfLicensesUsingOrderNoandEmail(request)
        End Function
        
        ''' <summary>
        ''' The license count comes back as a String, unlike GetNoOfLicenses, which returns Integer.
        ''' Callers that need a number must parse it and handle text that does not parse.
        ''' </summary>
        Public Function GetNumberOfLicensesUsingOrderNoandEmail(ByVal orderno As String, ByVal custemail As String) As String
            Dim inValue As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailRequest = New Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailRequestBody()
            inValue.Body.orderno = orderno
            inValue.Body.custemail = custemail
            Dim retVal As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).GetNumberOfLicensesUsingOrderNoandEmail(inValue)
            Return retVal.Body.GetNumberOfLicensesUsingOrderNoandEmailResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetRegCodeUsingOrderNoandEmail(ByVal request As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailRequest) As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.GetRegCodeUsingOrderNoandEmail
            Return MyBase.Channel.GetRegCodeUsingOrderNoandEmail(request)
        End Function
        
        ''' <summary>
        ''' Same order-number-and-email input as VerifyOrderNumber. The registration code is
        ''' returned as the raw String from the response.
        ''' </summary>
        Public Function GetRegCodeUsingOrderNoandEmail(ByVal orderno As String, ByVal custemail As String) As String
            Dim inValue As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailRequest = New Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailRequestBody()
            inValue.Body.orderno = orderno
            inValue.Body.custemail = custemail
            Dim retVal As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).GetRegCodeUsingOrderNoandEmail(inValue)
            Return retVal.Body.GetRegCodeUsingOrderNoandEmailResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetVersionNumberUsingOrderNoandEmail(ByVal request As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailRequest) As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.GetVersionNumberUsingOrderNoandEmail
            Return MyBase.Channel.GetVersionNumberUsingOrderNoandEmail(request)
        End Function
        
        ''' <summary>
        ''' Returns the version text exactly as the service reports it. The value is not parsed or
        ''' compared here.
        ''' </summary>
        Public Function GetVersionNumberUsingOrderNoandEmail(ByVal orderno As String, ByVal custemail As String) As String
            Dim inValue As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailRequest = New Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailRequestBody()
            inValue.Body.orderno = orderno
            inValue.Body.custemail = custemail
            Dim retVal As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).GetVersionNumberUsingOrderNoandEmail(inValue)
            Return retVal.Body.GetVersionNumberUsingOrderNoandEmailResult
        End Function
        
        ''' <summary>
        ''' This implementation of GetProductRegNumber has a different public name, so the class
        ''' exposes no GetProductRegNumber that accepts a request object. The message form can be
        ''' reached by that name only through the svcSoap interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function register_quanerex_com_svcSoap_GetProductRegNumber(ByVal request As Global.quaneRex.register.quanerex.com.GetProductRegNumberRequest) As Global.quaneRex.register.quanerex.com.GetProductRegNumberResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.GetProductRegNumber
            Return MyBase.Channel.GetProductRegNumber(request)
        End Function
        
        Public Function GetProductRegNumber(ByVal productnumber As String) As String
            Dim inValue As Global.quaneRex.register.quanerex.com.GetProductRegNumberRequest = New Global.quaneRex.register.quanerex.com.GetProductRegNumberRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.GetProductRegNumberRequestBody()
            inValue.Body.productnumber = productnumber
            ' Here the cast is essential, not optional. Without it, GetProductRegNumber would
            ' resolve only to the String overload and could not accept the request object.
            Dim retVal As Global.quaneRex.register.quanerex.com.GetProductRegNumberResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).GetProductRegNumber(inValue)
            Return retVal.Body.GetProductRegNumberResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function register_quanerex_com_svcSoap_GetNoOfLicenses(ByVal request As Global.quaneRex.register.quanerex.com.GetNoOfLicensesRequest) As Global.quaneRex.register.quanerex.com.GetNoOfLicensesResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.GetNoOfLicenses
            Return MyBase.Channel.GetNoOfLicenses(request)
        End Function
        
        ''' <summary>
        ''' The only lookup keyed by a product number that returns a number. The Integer is read
        ''' directly from the response Body with no conversion.
        ''' </summary>
        Public Function GetNoOfLicenses(ByVal productnumber As String) As Integer
            Dim inValue As Global.quaneRex.register.quanerex.com.GetNoOfLicensesRequest = New Global.quaneRex.register.quanerex.com.GetNoOfLicensesRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.GetNoOfLicensesRequestBody()
            inValue.Body.productnumber = productnumber
            Dim retVal As Global.quaneRex.register.quanerex.com.GetNoOfLicensesResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).GetNoOfLicenses(inValue)
            Return retVal.Body.GetNoOfLicensesResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function InsertURLs(ByVal request As Global.quaneRex.register.quanerex.com.InsertURLsRequest) As Global.quaneRex.register.quanerex.com.InsertURLsResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.InsertURLs
            Return MyBase.Channel.InsertURLs(request)
        End Function
        
        ''' <summary>
        ''' Fire-and-check style call: the InsertURLs response is discarded, but the call still
        ''' waits for the reply. A service fault therefore surfaces here as an exception, while
        ''' success returns nothing.
        ''' </summary>
        Public Sub InsertURLs(ByVal orderID As String, ByVal testURL As String, ByVal prodURL As String)
            Dim inValue As Global.quaneRex.register.quanerex.com.InsertURLsRequest = New Global.quaneRex.register.quanerex.com.InsertURLsRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.InsertURLsRequestBody()
            inValue.Body.orderID = orderID
            inValue.Body.testURL = testURL
            inValue.Body.prodURL = prodURL
            CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).InsertURLs(inValue)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function VerifyURLandOrder(ByVal request As Global.quaneRex.register.quanerex.com.VerifyURLandOrderRequest) As Global.quaneRex.register.quanerex.com.VerifyURLandOrderResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.VerifyURLandOrder
            Return MyBase.Channel.VerifyURLandOrder(request)
        End Function
        
        ''' <summary>
        ''' Returns an Integer status for the pair of order ID and URL. The meaning of each code is
        ''' defined by the service, not by this class.
        ''' </summary>
        Public Function VerifyURLandOrder(ByVal orderID As String, ByVal URL As String) As Integer
            Dim inValue As Global.quaneRex.register.quanerex.com.VerifyURLandOrderRequest = New Global.quaneRex.register.quanerex.com.VerifyURLandOrderRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.VerifyURLandOrderRequestBody()
            inValue.Body.orderID = orderID
            inValue.Body.URL = URL
            Dim retVal As Global.quaneRex.register.quanerex.com.VerifyURLandOrderResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).VerifyURLandOrder(inValue)
            Return retVal.Body.VerifyURLandOrderResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DetermineIfMachineIsRegistered(ByVal request As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredRequest) As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.DetermineIfMachineIsRegistered
            Return MyBase.Channel.DetermineIfMachineIsRegistered(request)
        End Function
        
        ''' <summary>
        ''' Asks about one machine name under one order number. The Boolean answer is returned
        ''' directly.
        ''' </summary>
        Public Function DetermineIfMachineIsRegistered(ByVal orderno As String, ByVal machinename As String) As Boolean
            Dim inValue As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredRequest = New Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredRequestBody()
            inValue.Body.orderno = orderno
            inValue.Body.machinename = machinename
            Dim retVal As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).DetermineIfMachineIsRegistered(inValue)
            Return retVal.Body.DetermineIfMachineIsRegisteredResult
        End Function
        
        ''' <summary>
        ''' Another renamed implementation. The String overload GetProductionURLsByOrder below
        ''' relies on the svcSoap cast to reach it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function register_quanerex_com_svcSoap_GetProductionURLsByOrder(ByVal request As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderRequest) As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.GetProductionURLsByOrder
            Return MyBase.Channel.GetProductionURLsByOrder(request)
        End Function
        
        ''' <summary>
        ''' Returns the ArrayOfString wrapper object itself, not a plain String array. Callers must
        ''' work with that type's members, and the value is Nothing if the service's result element
        ''' is absent or nil.
        ''' </summary>
        Public Function GetProductionURLsByOrder(ByVal orderID As String) As Global.quaneRex.register.quanerex.com.ArrayOfString
            Dim inValue As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderRequest = New Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderRequestBody()
            inValue.Body.orderID = orderID
            Dim retVal As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).GetProductionURLsByOrder(inValue)
            Return retVal.Body.GetProductionURLsByOrderResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function register_quanerex_com_svcSoap_GetTestURLsByOrder(ByVal request As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderRequest) As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.GetTestURLsByOrder
            Return MyBase.Channel.GetTestURLsByOrder(request)
        End Function
        
        ''' <summary>
        ''' Test-URL counterpart of GetProductionURLsByOrder, with the same inputs and the same
        ''' ArrayOfString result handling.
        ''' </summary>
        Public Function GetTestURLsByOrder(ByVal orderID As String) As Global.quaneRex.register.quanerex.com.ArrayOfString
            Dim inValue As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderRequest = New Global.quaneRex.register.quanerex.com.GetTestURLsByOrderRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.GetTestURLsByOrderRequestBody()
            inValue.Body.orderID = orderID
            Dim retVal As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).GetTestURLsByOrder(inValue)
            Return retVal.Body.GetTestURLsByOrderResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetNotifications(ByVal request As Global.quaneRex.register.quanerex.com.GetNotificationsRequest) As Global.quaneRex.register.quanerex.com.GetNotificationsResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.GetNotifications
            Return MyBase.Channel.GetNotifications(request)
        End Function
        
        ''' <summary>
        ''' Fills all five fields of GetNotificationsRequestBody. A Nothing string argument is left
        ''' out of the message because of the EmitDefaultValue setting on those fields, whereas
        ''' tmpActiveInd is always sent. The notification content comes back as one String.
        ''' </summary>
        Public Function GetNotifications(ByVal SoftwareCode As String, ByVal SoftwareVersion As String, ByVal PageCode As String, ByVal SoftwareProductCode As String, ByVal tmpActiveInd As Boolean) As String
            Dim inValue As Global.quaneRex.register.quanerex.com.GetNotificationsRequest = New Global.quaneRex.register.quanerex.com.GetNotificationsRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.GetNotificationsRequestBody()
            inValue.Body.SoftwareCode = SoftwareCode
            inValue.Body.SoftwareVersion = SoftwareVersion
            inValue.Body.PageCode = PageCode
            inValue.Body.SoftwareProductCode = SoftwareProductCode
            inValue.Body.tmpActiveInd = tmpActiveInd
            Dim retVal As Global.quaneRex.register.quanerex.com.GetNotificationsResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).GetNotifications(inValue)
            Return retVal.Body.GetNotificationsResult
        End Function
        
        ''' <summary>
        ''' Renamed implementation of GetMachinesRegisteredByOrderNo. As with the other renamed
        ''' members, it is reachable by that name only through svcSoap.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function register_quanerex_com_svcSoap_GetMachinesRegisteredByOrderNo(ByVal request As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoRequest) As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.GetMachinesRegisteredByOrderNo
            Return MyBase.Channel.GetMachinesRegisteredByOrderNo(request)
        End Function
        
        ''' <summary>
        ''' The body field is named OrderNo with a capital O, unlike orderno in the other bodies.
        ''' Each body type defines its own field names, so the names are not interchangeable between
        ''' requests.
        ''' </summary>
        Public Function GetMachinesRegisteredByOrderNo(ByVal OrderNo As String) As Integer
            Dim inValue As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoRequest = New Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoRequestBody()
            inValue.Body.OrderNo = OrderNo
            Dim retVal As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoResponse = CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).GetMachinesRegisteredByOrderNo(inValue)
            Return retVal.Body.GetMachinesRegisteredByOrderNoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function InsertMachine(ByVal request As Global.quaneRex.register.quanerex.com.InsertMachineRequest) As Global.quaneRex.register.quanerex.com.InsertMachineResponse Implements Global.quaneRex.register.quanerex.com.svcSoap.InsertMachine
            Return MyBase.Channel.InsertMachine(request)
        End Function
        
        ''' <summary>
        ''' Records a machine under an order together with the version string. Like InsertURLs, it
        ''' discards the response but still blocks until the service replies or faults.
        ''' </summary>
        Public Sub InsertMachine(ByVal OrderNo As String, ByVal MachineName As String, ByVal nopCVersion As String)
            Dim inValue As Global.quaneRex.register.quanerex.com.InsertMachineRequest = New Global.quaneRex.register.quanerex.com.InsertMachineRequest()
            inValue.Body = New Global.quaneRex.register.quanerex.com.InsertMachineRequestBody()
            inValue.Body.OrderNo = OrderNo
            inValue.Body.MachineName = MachineName
            inValue.Body.nopCVersion = nopCVersion
            CType(Me,Global.quaneRex.register.quanerex.com.svcSoap).InsertMachine(inValue)
        End Sub
    End Class
End Namespace
