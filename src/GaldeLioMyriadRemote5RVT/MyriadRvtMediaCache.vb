''' <summary>
''' Keeps a process-wide cache folder and audio format, and maps a media item to the locally cached
''' audio files that may represent it. CreateCacheEntries builds the fixed set of candidate files
''' for an item. GetHighestQualityEntry filters those by part and minimum quality, then returns the
''' best one whose file exists on disk. CachePath must be set before either is used, since every
''' path is built from it.
''' </summary>
Public Class MyriadRvtMediaCache

#Region "Shared Local Variables"

    ''' <summary>
    ''' Shared, so one cache location and format serve every caller in the process.
    ''' </summary>
    Private Shared _cachePath As String
    Private Shared _LocalAudioFormat As Multimedia5.AudioFormat

    Private Shared _partsPath As String


#End Region


#Region "Public Properties"

    Public Shared Property CachePath As String
        Get
            Return _cachePath
        End Get
        Set(value As String)
            ' Assigning Nothing is ignored and keeps the previous folder; the parts subfolder is
            ' recomputed here so the two stay in step.
            If value IsNot Nothing Then
                _cachePath = value
                _partsPath = IO.Path.Combine(_cachePath, "Parts")
            End If
        End Set
    End Property

    Public Shared Property LocalAudioFormat As Multimedia5.AudioFormat
        Get
            Return _LocalAudioFormat
        End Get
        Set(value As Multimedia5.AudioFormat)
            _LocalAudioFormat = value
        End Set
    End Property

#End Region

#Region "Shared Helper Functions"
    ''' <summary>
    ''' Gives the path of the whole-item playback file in the cache root, named from the item's file
    ''' title with the extension for LocalAudioFormat, so that format must be assigned first.
    ''' </summary>
    Friend Shared Function GetPlaybackCacheMediaFilename(mediaId As Integer) As String
        Dim mediaName = MyriadDatabaseCore5.MyriadMedia.GetMediaItemFileTitle(mediaId)
        Dim fExt = "." & Multimedia5.AudioFormat.GetAudioFileExtension(LocalAudioFormat.FormatType)

        Return IO.Path.Combine(CachePath, mediaName & fExt)

    End Function

#End Region

    ''' <summary>
    ''' Returns six entries in a fixed order: start and end parts as .wav and full items as .opus,
    ''' each Hi before Lo, all under the Parts folder. For a title T the first is
    ''' Parts\T-start-hi.wav and the last Parts\T-lo.opus. No file is checked or created.
    ''' </summary>
    Friend Shared Function CreateCacheEntries(mediaId As Integer) As List(Of CacheEntry)

        Dim retVal = New List(Of CacheEntry)

        Dim mediaName = MyriadDatabaseCore5.MyriadMedia.GetMediaItemFileTitle(mediaId)

        Dim fExt As String = ".wav"
        Dim fExtOpus = ".opus"

        Dim ce = New CacheEntry(mediaId) With {
            .AudioFormat = CachePartAudioFormatEnum.RESFormatHi,
            .PartType = CacheEntry.CachePartTypeEnum.Start,
            .FullPath = IO.Path.Combine(CachePath, "Parts", mediaName & "-start-hi" & fExt)
        }
        retVal.Add(ce)

        ce = New CacheEntry(mediaId) With {
            .AudioFormat = CachePartAudioFormatEnum.RESFormatLo,
            .PartType = CacheEntry.CachePartTypeEnum.Start,
            .FullPath = IO.Path.Combine(CachePath, "Parts", mediaName & "-start-lo" & fExt)
        }
        retVal.Add(ce)

        ce = New CacheEntry(mediaId) With {
            .AudioFormat = CachePartAudioFormatEnum.RESFormatHi,
            .PartType = CacheEntry.CachePartTypeEnum.End,
            .FullPath = IO.Path.Combine(CachePath, "Parts", mediaName & "-end-hi" & fExt)
        }
        retVal.Add(ce)

        ce = New CacheEntry(mediaId) With {
            .AudioFormat = CachePartAudioFormatEnum.RESFormatLo,
            .PartType = CacheEntry.CachePartTypeEnum.End,
            .FullPath = IO.Path.Combine(CachePath, "Parts", mediaName & "-end-lo" & fExt)
        }
        retVal.Add(ce)

        ce = New CacheEntry(mediaId) With {
            .AudioFormat = CachePartAudioFormatEnum.RESFormatHi,
            .PartType = CacheEntry.CachePartTypeEnum.Full,
            .FullPath = IO.Path.Combine(CachePath, "Parts", mediaName & "-hi" & fExtOpus)
        }
        retVal.Add(ce)

        ce = New CacheEntry(mediaId) With {
            .AudioFormat = CachePartAudioFormatEnum.RESFormatLo,
            .PartType = CacheEntry.CachePartTypeEnum.Full,
            .FullPath = IO.Path.Combine(CachePath, "Parts", mediaName & "-lo" & fExtOpus)
        }
        retVal.Add(ce)

        Return retVal

    End Function


    Public Enum CachePartRequestEnum
        PartOnly
        PartOrFull
        FullOnly

    End Enum

    ''' <summary>
    ''' Declared order matters: GetHighestQualityEntry compares and sorts by these values, so Lo
    ''' ranks below Hi, which ranks below Original.
    ''' </summary>
    Public Enum CachePartAudioFormatEnum
        RESFormatLo
        RESFormatHi
        RESFormatOriginal

    End Enum

    Public Shared Function GetHighestQualityEntry(mediaId As Integer, partType As CacheEntry.CachePartTypeEnum,
                                                  allowedPart As CachePartRequestEnum, minimumFormat As CachePartAudioFormatEnum) As CacheEntry

        Dim retVal As CacheEntry = Nothing

        Dim candidates = New List(Of CacheEntry)

        Dim entries = CreateCacheEntries(mediaId)

        For Each e In entries

            ' Comparison follows enum order, so a minimum of RESFormatHi drops every Lo entry.
            If e.AudioFormat >= minimumFormat Then

                Select Case allowedPart

                    Case CachePartRequestEnum.PartOnly
                        If e.PartType <> partType Then
                            Continue For

                        End If

                        candidates.Add(e)

                    Case CachePartRequestEnum.FullOnly
                        If e.PartType <> CacheEntry.CachePartTypeEnum.Full Then
                            Continue For

                        End If

                        candidates.Add(e)


                    ' PartOrFull accepts the requested part or any full file, so a full file can
                    ' stand in when the part is missing.
                    Case Else
                        If e.PartType = CacheEntry.CachePartTypeEnum.Full Then
                            candidates.Add(e)

                        ElseIf e.PartType = partType Then
                            candidates.Add(e)

                        End If

                End Select

            End If

        Next

        ' Sorting is stable, so equal qualities keep creation order. For a Start request with
        ' PartOrFull and minimum Lo, the files tried are start-hi, full-hi, start-lo, full-lo.
        Dim qSorted = From entry In candidates
                      Order By entry.AudioFormat Descending

        For i = 0 To qSorted.Count - 1
            If ___BRGeneral.CheckFileExists(qSorted(i).FullPath) Then
                retVal = qSorted(i)
                Exit For

            End If

        Next

        ' Nothing when no candidate file exists on disk.
        Return retVal

    End Function

End Class
