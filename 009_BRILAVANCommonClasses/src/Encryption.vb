Imports System.Security.Cryptography
Imports System.Text
Public Class Encryption
    ''' <summary>
    ''' Every method derives its cipher key from this string, so changing it makes values already
    ''' encrypted under the old string fail to decrypt.
    ''' </summary>
    Public key As String = "YOUR_ENCRYPTION_KEY"
    Public Function encrypt(_stringtoencrypt As String) As String
        Dim strReturn As String = String.Empty
        Try
            ' encryption already logs and returns Nothing when it fails, so on that path this
            ' method returns Nothing rather than String.Empty; this Catch only sees exceptions
            ' that escape encryption.
            strReturn = encryption(_stringtoencrypt)
        Catch ex As Exception
            Call ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            strReturn = String.Empty
        End Try
        Return strReturn
    End Function

    ''' <summary>
    ''' Produces the Base64 text that decrypt reverses; both encode the text as UTF-8, so any
    ''' character round-trips.
    ''' </summary>
    Public Function encryption(strToEncrypt As String) As String
        Try
            Dim des As New TripleDESCryptoServiceProvider()
            Dim md5 As New MD5CryptoServiceProvider()
            'put the string into a byte array
            Dim byteHash As Byte() = md5.ComputeHash(ASCIIEncoding.ASCII.GetBytes(Key))
            md5 = Nothing
            'Assign the Key property of the TripleDESCryptoServiceProvider to the byteHash (the Encrypt Key);  
            des.Key = byteHash
            ' ECB uses no IV, so the same key and plaintext always give the same ciphertext, and
            ' nothing besides the Base64 text needs storing.
            des.Mode = CipherMode.ECB
            'Defines the cipher mode to use--ECB is Electronic Code Book.  
            'Take the start type which in this case is standard string and convert it to a byte array.  
            'In .NET all strings are UniCode and are not null terminated.  
            Dim byteBuff As Byte() = Encoding.UTF8.GetBytes(strToEncrypt)
            'Return a base64 encoded string to the called  
            Return Convert.ToBase64String(des.CreateEncryptor().TransformFinalBlock(byteBuff, 0, byteBuff.Length))
        Catch e As Exception
            Call ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, e.Message & e.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Rewrites every cell of the first table in place and returns the same DataSet; any other
    ''' tables are left untouched.
    ''' </summary>
    Public Function encryptdata(datasettocencrypt As DataSet) As DataSet
        Try
            Dim des As New TripleDESCryptoServiceProvider()
            Dim md5 As New MD5CryptoServiceProvider()
            'put the string into a byte array
            Dim byteHash As Byte() = md5.ComputeHash(ASCIIEncoding.ASCII.GetBytes(Key))
            md5 = Nothing
            'Assign the Key property of the TripleDESCryptoServiceProvider to the byteHash (the Encrypt Key);  
            des.Key = byteHash
            des.Mode = CipherMode.ECB
            'Defines the cipher mode to use--ECB is Electronic Code Book.
            Dim cellvalue As String
            Dim byteBuff As Byte()
            Dim encryptselectedstringcontent As String
            For j = 0 To datasettocencrypt.Tables(0).Rows.Count - 1
                For i = 0 To datasettocencrypt.Tables(0).Columns.Count - 1
                    ' DBNull.ToString gives an empty string, so null cells are encrypted too and
                    ' come back as 12 Base64 characters of pure padding.
                    cellvalue = datasettocencrypt.Tables(0).Rows(j)(i).ToString()
                    If cellvalue IsNot Nothing Then
                        ' Cells are encoded as ASCII here, not UTF-8 as in encryption, so only
                        ' decryptDataSet or decryptDatatable, which also use ASCII, match this
                        ' output.
                        byteBuff = ASCIIEncoding.ASCII.GetBytes(cellvalue)
                        encryptselectedstringcontent = Convert.ToBase64String(des.CreateEncryptor().TransformFinalBlock(byteBuff, 0, byteBuff.Length))
                        ' Assigning a string only works for columns that accept strings; if it
                        ' throws, cells already rewritten stay encrypted while the method returns
                        ' Nothing.
                        datasettocencrypt.Tables(0).Rows(j)(i) = encryptselectedstringcontent
                    End If
                Next
            Next
            Return datasettocencrypt
        Catch e As Exception
            Call ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, e.Message & e.StackTrace)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reverses encryption: it decodes the Base64, decrypts with the same MD5-derived key in ECB
    ''' mode, and reads the bytes as UTF-8.
    ''' </summary>
    Public Function decrypt(strTodecrypt As String) As String
        Try
            Dim des As New TripleDESCryptoServiceProvider()
            Dim md5 As New MD5CryptoServiceProvider()
            Dim byteHash As Byte() = md5.ComputeHash(ASCIIEncoding.ASCII.GetBytes(Key))
            md5 = Nothing
            des.Key = byteHash
            des.Mode = CipherMode.ECB
            ' Text that is not valid Base64, or that was made with another key, throws here or
            ' during unpadding, and the method logs it and returns Nothing.
            Dim byteBuff As Byte() = Convert.FromBase64String(strTodecrypt)
            Dim strDecrypted As String = Encoding.UTF8.GetString(des.CreateDecryptor().TransformFinalBlock(byteBuff, 0, byteBuff.Length))
            Return strDecrypted
        Catch e As Exception
            Call ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, e.Message & e.StackTrace)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reverses encryptdata on the first table in place; cells that are DBNull or empty strings are
    ''' left as they are.
    ''' </summary>
    Public Function decryptDataSet(DatasettoDecrypt As DataSet) As DataSet
        Try
            Dim des As New TripleDESCryptoServiceProvider()
            Dim md5 As New MD5CryptoServiceProvider()
            Dim byteHash As Byte() = md5.ComputeHash(ASCIIEncoding.ASCII.GetBytes(Key))
            md5 = Nothing
            des.Key = byteHash
            des.Mode = CipherMode.ECB
            Dim i As Integer
            Dim j As Integer
            Dim k As String
            Dim byteBuff As Byte()
            For j = 0 To DatasettoDecrypt.Tables(0).Rows.Count - 1
                For i = 0 To DatasettoDecrypt.Tables(0).Columns.Count - 1
                    If Not (TypeOf DatasettoDecrypt.Tables(0).Rows(j)(i) Is DBNull) Then
                        k = DatasettoDecrypt.Tables(0).Rows(j)(i).ToString()
                        If k <> String.Empty Then
                            byteBuff = Convert.FromBase64String(k)
                            ' Reads the bytes as ASCII, matching encryptdata; a cell that
                            ' encryptdata made from a null cell comes back as an empty string.
                            Dim strDecrypted As String = ASCIIEncoding.ASCII.GetString(des.CreateDecryptor().TransformFinalBlock(byteBuff, 0, byteBuff.Length))
                            DatasettoDecrypt.Tables(0).Rows(j)(i) = strDecrypted
                        End If
                    End If
                Next
            Next
            ' Returns the same DataSet it was given, not a copy; if any cell fails, the earlier
            ' cells stay decrypted and Nothing is returned.
            Return DatasettoDecrypt
        Catch e As Exception
            Call ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, e.Message & e.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Does the same as decryptDataSet, but for a DataTable passed directly rather than the first
    ''' table of a DataSet.
    ''' </summary>
    Public Function decryptDatatable(DatatabletoDecrypt As DataTable) As DataTable
        Try
            Dim des As New TripleDESCryptoServiceProvider()
            Dim md5 As New MD5CryptoServiceProvider()
            Dim byteHash As Byte() = md5.ComputeHash(ASCIIEncoding.ASCII.GetBytes(Key))
            md5 = Nothing
            des.Key = byteHash
            des.Mode = CipherMode.ECB
            Dim i As Integer
            Dim j As Integer
            Dim k As String
            Dim byteBuff As Byte()
            For j = 0 To DatatabletoDecrypt.Rows.Count - 1
                For i = 0 To DatatabletoDecrypt.Columns.Count - 1
                    If Not (TypeOf DatatabletoDecrypt.Rows(j)(i) Is DBNull) Then
                        k = DatatabletoDecrypt.Rows(j)(i).ToString()
                        If k <> String.Empty Then
                            ' Every non-empty, non-null cell must hold Base64 text from
                            ' encryptdata; a single plain-text cell makes the whole call return
                            ' Nothing.
                            byteBuff = Convert.FromBase64String(k)
                            Dim strDecrypted As String = ASCIIEncoding.ASCII.GetString(des.CreateDecryptor().TransformFinalBlock(byteBuff, 0, byteBuff.Length))
                            DatatabletoDecrypt.Rows(j)(i) = strDecrypted
                        End If
                    End If
                Next
            Next
            Return DatatabletoDecrypt
        Catch e As Exception
            Call ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, e.Message & e.StackTrace)
            Return Nothing
        End Try
    End Function

End Class
