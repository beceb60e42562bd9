''' <summary>
''' Declares a WCF request-reply service contract with three operations. Each operation takes a user
''' ID and a registration key. Each also takes a ByRef ex parameter that the reply can set,
''' alongside the return value.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
 System.ServiceModel.ServiceContractAttribute(ConfigurationName:="IWebActivationService")> _
Public Interface IWebActivationService

    ''' <summary>
    ''' The Action and ReplyAction strings must match the service's exactly, since WCF dispatches
    ''' each message by its action.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebActivationService/GetPrivateKey", ReplyAction:="http://tempuri.org/IWebActivationService/GetPrivateKeyResponse")> _
    Function GetPrivateKey(ByVal uID As String, ByVal regKey As String, ByRef ex As System.Exception) As String

    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebActivationService/IncreaseLicenceCount", ReplyAction:="http://tempuri.org/IWebActivationService/IncreaseLicenceCountResponse")> _
    Function IncreaseLicenceCount(ByVal uID As String, ByVal regKey As String, ByRef ex As System.Exception) As Boolean

    ''' <summary>
    ''' Passes a whole licence record in one message: keys, both counts, creation date and email
    ''' address.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IWebActivationService/CreateNewLicence", ReplyAction:="http://tempuri.org/IWebActivationService/CreateNewLicenceResponse")> _
    Function CreateNewLicence(ByVal uID As String, ByVal id As String, ByVal regKey As String, ByVal privateKey As String, ByVal licenceCount As Integer, ByVal currCount As Integer, ByVal createdDate As Date, ByVal emailAddress As String, ByRef ex As System.Exception) As Boolean
End Interface
