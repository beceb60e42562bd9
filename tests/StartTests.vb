''' <summary>
''' Tests the startup licence check and the symmetric encryption it relies on. The start test runs a
''' fresh MainForm inside a separate AppDomain that reads the tests' config file, with the licence
''' service listening at its default address. It answers the registration dialog with a serial key,
''' records the single message box that follows, and checks that the message says the program is not
''' registered and that the window ends hidden. The encryption tests check that each of three
''' algorithms gives repeatable cipher text, decrypts it back, and refuses empty input.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' The start, in a domain of its own as in a process of its own: under Mono, what other tests
    ''' do to the working folder and the settings leaves the client endpoints unread.
    ''' </summary>
    Public Class Start
        Inherits MarshalByRefObject

        Public Function Run() As String
            ' Queued answers are used in the order the dialogs appear: the registration form
            ' first, then the message box. The host is closed in Finally, so a failing step does
            ' not leave the endpoint open.
            Dim host As ServiceModel.ServiceHost = LicenceServer.Start(LicenceServer.DefaultAddress)
            Try
                Dim seen As New List(Of String)
                Answer("RegisterProductForm", Sub(dialog)
                                                  CType([Get](dialog, "txtRegistryKey"), Control).Text = "SERIAL-KEY-1"
                                                  Click(dialog, "btnOK")
                                              End Sub)
                AnswerMessage(DialogResult.OK, seen)
                Dim form As New MainForm()
                form.Show()
                AssertAllAnswered()
                ' Single throws unless exactly one message box came up; a refusal yields something
                ' like "Not Registered|This ... is NOT registered.|...|False".
                Return seen.Single() & "|" & form.Visible
            Finally
                host.Close()
            End Try
        End Function
    End Class

    <Fact>
    Public Sub RefusedLicenceEndsNotRegisteredAndClosesTheWindow()
        Dim setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Tests.dll.config")}
        Dim domain As AppDomain = AppDomain.CreateDomain("start", Nothing, setup)
        Try
            ' Start derives from MarshalByRefObject, so this is a proxy: Run executes in the new
            ' domain and only its string comes back.
            Dim started As Start = CType(domain.CreateInstanceAndUnwrap(GetType(Start).Assembly.FullName, GetType(Start).FullName), Start)
            Dim result As String = started.Run()
            Assert.StartsWith("Not Registered|This ", result)
            Assert.Contains(" is NOT registered.", result)
            Assert.EndsWith("|False", result)
        Finally
            ' Unloading in Finally discards the domain's forms and settings even when Run throws.
            AppDomain.Unload(domain)
        End Try
    End Sub

    ''' <summary>
    ''' MD5 yields a 16-byte key, shared by every test here.
    ''' </summary>
    Private Shared ReadOnly Key As Byte() = New System.Security.Cryptography.MD5CryptoServiceProvider().ComputeHash(System.Text.Encoding.Unicode.GetBytes("a key"))

    <Fact>
    Public Sub EncryptionIsRepeatableAndDecryptsBack()
        For Each algorithm As Cryptography.SymmetricAlgorithm In {Cryptography.SymmetricAlgorithm.TripleDES, Cryptography.SymmetricAlgorithm.RC2, Cryptography.SymmetricAlgorithm.Rijndael}
            Dim cipher As String = New Cryptography.SymmetricAlgorithmProvider(algorithm, Key).Encrypt("SERIAL-KEY-1")
            ' The licence check compares a fresh encryption with the stored one.
            Assert.Equal(cipher, New Cryptography.SymmetricAlgorithmProvider(algorithm, Key).Encrypt("SERIAL-KEY-1"))
            Assert.NotEqual("SERIAL-KEY-1", cipher)
            Assert.Equal("SERIAL-KEY-1", New Cryptography.SymmetricAlgorithmProvider(algorithm, Key).Decrypt(cipher))
        Next
    End Sub

    <Fact>
    Public Sub EmptyContentIsRefused()
        Dim provider As New Cryptography.SymmetricAlgorithmProvider(Cryptography.SymmetricAlgorithm.TripleDES, Key)
        ' An empty string and an empty byte array both raise CryptographicException.
        Assert.Throws(Of System.Security.Cryptography.CryptographicException)(Function() provider.Encrypt(""))
        Assert.Throws(Of System.Security.Cryptography.CryptographicException)(Function() provider.Decrypt(New Byte() {}))
    End Sub

End Class
