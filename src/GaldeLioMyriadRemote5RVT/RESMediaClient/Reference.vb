' Declares the client side of a remote media file service: one service contract with prepare,
' conversion-progress, upload and download operations, and the enumerations used by its
' XML-serialized messages. Each operation appears twice, as a blocking method and as a
' Task-returning method, and both forms share the same Action and ReplyAction, so they send the
' same message and differ only in how the caller waits. SessionMode.NotAllowed means the channel
' keeps no session between calls, so each request message must carry everything the server needs.
' The enumerations are serialized by the XmlSerializer under the service's core data namespace.
Option Strict On
Option Explicit On


Namespace RESMediaClient
    
    ''' <summary>
    ''' No values are given, so the members are numbered 0 to 3 in the order shown, and Queued is
    ''' the default. The XmlSerializer writes the member name, so renaming a member changes the text
    ''' sent and received.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/GaldeLio.MyriadRemote5.Core")>  _
    Public Enum ConversionStatusEnum
        
        Queued
        
        Working
        
        Failed
        
        Completed
    End Enum
    
    ''' <summary>
    ''' Each member is a separate bit, so values can be combined: Start Or [End] gives 2 + 4 = 6,
    ''' which the XmlSerializer writes as the names separated by a space, "Start End". None is 1
    ''' rather than 0, so the value 0 has no name here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.FlagsAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/GaldeLio.MyriadRemote5.Core")>  _
    Public Enum FilePartFlags
        
        None = 1
        
        Start = 2
        
        ''' <summary>
        ''' The brackets are needed because End is a Visual Basic keyword; the serialized name is
        ''' still End.
        ''' </summary>
        [End] = 4
        
        Full = 8
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="RESMediaClient.IRemoteMediaFileProvider", SessionMode:=System.ServiceModel.SessionMode.NotAllowed)>  _
    Public Interface IRemoteMediaFileProvider
        
        ''' <summary>
        ''' SupportFaults lets the XmlSerializer handle fault messages, so an exception declared by
        ''' the server reaches the caller as a FaultException(Of Exception) instead of a general
        ''' communication error.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteMediaFileProvider/PrepareMediaFile", ReplyAction:="http://tempuri.org/IRemoteMediaFileProvider/PrepareMediaFileResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.Exception), Action:="http://tempuri.org/IRemoteMediaFileProvider/PrepareMediaFileExceptionFault", Name:="Exception", [Namespace]:="http://schemas.datacontract.org/2004/07/System"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function PrepareMediaFile(ByVal request As MediaFileRequest) As PrepareMediaFileStatus
        
        ''' <summary>
        ''' Sends the same message as PrepareMediaFile, but the caller awaits the Task instead of
        ''' blocking its thread.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteMediaFileProvider/PrepareMediaFile", ReplyAction:="http://tempuri.org/IRemoteMediaFileProvider/PrepareMediaFileResponse")>  _
        Function PrepareMediaFileAsync(ByVal request As MediaFileRequest) As System.Threading.Tasks.Task(Of PrepareMediaFileStatus)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteMediaFileProvider/GetConversionProgress", ReplyAction:="http://tempuri.org/IRemoteMediaFileProvider/GetConversionProgressResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.Exception), Action:="http://tempuri.org/IRemoteMediaFileProvider/GetConversionProgressExceptionFault", Name:="Exception", [Namespace]:="http://schemas.datacontract.org/2004/07/System"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetConversionProgress(ByVal request As GetConversionProgressRequest) As GetConversionProgressResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteMediaFileProvider/GetConversionProgress", ReplyAction:="http://tempuri.org/IRemoteMediaFileProvider/GetConversionProgressResponse")>  _
        Function GetConversionProgressAsync(ByVal request As GetConversionProgressRequest) As System.Threading.Tasks.Task(Of GetConversionProgressResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteMediaFileProvider/UploadMediaFile", ReplyAction:="http://tempuri.org/IRemoteMediaFileProvider/UploadMediaFileResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.Exception), Action:="http://tempuri.org/IRemoteMediaFileProvider/UploadMediaFileExceptionFault", Name:="Exception", [Namespace]:="http://schemas.datacontract.org/2004/07/System"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UploadMediaFile(ByVal request As MediaFileUpload) As UploadMediaFileResult
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteMediaFileProvider/UploadMediaFile", ReplyAction:="http://tempuri.org/IRemoteMediaFileProvider/UploadMediaFileResponse")>  _
        Function UploadMediaFileAsync(ByVal request As MediaFileUpload) As System.Threading.Tasks.Task(Of UploadMediaFileResult)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteMediaFileProvider/DownloadMediaFile", ReplyAction:="http://tempuri.org/IRemoteMediaFileProvider/DownloadMediaFileResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.Exception), Action:="http://tempuri.org/IRemoteMediaFileProvider/DownloadMediaFileExceptionFault", Name:="Exception", [Namespace]:="http://schemas.datacontract.org/2004/07/System"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DownloadMediaFile(ByVal request As MediaFileRequest) As MediaFileDownload
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IRemoteMediaFileProvider/DownloadMediaFile", ReplyAction:="http://tempuri.org/IRemoteMediaFileProvider/DownloadMediaFileResponse")>  _
        Function DownloadMediaFileAsync(ByVal request As MediaFileRequest) As System.Threading.Tasks.Task(Of MediaFileDownload)
    End Interface
    
    ''' <summary>
    ''' The members are written by name, so the lowercase mp3 appears on the wire exactly as
    ''' spelled. Changing it to another case would stop it from matching the server's value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/GaldeLio.MyriadRemote5.Core")>  _
    Public Enum TransferFileFormatEnum
        
        Wav
        
        Opus
        
        mp3
    End Enum
    
    ''' <summary>
    ''' Original has the value 0, so a message that leaves this field unset carries Original.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/GaldeLio.MyriadRemote5.Core")>  _
    Public Enum TransferFormatEnum
        
        Original
        
        CompressedLow
        
        CompressedHigh
    End Enum
End Namespace
