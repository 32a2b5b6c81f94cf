' Request message asking for a media file, naming the media id, file part, format, session and
' request guid, all carried in the body.
Imports System.ServiceModel

<MessageContract()>
Public Class MediaFileRequest

    <MessageBodyMember(Order:=1)>
    Public Property MediaId As Integer

    <MessageBodyMember(Order:=2)>
    Public Property FilePart As FilePartFlags

    <MessageBodyMember(Order:=3)>
    Public Property Format As TransferFormatEnum

    <MessageBodyMember(Order:=4)>
    Public Property SessionId As String

    <MessageBodyMember(Order:=4)>
    Public Property RequestGuid As String

    Public Sub New()
    End Sub

End Class
