' Stand-in for the web activation (licence) server, which cannot be had here. It answers the
' program's activation contract over HTTP on this machine and always refuses: no licence for any
' key, no licence count increased, no licence created.

<ServiceContract(Name:="IWebActivationService", [Namespace]:="http://tempuri.org/")>
Public Interface IActivationContract
    <OperationContract()>
    Function GetPrivateKey(ByVal uID As String, ByVal regKey As String, ByRef ex As Exception) As String
    <OperationContract()>
    Function IncreaseLicenceCount(ByVal uID As String, ByVal regKey As String, ByRef ex As Exception) As Boolean
    <OperationContract()>
    Function CreateNewLicence(ByVal uID As String, ByVal id As String, ByVal regKey As String, ByVal privateKey As String, ByVal licenceCount As Integer, ByVal currCount As Integer, ByVal createdDate As Date, ByVal emailAddress As String, ByRef ex As Exception) As Boolean
End Interface

Public Class RefusingActivationService
    Implements IActivationContract

    Public Function GetPrivateKey(ByVal uID As String, ByVal regKey As String, ByRef ex As Exception) As String Implements IActivationContract.GetPrivateKey
        Console.WriteLine("Refused a licence for key " & regKey)
        Return ""
    End Function

    Public Function IncreaseLicenceCount(ByVal uID As String, ByVal regKey As String, ByRef ex As Exception) As Boolean Implements IActivationContract.IncreaseLicenceCount
        Return False
    End Function

    Public Function CreateNewLicence(ByVal uID As String, ByVal id As String, ByVal regKey As String, ByVal privateKey As String, ByVal licenceCount As Integer, ByVal currCount As Integer, ByVal createdDate As Date, ByVal emailAddress As String, ByRef ex As Exception) As Boolean Implements IActivationContract.CreateNewLicence
        Return False
    End Function
End Class

Public Module LicenceServer

    Public Const DefaultAddress As String = "http://localhost:8731/WebActivationService.svc"

    ''' <summary>
    ''' Starts answering at the address; Close the host to stop.
    ''' </summary>
    Public Function Start(ByVal address As String) As ServiceHost
        Dim host As New ServiceHost(GetType(RefusingActivationService))
        host.AddServiceEndpoint(GetType(IActivationContract), New BasicHttpBinding(), address)
        host.Open()
        Return host
    End Function

    ''' <summary>
    ''' Usage: LicenceServer.exe [address], by default the address that the program's app.config names.
    ''' </summary>
    Public Sub Main(ByVal args As String())
        Dim address As String = If(args.Length > 0, args(0), DefaultAddress)
        Start(address)
        Console.WriteLine("Licence server stand-in listening on " & address)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
