' Calls a remote SOAP service to compare an application's title and version against the latest
' release and returns the service's verdict as an enum. The request and response are each split
' into a message contract that holds a single body object and a data-contract body that carries
' the actual fields. The client class forwards its constructors to ClientBase, which builds the
' channel. Its string-based GetLatestVersion packs the arguments into a request, sends it through
' the channel, and copies the returned error text back to the caller.
Option Strict On
Option Explicit On


Namespace caltetia_svc
    
    ''' <summary>
    ''' IsWrapped false means no extra wrapper element is added, so the Body member itself becomes
    ''' the GetLatestVersion element inside the SOAP body.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetLatestVersionRequest
        
        ''' <summary>
        ''' Body is the single body part (Order 0), and its element name and namespace are what the
        ''' service matches the operation on.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLatestVersion", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As POS.caltetia_svc.GetLatestVersionRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As POS.caltetia_svc.GetLatestVersionRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Serializes the three request strings in Order 0, 1, 2, and EmitDefaultValue false drops any
    ''' field left as Nothing from the XML instead of sending it empty.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetLatestVersionRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public appTitle As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public appVersion As String
        
        ''' <summary>
        ''' errorReturn is sent out as well as read back, because the string-based client method
        ''' passes the caller's ByRef value in both directions.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public errorReturn As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal appTitle As String, ByVal appVersion As String, ByVal errorReturn As String)
            MyBase.New
            Me.appTitle = appTitle
            Me.appVersion = appVersion
            Me.errorReturn = errorReturn
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the response counterpart of the request contract, and it is unwrapped in the same
    ''' way so its Body member maps directly to the GetLatestVersionResponse element.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetLatestVersionResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLatestVersionResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As POS.caltetia_svc.GetLatestVersionResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As POS.caltetia_svc.GetLatestVersionResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetLatestVersionResponseBody
        
        ''' <summary>
        ''' The result has no EmitDefaultValue setting, so it is always written and read, even when
        ''' it holds the enum's default value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public GetLatestVersionResult As POS.caltetia_svc.VersionCompareResultsEnum
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public errorReturn As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetLatestVersionResult As POS.caltetia_svc.VersionCompareResultsEnum, ByVal errorReturn As String)
            MyBase.New
            Me.GetLatestVersionResult = GetLatestVersionResult
            Me.errorReturn = errorReturn
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase owns the channel and its lifetime, so instances should be closed or aborted by
    ''' the caller after use.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class caltetiaSoapClient
        Inherits System.ServiceModel.ClientBase(Of POS.caltetia_svc.caltetiaSoap)
        Implements POS.caltetia_svc.caltetiaSoap
        
        ''' <summary>
        ''' The parameterless constructor takes the endpoint for this contract from the
        ''' application's configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The remoteAddress string replaces the address in the named configuration while keeping
        ''' that configuration's binding.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetLatestVersion(ByVal request As POS.caltetia_svc.GetLatestVersionRequest) As POS.caltetia_svc.GetLatestVersionResponse Implements POS.caltetia_svc.caltetiaSoap.GetLatestVersion
            ' ClientBase opens the channel on first use if needed, and communication errors or
            ' SOAP faults propagate to the caller as exceptions.
            Return MyBase.Channel.GetLatestVersion(request)
        End Function
        
        ''' <summary>
        ''' Example: GetLatestVersion(title, version, err) builds a body with those three strings
        ''' and sends it. When the reply arrives, err is overwritten with the response's
        ''' errorReturn, which becomes Nothing if the service omitted that element.
        ''' </summary>
        Public Function GetLatestVersion(ByVal appTitle As String, ByVal appVersion As String, ByRef errorReturn As String) As POS.caltetia_svc.VersionCompareResultsEnum
            Dim inValue As POS.caltetia_svc.GetLatestVersionRequest = New POS.caltetia_svc.GetLatestVersionRequest()
            inValue.Body = New POS.caltetia_svc.GetLatestVersionRequestBody()
            inValue.Body.appTitle = appTitle
            inValue.Body.appVersion = appVersion
            inValue.Body.errorReturn = errorReturn
            ' Casting Me to the contract interface invokes the message-contract overload above,
            ' which forwards the request to the channel.
            Dim retVal As POS.caltetia_svc.GetLatestVersionResponse = CType(Me,POS.caltetia_svc.caltetiaSoap).GetLatestVersion(inValue)
            errorReturn = retVal.Body.errorReturn
            Return retVal.Body.GetLatestVersionResult
        End Function
    End Class
End Namespace
