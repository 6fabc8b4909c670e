Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Public Class DataEncryption

    Public Shared Function Encrypt(ByVal data As String, ByVal password As String) As String
        Dim des As TripleDESCryptoServiceProvider
        Dim hashMD5 As MD5CryptoServiceProvider
        Dim byteHash As Byte()
        Dim byteBuff As Byte()
        Dim IV(7) As Byte

        byteBuff = ASCIIEncoding.ASCII.GetBytes(data)

        'access MD5CryptoServiceProvider
        hashMD5 = New MD5CryptoServiceProvider

        'obtain a 16 byte hash of the Encryption password  
        byteHash = hashMD5.ComputeHash(ASCIIEncoding.UTF8.GetBytes(password))

        'copy the first 8 bytes of the hash into a new array
        'to use as IV
        Array.Copy(byteHash, IV, IV.Length)

        'access TripleDESCryptoServiceProvider
        des = New TripleDESCryptoServiceProvider
        'add the 16 byte hash to the service provider as Encryption key
        des.Key = byteHash
        'add the 8 byte array as Initialization Vector
        des.IV = IV

        'create Cryptography object to perform encryption    
        Dim Encryptor As ICryptoTransform = des.CreateEncryptor()

        'Creates an in-memory stream to hold the value
        Dim ms As New System.IO.MemoryStream()
        'Create a CryptoStream for the encryption values in memory
        Dim cs As New CryptoStream(ms, Encryptor, CryptoStreamMode.Write)

        'Write the entire byte sequence to be encrypted
        cs.Write(byteBuff, 0, byteBuff.Length)
        cs.FlushFinalBlock()

        ms.Position = 0
        'holds the entire encrypted value
        Dim RetVal(CType(ms.Length - 1, Integer)) As Byte
        'takes the encrypted bytes from memory
        ms.Read(RetVal, 0, ms.Length)
        cs.Close()

        'Returns the Base64 string representation of the encrypted bytes
        Dim val As String = Convert.ToBase64String(RetVal)
        Return val
    End Function

    Public Shared Function Decrypt(ByVal data As String, ByVal password As String) As String

        Dim byteBuff As Byte()
        Dim hashMD5 As MD5CryptoServiceProvider
        Dim byteHash As Byte()
        Dim IV(7) As Byte
        Dim des As TripleDESCryptoServiceProvider
        Dim decryptor As ICryptoTransform
        Dim ms As MemoryStream
        Dim cs As CryptoStream
        Dim RetVal As Byte()

        byteBuff = Convert.FromBase64String(data)

        'access MD5CryptoServiceProvider
        hashMD5 = New MD5CryptoServiceProvider
        'obtain a 16 byte hash of the Encryption password  
        byteHash = hashMD5.ComputeHash(ASCIIEncoding.UTF8.GetBytes(password))

        'copy the first 8 bytes of the hash into a new array
        'to use as IV
        Array.Copy(byteHash, IV, IV.Length)

        'access TripleDESCryptoServiceProvider
        des = New TripleDESCryptoServiceProvider
        'add the 16 byte hash to the service provider as Encryption key
        des.Key = byteHash
        'add the 8 byte array as Initialization Vector
        des.IV = IV

        'create Decryption transform object to perform Decryption    
        decryptor = des.CreateDecryptor()

        'create a memorystream to hold the Decryption value
        ms = New MemoryStream()
        cs = New CryptoStream(ms, decryptor, CryptoStreamMode.Write)

        'Write the entire byte sequence to be Decrypted
        cs.Write(byteBuff, 0, byteBuff.Length)
        cs.FlushFinalBlock()

        ms.Position = 0
        'holds the entire Decrypted value
        ReDim RetVal(CType(ms.Length - 1, Integer))

        'read from memory stream
        ms.Read(RetVal, 0, ms.Length)
        cs.Close()
        Dim val As String = ASCIIEncoding.ASCII.GetString(RetVal)
        Return val
    End Function
End Class
