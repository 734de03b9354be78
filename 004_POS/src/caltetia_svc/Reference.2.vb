' Declares generated client types for a SOAP service. A data-contract enum describes the outcome
' of comparing versions, and the service contract exposes a single GetLatestVersion operation that
' takes a request message and returns a response message.
Option Strict On
Option Explicit On


Namespace caltetia_svc
    
    ''' <summary>
    ''' Each member is serialized under its own name and has an explicit value from 0 to 4, so
    ''' NotSet is the highest value rather than zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="VersionCompareResultsEnum", [Namespace]:="http://tempuri.org/")>  _
    Public Enum VersionCompareResultsEnum
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ServerIsOlder = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        ServerIsNewer = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        [Same] = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        [Error] = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NotSet = 4
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="caltetia_svc.caltetiaSoap")>  _
    Public Interface caltetiaSoap
        
        '''<remarks/>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetLatestVersion", ReplyAction:="*")>  _
        Function GetLatestVersion(ByVal request As GetLatestVersionRequest) As GetLatestVersionResponse
    End Interface
    
End Namespace
