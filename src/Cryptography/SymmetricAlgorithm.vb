Namespace Cryptography
    ''' <summary>
    ''' The algorithms that SymmetricAlgorithmProvider can create.
    ''' </summary>
    Public Enum SymmetricAlgorithm
        DES
        RC2
        Rijndael
        TripleDES
    End Enum
End Namespace
