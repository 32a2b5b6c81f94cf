' Results telling a caller whether a media file needs conversion and which guid to track it by,
' one as a WCF header message and one as a plain class.
Imports System.ServiceModel

<MessageContract()>
Public Class PrepareMediaFileStatus

    <MessageHeader(MustUnderstand:=True)>
    Public Property RequiresConversion As Boolean

    <MessageHeader(MustUnderstand:=True)>
    Public Property RequestGuid As String

End Class

Public Class CreateMediaFilePreviewStatus

    Public Property RequiresConversion As Boolean
    Public Property ConversionGuid As String

End Class
