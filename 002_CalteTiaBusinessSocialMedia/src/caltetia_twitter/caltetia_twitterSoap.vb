' Declares the WCF service contract for the caltetia_twitter SOAP service. It exposes two
' operations, and each one takes a single request message and returns a single response message.
Namespace caltetia_twitter
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="caltetia_twitter.caltetia_twitterSoap")>  _
    Public Interface caltetia_twitterSoap
        
        ''' <summary>
        ''' The Action value names this operation in the SOAP message, and ReplyAction "*" matches
        ''' any action on the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAuthenticationUri", ReplyAction:="*")>  _
        Function GetAuthenticationUri(ByVal request As CalteTia.Business.SocialMedia.caltetia_twitter.GetAuthenticationUriRequest) As CalteTia.Business.SocialMedia.caltetia_twitter.GetAuthenticationUriResponse
        
        ''' <summary>
        ''' The same wildcard reply rule applies to the Tweet operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Tweet", ReplyAction:="*")>  _
        Function Tweet(ByVal request As CalteTia.Business.SocialMedia.caltetia_twitter.TweetRequest) As CalteTia.Business.SocialMedia.caltetia_twitter.TweetResponse
    End Interface
    
End Namespace
