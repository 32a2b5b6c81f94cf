' Reply message for a media file upload, with success as a required header.
Imports System.ServiceModel

<MessageContract()>
Public Class UploadMediaFileResult

    <MessageHeader(MustUnderstand:=True)>
    Public Success As Boolean

    Public Sub New()
    End Sub
End Class
