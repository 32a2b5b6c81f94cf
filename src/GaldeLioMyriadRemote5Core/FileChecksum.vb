' Computes the SHA-256 hash of a file's contents and returns it as lowercase hex with no
' separators, 64 characters long.
Imports System.IO
Imports System.Security.Cryptography

Public Class FileChecksum
    Public Shared Function Create(ByVal filePath As String) As String

        Dim e_Mode As DebugMode = BRDebug.EnterMethod(, DebugMode.Normal)

        Dim result As String = String.Empty

        Try

            Using sha256 As SHA256 = SHA256.Create()

                Using stream As FileStream = File.OpenRead(filePath)

                    stream.Position = 0

                    ' BitConverter yields text like "AB-01"; removing dashes and lowercasing gives
                    ' "ab01".
                    result = BitConverter.ToString(sha256.ComputeHash(stream)).Replace("-", String.Empty).ToLowerInvariant()

                End Using

            End Using

        Catch ex As Exception
            ' Errors such as a missing file are logged and rethrown, so the empty initial result
            ' is never returned on failure.
            BRDebug.Append(ex)
            Throw
        Finally
            BRDebug.ExitMethod(e_Mode)
        End Try

        Return result

    End Function

End Class
