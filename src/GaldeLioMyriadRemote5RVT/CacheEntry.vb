''' <summary>
''' Describes one candidate cache file for a media item: which part it holds, its quality and its
''' path, with existence and modification time read from disk on every access.
''' </summary>
Public Class CacheEntry


    Public Property MediaId As Integer

    Public Property PartType As CachePartTypeEnum

    Public Property FullPath As String

    Public Property AudioFormat As MyriadRvtMediaCache.CachePartAudioFormatEnum

    Public ReadOnly Property FileLastModifiedUtc As Date
        Get
            If FileExists Then
                Return New IO.FileInfo(FullPath).LastWriteTimeUtc
            Else
                ' Nothing here yields the default Date value rather than a null, so callers should
                ' check FileExists first.
                Return Nothing
            End If
        End Get

    End Property

    Public ReadOnly Property FileExists As Boolean
        Get
            Return ___BRGeneral.CheckFileExists(FullPath)
        End Get
    End Property

    Public Sub New(mediaId As Integer)
        Me.MediaId = mediaId
    End Sub

    <Flags>
    Enum CachePartTypeEnum
        None = 1
        Start = 2
        [End] = 4
        Full = 8

    End Enum

End Class
