Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports Independentsoft.Msg
Imports System.Data.Common
Imports Independentsoft
Imports System.IO.Compression

Partial Public Class Engine

    Public Sub ImportHeading(strHeading As Object, myText As Object, Optional myText2 As Object = "")
        On Error Resume Next
        ' A text equal to strNumerator or strDenominator is not used as a heading, and myText2 is
        ' used instead if it is not empty.
        If myText <> "" And myText <> strNumerator And myText <> strDenominator Then
            dt.Columns.Item(strHeading).ExtendedProperties("HeaderText") = myText
        ElseIf myText2 <> "" Then
            dt.Columns.Item(strHeading).ExtendedProperties("HeaderText") = myText2
        End If
    End Sub

    Public Sub GetMetaData2()
        ' A property that throws leaves its cell as it was, and the remaining properties are still
        ' read.
        On Error Resume Next
        MetaDataFile2 = MetaDataFile.Properties.System
        ' Headings are imported once, for the first file only.
        If ExportPlease Then
            ImportHeadings(MetaDataFile2)
            ExportPlease = False
        End If
        ToAddMetadataString(intAddNum, 0) = MetaDataFile2.KindText.value
        ToAddMetadataString(intAddNum, 1) = MetaDataFile2.PerceivedType.value
        If chkStandard() Then
            ToAddMetadataString(intAddNum, 2) = ConvertDate(MetaDataFile2.DateAccessed.value)
            ToAddMetadataString(intAddNum, 3) = ConvertDate(MetaDataFile2.DateCreated.value)
            ToAddMetadataString(intAddNum, 4) = ConvertDate(MetaDataFile2.DateModified.value)
            ToAddMetadataString(intAddNum, 5) = ConvertDate(MetaDataFile2.ItemDate.value)
            ToAddMetadataString(intAddNum, 6) = MetaDataFile2.Company.value
            ToAddMetadataString(intAddNum, 7) = MetaDataFile2.ItemTypeText.value
            ToAddMetadataString(intAddNum, 8) = MetaDataFile2.Title.value
        End If
        ' A start value of 0 means the group was not chosen. Otherwise it is the column index in
        ' ToAddMetadataString.
        If startStandardAuthors <> 0 Then
            AddValueAsObject(ToAddMetadataString(intAddNum, CInt(startStandardAuthors)), MetaDataFile2.author.valueasobjecT)
        End If
        If startStandardCategories <> 0 Then
            AddValueAsObject(ToAddMetadataString(intAddNum, CInt(startStandardCategories)), MetaDataFile2.Category.valueasobjecT)
        End If
        If startStandardComments <> 0 Then
            AddValueAsObject(ToAddMetadataString(intAddNum, CInt(startStandardComments)), MetaDataFile2.Comment.valueasobjecT)
        End If
        If startStandardTags <> 0 Then
            AddValueAsObject(ToAddMetadataString(intAddNum, CInt(startStandardTags)), MetaDataFile2.Keywords.valueasobjecT)
        End If
        If startStandardLessCommon <> 0 Then
            AddValueAsObject(ToAddMetadataString(intAddNum, CInt(startStandardLessCommon)), MetaDataFile2.ItemAuthors.valueasobjecT)
            ' The less common group fills two adjacent columns, the start and start + 1.
            AddValueAsObject(ToAddMetadataString(intAddNum, CInt(startStandardLessCommon + 1)), MetaDataFile2.ItemParticipants.valueasobjecT)
        End If
        ' Dispatch must run on the numeric PerceivedType code before the next Select replaces it
        ' with display text.
        Select Case ToAddMetadataString(intAddNum, 1)
            Case "2"
                GetMetaDataImage()
                GetMetaDataPhoto()
            Case "3"
                GetMetaDataAudio()
                GetMetaDataMusic()
                GetMetaDataMedia()
            Case "4"
                GetMetaDataVideo()
                GetMetaDataMedia()
            Case "6"
                GetMetaDataDocument()
            Case Else
                Select Case ToAddMetadataString(intAddNum, 1)
                    Case "-3", "-2"
                        GetMetaDataDocument()
                        ' Outlook data is read only when some communication column group is
                        ' selected and column 3 of ToAddString equals ".MSG", ignoring case.
                        If startOutlook <> 0 Or startCalendar <> 0 Or startCommunication <> 0 Or startContactCommon <> 0 Or startContactLessCommon <> 0 Or startJournal <> 0 Or startEmailCommon <> 0 Or startEmailLessCommon <> 0 Or startNote <> 0 Or startTask <> 0 Or startCommunicationBody <> 0 Then
                            If UCase(ToAddString(intAddNum, 3)) = ".MSG" Then
                                GetMetaDataCommunication()
                            End If
                        End If
                End Select
        End Select
        Select Case ToAddMetadataString(intAddNum, 1)
            Case "-3"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Custom
            Case "-2"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Other
            Case "-1"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Folder
            Case "0"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Unknown
            Case "1"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Text
            Case "2"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Image
            Case "3"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Audio
            Case "4"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Video
            Case "5"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Compressed
            Case "6"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Document
            Case "7"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.System
            Case "8"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Application
            Case "9"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.GameMedia
            Case "10"
                ToAddMetadataString(intAddNum, 1) = My.Resources.FP.Contacts
        End Select
    End Sub

    Public Sub ImportHeadings(props As Object)
        On Error Resume Next
        ' Each metadata column takes the display name of the shell property of its name, in its
        ' group ("Date Created2" of Document is Document.DateCreated), else the FP text of its name.
        ' A column with no such property (the Outlook ones) keeps an empty display name.
        Dim objGroup As Object
        Dim strName As String
        Dim strDisplayName As String
        For c = 13 To dt.Columns.Count - 1
            strName = Replace(dt.Columns(c).ColumnName, " ", "")
            strDisplayName = ""
            objGroup = props
            Select Case dt.Columns(c).ExtendedProperties("MetadataType")
                Case "System"
                Case "PhotoGPS"
                    objGroup = props.GPS
                Case Else
                    objGroup = CallByName(props, dt.Columns(c).ExtendedProperties("MetadataType"), CallType.Get)
            End Select
            strDisplayName = CallByName(objGroup, strName.TrimEnd("0123456789".ToCharArray()), CallType.Get).Description.DisplayName
            ImportHeading(dt.Columns(c).ColumnName, strDisplayName, My.Resources.FP.ResourceManager.GetString(strName, My.Resources.FP.Culture))
        Next
    End Sub

    Public Sub GetMetaDataDocument()
        On Error Resume Next
        If startDocumentCommon <> 0 Then
            ToAddMetadataString(intAddNum, startDocumentCommon + 0) = NotZero(MetaDataFile2.Document.ByteCount.value)
            ToAddMetadataString(intAddNum, startDocumentCommon + 1) = NotZero(MetaDataFile2.Document.CharacterCount.value)
            ToAddMetadataString(intAddNum, startDocumentCommon + 2) = ConvertDate(MetaDataFile2.Document.DateCreated.value)
            ToAddMetadataString(intAddNum, startDocumentCommon + 3) = ConvertDate(MetaDataFile2.Document.DatePrinted.value)
            ToAddMetadataString(intAddNum, startDocumentCommon + 4) = ConvertDate(MetaDataFile2.Document.DateSaved.value)
            ToAddMetadataString(intAddNum, startDocumentCommon + 5) = NotZero(MetaDataFile2.Document.LastAuthor.value)
            ToAddMetadataString(intAddNum, startDocumentCommon + 6) = NotZero(MetaDataFile2.Document.LineCount.value)
            ToAddMetadataString(intAddNum, startDocumentCommon + 7) = NotZero(MetaDataFile2.Document.PageCount.value)
            ToAddMetadataString(intAddNum, startDocumentCommon + 8) = NotZero(MetaDataFile2.Document.ParagraphCount.value)
            ToAddMetadataString(intAddNum, startDocumentCommon + 9) = NotZero(MetaDataFile2.Document.WordCount.value)
        End If
        If startDocumentLessCommon <> 0 Then
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 0) = NotZero(MetaDataFile2.Document.ClientID.value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startDocumentLessCommon + 1), MetaDataFile2.Document.Contributor.valueasobject)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 2) = NotZero(MetaDataFile2.Document.Division.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 3) = NotZero(MetaDataFile2.Document.DocumentID.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 4) = NotZero(MetaDataFile2.Document.HiddenSlideCount.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 5) = NotZero(MetaDataFile2.Document.Manager.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 6) = NotZero(MetaDataFile2.Document.MultimediaClipCount.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 7) = NotZero(MetaDataFile2.Document.NoteCount.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 8) = NotZero(MetaDataFile2.Document.PresentationFormat.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 9) = NotZero(MetaDataFile2.Document.RevisionNumber.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 10) = NotZero(MetaDataFile2.Document.Security.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 11) = NotZero(MetaDataFile2.Document.SlideCount.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 12) = NotZero(MetaDataFile2.Document.Template.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 13) = ConvertTime(MetaDataFile2.Document.TotalEditingTime.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 14) = NotZero(MetaDataFile2.Document.Version.value)
        End If
    End Sub


    Public Sub GetMetaDataImage()
    End Sub

    Public Sub GetMetaDataPhoto()
    End Sub

    Public Sub GetMetaDataAudio()
        On Error Resume Next
        If startAudio <> 0 Then
            ToAddMetadataString(intAddNum, startAudio + 0) = NotZero(MetaDataFile2.Audio.ChannelCount.Value)
            ToAddMetadataString(intAddNum, startAudio + 1) = NotZero(MetaDataFile2.Audio.Compression.Value)
            ToAddMetadataString(intAddNum, startAudio + 2) = NotZero(MetaDataFile2.Audio.EncodingBitrate.Value)
            ToAddMetadataString(intAddNum, startAudio + 3) = NotZero(MetaDataFile2.Audio.Format.Value)
            ToAddMetadataString(intAddNum, startAudio + 4) = NotZero(MetaDataFile2.Audio.IsVariableBitRate.Value)
            ToAddMetadataString(intAddNum, startAudio + 5) = NotZero(MetaDataFile2.Audio.PeakValue.Value)
            ToAddMetadataString(intAddNum, startAudio + 6) = NotZero(MetaDataFile2.Audio.SampleRate.Value)
            ToAddMetadataString(intAddNum, startAudio + 7) = NotZero(MetaDataFile2.Audio.SampleSize.Value)
            ToAddMetadataString(intAddNum, startAudio + 8) = NotZero(MetaDataFile2.Audio.StreamName.Value)
            ToAddMetadataString(intAddNum, startAudio + 9) = NotZero(MetaDataFile2.Audio.StreamNumber.Value)
        End If
    End Sub

    Public Sub GetMetaDataMusic()
        On Error Resume Next
        If startMusic <> 0 Then
            ToAddMetadataString(intAddNum, startMusic + 0) = NotZero(MetaDataFile2.Music.AlbumArtist.Value)
            ToAddMetadataString(intAddNum, startMusic + 1) = NotZero(MetaDataFile2.Music.AlbumID.Value)
            ToAddMetadataString(intAddNum, startMusic + 2) = NotZero(MetaDataFile2.Music.AlbumTitle.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startMusic + 3), MetaDataFile2.Music.Artist.ValueAsObject)
            ToAddMetadataString(intAddNum, startMusic + 4) = NotZero(MetaDataFile2.Music.BeatsPerMinute.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startMusic + 5), MetaDataFile2.Music.Composer.ValueAsObject)
            AddValueAsObject(ToAddMetadataString(intAddNum, startMusic + 6), MetaDataFile2.Music.Conductor.ValueAsObject)
            ToAddMetadataString(intAddNum, startMusic + 7) = NotZero(MetaDataFile2.Music.ContentGroupDescription.Value)
            ToAddMetadataString(intAddNum, startMusic + 8) = NotZero(MetaDataFile2.Music.DisplayArtist.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startMusic + 9), MetaDataFile2.Music.Genre.ValueAsObject)
            ToAddMetadataString(intAddNum, startMusic + 10) = NotZero(MetaDataFile2.Music.InitialKey.Value)
            ToAddMetadataString(intAddNum, startMusic + 11) = NotZero(MetaDataFile2.Music.IsCompilation.Value)
            ToAddMetadataString(intAddNum, startMusic + 12) = NotZero(MetaDataFile2.Music.Lyrics.Value)
            ToAddMetadataString(intAddNum, startMusic + 13) = NotZero(MetaDataFile2.Music.Mood.Value)
            ToAddMetadataString(intAddNum, startMusic + 14) = NotZero(MetaDataFile2.Music.PartOfSet.Value)
            ToAddMetadataString(intAddNum, startMusic + 15) = NotZero(MetaDataFile2.Music.Period.Value)
            ToAddMetadataString(intAddNum, startMusic + 16) = NotZero(MetaDataFile2.Music.SynchronizedLyrics.Value)
            ToAddMetadataString(intAddNum, startMusic + 17) = NotZero(MetaDataFile2.Music.TrackNumber.Value)
        End If
    End Sub

    Public Sub GetMetaDataVideo()
        On Error Resume Next
        If startVideo <> 0 Then
            ToAddMetadataString(intAddNum, startVideo + 0) = NotZero(MetaDataFile2.Video.Compression.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startVideo + 1), MetaDataFile2.Video.Director.ValueAsObject)
            ToAddMetadataString(intAddNum, startVideo + 2) = NotZero(MetaDataFile2.Video.EncodingBitrate.Value)
            ToAddMetadataString(intAddNum, startVideo + 3) = NotZero(MetaDataFile2.Video.FourCC.Value)
            ToAddMetadataString(intAddNum, startVideo + 4) = NotZero(MetaDataFile2.Video.FrameHeight.Value)
            ToAddMetadataString(intAddNum, startVideo + 5) = NotZero(MetaDataFile2.Video.FrameRate.Value)
            ToAddMetadataString(intAddNum, startVideo + 6) = NotZero(MetaDataFile2.Video.FrameWidth.Value)
            ToAddMetadataString(intAddNum, startVideo + 7) = NotZero(MetaDataFile2.Video.HorizontalAspectRatio.Value)
            ToAddMetadataString(intAddNum, startVideo + 8) = NotZero(MetaDataFile2.Video.SampleSize.Value)
            ToAddMetadataString(intAddNum, startVideo + 9) = NotZero(MetaDataFile2.Video.StreamName.Value)
            ToAddMetadataString(intAddNum, startVideo + 10) = NotZero(MetaDataFile2.Video.StreamNumber.Value)
            ToAddMetadataString(intAddNum, startVideo + 11) = NotZero(MetaDataFile2.Video.TotalBitrate.Value)
            ToAddMetadataString(intAddNum, startVideo + 12) = NotZero(MetaDataFile2.Video.TranscodedForSync.Value)
            ToAddMetadataString(intAddNum, startVideo + 13) = NotZero(MetaDataFile2.Video.VerticalAspectRatio.Value)
        End If
        If startRecordedTV <> 0 Then
            ToAddMetadataString(intAddNum, startRecordedTV + 0) = NotZero(MetaDataFile2.RecordedTV.ChannelNumber.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 1) = NotZero(MetaDataFile2.RecordedTV.Credits.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 2) = ConvertDate(MetaDataFile2.RecordedTV.DateContentExpires.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 3) = NotZero(MetaDataFile2.RecordedTV.EpisodeName.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 4) = NotZero(MetaDataFile2.RecordedTV.IsATSCContent.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 5) = NotZero(MetaDataFile2.RecordedTV.IsClosedCaptioningAvailable.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 6) = NotZero(MetaDataFile2.RecordedTV.IsDTVContent.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 7) = NotZero(MetaDataFile2.RecordedTV.IsHDContent.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 8) = NotZero(MetaDataFile2.RecordedTV.IsRepeatBroadcast.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 9) = NotZero(MetaDataFile2.RecordedTV.IsSAP.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 10) = NotZero(MetaDataFile2.RecordedTV.NetworkAffiliation.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 11) = ConvertDate(MetaDataFile2.RecordedTV.OriginalBroadcastDate.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 12) = NotZero(MetaDataFile2.RecordedTV.ProgramDescription.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 13) = ConvertDate(MetaDataFile2.RecordedTV.RecordingTime.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 14) = NotZero(MetaDataFile2.RecordedTV.StationCallSign.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 15) = NotZero(MetaDataFile2.RecordedTV.StationName.Value)
        End If
    End Sub

    Public Sub GetMetaDataMedia()
        On Error Resume Next
        If startMedia <> 0 Then
            ToAddMetadataString(intAddNum, startMedia + 0) = NotZero(MetaDataFile2.Media.AuthorUrl.Value)
            ToAddMetadataString(intAddNum, startMedia + 1) = NotZero(MetaDataFile2.Media.AverageLevel.Value)
            ToAddMetadataString(intAddNum, startMedia + 2) = NotZero(MetaDataFile2.Media.ClassPrimaryID.Value)
            ToAddMetadataString(intAddNum, startMedia + 3) = NotZero(MetaDataFile2.Media.ClassSecondaryID.Value)
            ToAddMetadataString(intAddNum, startMedia + 4) = NotZero(MetaDataFile2.Media.CollectionGroupID.Value)
            ToAddMetadataString(intAddNum, startMedia + 5) = NotZero(MetaDataFile2.Media.CollectionID.Value)
            ToAddMetadataString(intAddNum, startMedia + 6) = NotZero(MetaDataFile2.Media.ContentDistributor.Value)
            ToAddMetadataString(intAddNum, startMedia + 7) = NotZero(MetaDataFile2.Media.ContentID.Value)
            ToAddMetadataString(intAddNum, startMedia + 8) = NotZero(MetaDataFile2.Media.CreatorApplication.Value)
            ToAddMetadataString(intAddNum, startMedia + 9) = NotZero(MetaDataFile2.Media.CreatorApplicationVersion.Value)
            ToAddMetadataString(intAddNum, startMedia + 10) = ConvertDate(MetaDataFile2.Media.DateEncoded.Value)
            ToAddMetadataString(intAddNum, startMedia + 11) = ConvertDate(MetaDataFile2.Media.DateReleased.Value)
            ToAddMetadataString(intAddNum, startMedia + 12) = ConvertTime(MetaDataFile2.Media.Duration.Value)
            ToAddMetadataString(intAddNum, startMedia + 13) = NotZero(MetaDataFile2.Media.DVDID.Value)
            ToAddMetadataString(intAddNum, startMedia + 14) = NotZero(MetaDataFile2.Media.EncodedBy.Value)
            ToAddMetadataString(intAddNum, startMedia + 15) = NotZero(MetaDataFile2.Media.EncodingSettings.Value)
            ToAddMetadataString(intAddNum, startMedia + 16) = NotZero(MetaDataFile2.Media.FrameCount.Value)
            ToAddMetadataString(intAddNum, startMedia + 17) = NotZero(MetaDataFile2.Media.MCDI.Value)
            ToAddMetadataString(intAddNum, startMedia + 18) = NotZero(MetaDataFile2.Media.MetadataContentProvider.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startMedia + 19), MetaDataFile2.Media.Producer.ValueAsObject)
            ToAddMetadataString(intAddNum, startMedia + 20) = NotZero(MetaDataFile2.Media.PromotionUrl.Value)
            ToAddMetadataString(intAddNum, startMedia + 21) = NotZero(MetaDataFile2.Media.ProtectionType.Value)
            ToAddMetadataString(intAddNum, startMedia + 22) = NotZero(MetaDataFile2.Media.ProviderRating.Value)
            ToAddMetadataString(intAddNum, startMedia + 23) = NotZero(MetaDataFile2.Media.ProviderStyle.Value)
            ToAddMetadataString(intAddNum, startMedia + 24) = NotZero(MetaDataFile2.Media.Publisher.Value)
            ToAddMetadataString(intAddNum, startMedia + 25) = NotZero(MetaDataFile2.Media.SubscriptionContentId.Value)
            ToAddMetadataString(intAddNum, startMedia + 26) = NotZero(MetaDataFile2.Media.SubTitle.Value)
            ToAddMetadataString(intAddNum, startMedia + 27) = NotZero(MetaDataFile2.Media.UniqueFileIdentifier.Value)
            ToAddMetadataString(intAddNum, startMedia + 28) = NotZero(MetaDataFile2.Media.UserNoAutoInfo.Value)
            ToAddMetadataString(intAddNum, startMedia + 29) = NotZero(MetaDataFile2.Media.UserWebUrl.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startMedia + 30), MetaDataFile2.Media.Writer.ValueAsObject)
            ToAddMetadataString(intAddNum, startMedia + 31) = NotZero(MetaDataFile2.Media.Year.Value)
        End If
    End Sub

    ''' <summary>
    ''' Multi-valued properties become one string joined by "; ", for example {"A","B"} gives "A;
    ''' B". The output is cleared first, so a null property leaves "" rather than the previous row's
    ''' value.
    ''' </summary>
    Public Sub AddValueAsObject(ByRef strOutput As Object, objMetaData As Object)
        On Error Resume Next
        strOutput = ""
        If IsNothing(objMetaData) Then
            Exit Sub
        End If
        Dim a As Object
        For Each a In objMetaData
            If strOutput <> "" Then
                strOutput = strOutput & "; "
            End If
            strOutput = strOutput & a
        Next
    End Sub

    Public Sub AddGPSAsObject(ByRef dblOutput As Object, objMetaData As Object)
        On Error Resume Next
        ' -2000 marks "no value" and stays only when the property is null or empty. The divisor
        ' restarts at 1 for every coordinate.
        dblOutput = -2000
        dblGPSLevel = 1
        If IsNothing(objMetaData) Then
            Exit Sub
        End If
        Dim a As Object
        For Each a In objMetaData
            If dblOutput = -2000 Then
                dblOutput = 0
            End If
            ' Each element is worth one sixtieth of the one before, as in degrees, minutes and
            ' seconds: 51, 30, 36 gives 51 + 30/60 + 36/3600 = 51.51.
            dblOutput = dblOutput + Val(a) / dblGPSLevel
            dblGPSLevel *= 60
            ' HasGPS is only ever set here, never cleared, so it records whether any coordinate
            ' had parts.
            HasGPS = True
        Next
    End Sub

End Class
