#Region "Enum"
''' <summary>
''' CryptoString handles Standard like Base64 and has no case for AES128.
''' </summary>
Public Enum CryptoType
    Base64 = 0
    DES = 1
    RC2 = 2
    Rijndael = 3
    TripleDES = 4
    Standard = 5
    AES128 = 6
    SHA1 = 7
End Enum
#End Region
