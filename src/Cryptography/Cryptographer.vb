' Declares the abstract base for ciphers that encrypt and decrypt both byte arrays and strings.
' Subclasses supply the transforms and release their resources in the protected Dispose overload.
Namespace Cryptography
Public MustInherit Class Cryptographer
    Implements IDisposable
    Protected MustOverride Sub Dispose(ByVal disposing As Boolean)

    Public MustOverride Function Decrypt(ByVal cipherValue() As Byte) As Byte()
    Public MustOverride Function Decrypt(ByVal cipherValue As String) As String
    Public MustOverride Function Encrypt(ByVal plainValue() As Byte) As Byte()
    Public MustOverride Function Encrypt(ByVal plainValue As String) As String

    ''' <summary>
    ''' Clear is only another name for Dispose.
    ''' </summary>
    Public Sub Clear()
        Dispose()
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
