Public Class CryptorEngine
    ' The project's one encryption key (Encryption.key).
    Private Shared ReadOnly key As String = New Encryption().key
#Region "Public Methods "

    ''' <summary>
    ''' Encrypt a string using dual encryption method. Return a encrypted cipher Text
    ''' </summary>
    ''' <param name="toEncrypt">string to be encrypted</param>
    ''' <param name="useHashing">use hashing? send to for extra secirity</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Encrypt(ByVal toEncrypt As String, ByVal useHashing As Boolean) As String
        Dim keyArray As Byte()
        Dim toEncryptArray As Byte() = System.Text.UTF8Encoding.UTF8.GetBytes(toEncrypt)

        'If hashing use get hashcode regards to your key
        If useHashing Then
            'Create a MD5Crypto object
            Dim hashmd5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            keyArray = hashmd5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(key))
            'Always release the resources and flush data
            ' of the Cryptographic service provide. Best Practice

            hashmd5.Clear()
        Else
            keyArray = System.Text.UTF8Encoding.UTF8.GetBytes(key)
        End If



        Dim tdes As New System.Security.Cryptography.TripleDESCryptoServiceProvider()
        'set the secret key for the tripleDES algorithm
        tdes.Key = keyArray

        'mode of operation. there are other 4 modes.
        'We choose ECB(Electronic code Book)
        tdes.Mode = System.Security.Cryptography.CipherMode.ECB
        'padding mode(if any extra byte added)
        tdes.Padding = System.Security.Cryptography.PaddingMode.PKCS7
        Dim cTransform As System.Security.Cryptography.ICryptoTransform = tdes.CreateEncryptor()
        'transform the specified region of bytes array to resultArray
        Dim resultArray As Byte() = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length)
        'Release resources held by TripleDes Encryptor
        tdes.Clear()
        'Return the encrypted data into unreadable string format
        Return Convert.ToBase64String(resultArray, 0, resultArray.Length)
    End Function

    Public Shared Function EncryptWithout7(ByVal toEncrypt As String, ByVal useHashing As Boolean) As String
        Dim keyArray As Byte()
        Dim toEncryptArray As Byte() = System.Text.UTF8Encoding.UTF8.GetBytes(toEncrypt)

        'If hashing use get hashcode regards to your key
        If useHashing Then
            'Create a MD5Crypto object
            Dim hashmd5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            keyArray = hashmd5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(key))
            'Always release the resources and flush data
            ' of the Cryptographic service provide. Best Practice

            hashmd5.Clear()
        Else
            'if hashing was not implemented get the byte code of the key
            keyArray = System.Text.UTF8Encoding.UTF8.GetBytes(key)
        End If



        Dim tdes As New System.Security.Cryptography.TripleDESCryptoServiceProvider()
        'set the secret key for the tripleDES algorithm
        tdes.Key = keyArray

        'mode of operation. there are other 4 modes.
        'We choose ECB(Electronic code Book)
        tdes.Mode = System.Security.Cryptography.CipherMode.ECB
        'padding mode(if any extra byte added)
        tdes.Padding = System.Security.Cryptography.PaddingMode.PKCS7
        Dim cTransform As System.Security.Cryptography.ICryptoTransform = tdes.CreateEncryptor()
        'transform the specified region of bytes array to resultArray
        Dim resultArray As Byte() = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length)
        'Release resources held by TripleDes Encryptor
        tdes.Clear()
        'Return the encrypted data into unreadable string format
        Return Convert.ToBase64String(resultArray, 0, resultArray.Length)
    End Function

    ''' <summary>
    ''' Decrypt the given string using the dual Decrypt method. Return a Decrypted clear string
    ''' </summary>
    ''' <param name="cipherString">encrypted string</param>
    ''' <param name="useHashing">Did you use hashing to encrypt this data? pass true is yes</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Decrypt(ByVal cipherString As String, ByVal useHashing As Boolean) As String
        Dim keyArray As Byte()
        'get the byte code of the string

        Dim toEncryptArray As Byte() = Convert.FromBase64String(cipherString)

        If useHashing Then
            'if hashing was used get the hash code with regards to your key
            Dim hashmd5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            keyArray = hashmd5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(key))
            'release any resource held by the MD5CryptoServiceProvider

            hashmd5.Clear()
        Else
            'if hashing was not implemented get the byte code of the key
            keyArray = System.Text.UTF8Encoding.UTF8.GetBytes(key)
        End If

        Dim tdes As New System.Security.Cryptography.TripleDESCryptoServiceProvider()
        'set the secret key for the tripleDES algorithm
        tdes.Key = keyArray
        'mode of operation. there are other 4 modes.
        'We choose ECB(Electronic code Book)

        tdes.Mode = System.Security.Cryptography.CipherMode.ECB
        'padding mode(if any extra byte added)
        tdes.Padding = System.Security.Cryptography.PaddingMode.PKCS7

        Dim cTransform As System.Security.Cryptography.ICryptoTransform = tdes.CreateDecryptor()
        Dim resultArray As Byte() = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length)
        'Release resources held by TripleDes Encryptor                
        tdes.Clear()
        'return the Clear decrypted TEXT
        Return System.Text.UTF8Encoding.UTF8.GetString(resultArray)
    End Function

    Public Shared Function DecryptWithout7(ByVal cipherString As String, ByVal useHashing As Boolean) As String
        Dim keyArray As Byte()
        'get the byte code of the string

        Dim toEncryptArray As Byte() = Convert.FromBase64String(cipherString)

        If useHashing Then
            'if hashing was used get the hash code with regards to your key
            Dim hashmd5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            keyArray = hashmd5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(key))
            'release any resource held by the MD5CryptoServiceProvider

            hashmd5.Clear()
        Else
            'if hashing was not implemented get the byte code of the key
            keyArray = System.Text.UTF8Encoding.UTF8.GetBytes(key)
        End If

        Dim tdes As New System.Security.Cryptography.TripleDESCryptoServiceProvider()
        'set the secret key for the tripleDES algorithm
        tdes.Key = keyArray
        'mode of operation. there are other 4 modes.
        'We choose ECB(Electronic code Book)

        tdes.Mode = System.Security.Cryptography.CipherMode.ECB
        'padding mode(if any extra byte added)
        tdes.Padding = System.Security.Cryptography.PaddingMode.PKCS7

        Dim cTransform As System.Security.Cryptography.ICryptoTransform = tdes.CreateDecryptor()
        Dim resultArray As Byte() = cTransform.TransformFinalBlock(toEncryptArray, 0, toEncryptArray.Length)
        'Release resources held by TripleDes Encryptor                
        tdes.Clear()
        'return the Clear decrypted TEXT
        Return System.Text.UTF8Encoding.UTF8.GetString(resultArray)
    End Function

#End Region

End Class
