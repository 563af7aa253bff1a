Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports Independentsoft.Msg
Imports System.Data.Common
Imports Independentsoft
Imports System.IO.Compression

Partial Public Class Engine

    ''' <summary>
    ''' Sets the display heading of the dt column named strHeading by storing it in that column's
    ''' ExtendedProperties under "HeaderText". ImportHeadings calls it with the shell display name
    ''' as myText and a resource string as myText2. When neither text qualifies, the property is not
    ''' touched, so any heading set before stays. The parameters are Object, so the comparisons
    ''' below are late-bound string comparisons.
    ''' </summary>
    Public Sub ImportHeading(strHeading As Object, myText As Object, Optional myText2 As Object = "")
        ' DataColumnCollection.Item returns Nothing for an unknown column name, and the error that
        ' follows is skipped here, so a heading for a column that does not exist is dropped
        ' without a trace.
        On Error Resume Next
        ' A text equal to strNumerator or strDenominator is not used as a heading, and myText2 is
        ' used instead if it is not empty.
        If myText <> "" And myText <> strNumerator And myText <> strDenominator Then
            ' Example: myText "Date taken" is stored as is, while myText "" with myText2 "Date
            ' Created" stores "Date Created".
            dt.Columns.Item(strHeading).ExtendedProperties("HeaderText") = myText
        ElseIf myText2 <> "" Then
            dt.Columns.Item(strHeading).ExtendedProperties("HeaderText") = myText2
        End If
    End Sub

    ''' <summary>
    ''' Fills row intAddNum of ToAddMetadataString from the shell property set of MetaDataFile.
    ''' Columns 0 and 1 are written unconditionally, columns 2 to 8 when chkStandard() is true, and
    ''' each optional standard group at its own start index. The row then goes to the group readers
    ''' for the file's perceived type, and last the numeric type code in column 1 is replaced with
    ''' localized text. Callers set MetaDataFile and intAddNum before each call, and ExportPlease to
    ''' True before the first file if headings are to be imported.
    ''' </summary>
    Public Sub GetMetaData2()
        ' A property that throws leaves its cell as it was, and the remaining properties are still
        ' read.
        On Error Resume Next
        ' Kept in a field because every GetMetaData* helper below reads MetaDataFile2 instead of
        ' taking a parameter, so this line has to run before any of them.
        MetaDataFile2 = MetaDataFile.Properties.System
        ' Headings are imported once, for the first file only.
        If ExportPlease Then
            ImportHeadings(MetaDataFile2)
            ExportPlease = False
        End If
        ' Column 1 first holds the raw PerceivedType value. Both Select blocks below use it as
        ' text such as "2" or "-3".
        ToAddMetadataString(intAddNum, 0) = MetaDataFile2.KindText.value
        ToAddMetadataString(intAddNum, 1) = MetaDataFile2.PerceivedType.value
        ' Columns 2 to 8 sit at fixed indexes, unlike the optional groups, which are placed by
        ' their start variables. When chkStandard() is false these cells are not written here.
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
            ' The cell is an array element passed ByRef, so AddValueAsObject writes the joined
            ' text straight into ToAddMetadataString. Author, Category, Keywords and the two less
            ' common values are read through ValueAsObject and joined element by element.
            AddValueAsObject(ToAddMetadataString(intAddNum, startStandardAuthors), MetaDataFile2.Author.ValueAsObject)
        End If
        If startStandardCategories <> 0 Then
            AddValueAsObject(ToAddMetadataString(intAddNum, startStandardCategories), MetaDataFile2.Category.ValueAsObject)
        End If
        If startStandardComments <> 0 Then
            ' Comment is read through Value and stored through NotZero instead of being joined.
            ToAddMetadataString(intAddNum, startStandardComments) = NotZero(MetaDataFile2.Comment.value)
        End If
        If startStandardTags <> 0 Then
            AddValueAsObject(ToAddMetadataString(intAddNum, startStandardTags), MetaDataFile2.Keywords.ValueAsObject)
        End If
        If startStandardLessCommon <> 0 Then
            AddValueAsObject(ToAddMetadataString(intAddNum, startStandardLessCommon), MetaDataFile2.ItemAuthors.ValueAsObject)
            ' The less common group fills two adjacent columns, the start and start + 1.
            AddValueAsObject(ToAddMetadataString(intAddNum, startStandardLessCommon + 1), MetaDataFile2.ItemParticipants.ValueAsObject)
        End If
        ' Dispatch must run on the numeric PerceivedType code before the next Select replaces it
        ' with display text.
        Select Case ToAddMetadataString(intAddNum, 1)
            ' Perceived type "2" reads the Image group and then the Photo groups. GetMetaDataPhoto
            ' also fills the GPS group.
            Case "2"
                GetMetaDataImage()
                GetMetaDataPhoto()
            ' Type "3" reads Audio, Music and Media. GetMetaDataMedia is also called for type "4"
            ' below, so the Media columns are filled for both sound and video files.
            Case "3"
                GetMetaDataAudio()
                GetMetaDataMusic()
                GetMetaDataMedia()
            Case "4"
                GetMetaDataVideo()
                GetMetaDataMedia()
            ' Type "6" reads the two Document groups.
            Case "6"
                GetMetaDataDocument()
            ' The inner Select tests the same value as the outer one, so only "-3" and "-2" do
            ' anything here. Every other code, such as "1" or "-1", reads no extra group.
            Case Else
                Select Case ToAddMetadataString(intAddNum, 1)
                    Case "-3", "-2"
                        ' Codes "-3" and "-2" read the Document groups before the Outlook check,
                        ' so a .MSG file gets Document columns as well as communication ones.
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
        ' Runs after the dispatch above because it overwrites the code the dispatch keyed on.
        ' Example: "3" becomes My.Resources.FP.Audio. A code outside -3 to 10 has no Case and
        ' stays in the cell as raw text.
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

    ''' <summary>
    ''' Sets the headings of the metadata columns of dt by looking up each column's property in
    ''' props, the shell property set that GetMetaData2 passes in for its first file. A column's
    ''' group comes from its "MetadataType" extended property and its property name from its column
    ''' name. Column names therefore have to match the shell property names once spaces and trailing
    ''' digits are removed. ImportHeading stores the result.
    ''' </summary>
    Public Sub ImportHeadings(props As Object)
        ' A failed lookup, such as a group or property name that props does not have, skips only
        ' that statement, and the loop goes on with the next column.
        On Error Resume Next
        ' Each metadata column takes the display name of the shell property of its name, in its
        ' group ("Date Created2" of Document is Document.DateCreated), else the FP text of its name.
        ' A column with no such property (the Outlook ones) keeps an empty display name.
        Dim objGroup As Object
        Dim strName As String
        Dim strDisplayName As String
        ' Only columns from index 13 on are renamed. With 13 columns or fewer the loop does not
        ' run.
        For c = 13 To dt.Columns.Count - 1
            ' Spaces are removed to form a member name: "Date Created2" gives "DateCreated2".
            strName = Replace(dt.Columns(c).ColumnName, " ", "")
            ' Reset on every pass because a failed lookup below leaves the variable unassigned.
            ' Without the reset, the previous column's display name would be reused.
            strDisplayName = ""
            ' Also reset per column. If the CallByName group lookup fails, objGroup stays props,
            ' and the property name is then looked up on the root set.
            objGroup = props
            Select Case dt.Columns(c).ExtendedProperties("MetadataType")
                ' "System" columns use props itself as their group.
                Case "System"
                ' The "PhotoGPS" type is read from props.GPS instead of a member named after it.
                ' This matches GetMetaDataPhoto, which reads the GPS columns from
                ' MetaDataFile2.GPS.
                Case "PhotoGPS"
                    objGroup = props.GPS
                Case Else
                    ' Late-bound read of the member named by the type. For example, "Document"
                    ' gives props.Document and "Music" gives props.Music.
                    objGroup = CallByName(props, dt.Columns(c).ExtendedProperties("MetadataType"), CallType.Get)
            End Select
            ' Trailing digits are trimmed so that numbered copies of a name share one property:
            ' "DateCreated2" becomes "DateCreated". The display name is read from the property's
            ' Description.
            strDisplayName = CallByName(objGroup, strName.TrimEnd("0123456789".ToCharArray()), CallType.Get).Description.DisplayName
            ' The fallback is the FP resource string looked up in FP.Culture by strName, which
            ' still has its trailing digits. A missing resource gives Nothing. ImportHeading uses
            ' strDisplayName first, and the resource text when the display name is empty or equals
            ' strNumerator or strDenominator.
            ImportHeading(dt.Columns(c).ColumnName, strDisplayName, My.Resources.FP.ResourceManager.GetString(strName, My.Resources.FP.Culture))
        Next
    End Sub

    ''' <summary>
    ''' Writes the Document Common group (ten cells) and the Document Less Common group (fifteen
    ''' cells) of row intAddNum from MetaDataFile2.Document. Each group is a run of adjacent cells
    ''' from its start index in the fixed order below, so adding or moving a property means shifting
    ''' every later offset in that group. GetMetaData2 calls it for perceived types "6", "-3" and
    ''' "-2".
    ''' </summary>
    Public Sub GetMetaDataDocument()
        ' As in GetMetaData2, a property this file lacks throws and only its own cell is skipped.
        ' The remaining properties of the group are still read.
        On Error Resume Next
        If startDocumentCommon <> 0 Then
            ' Counts and names pass through NotZero, and the three dates at offsets 2 to 4 through
            ' ConvertDate.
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
            ' Contributor is read through ValueAsObject and joined with "; " by AddValueAsObject
            ' instead of going through NotZero.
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
            ' TotalEditingTime goes through ConvertTime, the same path Media.Duration takes,
            ' rather than NotZero.
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 13) = ConvertTime(MetaDataFile2.Document.TotalEditingTime.value)
            ToAddMetadataString(intAddNum, startDocumentLessCommon + 14) = NotZero(MetaDataFile2.Document.Version.value)
        End If
    End Sub


    ''' <summary>
    ''' Writes the Image group, fourteen cells from startImage to startImage + 13, from
    ''' MetaDataFile2.Image. GetMetaData2 calls it for perceived type "2", right before
    ''' GetMetaDataPhoto.
    ''' </summary>
    Public Sub GetMetaDataImage()
        On Error Resume Next
        ' A start index of 0 means the group was not chosen, so none of its cells are written.
        If startImage <> 0 Then
            ToAddMetadataString(intAddNum, startImage + 0) = NotZero(MetaDataFile2.Image.BitDepth.Value)
            ToAddMetadataString(intAddNum, startImage + 1) = NotZero(MetaDataFile2.Image.ColorSpace.Value)
            ToAddMetadataString(intAddNum, startImage + 2) = NotZero(MetaDataFile2.Image.CompressedBitsPerPixel.Value)
            ' Where the shell gives a value together with its denominator and numerator, each part
            ' gets its own cell.
            ToAddMetadataString(intAddNum, startImage + 3) = NotZero(MetaDataFile2.Image.CompressedBitsPerPixelDenominator.Value)
            ToAddMetadataString(intAddNum, startImage + 4) = NotZero(MetaDataFile2.Image.CompressedBitsPerPixelNumerator.Value)
            ToAddMetadataString(intAddNum, startImage + 5) = NotZero(MetaDataFile2.Image.Compression.Value)
            ToAddMetadataString(intAddNum, startImage + 6) = NotZero(MetaDataFile2.Image.CompressionText.Value)
            ToAddMetadataString(intAddNum, startImage + 7) = NotZero(MetaDataFile2.Image.Dimensions.Value)
            ToAddMetadataString(intAddNum, startImage + 8) = NotZero(MetaDataFile2.Image.HorizontalResolution.Value)
            ToAddMetadataString(intAddNum, startImage + 9) = NotZero(MetaDataFile2.Image.HorizontalSize.Value)
            ToAddMetadataString(intAddNum, startImage + 10) = NotZero(MetaDataFile2.Image.ImageID.Value)
            ToAddMetadataString(intAddNum, startImage + 11) = NotZero(MetaDataFile2.Image.ResolutionUnit.Value)
            ToAddMetadataString(intAddNum, startImage + 12) = NotZero(MetaDataFile2.Image.VerticalResolution.Value)
            ToAddMetadataString(intAddNum, startImage + 13) = NotZero(MetaDataFile2.Image.VerticalSize.Value)
        End If
    End Sub

    ''' <summary>
    ''' Writes three groups for pictures: Photo Common (twelve cells), Photo Less Common
    ''' (seventy-three cells, offsets 0 to 72) and Photo GPS (fifty-six cells, offsets 0 to 55).
    ''' Besides copying values, the GPS block turns the parts of latitude and longitude into signed
    ''' decimal degrees, a coordinate pair and a map link. It does this through AddGPSAsObject and
    ''' the fields dblLatitude, dblLongitude and HasGPS.
    ''' </summary>
    Public Sub GetMetaDataPhoto()
        On Error Resume Next
        If startPhotoCommon <> 0 Then
            ToAddMetadataString(intAddNum, startPhotoCommon + 0) = NotZero(MetaDataFile2.Photo.Aperture.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 1) = NotZero(MetaDataFile2.Photo.Brightness.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 2) = NotZero(MetaDataFile2.Photo.CameraManufacturer.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 3) = NotZero(MetaDataFile2.Photo.CameraModel.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 4) = NotZero(MetaDataFile2.Photo.CameraSerialNumber.Value)
            ' DateTaken is the one date in the Photo Common group and goes through ConvertDate.
            ToAddMetadataString(intAddNum, startPhotoCommon + 5) = ConvertDate(MetaDataFile2.Photo.DateTaken.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 6) = NotZero(MetaDataFile2.Photo.DigitalZoom.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 7) = NotZero(MetaDataFile2.Photo.ExposureBias.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 8) = NotZero(MetaDataFile2.Photo.ExposureIndex.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 9) = NotZero(MetaDataFile2.Photo.Flash.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 10) = NotZero(MetaDataFile2.Photo.FNumber.Value)
            ToAddMetadataString(intAddNum, startPhotoCommon + 11) = NotZero(MetaDataFile2.Photo.FocalLength.Value)
        End If
        If startPhotoLessCommon <> 0 Then
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 0) = NotZero(MetaDataFile2.Photo.ApertureDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 1) = NotZero(MetaDataFile2.Photo.ApertureNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 2) = NotZero(MetaDataFile2.Photo.BrightnessDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 3) = NotZero(MetaDataFile2.Photo.BrightnessNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 4) = NotZero(MetaDataFile2.Photo.Contrast.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 5) = NotZero(MetaDataFile2.Photo.ContrastText.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 6) = NotZero(MetaDataFile2.Photo.DigitalZoomDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 7) = NotZero(MetaDataFile2.Photo.DigitalZoomNumerator.Value)
            ' Event, PeopleNames and TagViewAggregate are read with Value, not ValueAsObject, and
            ' are still joined by AddValueAsObject into one cell.
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoLessCommon + 8), MetaDataFile2.Photo.Event.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 9) = NotZero(MetaDataFile2.Photo.EXIFVersion.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 10) = NotZero(MetaDataFile2.Photo.ExposureBiasDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 11) = NotZero(MetaDataFile2.Photo.ExposureBiasNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 12) = NotZero(MetaDataFile2.Photo.ExposureIndexDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 13) = NotZero(MetaDataFile2.Photo.ExposureIndexNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 14) = NotZero(MetaDataFile2.Photo.ExposureProgram.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 15) = NotZero(MetaDataFile2.Photo.ExposureProgramText.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 16) = NotZero(MetaDataFile2.Photo.ExposureTime.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 17) = NotZero(MetaDataFile2.Photo.ExposureTimeDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 18) = NotZero(MetaDataFile2.Photo.ExposureTimeNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 19) = NotZero(MetaDataFile2.Photo.FlashEnergy.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 20) = NotZero(MetaDataFile2.Photo.FlashEnergyDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 21) = NotZero(MetaDataFile2.Photo.FlashEnergyNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 22) = NotZero(MetaDataFile2.Photo.FlashManufacturer.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 23) = NotZero(MetaDataFile2.Photo.FlashModel.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 24) = NotZero(MetaDataFile2.Photo.FlashText.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 25) = NotZero(MetaDataFile2.Photo.FNumberDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 26) = NotZero(MetaDataFile2.Photo.FNumberNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 27) = NotZero(MetaDataFile2.Photo.FocalLengthDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 28) = NotZero(MetaDataFile2.Photo.FocalLengthInFilm.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 29) = NotZero(MetaDataFile2.Photo.FocalLengthNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 30) = NotZero(MetaDataFile2.Photo.FocalPlaneXResolution.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 31) = NotZero(MetaDataFile2.Photo.FocalPlaneXResolutionDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 32) = NotZero(MetaDataFile2.Photo.FocalPlaneXResolutionNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 33) = NotZero(MetaDataFile2.Photo.FocalPlaneYResolution.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 34) = NotZero(MetaDataFile2.Photo.FocalPlaneYResolutionDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 35) = NotZero(MetaDataFile2.Photo.FocalPlaneYResolutionNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 36) = NotZero(MetaDataFile2.Photo.GainControl.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 37) = NotZero(MetaDataFile2.Photo.GainControlDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 38) = NotZero(MetaDataFile2.Photo.GainControlNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 39) = NotZero(MetaDataFile2.Photo.GainControlText.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 40) = NotZero(MetaDataFile2.Photo.ISOSpeed.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 41) = NotZero(MetaDataFile2.Photo.LensManufacturer.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 42) = NotZero(MetaDataFile2.Photo.LensModel.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 43) = NotZero(MetaDataFile2.Photo.LightSource.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 44) = NotZero(MetaDataFile2.Photo.MakerNote.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 45) = NotZero(MetaDataFile2.Photo.MakerNoteOffset.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 46) = NotZero(MetaDataFile2.Photo.MaxAperture.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 47) = NotZero(MetaDataFile2.Photo.MaxApertureDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 48) = NotZero(MetaDataFile2.Photo.MaxApertureNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 49) = NotZero(MetaDataFile2.Photo.MeteringMode.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 50) = NotZero(MetaDataFile2.Photo.MeteringModeText.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 51) = NotZero(MetaDataFile2.Photo.Orientation.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 52) = NotZero(MetaDataFile2.Photo.OrientationText.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoLessCommon + 53), MetaDataFile2.Photo.PeopleNames.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 54) = NotZero(MetaDataFile2.Photo.PhotometricInterpretation.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 55) = NotZero(MetaDataFile2.Photo.PhotometricInterpretationText.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 56) = NotZero(MetaDataFile2.Photo.ProgramMode.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 57) = NotZero(MetaDataFile2.Photo.ProgramModeText.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 58) = NotZero(MetaDataFile2.Photo.RelatedSoundFile.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 59) = NotZero(MetaDataFile2.Photo.Saturation.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 60) = NotZero(MetaDataFile2.Photo.SaturationText.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 61) = NotZero(MetaDataFile2.Photo.Sharpness.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 62) = NotZero(MetaDataFile2.Photo.SharpnessText.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 63) = NotZero(MetaDataFile2.Photo.ShutterSpeed.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 64) = NotZero(MetaDataFile2.Photo.ShutterSpeedDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 65) = NotZero(MetaDataFile2.Photo.ShutterSpeedNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 66) = NotZero(MetaDataFile2.Photo.SubjectDistance.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 67) = NotZero(MetaDataFile2.Photo.SubjectDistanceDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 68) = NotZero(MetaDataFile2.Photo.SubjectDistanceNumerator.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoLessCommon + 69), MetaDataFile2.Photo.TagViewAggregate.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 70) = NotZero(MetaDataFile2.Photo.TranscodedForSync.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 71) = NotZero(MetaDataFile2.Photo.WhiteBalance.Value)
            ToAddMetadataString(intAddNum, startPhotoLessCommon + 72) = NotZero(MetaDataFile2.Photo.WhiteBalanceText.Value)
        End If
        If startPhotoGPS <> 0 Then
            ' Latitude and Longitude are first stored as joined text at offsets 0 and 2, with
            ' their reference letters at 1 and 3.
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 0), MetaDataFile2.GPS.Latitude.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 1) = NotZero(MetaDataFile2.GPS.LatitudeRef.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 2), MetaDataFile2.GPS.Longitude.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 3) = NotZero(MetaDataFile2.GPS.LongitudeRef.Value)
            ' Degrees, minutes and seconds added up, negative to the south and west, for a
            ' picture that has a position.
            HasGPS = False
            ' HasGPS is cleared just above so that a previous picture's coordinates cannot make
            ' this row pass the test below. AddGPSAsObject sets it again when a coordinate has
            ' parts.
            AddGPSAsObject(dblLatitude, MetaDataFile2.GPS.Latitude.Value)
            AddGPSAsObject(dblLongitude, MetaDataFile2.GPS.Longitude.Value)
            ' When HasGPS stays False, offsets 4 to 7 are not written and keep whatever the row
            ' already held.
            If HasGPS Then
                ' The reference letter is compared exactly, so "S" negates and a lowercase "s"
                ' does not. Example: 51.51 with "S" becomes -51.51, and 0.1 with "W" becomes -0.1.
                If MetaDataFile2.GPS.LatitudeRef.Value = "S" Then dblLatitude = -dblLatitude
                If MetaDataFile2.GPS.LongitudeRef.Value = "W" Then dblLongitude = -dblLongitude
                ToAddMetadataString(intAddNum, startPhotoGPS + 4) = dblLatitude
                ToAddMetadataString(intAddNum, startPhotoGPS + 5) = dblLongitude
                ' InvariantCulture keeps the decimal separator a dot, so the comma between the two
                ' numbers is unambiguous: "-51.51,-0.1". In a culture that writes decimals with a
                ' comma, the default ToString would give "-51,51,-0,1".
                ToAddMetadataString(intAddNum, startPhotoGPS + 6) = dblLatitude.ToString(Globalization.CultureInfo.InvariantCulture) & "," & dblLongitude.ToString(Globalization.CultureInfo.InvariantCulture)
                ' The pair from offset 6 is appended to a Google Maps query, so this line has to
                ' come after offset 6 is set.
                ToAddMetadataString(intAddNum, startPhotoGPS + 7) = "https://maps.google.com/?q=" & ToAddMetadataString(intAddNum, startPhotoGPS + 6)
            End If
            ' The remaining GPS fields are plain copies. Values with a denominator and numerator
            ' again keep each part in its own cell.
            ToAddMetadataString(intAddNum, startPhotoGPS + 8) = NotZero(MetaDataFile2.GPS.Altitude.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 9) = NotZero(MetaDataFile2.GPS.AltitudeDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 10) = NotZero(MetaDataFile2.GPS.AltitudeNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 11) = NotZero(MetaDataFile2.GPS.AltitudeRef.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 12) = NotZero(MetaDataFile2.GPS.AreaInformation.Value)
            ' GPS.Date is the only date in this group and goes through ConvertDate.
            ToAddMetadataString(intAddNum, startPhotoGPS + 13) = ConvertDate(MetaDataFile2.GPS.Date.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 14) = NotZero(MetaDataFile2.GPS.DestBearing.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 15) = NotZero(MetaDataFile2.GPS.DestBearingDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 16) = NotZero(MetaDataFile2.GPS.DestBearingNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 17) = NotZero(MetaDataFile2.GPS.DestBearingRef.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 18) = NotZero(MetaDataFile2.GPS.DestDistance.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 19) = NotZero(MetaDataFile2.GPS.DestDistanceDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 20) = NotZero(MetaDataFile2.GPS.DestDistanceNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 21) = NotZero(MetaDataFile2.GPS.DestDistanceRef.Value)
            ' Destination latitude and longitude and their denominator and numerator parts are
            ' joined element by element instead of passed to NotZero. Offsets 38 to 41 do the same
            ' for the picture's own coordinates.
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 22), MetaDataFile2.GPS.DestLatitude.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 23), MetaDataFile2.GPS.DestLatitudeDenominator.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 24), MetaDataFile2.GPS.DestLatitudeNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 25) = NotZero(MetaDataFile2.GPS.DestLatitudeRef.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 26), MetaDataFile2.GPS.DestLongitude.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 27), MetaDataFile2.GPS.DestLongitudeDenominator.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 28), MetaDataFile2.GPS.DestLongitudeNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 29) = NotZero(MetaDataFile2.GPS.DestLongitudeRef.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 30) = NotZero(MetaDataFile2.GPS.Differential.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 31) = NotZero(MetaDataFile2.GPS.DOP.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 32) = NotZero(MetaDataFile2.GPS.DOPDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 33) = NotZero(MetaDataFile2.GPS.DOPNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 34) = NotZero(MetaDataFile2.GPS.ImgDirection.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 35) = NotZero(MetaDataFile2.GPS.ImgDirectionDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 36) = NotZero(MetaDataFile2.GPS.ImgDirectionNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 37) = NotZero(MetaDataFile2.GPS.ImgDirectionRef.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 38), MetaDataFile2.GPS.LatitudeDenominator.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 39), MetaDataFile2.GPS.LatitudeNumerator.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 40), MetaDataFile2.GPS.LongitudeDenominator.Value)
            AddValueAsObject(ToAddMetadataString(intAddNum, startPhotoGPS + 41), MetaDataFile2.GPS.LongitudeNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 42) = NotZero(MetaDataFile2.GPS.MapDatum.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 43) = NotZero(MetaDataFile2.GPS.MeasureMode.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 44) = NotZero(MetaDataFile2.GPS.ProcessingMethod.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 45) = NotZero(MetaDataFile2.GPS.Satellites.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 46) = NotZero(MetaDataFile2.GPS.Speed.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 47) = NotZero(MetaDataFile2.GPS.SpeedDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 48) = NotZero(MetaDataFile2.GPS.SpeedNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 49) = NotZero(MetaDataFile2.GPS.SpeedRef.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 50) = NotZero(MetaDataFile2.GPS.Status.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 51) = NotZero(MetaDataFile2.GPS.Track.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 52) = NotZero(MetaDataFile2.GPS.TrackDenominator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 53) = NotZero(MetaDataFile2.GPS.TrackNumerator.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 54) = NotZero(MetaDataFile2.GPS.TrackRef.Value)
            ToAddMetadataString(intAddNum, startPhotoGPS + 55) = NotZero(MetaDataFile2.GPS.VersionID.Value)
        End If
    End Sub

    ''' <summary>
    ''' Writes the Audio group, ten cells from startAudio, from MetaDataFile2.Audio. GetMetaData2
    ''' calls it for perceived type "3", ahead of GetMetaDataMusic and GetMetaDataMedia.
    ''' </summary>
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

    ''' <summary>
    ''' Writes the Music group, eighteen cells from startMusic. Artist, Composer, Conductor and
    ''' Genre are read through ValueAsObject and joined with "; ", and the rest go through NotZero.
    ''' GetMetaData2 calls it for perceived type "3".
    ''' </summary>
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

    ''' <summary>
    ''' Writes the Video group (fourteen cells) and the Recorded TV group (sixteen cells) from
    ''' MetaDataFile2. GetMetaData2 calls it for perceived type "4", so the recorded TV columns are
    ''' filled for files of that type. Director is the one Video field joined through
    ''' AddValueAsObject.
    ''' </summary>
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
        ' Each of the two groups is gated only by its own start index, so either can be chosen
        ' without the other.
        If startRecordedTV <> 0 Then
            ToAddMetadataString(intAddNum, startRecordedTV + 0) = NotZero(MetaDataFile2.RecordedTV.ChannelNumber.Value)
            ToAddMetadataString(intAddNum, startRecordedTV + 1) = NotZero(MetaDataFile2.RecordedTV.Credits.Value)
            ' The three dates in this group, at offsets 2, 11 and 13, go through ConvertDate.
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

    ''' <summary>
    ''' Writes the Media group, thirty-two cells from startMedia. GetMetaData2 calls it for both
    ''' perceived types "3" and "4". Producer and Writer are joined with "; ", the two dates go
    ''' through ConvertDate and Duration through ConvertTime.
    ''' </summary>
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
        ' An element that cannot be appended is skipped, and the loop goes on with the next one.
        On Error Resume Next
        strOutput = ""
        ' A null property, such as a file with no authors, stops here with the cell already set to
        ' "".
        If IsNothing(objMetaData) Then
            Exit Sub
        End If
        Dim a As Object
        For Each a In objMetaData
            ' The separator goes in front of every element but the first, judged by the text built
            ' so far. An empty first element therefore adds no separator: {"", "B"} gives "B", and
            ' an empty collection gives "".
            If strOutput <> "" Then
                strOutput = strOutput & "; "
            End If
            strOutput = strOutput & a
        Next
    End Sub

    ''' <summary>
    ''' Turns a multi-part coordinate such as {51, 30, 36} into one decimal number in dblOutput,
    ''' here dblLatitude or dblLongitude passed ByRef. It uses the class field dblGPSLevel as its
    ''' running divisor and sets the field HasGPS when it finds a part. GetMetaDataPhoto reads both
    ''' results right after its two calls.
    ''' </summary>
    Public Sub AddGPSAsObject(ByRef dblOutput As Object, objMetaData As Object)
        On Error Resume Next
        ' -2000 marks "no value" and stays only when the property is null or empty. The divisor
        ' restarts at 1 for every coordinate.
        dblOutput = -2000
        ' dblGPSLevel is a class field, not a local, so this reset keeps the longitude call from
        ' starting with the divisor the latitude call left behind.
        dblGPSLevel = 1
        ' Returning before the loop also leaves HasGPS as it was.
        If IsNothing(objMetaData) Then
            Exit Sub
        End If
        Dim a As Object
        For Each a In objMetaData
            ' The first part replaces the marker with 0 before anything is added, so the sum does
            ' not start from -2000.
            If dblOutput = -2000 Then
                dblOutput = 0
            End If
            ' Each element is worth one sixtieth of the one before, as in degrees, minutes and
            ' seconds: 51, 30, 36 gives 51 + 30/60 + 36/3600 = 51.51.
            dblOutput = dblOutput + Val(a) / dblGPSLevel
            ' The divisor runs 1, 60, 3600 and is 216000 after three parts. Val turns each part
            ' into a number, and text that does not begin with a number counts as 0.
            dblGPSLevel *= 60
            ' HasGPS is only ever set here, never cleared, so it records whether any coordinate
            ' had parts.
            HasGPS = True
        Next
    End Sub

End Class
