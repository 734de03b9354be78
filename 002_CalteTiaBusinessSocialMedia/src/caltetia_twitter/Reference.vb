' Client-side message contracts and a proxy for a SOAP service with two operations: fetching an
' authentication URI and posting a tweet. Each operation has an unwrapped request and response
' class whose single body member holds a data-contract body class carrying the actual fields. The
' proxy's public convenience methods copy plain arguments into a new request body and pass it
' through the interface implementation to the channel that ClientBase supplies. They then copy the
' response's errorMessage back through a ByRef argument and return the result field, so
' errorMessage travels both to and from the service.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.ServiceModel.Channels


Namespace caltetia_twitter
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetAuthenticationUriRequest
        
        ''' <summary>
        ''' With IsWrapped false, this one body member named after the operation acts as the
        ''' operation's element in the SOAP body, so its Name and Namespace must match what the
        ''' service expects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAuthenticationUri", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As GetAuthenticationUriRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The convenience methods below use the parameterless constructor and assign Body
        ''' afterwards; this overload does the same in one step.
        ''' </summary>
        Public Sub New(ByVal Body As GetAuthenticationUriRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetAuthenticationUriRequestBody
        
        ''' <summary>
        ''' EmitDefaultValue false leaves errorMessage out of the XML when it is Nothing, so sending
        ''' Nothing and sending an empty string produce different messages.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public errorMessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal errorMessage As String)
            MyBase.New
            Me.errorMessage = errorMessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetAuthenticationUriResponse
        
        ''' <summary>
        ''' Response element name is the operation name plus "Response"; deserialization fails to
        ''' find the body if this differs from what the service sends.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetAuthenticationUriResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As GetAuthenticationUriResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As GetAuthenticationUriResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetAuthenticationUriResponseBody
        
        ''' <summary>
        ''' Order fixes element sequence: the result is expected before errorMessage in the response
        ''' XML.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetAuthenticationUriResult As String
        
        ''' <summary>
        ''' If the service omits this element, the field stays Nothing after deserialization, and
        ''' the proxy hands that Nothing back to the caller.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public errorMessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetAuthenticationUriResult As String, ByVal errorMessage As String)
            MyBase.New
            Me.GetAuthenticationUriResult = GetAuthenticationUriResult
            Me.errorMessage = errorMessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TweetRequest
        
        ''' <summary>
        ''' Same unwrapped pattern as the authentication request; the element name is the operation
        ''' name "Tweet".
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="Tweet", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As TweetRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As TweetRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class TweetRequestBody
        
        ''' <summary>
        ''' Orders 0 to 3 fix the element sequence AccessToken, AccessTokenSecret, text,
        ''' errorMessage; reordering these attributes changes the XML the service receives.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public AccessToken As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public AccessTokenSecret As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public text As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public errorMessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AccessToken As String, ByVal AccessTokenSecret As String, ByVal text As String, ByVal errorMessage As String)
            MyBase.New
            Me.AccessToken = AccessToken
            Me.AccessTokenSecret = AccessTokenSecret
            Me.text = text
            Me.errorMessage = errorMessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class TweetResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="TweetResponse", Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Body As TweetResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As TweetResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class TweetResponseBody
        
        ''' <summary>
        ''' Unlike the string fields, TweetResult has no EmitDefaultValue false, so it is always
        ''' written even when it holds its default value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public TweetResult As lhRequestResult
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public errorMessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal TweetResult As lhRequestResult, ByVal errorMessage As String)
            MyBase.New
            Me.TweetResult = TweetResult
            Me.errorMessage = errorMessage
        End Sub
    End Class
    
    ''' <summary>
    ''' Proxy for the caltetia_twitterSoap contract; ClientBase owns the channel, so instances
    ''' should be closed or disposed by the caller once they are finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class caltetia_twitterSoapClient
        Inherits System.ServiceModel.ClientBase(Of CalteTia.Business.SocialMedia.caltetia_twitter.caltetia_twitterSoap)
        Implements CalteTia.Business.SocialMedia.caltetia_twitter.caltetia_twitterSoap
        
        ''' <summary>
        ''' Parameterless form reads the endpoint for this contract from the application
        ''' configuration file.
        ''' </summary>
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
        
        ''' <summary>
        ''' Only constructor that needs no configuration entry, since the binding and address are
        ''' both supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Explicit interface implementation hidden from IntelliSense; it only forwards the message
        ''' object to the channel that ClientBase creates on first use.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function caltetia_twitter_caltetia_twitterSoap_GetAuthenticationUri(ByVal request As GetAuthenticationUriRequest) As GetAuthenticationUriResponse Implements caltetia_twitterSoap.GetAuthenticationUri
            Return MyBase.Channel.GetAuthenticationUri(request)
        End Function
        
        ''' <summary>
        ''' Builds the request from the caller's errorMessage, makes one service call, then
        ''' overwrites errorMessage with whatever the service returned.
        ''' </summary>
        Public Function GetAuthenticationUri(ByRef errorMessage As String) As String
            Dim inValue As GetAuthenticationUriRequest = New GetAuthenticationUriRequest()
            inValue.Body = New GetAuthenticationUriRequestBody()
            inValue.Body.errorMessage = errorMessage
            ' Casting Me to the interface routes the call through the explicit implementation
            ' above instead of through this overload.
            Dim retVal As GetAuthenticationUriResponse = CType(Me,CalteTia.Business.SocialMedia.caltetia_twitter.caltetia_twitterSoap).GetAuthenticationUri(inValue)
            ' The caller's variable is replaced even on success; e.g. passing "" and getting no
            ' errorMessage element back leaves the caller holding Nothing.
            errorMessage = retVal.Body.errorMessage
            Return retVal.Body.GetAuthenticationUriResult
        End Function
        
        ''' <summary>
        ''' Message-level Tweet overload used by the convenience overload below; it adds nothing
        ''' beyond the channel call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Tweet(ByVal request As TweetRequest) As TweetResponse Implements caltetia_twitterSoap.Tweet
            Return MyBase.Channel.Tweet(request)
        End Function
        
        ''' <summary>
        ''' Same round trip as GetAuthenticationUri: the tokens and text go into the request body,
        ''' and errorMessage is both sent and replaced from the response.
        ''' </summary>
        Public Function Tweet(ByVal AccessToken As String, ByVal AccessTokenSecret As String, ByVal text As String, ByRef errorMessage As String) As lhRequestResult
            Dim inValue As TweetRequest = New TweetRequest()
            inValue.Body = New TweetRequestBody()
            inValue.Body.AccessToken = AccessToken
            inValue.Body.AccessTokenSecret = AccessTokenSecret
            inValue.Body.text = text
            inValue.Body.errorMessage = errorMessage
            Dim retVal As TweetResponse = CType(Me,CalteTia.Business.SocialMedia.caltetia_twitter.caltetia_twitterSoap).Tweet(inValue)
            errorMessage = retVal.Body.errorMessage
            ' The result is returned as deserialized; the proxy does not inspect it or
            ' errorMessage for failure.
            Return retVal.Body.TweetResult
        End Function
    End Class
End Namespace
