''' <summary>
''' Covers the encryption and settings layer with files in a fresh GUID-named temp folder per call,
''' so runs never share files. The CryptoFile theory encrypts and decrypts the same document with
''' RC2 and AES128 under one key string. With the last argument False the plain source stays;
''' decrypting with True leaves the encrypted input gone. Decrypting with a different key must throw
''' and leave no output file. CryptoString round-trips a comma-separated login line with the keyless
''' Standard type and four cipher types with an explicit key. SHA1 only gives the same text for the
''' same input, with no decryption. ApplicationSetting is driven in the order Open, UpdateValue,
''' Save, Close. A second instance then reads the values back, gets Nothing for a key never written,
''' and finds no section name readable in the file.
''' </summary>
Public Class CryptoSettingsTests

    Private Shared Function TempFile(ByVal name As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return Path.Combine(folder, name)
    End Function

    <Theory>
    <InlineData(CryptoType.RC2)>
    <InlineData(CryptoType.AES128)>
    Public Sub CryptoFile_RoundTrips_AndWrongKeyFails(ByVal type As CryptoType)
        Dim plain As String = TempFile("plain.xml")
        File.WriteAllText(plain, "<Trial><StartDate>2026/12/15</StartDate></Trial>")
        Dim secret As String = plain & ".enc", back As String = plain & ".out"
        Dim crypto As New CryptoFile()

        crypto.EncryptFile(plain, secret, type, "config", False)
        Assert.True(File.Exists(plain))
        Assert.NotEqual(File.ReadAllBytes(plain), File.ReadAllBytes(secret))
        crypto.DecryptFile(secret, back, type, "config", True)
        Assert.Equal(File.ReadAllText(plain), File.ReadAllText(back))
        Assert.False(File.Exists(secret))

        crypto.EncryptFile(plain, secret, type, "config", False)
        Assert.ThrowsAny(Of Exception)(Sub() crypto.DecryptFile(secret, back, type, "Trial", False))
        Assert.False(File.Exists(back))
    End Sub

    <Fact>
    Public Sub CryptoString_LoginTypeRoundTrips_AndSha1IsOneWay()
        Dim crypto As New CryptoString()
        Dim text As String = "1,管理者,administrator,9,2026/12/15,4,-,-,-"
        Dim secret As String = crypto.EncryptString(text, CryptoType.Standard)
        Assert.NotEqual(text, secret)
        Assert.Equal(text, crypto.DecryptString(secret, CryptoType.Standard))
        For Each type As CryptoType In {CryptoType.DES, CryptoType.RC2, CryptoType.TripleDES, CryptoType.Rijndael}
            Assert.Equal(text, crypto.DecryptString(crypto.EncryptString(text, type, "TellaNex-Key-2026"), type, "TellaNex-Key-2026"))
        Next

        Dim hash As String = crypto.EncryptString("ABC", CryptoType.SHA1)
        Assert.Equal(hash, crypto.EncryptString("ABC", CryptoType.SHA1))
        Assert.NotEqual(hash, crypto.EncryptString("ABD", CryptoType.SHA1))
    End Sub

    <Fact>
    Public Sub ApplicationSetting_SavedValuesReadBackAfterOpen()
        Dim configPath As String = TempFile("app.config")
        Dim plain As String = configPath & ".xml"
        File.WriteAllText(plain, "<configuration />")
        Dim crypto As New CryptoFile()
        crypto.EncryptFile(plain, configPath, CryptoType.RC2, "config", True)

        Dim setting As New ApplicationSetting(configPath)
        setting.Open()
        setting.UpdateValue("DataBaseSettings", "ServerName", "127.0.0.1,1433", True)
        setting.UpdateValue("DataBaseSettings", "DataBaseName", "TellaNex", True)
        setting.Save()
        setting.Close()

        Dim reader As New ApplicationSetting(configPath)
        reader.Open()
        Assert.Equal("127.0.0.1,1433", reader.GetValue("DataBaseSettings", "ServerName"))
        Assert.Equal("TellaNex", reader.GetValue("DataBaseSettings", "DataBaseName"))
        Assert.Null(reader.GetValue("DataBaseSettings", "UserID"))
        Assert.DoesNotContain("DataBaseSettings", File.ReadAllText(configPath, System.Text.Encoding.Default))
    End Sub

End Class
