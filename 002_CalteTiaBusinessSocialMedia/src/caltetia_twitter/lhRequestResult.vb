Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Namespace caltetia_twitter

    ''' <summary>
    ''' Result code of the caltetia_twitter service's Tweet operation, the data contract the
    ''' service reference reads (TweetResponseBody.TweetResult). twitter_tweet treats Success as
    ''' posted and shows any other value with the service's errorMessage.
    ''' </summary>
    <DataContract(Name:="lhRequestResult", Namespace:="http://tempuri.org/")> _
    Public Enum lhRequestResult
        <EnumMember()> Success
        <EnumMember()> Failure
    End Enum

End Namespace
