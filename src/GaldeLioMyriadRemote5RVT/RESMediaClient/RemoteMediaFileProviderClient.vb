Option Strict On
Option Explicit On


Namespace RESMediaClient
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetConversionProgress", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetConversionProgressRequest
        
        ''' <summary>
        ''' Because the contract is wrapped, this field travels as a child element of the
        ''' GetConversionProgress wrapper, and its name is the element name, so the server has to
        ''' expect an element called requestGuid in the same namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public requestGuid As String
        
        ''' <summary>
        ''' Builds a request whose requestGuid is Nothing; set the field before sending it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal requestGuid As String)
            MyBase.New
            Me.requestGuid = requestGuid
        End Sub
    End Class
    
    ''' <summary>
    ''' The reply to GetConversionProgressRequest. The wrapper element is named
    ''' GetConversionProgressResponse in the same namespace as the request, and the single body
    ''' member is read from inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetConversionProgressResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetConversionProgressResponse
        
        ''' <summary>
        ''' Filled from the reply element named GetConversionProgressResult inside the wrapper.
        ''' Callers read the progress from this field rather than receiving a ConversionProgress
        ''' directly.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public GetConversionProgressResult As GaldeLio.MyriadRemote5.Core.ConversionProgress
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetConversionProgressResult As GaldeLio.MyriadRemote5.Core.ConversionProgress)
            MyBase.New
            Me.GetConversionProgressResult = GetConversionProgressResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Thin proxy over ClientBase, like RemoteEditServerClient: each method passes its request
    ''' unchanged to MyBase.Channel and returns what the channel returns.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class RemoteMediaFileProviderClient
        Inherits System.ServiceModel.ClientBase(Of GaldeLio.MyriadRemote5.RVT.RESMediaClient.IRemoteMediaFileProvider)
        Implements GaldeLio.MyriadRemote5.RVT.RESMediaClient.IRemoteMediaFileProvider
        
        ''' <summary>
        ''' Takes the endpoint for IRemoteMediaFileProvider from the application configuration.
        ''' ClientBase throws when the configuration holds no such endpoint, or more than one, since
        ''' it can't choose.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the configured endpoint element with this name. This is the constructor to use
        ''' when the configuration lists several endpoints for the contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and settings from the named configuration endpoint, but sends to
        ''' remoteAddress instead of the configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file at all, because both the binding and the address are given
        ''' in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The first use of MyBase.Channel creates and opens the channel. Communication errors come
        ''' back as CommunicationException or FaultException. Once the channel has faulted, this
        ''' client can't be used again, so abort it and make a new one.
        ''' </summary>
        Public Function PrepareMediaFile(ByVal request As MediaFileRequest) As PrepareMediaFileStatus Implements IRemoteMediaFileProvider.PrepareMediaFile
            Return MyBase.Channel.PrepareMediaFile(request)
        End Function
        
        ''' <summary>
        ''' Returns the channel's task without awaiting it. Service errors therefore surface when
        ''' the caller awaits, although creating the channel can still throw here.
        ''' </summary>
        Public Function PrepareMediaFileAsync(ByVal request As MediaFileRequest) As System.Threading.Tasks.Task(Of PrepareMediaFileStatus) Implements IRemoteMediaFileProvider.PrepareMediaFileAsync
            Return MyBase.Channel.PrepareMediaFileAsync(request)
        End Function
        
        ''' <summary>
        ''' Takes and returns the message-contract wrappers rather than a plain string and
        ''' ConversionProgress. A caller builds New GetConversionProgressRequest(guid) and then
        ''' reads GetConversionProgressResult from the reply.
        ''' </summary>
        Public Function GetConversionProgress(ByVal request As GetConversionProgressRequest) As GetConversionProgressResponse Implements IRemoteMediaFileProvider.GetConversionProgress
            Return MyBase.Channel.GetConversionProgress(request)
        End Function
        
        Public Function GetConversionProgressAsync(ByVal request As GetConversionProgressRequest) As System.Threading.Tasks.Task(Of GetConversionProgressResponse) Implements IRemoteMediaFileProvider.GetConversionProgressAsync
            Return MyBase.Channel.GetConversionProgressAsync(request)
        End Function
        
        Public Function UploadMediaFile(ByVal request As MediaFileUpload) As UploadMediaFileResult Implements IRemoteMediaFileProvider.UploadMediaFile
            Return MyBase.Channel.UploadMediaFile(request)
        End Function
        
        Public Function UploadMediaFileAsync(ByVal request As MediaFileUpload) As System.Threading.Tasks.Task(Of UploadMediaFileResult) Implements IRemoteMediaFileProvider.UploadMediaFileAsync
            Return MyBase.Channel.UploadMediaFileAsync(request)
        End Function
        
        ''' <summary>
        ''' Uses the same MediaFileRequest type as PrepareMediaFile, so one request object can be
        ''' passed to both calls.
        ''' </summary>
        Public Function DownloadMediaFile(ByVal request As MediaFileRequest) As MediaFileDownload Implements IRemoteMediaFileProvider.DownloadMediaFile
            Return MyBase.Channel.DownloadMediaFile(request)
        End Function
        
        Public Function DownloadMediaFileAsync(ByVal request As MediaFileRequest) As System.Threading.Tasks.Task(Of MediaFileDownload) Implements IRemoteMediaFileProvider.DownloadMediaFileAsync
            Return MyBase.Channel.DownloadMediaFileAsync(request)
        End Function
    End Class
    
End Namespace
