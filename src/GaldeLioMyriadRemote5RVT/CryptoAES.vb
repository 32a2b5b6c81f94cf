Imports GaldeLio.Common5.Logging1
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts and decrypts strings with AES-256 in CBC mode. The key is derived from a password and
''' salt, and the result is carried as Base64 text. The same password, salt and IV must be given to
''' Decrypt as to Encrypt.
''' </summary>
Public Class CryptoAES

    Private Const CryptoKeySize As Integer = 256
    ''' <summary>
    ''' The same count must be used on both sides, because changing it changes every derived key and
    ''' makes earlier ciphertext undecryptable.
    ''' </summary>
    Private Const CryptoIterations As Integer = 2 'The number of iterations for the operation. 

    Public Shared Function Encrypt(plainText As String, password As String, salt As String, IV As String) As String
        EnterMethod(DebugMode.Maximum)

        If String.IsNullOrEmpty(plainText) Then
            ExitMethod(DebugMode.Maximum, "plaintext is empty")
            Return ""
        End If

        Try

            Dim ivStringBytes As Byte() = Encoding.ASCII.GetBytes(IV)
            Dim saltStringBytes As Byte() = Encoding.ASCII.GetBytes(salt)
            Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)
            ' 256 / 8 gives a 32-byte key. Salt and IV are read as ASCII bytes, so with the
            ' default 128-bit block size the IV must come to exactly 16 bytes or the transform
            ' creation throws.
            Dim keyBytes As Byte() = New Rfc2898DeriveBytes(password, saltStringBytes, CryptoIterations).GetBytes(CInt(CryptoKeySize / 8))
            Dim cipherTextBytes As Byte()

            Using symmetricKey = New RijndaelManaged() With {.Mode = CipherMode.CBC}
                Using encryptor = symmetricKey.CreateEncryptor(keyBytes, ivStringBytes)
                    Using memoryStream = New MemoryStream
                        Using cryptoStream = New CryptoStream(memoryStream, encryptor, CryptoStreamMode.Write)
                            cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
                            ' Writes the final padded block. Without it, the last block would be
                            ' missing from the stream's bytes taken on the next line.
                            cryptoStream.FlushFinalBlock()
                            cipherTextBytes = memoryStream.ToArray()
                        End Using
                    End Using
                End Using
            End Using

            Encrypt = Convert.ToBase64String(cipherTextBytes)
        Catch ex As Exception
            Encrypt = ""
            ExitMethod(DebugMode.Maximum, "Encrypt failed: " & ex.Message)
            ' The failure is logged and then rethrown, so callers see the exception rather than an
            ' empty result.
            Throw
        End Try

        ExitMethod(DebugMode.Maximum)
    End Function

    Public Shared Function Decrypt(cipherText As String, password As String, salt As String, IV As String) As String
        EnterMethod(DebugMode.Maximum)

        If String.IsNullOrEmpty(cipherText) Then
            ExitMethod(DebugMode.Maximum, "ciphertext is empty")
            Return ""
        End If

        Try

            Dim ivStringBytes As Byte() = Encoding.ASCII.GetBytes(IV)
            Dim saltStringBytes As Byte() = Encoding.ASCII.GetBytes(salt)
            Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
            Dim keyBytes As Byte() = New Rfc2898DeriveBytes(password, saltStringBytes, CryptoIterations).GetBytes(CInt(CryptoKeySize / 8))
            ' CBC padding only ever lengthens the data, so a buffer as long as the ciphertext can
            ' always hold the plaintext.
            Dim plainTextBytes(cipherTextBytes.Length - 1) As Byte
            Dim decryptedByteCount As Integer = 0

            Using symmetricKey = New RijndaelManaged() With {.Mode = CipherMode.CBC}
                Using decryptor = symmetricKey.CreateDecryptor(keyBytes, ivStringBytes)
                    Using memoryStream = New MemoryStream(cipherTextBytes)
                        Using cryptoStream = New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)
                            decryptedByteCount = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)
                        End Using
                    End Using
                End Using
            End Using

            ' Only the bytes actually read are decoded. For example, a 5-byte plaintext encrypts
            ' to one 16-byte block; decrypting it fills a 16-byte buffer but returns a count of 5.
            Decrypt = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)
        Catch ex As Exception
            Decrypt = ""
            ExitMethod(DebugMode.Maximum, "Decrypt failed: " & ex.Message)
            Throw
        End Try

        ExitMethod(DebugMode.Maximum)
    End Function
End Class
