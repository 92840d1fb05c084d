Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Each public Encrypt/Decrypt overload passes its arguments on to the three-argument form. That
''' form dispatches on CryptoType to one private routine. The class keeps no fields, so one instance
''' can serve any mix of types and keys.
''' </summary>
Public Class CryptoString

#Region "Property"

#End Region '=== End Region Property ====================================================================================

#Region "Sub 暗号化"
    ''' <summary>
    ''' Defaults to CryptoType.Base64 with an empty key, and the Base64 path ignores the key. The
    ''' Shift-jis bytes get their high bit flipped and are Base64-encoded: for "A", 0x41 becomes
    ''' 0xC1, giving "wQ==".
    ''' </summary>
    Public Function EncryptString(ByVal value As String) As String

        Return EncryptString(value, CryptoType.Base64, String.Empty)

    End Function
    ''' <summary>
    ''' Passing String.Empty makes every keyed algorithm use its built-in default key in
    ''' StaticalClass, since an empty key trims to length zero.
    ''' </summary>
    Public Function EncryptString(ByVal value As String, ByVal type As CryptoType) As String

        Return EncryptString(value, type, String.Empty)

    End Function
    ''' <summary>
    ''' A null key reaches StaticalClass, where key.Trim() throws. A whitespace-only key is treated
    ''' like an empty one and gets the default key. Only DES, RC2, Rijndael and TripleDES read the
    ''' key.
    ''' </summary>
    Public Function EncryptString(ByVal value As String, ByVal type As CryptoType, ByVal key As String) As String

        Dim eValue As String = Nothing

        Try
            ' Standard shares the Base64 path. AES128 has no Case, so eValue stays Nothing and
            ' Nothing is returned without an exception.
            Select Case type
                Case CryptoType.Base64, CryptoType.Standard
                    eValue = EncryptBase64String(value)
                Case CryptoType.SHA1
                    ' SHA1 is one-way: DecryptString has no matching Case, so this output cannot
                    ' be turned back into value here.
                    eValue = EncryptSHA1String(value)
                Case CryptoType.DES
                    eValue = EncryptDESString(value, key)
                Case CryptoType.RC2
                    eValue = EncryptRC2String(value, key)
                Case CryptoType.Rijndael
                    eValue = EncryptRijndaelString(value, key)
                Case CryptoType.TripleDES
                    eValue = EncryptTripleDESString(value, key)
            End Select
            Return eValue

        Catch Ex As Exception
            Throw
        End Try
    End Function

#Region "暗号化(Encryption) Private"
    '========================================================================================
    '--  EncryptBase64String  --------------------------------------------------------------
    '========================================================================================
    Private Function EncryptBase64String(ByVal value As String) As String
        ' The round trip depends on DecryptBase64String using the same Shift-jis encoding and the
        ' same XOR. Characters that Shift-jis cannot represent are replaced during GetBytes and do
        ' not come back on decryption.
        Try
            Dim b As Byte() = Encoding.GetEncoding("Shift-jis").GetBytes(value)
            Dim buff As Byte() = StaticalClass.XorBytesArray(b)

            Return Convert.ToBase64String(buff)
        Catch Ex As Exception
            Throw
        End Try
    End Function
    '========================================================================================
    '--  EncryptSHA1String (一方向)  --------------------------------------------------------
    '========================================================================================
    Private Function EncryptSHA1String(ByVal value As String) As String
        ' A SHA-1 digest is always 20 bytes, so the result is always a 28-character Base64 string
        ' whatever the length of value.
        Using sha As New SHA1CryptoServiceProvider
            Return Convert.ToBase64String(sha.ComputeHash(Encoding.GetEncoding("Shift-jis").GetBytes(value)))
        End Using
    End Function
    '========================================================================================
    '--  EncryptDESString  -----------------------------------------------------------------
    '========================================================================================
    Private Function EncryptDESString(ByVal value As String, ByVal key As String) As String
        ' ctf is declared outside the Using block because it must outlive the provider. It is
        ' created inside the block, used after the provider is disposed, and released in Finally.
        Dim ctf As ICryptoTransform = Nothing
        Try
            ' Encoding.Unicode, reached here through ASCIIEncoding, is UTF-16, so each character
            ' becomes two bytes. "abc" becomes 6 bytes, which the default PKCS7 padding fills up
            ' to one 8-byte DES block.
            Dim eValue() As Byte = System.Text.ASCIIEncoding.Unicode.GetBytes(value)
            Using dsp As New DESCryptoServiceProvider
                ' Key and IV both come from the same 8 bytes derived from key, so the same text
                ' with the same key always encrypts to the same output.
                StaticalClass.SetDESKey(dsp, key)
                ctf = dsp.CreateEncryptor()
            End Using
            Dim rtValue() As Byte = ctf.TransformFinalBlock(eValue, 0, eValue.Length)
            ' The cipher bytes are packed two per char instead of being Base64-encoded. The
            ' returned string can therefore hold arbitrary, unprintable UTF-16 code units and must
            ' reach DecryptString unchanged.
            Return CipherBytesToString(rtValue)
        Catch Ex As Exception
            Throw
        Finally
            If Not ctf Is Nothing Then ctf.Dispose()
            ctf = Nothing
        End Try
    End Function
    '========================================================================================
    '--  EncryptRC2String  -----------------------------------------------------------------
    '========================================================================================
    Private Function EncryptRC2String(ByVal value As String, ByVal key As String) As String
        Dim ctf As ICryptoTransform = Nothing
        Try
            ' Same flow as the DES path, with the 8-byte key and IV set by SetRC2Key.
            Dim eValue() As Byte = System.Text.ASCIIEncoding.Unicode.GetBytes(value)
            Using rsp As New RC2CryptoServiceProvider
                StaticalClass.SetRC2Key(rsp, key)
                ctf = rsp.CreateEncryptor()
            End Using
            Dim rtValue() As Byte = ctf.TransformFinalBlock(eValue, 0, eValue.Length)
            Return CipherBytesToString(rtValue)
        Catch Ex As Exception
            ' Throw Ex rethrows the same exception object but restarts its stack trace at this
            ' line, unlike the bare Throw used in the DES and Rijndael paths.
            Throw Ex
        Finally
            If Not ctf Is Nothing Then ctf.Dispose()
            ctf = Nothing
        End Try
    End Function
    '========================================================================================
    '--  EncryptTripleDESString  -----------------------------------------------------------
    '========================================================================================
    Private Function EncryptTripleDESString(ByVal value As String, ByVal key As String) As String
        Dim ctf As ICryptoTransform = Nothing
        Try
            Dim eValue() As Byte = System.Text.ASCIIEncoding.Unicode.GetBytes(value)
            Using tdsp As New TripleDESCryptoServiceProvider
                ' TripleDES gets a 16-byte key but only an 8-byte IV, matching its 8-byte block.
                StaticalClass.SetTripleDESKey(tdsp, key)
                ctf = tdsp.CreateEncryptor()
            End Using
            Dim rtValue() As Byte = ctf.TransformFinalBlock(eValue, 0, eValue.Length)
            Return CipherBytesToString(rtValue)
        Catch Ex As Exception
            Throw Ex
        Finally
            If Not ctf Is Nothing Then ctf.Dispose()
            ctf = Nothing
        End Try
    End Function
    '========================================================================================
    '--  EncryptRijndaelString  ------------------------------------------------------------
    '========================================================================================
    Private Function EncryptRijndaelString(ByVal value As String, ByVal key As String) As String
        Dim ctf As ICryptoTransform = Nothing
        Try
            ' With the 16-byte Rijndael block, output is the UTF-16 byte count padded to the next
            ' multiple of 16. "abc" is 6 bytes and gives 16 cipher bytes, which is 8 chars after
            ' packing.
            Dim eValue() As Byte = System.Text.ASCIIEncoding.Unicode.GetBytes(value)
            Using rmd As New RijndaelManaged
                StaticalClass.SetRijndaelKey(rmd, key)
                ctf = rmd.CreateEncryptor()
            End Using
            Dim rtValue() As Byte = ctf.TransformFinalBlock(eValue, 0, eValue.Length)
            Return CipherBytesToString(rtValue)
        Catch Ex As Exception
            Throw
        Finally
            If Not ctf Is Nothing Then ctf.Dispose()
            ctf = Nothing
        End Try
    End Function
#End Region

#End Region '=== End Region 暗号化 =============================================================================================

#Region "Sub 複合化"
    ''' <summary>
    ''' Mirrors EncryptString(value): the Base64 path undoes the high-bit flip, so
    ''' DecryptString("wQ==") returns "A".
    ''' </summary>
    Public Function DecryptString(ByVal value As String) As String

        Return DecryptString(value, CryptoType.Base64, String.Empty)

    End Function
    Public Function DecryptString(ByVal value As String, ByVal type As CryptoType) As String

        Return DecryptString(value, type, String.Empty)

    End Function
    ''' <summary>
    ''' Type and key must match those given to EncryptString. An empty key selects the same default
    ''' as on encryption, so text encrypted with the default key decrypts with an empty key here.
    ''' </summary>
    Public Function DecryptString(ByVal value As String, ByVal type As CryptoType, ByVal key As String) As String

        Dim dValue As String = Nothing

        Try
            ' SHA1 and AES128 have no Case, so for them dValue stays Nothing and Nothing is
            ' returned.
            Select Case type
                Case CryptoType.Base64, CryptoType.Standard
                    dValue = DecryptBase64String(value)
                Case CryptoType.DES
                    dValue = DecryptDESString(value, key)
                Case CryptoType.RC2
                    dValue = DecryptRC2String(value, key)
                Case CryptoType.Rijndael
                    dValue = DecryptRijndaelString(value, key)
                Case CryptoType.TripleDES
                    dValue = DecryptTripleDESString(value, key)
            End Select
            Return dValue

        Catch Ex As Exception
            Throw
        End Try
    End Function

#Region "複合化(Decryption) Private"
    '========================================================================================
    '--  DecryptBase64String  --------------------------------------------------------------
    '========================================================================================
    Private Function DecryptBase64String(ByVal value As String) As String
        Try
            ' FromBase64String throws FormatException on text that is not valid Base64. XOR with
            ' 0x80 is its own inverse, so the helper used for encryption also undoes it.
            Dim b As Byte() = Convert.FromBase64String(value)
            Dim buff As Byte() = StaticalClass.XorBytesArray(b)

            Return Encoding.GetEncoding("Shift-jis").GetString(buff)
        Catch Ex As Exception
            Throw
        End Try
    End Function
    '========================================================================================
    '--  DecryptDESString  --------------------------------------------------------------
    '========================================================================================
    Private Function DecryptDESString(ByVal value As String, ByVal key As String) As String
        Dim ctf As ICryptoTransform = Nothing
        Try
            ' StringToCipherBytes reverses CipherBytesToString, turning each char back into its
            ' two bytes.
            Dim eValue() As Byte = StringToCipherBytes(value)
            Using des As New DESCryptoServiceProvider
                StaticalClass.SetDESKey(des, key)
                ctf = des.CreateDecryptor()
            End Using
            Dim rtValue() As Byte = ctf.TransformFinalBlock(eValue, 0, eValue.Length)
            ' The plaintext was UTF-16 encoded before encryption, so the same encoding decodes it
            ' here.
            Return ASCIIEncoding.Unicode.GetString(rtValue)
        Catch Ex As Exception
            Throw Ex
        Finally
            If Not ctf Is Nothing Then ctf.Dispose()
            ctf = Nothing
        End Try
    End Function
    '========================================================================================
    '--  DecryptRC2String  --------------------------------------------------------------
    '========================================================================================
    Private Function DecryptRC2String(ByVal value As String, ByVal key As String) As String
        Dim ctf As ICryptoTransform = Nothing
        Try
            Dim eValue() As Byte = StringToCipherBytes(value)
            Using rc2 As New RC2CryptoServiceProvider
                StaticalClass.SetRC2Key(rc2, key)
                ctf = rc2.CreateDecryptor()
            End Using
            Dim rtValue() As Byte = ctf.TransformFinalBlock(eValue, 0, eValue.Length)
            Return System.Text.ASCIIEncoding.Unicode.GetString(rtValue)
        Catch Ex As Exception
            Throw Ex
        Finally
            If Not ctf Is Nothing Then ctf.Dispose()
            ctf = Nothing
        End Try
    End Function
    '========================================================================================
    '--  DecryptTripleDESString  --------------------------------------------------------------
    '========================================================================================
    Private Function DecryptTripleDESString(ByVal value As String, ByVal key As String) As String
        Dim ctf As ICryptoTransform = Nothing
        Try
            Dim eValue() As Byte = StringToCipherBytes(value)
            Using Tdes As New TripleDESCryptoServiceProvider
                StaticalClass.SetTripleDESKey(Tdes, key)
                ctf = Tdes.CreateDecryptor()
            End Using
            ' With a different key or type than at encryption, the padding check here usually
            ' throws CryptographicException, though it can also return unreadable text.
            Dim rtValue() As Byte = ctf.TransformFinalBlock(eValue, 0, eValue.Length)
            Return System.Text.ASCIIEncoding.Unicode.GetString(rtValue)
        Catch Ex As Exception
            Throw Ex
        Finally
            If Not ctf Is Nothing Then ctf.Dispose()
            ctf = Nothing
        End Try
    End Function
    '========================================================================================
    '--  DecryptRijndaelString  --------------------------------------------------------------
    '========================================================================================
    Private Function DecryptRijndaelString(ByVal value As String, ByVal key As String) As String
        Dim ctf As ICryptoTransform = Nothing
        Try
            Dim eValue() As Byte = StringToCipherBytes(value)
            Using rmd As New RijndaelManaged
                StaticalClass.SetRijndaelKey(rmd, key)
                ctf = rmd.CreateDecryptor()
            End Using
            Dim rtValue() As Byte = ctf.TransformFinalBlock(eValue, 0, eValue.Length)
            Return System.Text.ASCIIEncoding.Unicode.GetString(rtValue)
        Catch Ex As Exception
            Throw Ex
        Finally
            If Not ctf Is Nothing Then ctf.Dispose()
            ctf = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Copies the raw bytes into a char array, two bytes per char. The array is rounded up so that
    ''' an odd length fits, which leaves the last char's second byte zero. 16 cipher bytes become 8
    ''' chars, and 9 bytes would become 5.
    ''' </summary>
    Private Function CipherBytesToString(ByVal b() As Byte) As String
        Dim c((b.Length + 1) \ 2 - 1) As Char
        Buffer.BlockCopy(b, 0, c, 0, b.Length)
        Return New String(c)
    End Function
    ''' <summary>
    ''' Inverse of CipherBytesToString: n chars give 2n bytes, and a null value throws in
    ''' ToCharArray. Padded block-cipher output is always whole 8- or 16-byte blocks, so the
    ''' odd-length case never reaches this method from the paths above.
    ''' </summary>
    Private Function StringToCipherBytes(ByVal value As String) As Byte()
        Dim c() As Char = value.ToCharArray()
        Dim b(c.Length * 2 - 1) As Byte
        Buffer.BlockCopy(c, 0, b, 0, b.Length)
        Return b
    End Function
#End Region

#Region "フィルター"
    ''' <summary>
    ''' Builds a StringBuilder from value and returns its text, so the result has the same
    ''' characters as value.
    ''' </summary>
    Private Function SmartFilter(ByVal value As String) As String

        Try
            Dim sb As New Text.StringBuilder(value)

            Return sb.ToString()
        Catch Ex As Exception
            Throw
        End Try
    End Function
#End Region
#End Region '=== End Region 複合化 =============================================================================================

End Class
