' The shell's Media, Audio, Music, Video and RecordedTV properties, read through TagLibSharp from
' the file's tags and stream headers. No served package reads recorded TV files, so every
' RecordedTV property answers Nothing.
Namespace Microsoft.WindowsAPICodePack.Shell

    Partial Friend Module Reader

        ''' <summary>
        ''' Declares all five groups at once and fills what TagLibSharp reads, in the shell's units:
        ''' durations in 100-nanosecond units, bit rates in bits per second, frame rates in frames per
        ''' 1000 seconds. A file TagLibSharp cannot open leaves every property Nothing.
        ''' </summary>
        Sub ReadMedia(path As String, values As Dictionary(Of String, Object))
            AddNames(values, "Media.", "AuthorUrl AverageLevel ClassPrimaryID ClassSecondaryID CollectionGroupID CollectionID ContentDistributor ContentID CreatorApplication CreatorApplicationVersion DateEncoded DateReleased Duration DVDID EncodedBy EncodingSettings FrameCount MCDI MetadataContentProvider Producer PromotionUrl ProtectionType ProviderRating ProviderStyle Publisher SubscriptionContentId SubTitle UniqueFileIdentifier UserNoAutoInfo UserWebUrl Writer Year")
            AddNames(values, "Audio.", "ChannelCount Compression EncodingBitrate Format IsVariableBitRate PeakValue SampleRate SampleSize StreamName StreamNumber")
            AddNames(values, "Music.", "AlbumArtist AlbumID AlbumTitle Artist BeatsPerMinute Composer Conductor ContentGroupDescription DisplayArtist Genre InitialKey IsCompilation Lyrics Mood PartOfSet Period SynchronizedLyrics TrackNumber")
            AddNames(values, "Video.", "Compression Director EncodingBitrate FourCC FrameHeight FrameRate FrameWidth HorizontalAspectRatio SampleSize StreamName StreamNumber TotalBitrate TranscodedForSync VerticalAspectRatio")
            AddNames(values, "RecordedTV.", "ChannelNumber Credits DateContentExpires EpisodeName IsATSCContent IsClosedCaptioningAvailable IsDTVContent IsHDContent IsRepeatBroadcast IsSAP NetworkAffiliation OriginalBroadcastDate ProgramDescription RecordingTime StationCallSign StationName")
            Dim Text = Function(s As String) If(String.IsNullOrEmpty(s), Nothing, s)
            Dim List = Function(a As String()) If(a Is Nothing OrElse a.Length = 0, Nothing, a)
            Dim Number = Function(n As Long) If(n = 0, Nothing, CObj(CUInt(n)))
            Try
                Using f = TagLib.File.Create(path)
                    Dim tag = f.Tag, props = f.Properties
                    If props.Duration.Ticks <> 0 Then values("Media.Duration") = CULng(props.Duration.Ticks)
                    ' The shell's own Title and Author of a song or video, Author a list as for documents.
                    values("Title") = Text(tag.Title)
                    values("Author") = List(tag.Performers)
                    values("Media.Publisher") = Text(tag.Publisher)
                    values("Media.SubTitle") = Text(tag.Subtitle)
                    values("Media.Year") = Number(tag.Year)
                    values("Audio.ChannelCount") = Number(props.AudioChannels)
                    values("Audio.EncodingBitrate") = Number(props.AudioBitrate * 1000L)
                    values("Audio.SampleRate") = Number(props.AudioSampleRate)
                    values("Audio.SampleSize") = Number(props.BitsPerSample)
                    values("Music.AlbumArtist") = Text(tag.JoinedAlbumArtists)
                    values("Music.AlbumTitle") = Text(tag.Album)
                    values("Music.Artist") = List(tag.Performers)
                    If tag.BeatsPerMinute <> 0 Then values("Music.BeatsPerMinute") = CStr(tag.BeatsPerMinute)
                    values("Music.Composer") = List(tag.Composers)
                    If Text(tag.Conductor) IsNot Nothing Then values("Music.Conductor") = {tag.Conductor}
                    values("Music.ContentGroupDescription") = Text(tag.Grouping)
                    values("Music.DisplayArtist") = If(Text(tag.JoinedAlbumArtists), Text(tag.JoinedPerformers))
                    values("Music.Genre") = List(tag.Genres)
                    values("Music.InitialKey") = Text(tag.InitialKey)
                    values("Music.Lyrics") = Text(tag.Lyrics)
                    If tag.Disc <> 0 Then values("Music.PartOfSet") = tag.Disc & If(tag.DiscCount <> 0, "/" & tag.DiscCount, "")
                    values("Music.TrackNumber") = Number(tag.Track)
                    values("Video.FrameHeight") = Number(props.VideoHeight)
                    values("Video.FrameWidth") = Number(props.VideoWidth)
                    For Each header In props.Codecs.OfType(Of TagLib.Mpeg.VideoHeader)()
                        values("Video.FrameRate") = Number(Math.Round(header.VideoFrameRate * 1000))
                    Next
                    If TypeOf f Is TagLib.Mpeg4.File Then ReadMp4Frames(f, values)
                End Using
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Frame count and rate of an MP4 file's video track, from the time scale and duration of its
        ''' mdhd box and the sample counts of its stts box, which TagLibSharp reads as plain boxes.
        ''' </summary>
        Private Sub ReadMp4Frames(f As TagLib.File, values As Dictionary(Of String, Object))
            ' TagLibSharp closes the file once it has read the tags.
            f.Mode = TagLib.File.AccessMode.Read
            Dim position = 0L
            Do While position + 8 <= f.Length
                Dim header As New TagLib.Mpeg4.BoxHeader(f, position)
                If header.TotalBoxSize < 8 Then Exit Sub
                If header.BoxType.ToString() = "moov" Then
                    f.Seek(header.Position + header.HeaderSize)
                    For Each trak In Boxes(f.ReadBlock(CInt(header.DataSize)), "trak")
                        Dim mdia = Boxes(trak, "mdia").First()
                        ' hdlr: version and flags, 4 bytes pre-defined, then the handler type.
                        If Boxes(mdia, "hdlr").First().Mid(8, 4).ToString() <> "vide" Then Continue For
                        ' mdhd version 1 has 8-byte times and duration, version 0 4-byte ones.
                        Dim mdhd = Boxes(mdia, "mdhd").First(), size = If(mdhd(0) = 1, 8, 4)
                        Dim scale As ULong = mdhd.Mid(4 + 2 * size, 4).ToUInt()
                        Dim duration As ULong = mdhd.Mid(8 + 2 * size, size).ToULong()
                        Dim stts = Boxes(Boxes(Boxes(mdia, "minf").First(), "stbl").First(), "stts").First()
                        Dim frames = 0UL
                        For i = 8 To stts.Count - 8 Step 8
                            frames += stts.Mid(i, 4).ToUInt()
                        Next
                        values("Media.FrameCount") = CUInt(frames)
                        If duration <> 0 Then values("Video.FrameRate") = CUInt(Math.Round(frames * scale * 1000.0 / duration))
                        Exit Sub
                    Next
                End If
                position += header.TotalBoxSize
            Loop
        End Sub

        ''' <summary>The contents of the boxes of one type within an MP4 box's contents.</summary>
        Private Iterator Function Boxes(data As TagLib.ByteVector, type As String) As IEnumerable(Of TagLib.ByteVector)
            Dim i = 0
            Do While i + 8 <= data.Count
                Dim size = CInt(data.Mid(i, 4).ToUInt())
                If size < 8 Then Exit Function
                If data.Mid(i + 4, 4).ToString() = type Then Yield data.Mid(i + 8, size - 8)
                i += size
            Loop
        End Function

    End Module

End Namespace
