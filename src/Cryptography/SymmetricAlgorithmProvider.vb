Namespace Cryptography
    Public NotInheritable Class SymmetricAlgorithmProvider
        Inherits Cryptographer

        ''' <summary>
        ''' Holds the framework algorithm that every property, Encrypt and Decrypt delegate to. Each
        ''' constructor creates it through Create, so its concrete type is fixed for the provider's
        ''' lifetime.
        ''' </summary>
        Private m_Algorithm As System.Security.Cryptography.SymmetricAlgorithm
        ''' <summary>
        ''' Set by Dispose so that the algorithm's Clear runs at most once, even when Dispose is
        ''' called repeatedly.
        ''' </summary>
        Private m_Disposed As Boolean
        ''' <summary>
        ''' Eight bytes, which is the block length of DES, TripleDES and RC2 with their 64-bit
        ''' blocks. The IV setter rejects an IV whose length differs from BlockSize divided by 8.
        ''' </summary>
        Private Shared DefaultIV As Byte()
        ''' <summary>
        ''' Sixteen bytes, matching Rijndael's default 128-bit block.
        ''' </summary>
        Private Shared RijndaelIV As Byte()

        ''' <summary>
        ''' Runs once, before the first instance is built or a shared member is used, so both IV
        ''' arrays exist before any constructor assigns them.
        ''' </summary>
        Shared Sub New()
            DefaultIV = New Byte() {162, 239, 121, 27, 111, 214, 206, 17}
            RijndaelIV = New Byte() {145, 199, 56, 77, 244, 126, 107, 239, 9, 10, 88, 72, 24, 202, 31, 241}
        End Sub

        ''' <summary>
        ''' No key is supplied, so the key is the random one the framework generates for a new
        ''' TripleDES instance. Data encrypted this way can only be decrypted while that key is
        ''' kept, for example by reading Key.
        ''' </summary>
        Public Sub New()
            Me.New(SymmetricAlgorithm.TripleDES)
        End Sub

        ''' <summary>
        ''' The key stays the framework-generated random one, and the IV is always DefaultIV here,
        ''' whatever the algorithm.
        ''' </summary>
        Public Sub New(ByVal symmetricAlgorithm As SymmetricAlgorithm)
            m_Disposed = False
            m_Algorithm = Create(symmetricAlgorithm)
            IV = DefaultIV
        End Sub

        ''' <summary>
        ''' The key arrives as Base64 text. FromBase64String throws FormatException for malformed
        ''' text before any algorithm is created.
        ''' </summary>
        Public Sub New(ByVal symmetricAlgorithm As SymmetricAlgorithm, ByVal key As String)
            Me.New(symmetricAlgorithm, System.Convert.FromBase64String(key))
        End Sub

        Public Sub New(ByVal symmetricAlgorithm As SymmetricAlgorithm, ByVal key As String, ByVal iv As Byte())
            Me.New(symmetricAlgorithm, System.Convert.FromBase64String(key), iv)
        End Sub

        Public Sub New(ByVal symmetricAlgorithm As SymmetricAlgorithm, ByVal key As Byte())
            m_Disposed = False
            m_Algorithm = Create(symmetricAlgorithm)
            ' Picks an IV whose length fits the default block size: 8 bytes for the three 64-bit
            ' ciphers and 16 for Rijndael. The Key setter that follows checks the key length
            ' against the algorithm's legal sizes; TripleDES, for example, accepts 16 or 24 bytes
            ' and throws CryptographicException otherwise.
            Select Case symmetricAlgorithm
                Case SymmetricAlgorithm.DES, SymmetricAlgorithm.TripleDES, SymmetricAlgorithm.RC2
                    Me.IV = DefaultIV
                Case SymmetricAlgorithm.Rijndael
                    Me.IV = RijndaelIV
            End Select
            Me.Key = key
        End Sub

        Public Sub New(ByVal symmetricAlgorithm As SymmetricAlgorithm, ByVal key As Byte(), ByVal iv As Byte())
            m_Disposed = False
            m_Algorithm = Create(symmetricAlgorithm)
            Me.Key = key
            Me.IV = iv
        End Sub

        Public Sub New(ByVal symmetricAlgorithm As SymmetricAlgorithm, ByVal key As Byte(), ByVal iv As Byte(), ByVal blockSize As Integer)
            m_Disposed = False
            m_Algorithm = Create(symmetricAlgorithm)
            ' BlockSize is set first because changing it discards the current IV, and a later IV
            ' is checked against the new size. For example, Rijndael with blockSize 256 needs a
            ' 32-byte iv, which the default 128-bit block would reject.
            Me.BlockSize = blockSize
            Me.Key = key
            Me.IV = iv
        End Sub

        ''' <summary>
        ''' Clear wipes the algorithm's key material. It runs only on an explicit Dispose (disposing
        ''' True) and only the first time, while m_Disposed is set on every call.
        ''' </summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If Not m_Disposed Then
                If disposing Then
                    m_Algorithm.Clear()
                End If
            End If
            m_Disposed = True
        End Sub

        ''' <summary>
        ''' Each call returns a new framework instance with its own lazily generated random key and
        ''' IV. An enum value not listed here leaves the result as Nothing.
        ''' </summary>
        Protected Shared Function Create(ByVal symmetricAlgorithm As SymmetricAlgorithm) As System.Security.Cryptography.SymmetricAlgorithm
            Dim algorithm As System.Security.Cryptography.SymmetricAlgorithm = Nothing
            Select Case symmetricAlgorithm
                Case SymmetricAlgorithm.DES
                    algorithm = System.Security.Cryptography.DES.Create()
                Case SymmetricAlgorithm.RC2
                    algorithm = System.Security.Cryptography.RC2.Create()
                Case SymmetricAlgorithm.Rijndael
                    algorithm = System.Security.Cryptography.Rijndael.Create()
                Case SymmetricAlgorithm.TripleDES
                    algorithm = System.Security.Cryptography.TripleDES.Create()
            End Select
            Return algorithm
        End Function

        Public Property BlockSize() As Integer
            Get
                Return m_Algorithm.BlockSize
            End Get
            Set(ByVal value As Integer)
                m_Algorithm.BlockSize = value
            End Set
        End Property

        ''' <summary>
        ''' Reading IV from a fresh instance makes the framework generate a random IV one block
        ''' long, for example 8 bytes for TripleDES or 16 for Rijndael.
        ''' </summary>
        Public Shared Function GenerateIV(ByVal symmetricAlgorithm As SymmetricAlgorithm) As Byte()
            Dim algorithm As System.Security.Cryptography.SymmetricAlgorithm = Create(symmetricAlgorithm)
            Return algorithm.IV
        End Function

        Public Shared Function GenerateIV(ByVal symmetricAlgorithm As SymmetricAlgorithm, ByVal blockSize As Integer) As Byte()
            Dim algorithm As System.Security.Cryptography.SymmetricAlgorithm = Create(symmetricAlgorithm)
            ' Set before IV is read, so the IV is generated at the new size; Rijndael with 256
            ' gives 32 bytes. An unsupported size throws CryptographicException.
            algorithm.BlockSize = blockSize
            Return algorithm.IV
        End Function

        Public Shared Function GenerateKey(ByVal symmetricAlgorithm As SymmetricAlgorithm) As Byte()
            Dim algorithm As System.Security.Cryptography.SymmetricAlgorithm = Create(symmetricAlgorithm)
            Return algorithm.Key
        End Function

        Public Shared Function GenerateKey(ByVal symmetricAlgorithm As SymmetricAlgorithm, ByVal keySize As Integer) As Byte()
            Dim algorithm As System.Security.Cryptography.SymmetricAlgorithm = Create(symmetricAlgorithm)
            ' Setting KeySize drops the generated key, so reading Key yields a new key of keySize
            ' bits; 192 for TripleDES gives 24 bytes.
            algorithm.KeySize = keySize
            Return algorithm.Key
        End Function

        Public Property IV() As Byte()
            Get
                Return m_Algorithm.IV
            End Get
            Set(ByVal value As Byte())
                m_Algorithm.IV = value
            End Set
        End Property

        Public Property Key() As Byte()
            Get
                Return m_Algorithm.Key
            End Get
            Set(ByVal value As Byte())
                m_Algorithm.Key = value
            End Set
        End Property

        Public Property KeySize() As Integer
            Get
                Return m_Algorithm.KeySize
            End Get
            Set(ByVal value As Integer)
                m_Algorithm.KeySize = value
            End Set
        End Property

        Public Overrides Function Decrypt(ByVal cipherValue As Byte()) As Byte()
            ' Rejects both null and zero-length input with the same exception, so an empty
            ' ciphertext can never round-trip.
            If cipherValue Is Nothing OrElse cipherValue.Length = 0 Then
                Throw New System.Security.Cryptography.CryptographicException("No content was provided.")
            End If
            Dim result As Byte() = New Byte(-1) {}
            Using ms As New System.IO.MemoryStream()
                ' In Write mode, decrypted bytes are pushed into ms as blocks complete. The final
                ' block is held back until the stream is closed.
                Dim cs As New System.Security.Cryptography.CryptoStream(ms, m_Algorithm.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
                Try
                    cs.Write(cipherValue, 0, cipherValue.Length)
                Finally
                    ' Close flushes the last block and strips its padding, so it must run before
                    ' ms.ToArray or the tail of the plaintext would be missing. A wrong key, a
                    ' wrong IV or truncated input usually surfaces here as CryptographicException.
                    cs.Close()
                End Try
                result = ms.ToArray()
            End Using
            Return result
        End Function

        Public Overrides Function Decrypt(ByVal cipherValue As String) As String
            ' The inverse of Encrypt(String): Base64 text becomes bytes, the bytes are decrypted,
            ' and the result is read as UTF-8.
            Dim result As Byte() = Decrypt(System.Convert.FromBase64String(cipherValue))
            Return System.Text.Encoding.UTF8.GetString(result)
        End Function

        Public Overrides Function Encrypt(ByVal plainValue As Byte()) As Byte()
            If plainValue Is Nothing OrElse plainValue.Length = 0 Then
                Throw New System.Security.Cryptography.CryptographicException("No content was provided.")
            End If
            Dim result As Byte() = New Byte(-1) {}
            Using ms As New System.IO.MemoryStream()
                Dim cs As New System.Security.Cryptography.CryptoStream(ms, m_Algorithm.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
                Try
                    cs.Write(plainValue, 0, plainValue.Length)
                Finally
                    ' Close pads the last block, so the output length is the next multiple of the
                    ' block size above the input: under TripleDES, 5 bytes become 8, and 8 bytes
                    ' become 16.
                    cs.Close()
                End Try
                result = ms.ToArray()
            End Using
            Return result
        End Function

        Public Overrides Function Encrypt(ByVal plainValue As String) As String
            ' Uses UTF-8 and then Base64 so the ciphertext can travel as text. "hello" is 5 bytes,
            ' encrypts to 8 under TripleDES and becomes 12 Base64 characters. An empty string
            ' gives zero bytes and therefore throws.
            Dim result As Byte() = Encrypt(System.Text.Encoding.UTF8.GetBytes(plainValue))
            Return System.Convert.ToBase64String(result)
        End Function
    End Class
End Namespace
