' Describes a WCF streamed download message: headers carry the stream length, session, requested
' file part and transfer format, and the single body member is the file stream itself. Direction
' is fixed to Download and kept out of serialization. Disposing the message disposes its stream
' and raises Disposed so the owner can clean up after the transfer.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.ServiceModel

<MessageContract()>
Public Class MediaFileDownload
    Implements IMediaFileTransfer


    ''' <summary>
    ''' MustUnderstand makes the receiver reject the message if it cannot process this header; the
    ''' same holds for each header below.
    ''' </summary>
    <MessageHeader(MustUnderstand:=True)>
    Public Property FileStreamLength As Long Implements IMediaFileTransfer.FileStreamLength

    <MessageHeader(MustUnderstand:=True)>
    Public Property SessionId As String Implements IMediaFileTransfer.SessionId

    <MessageHeader(MustUnderstand:=True)>
    Public Property FilePart As FilePartFlags

    <MessageHeader(MustUnderstand:=True)>
    Public Property Format As TransferFormatEnum

    <IgnoreDataMember()>
    Public ReadOnly Property Direction As TransferDirectionEnum Implements IMediaFileTransfer.Direction
        Get
            Return TransferDirectionEnum.Download
        End Get
    End Property


    ''' <summary>
    ''' In a streamed message contract the stream is the only body member, so every other value
    ''' travels as a header.
    ''' </summary>
    <MessageBodyMember(Order:=1)>
    Public Property FileStream As Stream Implements IMediaFileTransfer.FileStream


    Public Sub New()
    End Sub

    Public Event Disposed(sender As Object, e As EventArgs)

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Dim e_Mode As DebugMode = BRDebug.EnterMethod()

                ' The stream may be a FileTransferProgressStream or, on the receiving side, the
                ' plain stream that the framework built.
                If FileStream IsNot Nothing Then
                    FileStream.Dispose()
                End If

                ' Raised once, on the first disposal, after the stream has been closed.
                RaiseEvent Disposed(sender:=Me, e:=EventArgs.Empty)

                BRDebug.ExitMethod(e_Mode)
            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
