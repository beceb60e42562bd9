''' <summary>
''' A client proxy that forwards each call unchanged to the channel ClientBase builds for
''' IWebActivationService. The constructors only choose how the endpoint is found: from default
''' configuration, a named endpoint configuration, an address override, or an explicit binding and
''' address. Each operation also returns an exception through its ByRef ex parameter alongside its
''' return value.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class WebActivationServiceClient
    Inherits System.ServiceModel.ClientBase(Of IWebActivationService)
    Implements IWebActivationService

    Public Sub New()
        MyBase.New()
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

    Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub

    ''' <summary>
    ''' MyBase.Channel is created by ClientBase on first use. ex is assigned from the reply, so a
    ''' caller should check it as well as the returned string.
    ''' </summary>
    Public Function GetPrivateKey(ByVal uID As String, ByVal regKey As String, ByRef ex As System.Exception) As String Implements IWebActivationService.GetPrivateKey
        Return MyBase.Channel.GetPrivateKey(uID, regKey, ex)
    End Function

    Public Function IncreaseLicenceCount(ByVal uID As String, ByVal regKey As String, ByRef ex As System.Exception) As Boolean Implements IWebActivationService.IncreaseLicenceCount
        Return MyBase.Channel.IncreaseLicenceCount(uID, regKey, ex)
    End Function

    Public Function CreateNewLicence(ByVal uID As String, ByVal id As String, ByVal regKey As String, ByVal privateKey As String, ByVal licenceCount As Integer, ByVal currCount As Integer, ByVal createdDate As Date, ByVal emailAddress As String, ByRef ex As System.Exception) As Boolean Implements IWebActivationService.CreateNewLicence
        Return MyBase.Channel.CreateNewLicence(uID, id, regKey, privateKey, licenceCount, currCount, createdDate, emailAddress, ex)
    End Function
End Class
