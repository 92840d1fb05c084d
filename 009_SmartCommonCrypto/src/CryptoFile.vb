''' <summary>
''' Encrypts or decrypts a whole file with a symmetric algorithm chosen by CryptoType and writes the
''' result to a second path. EncryptFile and DecryptFile build the algorithm from the type and key
''' string and take its encryptor or decryptor. They hand that to TransformFile, which reads the
''' entire source into memory, transforms it in one TransformFinalBlock call and writes the
''' destination. On any failure the destination file is removed and the exception is rethrown. The
''' source is deleted only after a successful write, and only when asked.
''' </summary>
Public Class CryptoFile

#Region "Sub 暗号化"
    '========================================================================================
    '--  EncryptFile : sourcePath を暗号化して destinationPath に書く(deleteSource で元を削除)
    '========================================================================================
    Public Sub EncryptFile(ByVal sourcePath As String, ByVal destinationPath As String, ByVal type As CryptoType, ByVal key As String, ByVal deleteSource As Boolean)
        ' The Using disposes the algorithm once TransformFile returns or throws; the encryptor it
        ' hands over is disposed separately, inside TransformFile's Finally.
        Using algorithm As SymmetricAlgorithm = CreateAlgorithm(type, key)
            TransformFile(sourcePath, destinationPath, algorithm.CreateEncryptor(), deleteSource)
        End Using
    End Sub
#End Region

#Region "Sub 複合化"
    '========================================================================================
    '--  DecryptFile : sourcePath を復号して destinationPath に書く(deleteSource で元を削除)
    '========================================================================================
    Public Sub DecryptFile(ByVal sourcePath As String, ByVal destinationPath As String, ByVal type As CryptoType, ByVal key As String, ByVal deleteSource As Boolean)
        Using algorithm As SymmetricAlgorithm = CreateAlgorithm(type, key)
            TransformFile(sourcePath, destinationPath, algorithm.CreateDecryptor(), deleteSource)
        End Using
    End Sub
#End Region

#Region "Private"
    ''' <summary>
    ''' The Finally disposes the transform on every path, so callers must pass a fresh transform
    ''' each time and not reuse it afterwards.
    ''' </summary>
    Private Sub TransformFile(ByVal sourcePath As String, ByVal destinationPath As String, ByVal transform As ICryptoTransform, ByVal deleteSource As Boolean)
        Try
            Dim source() As Byte = File.ReadAllBytes(sourcePath)
            ' Reading and transforming the whole file at once means memory use grows with file
            ' size; TransformFinalBlock also applies or strips the padding in this single call.
            File.WriteAllBytes(destinationPath, transform.TransformFinalBlock(source, 0, source.Length))
        Catch
            ' Removes any destination file, half-written or not, so a failed run leaves nothing at
            ' that path; a file that already existed there before the call is removed too.
            If File.Exists(destinationPath) Then File.Delete(destinationPath)
            Throw
        Finally
            transform.Dispose()
        End Try
        ' Reached only when the Try finished without an exception, so the source survives every
        ' failed transform.
        If deleteSource Then File.Delete(sourcePath)
    End Sub

    ''' <summary>
    ''' Rijndael and AES128 share one branch and one key setup; any other unlisted type throws
    ''' ArgumentException carrying the type's name.
    ''' </summary>
    Private Function CreateAlgorithm(ByVal type As CryptoType, ByVal key As String) As SymmetricAlgorithm
        Select Case type
            Case CryptoType.DES
                Dim des As New DESCryptoServiceProvider
                StaticalClass.SetDESKey(des, key)
                Return des
            Case CryptoType.RC2
                Dim rc2 As New RC2CryptoServiceProvider
                StaticalClass.SetRC2Key(rc2, key)
                Return rc2
            Case CryptoType.Rijndael, CryptoType.AES128
                Dim rmd As New RijndaelManaged
                StaticalClass.SetRijndaelKey(rmd, key)
                Return rmd
            Case CryptoType.TripleDES
                Dim tdes As New TripleDESCryptoServiceProvider
                StaticalClass.SetTripleDESKey(tdes, key)
                Return tdes
            Case Else
                Throw New ArgumentException(type.ToString, "type")
        End Select
    End Function
#End Region

End Class
