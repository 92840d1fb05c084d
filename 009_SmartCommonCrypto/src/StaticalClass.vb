Imports System.Text
Imports System.Security.Cryptography

Public Class StaticalClass

#Region "RCB用"
    ''' <summary>
    ''' Returns a new array of exactly newSize bytes, truncating longer input and zero-padding
    ''' shorter input. "abc" resized to 8 gives 61 62 63 followed by five zero bytes.
    ''' </summary>
    Private Shared Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        Try
            Dim i As Integer
            Dim newBytes(newSize - 1) As Byte
            If bytes.Length <= newSize Then
                For i = 0 To bytes.Length - 1
                    newBytes(i) = bytes(i)
                Next i
            Else
                For i = 0 To newSize - 1
                    newBytes(i) = bytes(i)
                Next i
            End If
            Return newBytes

        Catch Ex As Exception
            Throw
        End Try
    End Function
    '========================================================================================
    '--  XorBytesArray  -------------------------------------------------------------------
    '========================================================================================
    Friend Shared Function XorBytesArray(ByVal bytes As Byte()) As Byte()
        Dim newBytes As Byte()
        Try
            newBytes = New Byte(bytes.Length - 1) {}

            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = CByte(bytes(i) Xor &H80)
            Next

            Return newBytes
        Catch Ex As Exception
            Throw
        Finally
            newBytes = Nothing
        End Try
    End Function

#End Region

#Region "SET"
    ''' <summary>
    ''' An empty or whitespace-only key uses a fixed default, and a null key throws in Trim. The key
    ''' text is UTF-8 encoded, so non-ASCII characters take several bytes each and count against the
    ''' 8-byte limit.
    ''' </summary>
    Friend Shared Sub SetDESKey(ByRef des As DESCryptoServiceProvider, ByVal key As String)
        Dim b As Byte()
        Try
            If key.Trim().Length = 0 Then
                b = System.Text.UTF8Encoding.UTF8.GetBytes("DefltDES")
            Else
                b = System.Text.UTF8Encoding.UTF8.GetBytes(key)
            End If

            ' Key and IV are both the first 8 bytes of b, so two keys sharing their first 8 UTF-8
            ' bytes behave the same.
            des.Key = StaticalClass.ResizeBytesArray(b, 8)
            des.IV = StaticalClass.ResizeBytesArray(b, 8)
        Catch Ex As Exception
            Throw
        Finally
            b = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Same scheme as SetDESKey with its own default text; both key and IV are 8 bytes.
    ''' </summary>
    Friend Shared Sub SetRC2Key(ByRef RC2 As RC2CryptoServiceProvider, ByVal key As String)
        Dim b As Byte()
        Try
            If key.Trim().Length = 0 Then
                b = System.Text.UTF8Encoding.UTF8.GetBytes("DefltRC2")
            Else
                b = System.Text.UTF8Encoding.UTF8.GetBytes(key)
            End If

            RC2.Key = StaticalClass.ResizeBytesArray(b, 8)
            RC2.IV = StaticalClass.ResizeBytesArray(b, 8)
        Catch Ex As Exception
            Throw Ex
        Finally
            b = Nothing
        End Try
    End Sub
    Friend Shared Sub SetRijndaelKey(ByRef Rijndael As RijndaelManaged, ByVal key As String)
        Dim b As Byte()
        Try
            If key.Trim().Length = 0 Then
                b = System.Text.UTF8Encoding.UTF8.GetBytes("DefltKeyRijndael")
            Else
                b = System.Text.UTF8Encoding.UTF8.GetBytes(key)
            End If

            ' Rijndael uses 16 bytes for both key and IV, so keys longer than 16 UTF-8 bytes are
            ' cut to their first 16.
            Rijndael.Key = StaticalClass.ResizeBytesArray(b, 16)
            Rijndael.IV = StaticalClass.ResizeBytesArray(b, 16)
        Catch Ex As Exception
            Throw Ex
        Finally
            b = Nothing
        End Try
    End Sub
    Friend Shared Sub SetTripleDESKey(ByRef TripleDES As TripleDESCryptoServiceProvider, ByVal key As String)
        Dim b As Byte()
        Try
            If key.Trim().Length = 0 Then
                b = System.Text.UTF8Encoding.UTF8.GetBytes("DefaultKeyTriple")
            Else
                b = System.Text.UTF8Encoding.UTF8.GetBytes(key)
            End If

            ' The 8-byte IV is only the first half of the 16 key bytes.
            TripleDES.Key = StaticalClass.ResizeBytesArray(b, 16)
            TripleDES.IV = StaticalClass.ResizeBytesArray(b, 8)
        Catch Ex As Exception
            Throw Ex
        Finally
            b = Nothing
        End Try
    End Sub
#End Region

End Class
