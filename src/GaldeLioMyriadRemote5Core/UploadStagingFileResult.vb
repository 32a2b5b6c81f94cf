' Reply message for a staging file upload, with success as a required header.
Imports System.ServiceModel

<MessageContract()>
Public Class UploadStagingFileResult

    <MessageHeader(MustUnderstand:=True)>
    Public Success As Boolean

    Public Sub New()
    End Sub
End Class
