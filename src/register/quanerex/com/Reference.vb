Namespace register.quanerex.com

    ''' <summary>
    ''' Contract and message classes of the licence web service that Reference1.vb's client uses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://tempuri.org/", ConfigurationName:="register.quanerex.com.svcSoap")>  _
    Public Interface svcSoap

        ''' <summary>
        ''' Each operation is one SOAP request and reply. A channel or proxy typed on this interface
        ''' writes the request object's message members into the SOAP body and sends the Action
        ''' string as the SOAP action. It then waits for the reply and reads it into the matching
        ''' response type. ReplyAction "*" means the reply is not checked against one fixed action
        ''' string. HelloWorld sends a body with no data members and gets back a single optional
        ''' string, so it carries no order, machine or product data.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/HelloWorld", ReplyAction:="*")>  _
        Function HelloWorld(ByVal request As Global.quaneRex.register.quanerex.com.HelloWorldRequest) As Global.quaneRex.register.quanerex.com.HelloWorldResponse

        ''' <summary>
        ''' VerifyOrderNumber sends an order number and a customer e-mail, and the answer is read
        ''' from VerifyOrderNumberResponse.Body.VerifyOrderNumberResult. That result is a plain
        ''' Boolean, and it stays False when its element is missing from the reply. So a caller that
        ''' reads False cannot tell a negative answer from a reply that left the element out.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/VerifyOrderNumber", ReplyAction:="*")>  _
        Function VerifyOrderNumber(ByVal request As Global.quaneRex.register.quanerex.com.VerifyOrderNumberRequest) As Global.quaneRex.register.quanerex.com.VerifyOrderNumberResponse

        ''' <summary>
        ''' The request has the same two-string shape as VerifyOrderNumber: order number first, then
        ''' customer e-mail. The result comes back as a String, not a number. Nothing in these types
        ''' parses it, so any arithmetic or comparison with a count needs an explicit conversion by
        ''' the caller. If the reply omits the element, the result field stays Nothing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNumberOfLicensesUsingOrderNoandEmail", ReplyAction:="*")>  _
        Function GetNumberOfLicensesUsingOrderNoandEmail(ByVal request As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailRequest) As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailResponse

        ''' <summary>
        ''' The request is keyed by the same order-number and e-mail pair. The registration result
        ''' is read from Body.GetRegCodeUsingOrderNoandEmailResult as the exact text the reply
        ''' carried, with no trimming or checks here. If the element is absent, the caller gets
        ''' Nothing rather than an empty string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetRegCodeUsingOrderNoandEmail", ReplyAction:="*")>  _
        Function GetRegCodeUsingOrderNoandEmail(ByVal request As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailRequest) As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailResponse

        ''' <summary>
        ''' This follows the same order-number and e-mail request pattern and returns a String
        ''' result. The text is passed through unchanged, so any version comparison or parsing is
        ''' left to the code that reads Body.GetVersionNumberUsingOrderNoandEmailResult.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetVersionNumberUsingOrderNoandEmail", ReplyAction:="*")>  _
        Function GetVersionNumberUsingOrderNoandEmail(ByVal request As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailRequest) As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailResponse

        ''' <summary>
        ''' GetProductRegNumber is keyed only by a product number string, not by an order. Its
        ''' String result is read from Body.GetProductRegNumberResult and is Nothing when the reply
        ''' has no such element.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetProductRegNumber", ReplyAction:="*")>  _
        Function GetProductRegNumber(ByVal request As Global.quaneRex.register.quanerex.com.GetProductRegNumberRequest) As Global.quaneRex.register.quanerex.com.GetProductRegNumberResponse

        ''' <summary>
        ''' The request uses the same product-number key as GetProductRegNumber, but the result is
        ''' an Integer rather than a String. An Integer data member that is missing from the reply
        ''' reads back as 0, so a caller cannot tell a genuine zero from an absent value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNoOfLicenses", ReplyAction:="*")>  _
        Function GetNoOfLicenses(ByVal request As Global.quaneRex.register.quanerex.com.GetNoOfLicensesRequest) As Global.quaneRex.register.quanerex.com.GetNoOfLicensesResponse

        ''' <summary>
        ''' InsertURLs sends an order id with a test URL and a production URL. Its response type has
        ''' no members, so a normal reply only shows that the call finished. Any failure the service
        ''' reports as a SOAP fault comes out of this method as an exception instead of a return
        ''' value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/InsertURLs", ReplyAction:="*")>  _
        Function InsertURLs(ByVal request As Global.quaneRex.register.quanerex.com.InsertURLsRequest) As Global.quaneRex.register.quanerex.com.InsertURLsResponse

        ''' <summary>
        ''' The request carries an order id and one URL, and the result is an Integer. These types
        ''' give the integer values no meaning and pass the number through unchanged, so any
        ''' branching on particular values belongs to the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/VerifyURLandOrder", ReplyAction:="*")>  _
        Function VerifyURLandOrder(ByVal request As Global.quaneRex.register.quanerex.com.VerifyURLandOrderRequest) As Global.quaneRex.register.quanerex.com.VerifyURLandOrderResponse

        ''' <summary>
        ''' The request sends an order number together with a machine name, and the result is a
        ''' Boolean in Body.DetermineIfMachineIsRegisteredResult. As with VerifyOrderNumber, a
        ''' missing element reads back as False.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/DetermineIfMachineIsRegistered", ReplyAction:="*")>  _
        Function DetermineIfMachineIsRegistered(ByVal request As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredRequest) As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredResponse

        ''' <summary>
        ''' The request needs only an order id. The reply is read into an ArrayOfString, which is a
        ''' List(Of String), so the caller can use Count and indexing directly. That list field can
        ''' be Nothing when the reply omits it, so check it before iterating.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetProductionURLsByOrder", ReplyAction:="*")>  _
        Function GetProductionURLsByOrder(ByVal request As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderRequest) As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderResponse

        ''' <summary>
        ''' This call mirrors GetProductionURLsByOrder: the same single order-id request shape and
        ''' the same ArrayOfString result. The two differ only in action and element names, so
        ''' production and test URLs for one order need two separate round trips.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTestURLsByOrder", ReplyAction:="*")>  _
        Function GetTestURLsByOrder(ByVal request As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderRequest) As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderResponse

        ''' <summary>
        ''' The notification text is read from Body.GetNotificationsResult as a single String. It is
        ''' not split or decoded here, and it is Nothing when the reply has no result element.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetNotifications", ReplyAction:="*")>  _
        Function GetNotifications(ByVal request As Global.quaneRex.register.quanerex.com.GetNotificationsRequest) As Global.quaneRex.register.quanerex.com.GetNotificationsResponse

        ''' <summary>
        ''' This request names its single field OrderNo with capital letters, while most other
        ''' requests use orderno. Element names are case-sensitive, so the field spelling must stay
        ''' as written. The result is an Integer, and it reads as 0 when the element is absent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMachinesRegisteredByOrderNo", ReplyAction:="*")>  _
        Function GetMachinesRegisteredByOrderNo(ByVal request As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoRequest) As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoResponse

        ''' <summary>
        ''' InsertMachine sends an order number, a machine name and a nopCVersion string. Like
        ''' InsertURLs, its response has no members, so success shows only as the call returning,
        ''' and a SOAP fault is raised as an exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/InsertMachine", ReplyAction:="*")>  _
        Function InsertMachine(ByVal request As Global.quaneRex.register.quanerex.com.InsertMachineRequest) As Global.quaneRex.register.quanerex.com.InsertMachineResponse

    End Interface

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class HelloWorldRequest
        
        ''' <summary>
        ''' The message contract is unwrapped, so this one Body member becomes the only child of the
        ''' SOAP body. Its Name, HelloWorld, is the element name the service receives in place of an
        ''' operation wrapper. Changing the Name, the namespace or the Order changes the XML on the
        ''' wire, and the request would no longer match what the service expects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="HelloWorld", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.HelloWorldRequestBody
        
        ''' <summary>
        ''' This constructor leaves Body as Nothing, so the request has no body content until a
        ''' caller assigns Body.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameter has the same name as the field, so Me.Body is needed to reach the field.
        ''' The body object is a class instance, so only the reference is stored: changes made to
        ''' that object later still show up when the request is sent.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.HelloWorldRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class HelloWorldRequestBody
        
        ''' <summary>
        ''' This body declares no data members, so it serializes as an empty element under the
        ''' HelloWorld name set on the request's Body member.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class HelloWorldResponse
        
        ''' <summary>
        ''' When the reply is read, the SOAP body element must have the name HelloWorldResponse and
        ''' the contract's namespace for this member to be filled. If either differs, Body is not
        ''' populated from that element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="HelloWorldResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.HelloWorldResponseBody
        
        ''' <summary>
        ''' This constructor leaves Body as Nothing. Code that builds a response by hand must assign
        ''' Body before reading HelloWorldResult through it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the supplied body reference as it is. Passing Nothing gives a
        ''' response whose Body is Nothing.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.HelloWorldResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class HelloWorldResponseBody
        
        ''' <summary>
        ''' EmitDefaultValue:=false means a Nothing string is left out of the XML entirely instead
        ''' of being written as a nil element. When reading, if the element is absent the field
        ''' keeps its default of Nothing, so callers should check for Nothing before using the text.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public HelloWorldResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the given string into the only data member, which is handy for
        ''' building a reply object in tests without setting the field separately.
        ''' </summary>
        Public Sub New(ByVal HelloWorldResult As String)
            MyBase.New
            Me.HelloWorldResult = HelloWorldResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class VerifyOrderNumberRequest
        
        ''' <summary>
        ''' The element name VerifyOrderNumber, together with the namespace, is what identifies this
        ''' body to the service. The body type's two strings become child elements inside it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="VerifyOrderNumber", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.VerifyOrderNumberRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference without checking it. Callers normally pass a
        ''' VerifyOrderNumberRequestBody built with its two-argument constructor.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.VerifyOrderNumberRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class VerifyOrderNumberRequestBody
        
        ''' <summary>
        ''' The data member takes its element name from the field name exactly, lowercase orderno.
        ''' Renaming the field renames the element, and the service would then not see the order
        ''' number. Order 0 puts it before custemail, and a Nothing value is left out of the request
        ''' rather than sent empty.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public orderno As String
        
        ''' <summary>
        ''' Order 1 makes custemail the second child element, after orderno. It is also dropped from
        ''' the XML when it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public custemail As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments map by position: the first goes to orderno and the second to custemail.
        ''' Both are Strings, so the compiler will not catch a swap. For example, calling New(email,
        ''' order) would send the e-mail as the order number.
        ''' </summary>
        Public Sub New(ByVal orderno As String, ByVal custemail As String)
            MyBase.New
            Me.orderno = orderno
            Me.custemail = custemail
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class VerifyOrderNumberResponse
        
        ''' <summary>
        ''' The reply body element must be named VerifyOrderNumberResponse in the contract namespace
        ''' for this member to be filled from the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="VerifyOrderNumberResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.VerifyOrderNumberResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor assigns the given body reference directly, with no copy and no null
        ''' check.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.VerifyOrderNumberResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class VerifyOrderNumberResponseBody
        
        ''' <summary>
        ''' There is no EmitDefaultValue:=false here, so this Boolean is written even when it is
        ''' False. When reading, a missing element leaves it at False, because nothing marks the
        ''' member as required.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public VerifyOrderNumberResult As Boolean
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the Boolean value into the field, which makes it easy to build a
        ''' true or false reply in tests.
        ''' </summary>
        Public Sub New(ByVal VerifyOrderNumberResult As Boolean)
            MyBase.New
            Me.VerifyOrderNumberResult = VerifyOrderNumberResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetNumberOfLicensesUsingOrderNoandEmailRequest
        
        ''' <summary>
        ''' The body element name equals the operation name,
        ''' GetNumberOfLicensesUsingOrderNoandEmail. That element is how the unwrapped message says
        ''' which call is being made.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetNumberOfLicensesUsingOrderNoandEmail", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor keeps the caller's body reference, so later edits to the body's order
        ''' number or e-mail still change what is sent.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetNumberOfLicensesUsingOrderNoandEmailRequestBody
        
        ''' <summary>
        ''' The element is again named orderno, in lowercase, and is written first because of Order
        ''' 0. A Nothing order number is omitted from the request.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public orderno As String
        
        ''' <summary>
        ''' custemail is written second, because of Order 1, and is omitted when it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public custemail As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor sets orderno from the first argument and custemail from the second, with
        ''' no validation or trimming.
        ''' </summary>
        Public Sub New(ByVal orderno As String, ByVal custemail As String)
            MyBase.New
            Me.orderno = orderno
            Me.custemail = custemail
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetNumberOfLicensesUsingOrderNoandEmailResponse
        
        ''' <summary>
        ''' This member is filled only when the reply's body element carries the
        ''' GetNumberOfLicensesUsingOrderNoandEmailResponse name and the contract namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetNumberOfLicensesUsingOrderNoandEmailResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the supplied body reference exactly as given.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetNumberOfLicensesUsingOrderNoandEmailResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetNumberOfLicensesUsingOrderNoandEmailResponseBody
        
        ''' <summary>
        ''' The licence figure is kept as text in a String field. EmitDefaultValue:=false means it
        ''' is neither written nor defaulted to anything but Nothing when absent, so an Integer
        ''' conversion by a caller must handle both Nothing and text that is not numeric.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetNumberOfLicensesUsingOrderNoandEmailResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the result string without parsing it.
        ''' </summary>
        Public Sub New(ByVal GetNumberOfLicensesUsingOrderNoandEmailResult As String)
            MyBase.New
            Me.GetNumberOfLicensesUsingOrderNoandEmailResult = GetNumberOfLicensesUsingOrderNoandEmailResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetRegCodeUsingOrderNoandEmailRequest
        
        ''' <summary>
        ''' The body element name is GetRegCodeUsingOrderNoandEmail, in the contract namespace. It
        ''' wraps the order number and e-mail child elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetRegCodeUsingOrderNoandEmail", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference without copying it.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetRegCodeUsingOrderNoandEmailRequestBody
        
        ''' <summary>
        ''' The element is named orderno and is written first, as Order 0. It is left out when the
        ''' value is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public orderno As String
        
        ''' <summary>
        ''' custemail is written second, as Order 1, and is left out when the value is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public custemail As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The argument order is orderno then custemail. It is the same order as in the other
        ''' order-and-e-mail request bodies, so one pair of values can be passed to each of them
        ''' unchanged.
        ''' </summary>
        Public Sub New(ByVal orderno As String, ByVal custemail As String)
            MyBase.New
            Me.orderno = orderno
            Me.custemail = custemail
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetRegCodeUsingOrderNoandEmailResponse
        
        ''' <summary>
        ''' The reply element GetRegCodeUsingOrderNoandEmailResponse must match by name and
        ''' namespace for this member to be read from the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetRegCodeUsingOrderNoandEmailResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor assigns the body reference that is passed in.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetRegCodeUsingOrderNoandEmailResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetRegCodeUsingOrderNoandEmailResponseBody
        
        ''' <summary>
        ''' The result string is copied from the reply as it is. It stays Nothing when the element
        ''' is missing, because EmitDefaultValue:=false leaves a null value out of the XML instead
        ''' of writing it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetRegCodeUsingOrderNoandEmailResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the given result string into the field.
        ''' </summary>
        Public Sub New(ByVal GetRegCodeUsingOrderNoandEmailResult As String)
            MyBase.New
            Me.GetRegCodeUsingOrderNoandEmailResult = GetRegCodeUsingOrderNoandEmailResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetVersionNumberUsingOrderNoandEmailRequest
        
        ''' <summary>
        ''' The element name GetVersionNumberUsingOrderNoandEmail identifies this request to the
        ''' service. The child elements come from the body's two data members.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetVersionNumberUsingOrderNoandEmail", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference as given, with no null check.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetVersionNumberUsingOrderNoandEmailRequestBody
        
        ''' <summary>
        ''' The element is named orderno and is written first, as Order 0. It is omitted when the
        ''' value is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public orderno As String
        
        ''' <summary>
        ''' custemail comes after orderno, because Order is 1. It is omitted when the value is
        ''' Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public custemail As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor assigns orderno and custemail by position, with no checks.
        ''' </summary>
        Public Sub New(ByVal orderno As String, ByVal custemail As String)
            MyBase.New
            Me.orderno = orderno
            Me.custemail = custemail
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetVersionNumberUsingOrderNoandEmailResponse
        
        ''' <summary>
        ''' The reply must use the element name GetVersionNumberUsingOrderNoandEmailResponse for
        ''' Body to be filled.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetVersionNumberUsingOrderNoandEmailResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference that is passed in.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetVersionNumberUsingOrderNoandEmailResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetVersionNumberUsingOrderNoandEmailResponseBody
        
        ''' <summary>
        ''' The version comes back as text and is not parsed here. A missing element leaves the
        ''' field Nothing, not an empty string.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetVersionNumberUsingOrderNoandEmailResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the version string into the field.
        ''' </summary>
        Public Sub New(ByVal GetVersionNumberUsingOrderNoandEmailResult As String)
            MyBase.New
            Me.GetVersionNumberUsingOrderNoandEmailResult = GetVersionNumberUsingOrderNoandEmailResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetProductRegNumberRequest
        
        ''' <summary>
        ''' The body element is named GetProductRegNumber and holds a single productnumber child
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetProductRegNumber", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetProductRegNumberRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the given body reference without copying it.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetProductRegNumberRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetProductRegNumberRequestBody
        
        ''' <summary>
        ''' This is the only data member, so the request body contains at most one child element. A
        ''' Nothing product number means the element is omitted entirely, and the service then
        ''' receives an empty GetProductRegNumber element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public productnumber As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the product number string into the field.
        ''' </summary>
        Public Sub New(ByVal productnumber As String)
            MyBase.New
            Me.productnumber = productnumber
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetProductRegNumberResponse
        
        ''' <summary>
        ''' For Body to be read from the reply, the element name must be GetProductRegNumberResponse
        ''' in the contract namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetProductRegNumberResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetProductRegNumberResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference as supplied.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetProductRegNumberResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetProductRegNumberResponseBody
        
        ''' <summary>
        ''' The result is a String and is omitted from the XML when it is Nothing. A reply without
        ''' this element therefore reads back as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetProductRegNumberResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the result string into the field.
        ''' </summary>
        Public Sub New(ByVal GetProductRegNumberResult As String)
            MyBase.New
            Me.GetProductRegNumberResult = GetProductRegNumberResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetNoOfLicensesRequest
        
        ''' <summary>
        ''' The element name is GetNoOfLicenses. It has the same body shape as GetProductRegNumber
        ''' but a different element name, and that name is what separates the two calls on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetNoOfLicenses", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetNoOfLicensesRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference without checking it.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetNoOfLicensesRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetNoOfLicensesRequestBody
        
        ''' <summary>
        ''' The element is named productnumber, in lowercase, and is omitted when the value is
        ''' Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public productnumber As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the product number into the only data member.
        ''' </summary>
        Public Sub New(ByVal productnumber As String)
            MyBase.New
            Me.productnumber = productnumber
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetNoOfLicensesResponse
        
        ''' <summary>
        ''' This member is read from the GetNoOfLicensesResponse element of the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetNoOfLicensesResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetNoOfLicensesResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor assigns the body reference that is passed in.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetNoOfLicensesResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetNoOfLicensesResponseBody
        
        ''' <summary>
        ''' An Integer is always written on output, even as 0, because EmitDefaultValue is not set
        ''' to false. On input, a missing element leaves the field at 0. For example, an empty
        ''' response body and a reply carrying 0 both read back as 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public GetNoOfLicensesResult As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the integer result into the field.
        ''' </summary>
        Public Sub New(ByVal GetNoOfLicensesResult As Integer)
            MyBase.New
            Me.GetNoOfLicensesResult = GetNoOfLicensesResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class InsertURLsRequest
        
        ''' <summary>
        ''' The element name InsertURLs wraps three child elements in the order orderID, testURL,
        ''' prodURL.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="InsertURLs", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.InsertURLsRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference, so the three URL fields are read from that
        ''' object when the message is written.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.InsertURLsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class InsertURLsRequestBody
        
        ''' <summary>
        ''' This field is orderID, spelled with a capital ID, unlike the orderno used in the
        ''' order-and-e-mail calls. The element name follows this spelling exactly and is omitted
        ''' when the value is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public orderID As String
        
        ''' <summary>
        ''' testURL is written second, because Order is 1. It is omitted when it is Nothing, so a
        ''' caller can leave it unset and still send the other two fields.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public testURL As String
        
        ''' <summary>
        ''' prodURL is written third, because Order is 2, and it is dropped from the XML when it is
        ''' Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public prodURL As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments go in the order orderID, testURL, prodURL, all as Strings. Passing the
        ''' production URL second would send it as the test URL, and the compiler would not object.
        ''' </summary>
        Public Sub New(ByVal orderID As String, ByVal testURL As String, ByVal prodURL As String)
            MyBase.New
            Me.orderID = orderID
            Me.testURL = testURL
            Me.prodURL = prodURL
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InsertURLsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial Public Class InsertURLsResponse
        
        ''' <summary>
        ''' This response is wrapped and has no members. The reply is expected to be an empty
        ''' InsertURLsResponse element in the contract namespace, and this constructor is the only
        ''' code the type has.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class VerifyURLandOrderRequest
        
        ''' <summary>
        ''' The element name VerifyURLandOrder holds the orderID and URL children of the request
        ''' body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="VerifyURLandOrder", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.VerifyURLandOrderRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor keeps the body reference that is passed in.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.VerifyURLandOrderRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class VerifyURLandOrderRequestBody
        
        ''' <summary>
        ''' orderID is written first, because Order is 0, and is omitted when it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public orderID As String
        
        ''' <summary>
        ''' The element name is URL in capitals, matching the field name, and it comes after
        ''' orderID.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public URL As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor sets orderID and then URL from the two string arguments, by position.
        ''' </summary>
        Public Sub New(ByVal orderID As String, ByVal URL As String)
            MyBase.New
            Me.orderID = orderID
            Me.URL = URL
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class VerifyURLandOrderResponse
        
        ''' <summary>
        ''' The reply element VerifyURLandOrderResponse must match by name and namespace for this
        ''' member to be read.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="VerifyURLandOrderResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.VerifyURLandOrderResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference as it is given.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.VerifyURLandOrderResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class VerifyURLandOrderResponseBody
        
        ''' <summary>
        ''' This Integer is written even when it is 0, and it reads as 0 if the reply lacks the
        ''' element. These types give its values no meaning beyond the number itself.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public VerifyURLandOrderResult As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the integer into the field.
        ''' </summary>
        Public Sub New(ByVal VerifyURLandOrderResult As Integer)
            MyBase.New
            Me.VerifyURLandOrderResult = VerifyURLandOrderResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DetermineIfMachineIsRegisteredRequest
        
        ''' <summary>
        ''' The element name DetermineIfMachineIsRegistered holds the orderno and machinename
        ''' children.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DetermineIfMachineIsRegistered", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference without a copy.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class DetermineIfMachineIsRegisteredRequestBody
        
        ''' <summary>
        ''' orderno is written first, in lowercase, and omitted when it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public orderno As String
        
        ''' <summary>
        ''' machinename is all lowercase here, while InsertMachineRequestBody uses MachineName. The
        ''' two calls therefore send differently cased element names for the same kind of value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public machinename As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor takes the order number first and the machine name second, matching the
        ''' Order values.
        ''' </summary>
        Public Sub New(ByVal orderno As String, ByVal machinename As String)
            MyBase.New
            Me.orderno = orderno
            Me.machinename = machinename
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class DetermineIfMachineIsRegisteredResponse
        
        ''' <summary>
        ''' For Body to be filled, the element name in the reply must be
        ''' DetermineIfMachineIsRegisteredResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="DetermineIfMachineIsRegisteredResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor assigns the supplied body reference.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.DetermineIfMachineIsRegisteredResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class DetermineIfMachineIsRegisteredResponseBody
        
        ''' <summary>
        ''' The Boolean is always emitted on output, even as False. On input, a reply without this
        ''' element yields False.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public DetermineIfMachineIsRegisteredResult As Boolean
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the Boolean result into the field.
        ''' </summary>
        Public Sub New(ByVal DetermineIfMachineIsRegisteredResult As Boolean)
            MyBase.New
            Me.DetermineIfMachineIsRegisteredResult = DetermineIfMachineIsRegisteredResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetProductionURLsByOrderRequest
        
        ''' <summary>
        ''' The element name GetProductionURLsByOrder holds a single orderID child.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetProductionURLsByOrder", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference as supplied.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetProductionURLsByOrderRequestBody
        
        ''' <summary>
        ''' orderID is the only data member, and it is omitted from the request when it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public orderID As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the order id into the field.
        ''' </summary>
        Public Sub New(ByVal orderID As String)
            MyBase.New
            Me.orderID = orderID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetProductionURLsByOrderResponse
        
        ''' <summary>
        ''' This member is filled from the GetProductionURLsByOrderResponse element of the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetProductionURLsByOrderResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the given body reference.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetProductionURLsByOrderResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetProductionURLsByOrderResponseBody
        
        ''' <summary>
        ''' The list is read through ArrayOfString, so each URL arrives as one string item element.
        ''' An empty list in the reply gives Count 0. A missing element leaves the field Nothing, so
        ''' check for Nothing before reading Count.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetProductionURLsByOrderResult As Global.quaneRex.register.quanerex.com.ArrayOfString
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor keeps the list reference, so items added to that list afterwards are
        ''' visible through this field.
        ''' </summary>
        Public Sub New(ByVal GetProductionURLsByOrderResult As Global.quaneRex.register.quanerex.com.ArrayOfString)
            MyBase.New
            Me.GetProductionURLsByOrderResult = GetProductionURLsByOrderResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetTestURLsByOrderRequest
        
        ''' <summary>
        ''' The element name GetTestURLsByOrder has the same shape as the production request but a
        ''' different name, so the service can tell which URL set is being requested.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetTestURLsByOrder", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference without copying it.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetTestURLsByOrderRequestBody
        
        ''' <summary>
        ''' orderID is the single data member, and it is omitted when it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public orderID As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the order id into the field.
        ''' </summary>
        Public Sub New(ByVal orderID As String)
            MyBase.New
            Me.orderID = orderID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetTestURLsByOrderResponse
        
        ''' <summary>
        ''' This member is read only from an element named GetTestURLsByOrderResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetTestURLsByOrderResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor assigns the supplied body reference.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetTestURLsByOrderResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetTestURLsByOrderResponseBody
        
        ''' <summary>
        ''' This field uses the same ArrayOfString collection contract as the production URLs. Two
        ''' URLs in the reply give Count 2 with indexes 0 and 1, and a missing element leaves the
        ''' field Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetTestURLsByOrderResult As Global.quaneRex.register.quanerex.com.ArrayOfString
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the list reference as given.
        ''' </summary>
        Public Sub New(ByVal GetTestURLsByOrderResult As Global.quaneRex.register.quanerex.com.ArrayOfString)
            MyBase.New
            Me.GetTestURLsByOrderResult = GetTestURLsByOrderResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetNotificationsRequest
        
        ''' <summary>
        ''' The request body is sent under the element name GetNotifications in the contract
        ''' namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetNotifications", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetNotificationsRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference without checking it.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetNotificationsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetNotificationsResponse
        
        ''' <summary>
        ''' The reply element GetNotificationsResponse must match by name and namespace for Body to
        ''' be filled.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetNotificationsResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetNotificationsResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor assigns the supplied body reference.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetNotificationsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetNotificationsResponseBody
        
        ''' <summary>
        ''' The notifications come back as one String. It is left out of the XML when Nothing, so a
        ''' reply without it reads back as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetNotificationsResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the notification text into the field.
        ''' </summary>
        Public Sub New(ByVal GetNotificationsResult As String)
            MyBase.New
            Me.GetNotificationsResult = GetNotificationsResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetMachinesRegisteredByOrderNoRequest
        
        ''' <summary>
        ''' The element name GetMachinesRegisteredByOrderNo holds a single OrderNo child.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetMachinesRegisteredByOrderNo", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference as it is passed.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetMachinesRegisteredByOrderNoRequestBody
        
        ''' <summary>
        ''' The element is named OrderNo, with capital letters, matching the field. Because XML
        ''' names are case-sensitive, it cannot be renamed to orderno without changing what the
        ''' service receives.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public OrderNo As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the order number into the only data member.
        ''' </summary>
        Public Sub New(ByVal OrderNo As String)
            MyBase.New
            Me.OrderNo = OrderNo
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetMachinesRegisteredByOrderNoResponse
        
        ''' <summary>
        ''' This member is read only from the GetMachinesRegisteredByOrderNoResponse element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetMachinesRegisteredByOrderNoResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the given body reference.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.GetMachinesRegisteredByOrderNoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class GetMachinesRegisteredByOrderNoResponseBody
        
        ''' <summary>
        ''' The Integer result is written even when it is 0, and it reads as 0 when the element is
        ''' absent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public GetMachinesRegisteredByOrderNoResult As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor copies the integer result into the field.
        ''' </summary>
        Public Sub New(ByVal GetMachinesRegisteredByOrderNoResult As Integer)
            MyBase.New
            Me.GetMachinesRegisteredByOrderNoResult = GetMachinesRegisteredByOrderNoResult
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class InsertMachineRequest
        
        ''' <summary>
        ''' The element name InsertMachine wraps three children in the order OrderNo, MachineName,
        ''' nopCVersion.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="InsertMachine", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As Global.quaneRex.register.quanerex.com.InsertMachineRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor stores the body reference, so the field values are read from that object
        ''' when the request is serialized.
        ''' </summary>
        Public Sub New(ByVal Body As Global.quaneRex.register.quanerex.com.InsertMachineRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class InsertMachineRequestBody
        
        ''' <summary>
        ''' OrderNo is written first, because Order is 0. It uses the capitalised spelling and is
        ''' omitted when it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public OrderNo As String
        
        ''' <summary>
        ''' MachineName is written second, because Order is 1. Its capitalisation differs from the
        ''' machinename element in DetermineIfMachineIsRegisteredRequestBody.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public MachineName As String
        
        ''' <summary>
        ''' nopCVersion is written third, because Order is 2, and it is left out of the request when
        ''' it is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public nopCVersion As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments go in the order OrderNo, MachineName, nopCVersion, all as Strings, so
        ''' passing them in a different order goes unnoticed by the compiler.
        ''' </summary>
        Public Sub New(ByVal OrderNo As String, ByVal MachineName As String, ByVal nopCVersion As String)
            MyBase.New
            Me.OrderNo = OrderNo
            Me.MachineName = MachineName
            Me.nopCVersion = nopCVersion
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InsertMachineResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Partial Public Class InsertMachineResponse
        
        ''' <summary>
        ''' The reply is an empty wrapper element named InsertMachineResponse, so this type carries
        ''' no data and has only this constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' The collection contract writes the list as an ArrayOfString element with one child named
    ''' string per item. For example, a list holding two URLs becomes two string elements in list
    ''' order. Inheriting List(Of String) means callers get Add, Count and indexing with no extra
    ''' code.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfString", [Namespace]:="http://tempuri.org/", ItemName:="string")>  _
    Public Class ArrayOfString
        Inherits System.Collections.Generic.List(Of String)
    End Class
End Namespace
