Option Strict Off
Option Explicit On

Namespace DiggerAppInfo
    ''' <summary>
    ''' ConfigurationName must equal the contract attribute of an endpoint in the application
    ''' config. The constructors that take no binding look the endpoint up by this name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="DiggerAppInfo.ServiceSoap")>  _
    Public Interface ServiceSoap
        
        ''' <summary>
        ''' Each Action string must match the service's SOAPAction exactly, including the operation
        ''' name as written. ReplyAction "*" accepts a reply with any action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetClientIP", ReplyAction:="*")>  _
        Function GetClientIP(ByVal request As GetClientIPRequest) As GetClientIPResponse
        
        ''' <summary>
        ''' GetDownloadURL's request body has no fields, so only the Action string and the body
        ''' element name tell the service which call this is. The reply carries a single string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDownloadURL", ReplyAction:="*")>  _
        Function GetDownloadURL(ByVal request As GetDownloadURLRequest) As GetDownloadURLResponse
        
        ''' <summary>
        ''' ServiceSoapClient implements this under the member name
        ''' DiggerAppInfo_ServiceSoap_GetURLDownload. Callers that hold a ServiceSoap reference
        ''' still reach it, because binding to an implementation goes by the Implements clause and
        ''' not by the member name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetURLDownload", ReplyAction:="*")>  _
        Function GetURLDownload(ByVal request As GetURLDownloadRequest) As GetURLDownloadResponse
        
        ''' <summary>
        ''' The request and response bodies have the same shape as GetURLDownload's, one AppName
        ''' string in and one string out. Their element names and Action differ, though, so the two
        ''' sets of types cannot be swapped for each other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetURLBuyLicense", ReplyAction:="*")>  _
        Function GetURLBuyLicense(ByVal request As GetURLBuyLicenseRequest) As GetURLBuyLicenseResponse
        
        ''' <summary>
        ''' This is the only operation with more than one input field, and the only one whose result
        ''' is a Boolean rather than a string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SQLDigger_ClIsPervVersion", ReplyAction:="*")>  _
        Function SQLDigger_ClIsPervVersion( _
                    ByVal request As SQLDigger_ClIsPervVersionRequest) As SQLDigger_ClIsPervVersionResponse
    End Interface
    
    ''' <summary>
    ''' The tempuri.org namespace must match the service's, or the body elements are not recognised.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class SQLDigger_ClIsPervVersionRequestBody
        
        ''' <summary>
        ''' EmitDefaultValue false leaves a Nothing string out of the message entirely rather than
        ''' sending an empty element. The Order values fix the element sequence the service expects.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public CLFlavor As String
        
        ''' <summary>
        ''' ClVersion is written second. When it is Nothing it is skipped, and the service sees
        ''' CLFlavor followed directly by ClBuild.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public ClVersion As String
        
        ''' <summary>
        ''' ClBuild is written third. It is skipped on Nothing just like the other string fields.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public ClBuild As String
        
        ''' <summary>
        ''' ClSerial is the last string on the wire and comes just before CheckOnly.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public ClSerial As String
        
        ''' <summary>
        ''' CheckOnly has no EmitDefaultValue setting, so it is always sent, even when False.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public CheckOnly As Boolean
        
        ''' <summary>
        ''' Every field stays at its default here: the four strings are Nothing and CheckOnly is
        ''' False. If this body is sent unchanged, its only member element is CheckOnly with the
        ''' value false.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameters have the same names as the fields. Each assignment therefore needs the
        ''' Me. qualifier, or the parameter would just be assigned to itself. The parameters come in
        ''' the same order as the Order values.
        ''' </summary>
        Public Sub New(ByVal CLFlavor As String, ByVal ClVersion As String, ByVal ClBuild As String, ByVal ClSerial As String, ByVal CheckOnly As Boolean)
            MyBase.New
            Me.CLFlavor = CLFlavor
            Me.ClVersion = ClVersion
            Me.ClBuild = ClBuild
            Me.ClSerial = ClSerial
            Me.CheckOnly = CheckOnly
        End Sub
    End Class
    
    ''' <summary>
    ''' IsWrapped false means no extra wrapper element is added around Body. The element named by
    ''' Body's MessageBodyMember attribute sits directly inside the SOAP body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SQLDigger_ClIsPervVersionResponse
        
        ''' <summary>
        ''' This member's Name and Namespace set the element the reply body is read from. Changing
        ''' either means the reply no longer matches, and Body stays Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SQLDigger_ClIsPervVersionResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger_ClIsPervVersionResponseBody
        
        ''' <summary>
        ''' Body starts as Nothing. It is filled in by deserialization when a reply is read.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given body reference as it is. Later changes to that object show up in this
        ''' message.
        ''' </summary>
        Public Sub New(ByVal Body As SQLDigger_ClIsPervVersionResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply's inner contract uses the same namespace as the request body, so its result
    ''' element is matched by name within that namespace.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class SQLDigger_ClIsPervVersionResponseBody
        
        ''' <summary>
        ''' If the reply has no result element, this keeps its default and reads as False.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public SQLDigger_ClIsPervVersionResult As Boolean
        
        ''' <summary>
        ''' SQLDigger_ClIsPervVersionResult starts as False until deserialization sets it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Used when the response is built by hand, for example in a test or a stub service.
        ''' </summary>
        Public Sub New(ByVal SQLDigger_ClIsPervVersionResult As Boolean)
            MyBase.New
            Me.SQLDigger_ClIsPervVersionResult = SQLDigger_ClIsPervVersionResult
        End Sub
    End Class
    
    ''' <summary>
    ''' The request message is unwrapped, so the GetClientIP body element it emits is the only thing
    ''' that carries the operation name inside the body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetClientIPRequest
        
        ''' <summary>
        ''' The element name GetClientIP must match what the service expects for this operation.
        ''' Renaming the element breaks the call even if the Action is right.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetClientIP", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger.DiggerAppInfo.GetClientIPRequestBody
        
        ''' <summary>
        ''' Body is Nothing until it is set. The GetClientIP wrapper always gives it a fresh empty
        ''' body before sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SQLDigger.DiggerAppInfo.GetClientIPRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' With no data members, this serializes to an empty GetClientIP element in the tempuri
    ''' namespace.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetClientIPRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped, so the GetClientIPResponse element is read directly as Body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetClientIPResponse
        
        ''' <summary>
        ''' If the reply's element name or namespace differs from this one, Body is left Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetClientIPResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger.DiggerAppInfo.GetClientIPResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SQLDigger.DiggerAppInfo.GetClientIPResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' The only member is the string result returned by the GetClientIP wrapper.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetClientIPResponseBody
        
        ''' <summary>
        ''' If the service omits this element, GetClientIPResult stays Nothing, and the wrapper
        ''' hands Nothing back to its caller.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetClientIPResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetClientIPResult As String)
            MyBase.New
            Me.GetClientIPResult = GetClientIPResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Same pattern as GetClientIPRequest: a single body element named after the operation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetDownloadURLRequest
        
        ''' <summary>
        ''' The element name GetDownloadURL goes with the Action GetDownloadURL on the interface.
        ''' Both must change together.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetDownloadURL", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger.DiggerAppInfo.GetDownloadURLRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SQLDigger.DiggerAppInfo.GetDownloadURLRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Like GetClientIPRequestBody, this has no members and serializes as an empty element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetDownloadURLRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped reply contract. Its body element is expected to be GetDownloadURLResponse.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetDownloadURLResponse
        
        ''' <summary>
        ''' A mismatched element name or namespace leaves Body Nothing, and the GetDownloadURL
        ''' wrapper then fails when it reads the result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetDownloadURLResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger.DiggerAppInfo.GetDownloadURLResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SQLDigger.DiggerAppInfo.GetDownloadURLResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries the single string result of GetDownloadURL.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetDownloadURLResponseBody
        
        ''' <summary>
        ''' A missing element leaves this Nothing. It does not come back as an empty string.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetDownloadURLResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetDownloadURLResult As String)
            MyBase.New
            Me.GetDownloadURLResult = GetDownloadURLResult
        End Sub
    End Class
    
    ''' <summary>
    ''' This request carries one field. Its body element is named GetURLDownload, not
    ''' GetDownloadURL, so the two download operations stay distinct on the wire.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetURLDownloadRequest
        
        ''' <summary>
        ''' The element name GetURLDownload must match the Action on the interface. The two similar
        ''' operation names are easy to mix up.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetURLDownload", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger.DiggerAppInfo.GetURLDownloadRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SQLDigger.DiggerAppInfo.GetURLDownloadRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' The AppName field is the only input of GetURLDownload.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetURLDownloadRequestBody
        
        ''' <summary>
        ''' When AppName is Nothing, the GetURLDownload element is sent with no child elements,
        ''' which is the same shape as the field-less requests.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public AppName As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AppName As String)
            MyBase.New
            Me.AppName = AppName
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped reply for GetURLDownload. The GetURLDownloadResponse element maps straight onto
    ''' Body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetURLDownloadResponse
        
        ''' <summary>
        ''' Body stays Nothing if the reply element does not match this name and namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetURLDownloadResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger.DiggerAppInfo.GetURLDownloadResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SQLDigger.DiggerAppInfo.GetURLDownloadResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds the single string result of GetURLDownload.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetURLDownloadResponseBody
        
        ''' <summary>
        ''' An omitted result element leaves GetURLDownloadResult as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetURLDownloadResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetURLDownloadResult As String)
            MyBase.New
            Me.GetURLDownloadResult = GetURLDownloadResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Built by the GetURLBuyLicense wrapper around a single AppName string.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetURLBuyLicenseRequest
        
        ''' <summary>
        ''' The body element GetURLBuyLicense goes with the Action of the same name on the
        ''' interface.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetURLBuyLicense", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger.DiggerAppInfo.GetURLBuyLicenseRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SQLDigger.DiggerAppInfo.GetURLBuyLicenseRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Has the same one-field shape as GetURLDownloadRequestBody, but it is a separate type so that
    ''' its contract can change on its own.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetURLBuyLicenseRequestBody
        
        ''' <summary>
        ''' A Nothing AppName is left out, leaving an empty GetURLBuyLicense element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public AppName As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AppName As String)
            MyBase.New
            Me.AppName = AppName
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped reply for GetURLBuyLicense.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetURLBuyLicenseResponse
        
        ''' <summary>
        ''' A mismatched element leaves Body Nothing, and the wrapper's result read then throws.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetURLBuyLicenseResponse", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger.DiggerAppInfo.GetURLBuyLicenseResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SQLDigger.DiggerAppInfo.GetURLBuyLicenseResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds the string result returned by GetURLBuyLicense.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetURLBuyLicenseResponseBody
        
        ''' <summary>
        ''' Comes back as Nothing when the service sends no result element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetURLBuyLicenseResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetURLBuyLicenseResult As String)
            MyBase.New
            Me.GetURLBuyLicenseResult = GetURLBuyLicenseResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the five-field body. Unwrapped, so the SQLDigger_ClIsPervVersion element is the direct
    ''' child of the SOAP body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SQLDigger_ClIsPervVersionRequest
        
        ''' <summary>
        ''' The element name must match the operation name used in the interface's Action.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SQLDigger_ClIsPervVersion", [Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public Body As SQLDigger.DiggerAppInfo.SQLDigger_ClIsPervVersionRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SQLDigger.DiggerAppInfo.SQLDigger_ClIsPervVersionRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Each operation gets two members. One implements ServiceSoap by passing a ready-made message
    ''' contract to Channel. The other is a wrapper that builds that contract from plain arguments,
    ''' calls the implementation through the interface, and returns the field inside Body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class ServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of SQLDigger.DiggerAppInfo.ServiceSoap)
        Implements SQLDigger.DiggerAppInfo.ServiceSoap
        
        ''' <summary>
        ''' With no name given, the config must hold exactly one client endpoint for this contract.
        ''' With none or more than one, construction fails.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the endpoint by its name attribute. This is needed when the config holds several
        ''' endpoints for the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The remoteAddress given here replaces the address held in the named config endpoint.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but an EndpointAddress can carry identity and headers as
        ''' well as the address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' This constructor reads nothing from config. The binding and address alone define the
        ''' endpoint.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Useful when no config file is available, because the caller supplies both parts in
            ' code.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' EditorBrowsable Advanced hides this overload from default IntelliSense, which steers
        ''' callers toward the wrapper that takes no arguments.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetClientIP(ByVal request As GetClientIPRequest) As GetClientIPResponse Implements ServiceSoap.GetClientIP
            ' ClientBase opens the channel on first use. A SOAP fault arrives as FaultException,
            ' and a transport failure faults the channel, which then has to be aborted.
            Return MyBase.Channel.GetClientIP(request)
        End Function
        
        ''' <summary>
        ''' Wrapper with no arguments. It builds the request, calls the interface implementation,
        ''' and returns only the result string.
        ''' </summary>
        Public Function GetClientIP() As String
            ' The message contract starts with Body Nothing, so the body is set on the next line
            ' before sending.
            Dim inValue As GetClientIPRequest = New SQLDigger.DiggerAppInfo.GetClientIPRequest()
            ' Even an empty body object is needed to produce the GetClientIP element that names
            ' the operation.
            inValue.Body = New SQLDigger.DiggerAppInfo.GetClientIPRequestBody()
            ' The call goes through the interface so it reaches the member that implements
            ' ServiceSoap.GetClientIP, whatever that member is named. The same applies to the
            ' other wrappers.
            Dim retVal As GetClientIPResponse = CType(Me,ServiceSoap).GetClientIP(inValue)
            ' Body is Nothing when the reply lacks its body element, and this dereference then
            ' throws NullReferenceException.
            Return retVal.Body.GetClientIPResult
        End Function
        
        ''' <summary>
        ''' Hidden from default IntelliSense like GetClientIP's message-level overload. It passes
        ''' the request object straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetDownloadURL(ByVal request As GetDownloadURLRequest) As GetDownloadURLResponse Implements ServiceSoap.GetDownloadURL
            ' Failures here surface just as for GetClientIP: a SOAP fault raises FaultException,
            ' and a transport error faults the channel.
            Return MyBase.Channel.GetDownloadURL(request)
        End Function
        
        ''' <summary>
        ''' Follows the same steps as GetClientIP(): an empty body, a call through the interface,
        ''' and the result string.
        ''' </summary>
        Public Function GetDownloadURL() As String
            Dim inValue As GetDownloadURLRequest = New SQLDigger.DiggerAppInfo.GetDownloadURLRequest()
            ' The field-less body still has to be created so that its GetDownloadURL element is
            ' written.
            inValue.Body = New SQLDigger.DiggerAppInfo.GetDownloadURLRequestBody()
            Dim retVal As GetDownloadURLResponse = CType(Me,ServiceSoap).GetDownloadURL(inValue)
            ' If the reply lacks its body element, Body is Nothing here and this line throws
            ' NullReferenceException.
            Return retVal.Body.GetDownloadURLResult
        End Function
        
        ''' <summary>
        ''' This member is named differently from the operation, so GetURLDownload in this class
        ''' refers only to the string wrapper below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DiggerAppInfo_ServiceSoap_GetURLDownload(ByVal request As GetURLDownloadRequest) As GetURLDownloadResponse Implements ServiceSoap.GetURLDownload
            ' The request passes through untouched, so the caller is responsible for setting Body
            ' and AppName.
            Return MyBase.Channel.GetURLDownload(request)
        End Function
        
        ''' <summary>
        ''' AppName is sent as given, and a Nothing value is left out of the request.
        ''' </summary>
        Public Function GetURLDownload(ByVal AppName As String) As String
            ' The request is built new on each call, so no message state is kept between calls.
            Dim inValue As GetURLDownloadRequest = New SQLDigger.DiggerAppInfo.GetURLDownloadRequest()
            inValue.Body = New SQLDigger.DiggerAppInfo.GetURLDownloadRequestBody()
            ' A Nothing AppName is left out rather than sent as an empty element.
            inValue.Body.AppName = AppName
            Dim retVal As GetURLDownloadResponse = CType(Me,ServiceSoap).GetURLDownload(inValue)
            ' A missing body element throws here, while a missing result element returns Nothing.
            Return retVal.Body.GetURLDownloadResult
        End Function
        
        ''' <summary>
        ''' Like GetURLDownload's implementation, this is named apart from the operation and is
        ''' reached through the ServiceSoap interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DiggerAppInfo_ServiceSoap_GetURLBuyLicense(ByVal request As GetURLBuyLicenseRequest) As GetURLBuyLicenseResponse Implements ServiceSoap.GetURLBuyLicense
            ' Passes the message contract on to the channel without touching it.
            Return MyBase.Channel.GetURLBuyLicense(request)
        End Function
        
        ''' <summary>
        ''' Wrapper that takes only AppName. A Nothing AppName is left out of the request.
        ''' </summary>
        Public Function GetURLBuyLicense(ByVal AppName As String) As String
            Dim inValue As GetURLBuyLicenseRequest = New SQLDigger.DiggerAppInfo.GetURLBuyLicenseRequest()
            inValue.Body = New SQLDigger.DiggerAppInfo.GetURLBuyLicenseRequestBody()
            ' AppName is copied into the body as the only input of the call.
            inValue.Body.AppName = AppName
            Dim retVal As GetURLBuyLicenseResponse = CType(Me,ServiceSoap).GetURLBuyLicense(inValue)
            ' Throws if Body is Nothing, and returns Nothing if the result element was absent.
            Return retVal.Body.GetURLBuyLicenseResult
        End Function
        
        ''' <summary>
        ''' Hidden from default IntelliSense. It shares its name with the typed wrapper, and the two
        ''' are told apart by their parameter lists.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SQLDigger_ClIsPervVersion(ByVal request As SQLDigger_ClIsPervVersionRequest) As SQLDigger_ClIsPervVersionResponse Implements ServiceSoap.SQLDigger_ClIsPervVersion
            ' Passes the five-field request to the channel unchanged.
            Return MyBase.Channel.SQLDigger_ClIsPervVersion(request)
        End Function
        
        ''' <summary>
        ''' Any argument passed as Nothing is left out of the request, because of EmitDefaultValue
        ''' false on the body fields.
        ''' </summary>
        Public Function SQLDigger_ClIsPervVersion(ByVal CLFlavor As String, ByVal ClVersion As String, ByVal ClBuild As String, ByVal ClSerial As String, ByVal CheckOnly As Boolean) As Boolean
            ' A new request and body are created on each call, so the five arguments below fully
            ' define what is sent.
            Dim inValue As SQLDigger_ClIsPervVersionRequest = New SQLDigger.DiggerAppInfo.SQLDigger_ClIsPervVersionRequest()
            inValue.Body = New SQLDigger.DiggerAppInfo.SQLDigger_ClIsPervVersionRequestBody()
            inValue.Body.CLFlavor = CLFlavor
            inValue.Body.ClVersion = ClVersion
            inValue.Body.ClBuild = ClBuild
            inValue.Body.ClSerial = ClSerial
            ' CheckOnly is copied whatever its value, so False is sent as an explicit false
            ' element.
            inValue.Body.CheckOnly = CheckOnly
            ' The call goes through the interface, which resolves to the message-level overload
            ' through its Implements clause.
            Dim retVal As SQLDigger_ClIsPervVersionResponse = CType(Me,ServiceSoap).SQLDigger_ClIsPervVersion(inValue)
            ' When the result element is missing, the Boolean reads False. The caller cannot tell
            ' this apart from a real False reply.
            Return retVal.Body.SQLDigger_ClIsPervVersionResult
        End Function
    End Class
    
End Namespace
