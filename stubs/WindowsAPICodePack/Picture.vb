' The shell's Image, Photo and GPS properties of a picture, read with MetadataExtractor from its Exif
' and GPS tags and from its own header (part of the stand-in described in ShellObject.vb).
Imports System.Reflection
Imports MetadataExtractor
Imports MetadataExtractor.Formats.Exif
Imports MetadataExtractor.Formats.Jfif
Imports MetadataExtractor.Formats.Jpeg
Imports MetadataExtractor.Formats.Png

Namespace Microsoft.WindowsAPICodePack.Shell

    Partial Friend Module Reader

        ''' <summary>
        ''' Directory types|group|properties, each read from the tag of its own name, or of the name
        ''' after "=" (a Tag... constant of the directory), times the factor after "*" if any.
        ''' </summary>
        Private ReadOnly PictureTags As String() = {
            "ExifIfd0Directory ExifSubIfdDirectory|Photo.|Aperture Brightness=BrightnessValue CameraManufacturer=Make CameraModel=Model CameraSerialNumber=BodySerialNumber DigitalZoom=DigitalZoomRatio ExposureBias ExposureIndex Flash FNumber FocalLength Contrast EXIFVersion ExposureProgram ExposureTime FlashEnergy FocalLengthInFilm=35MMFilmEquivFocalLength FocalPlaneXResolution FocalPlaneYResolution GainControl ISOSpeed=IsoEquivalent LensManufacturer=LensMake LensModel LightSource=WhiteBalance MakerNote MaxAperture MeteringMode Orientation PhotometricInterpretation ProgramMode=ExposureProgram RelatedSoundFile Saturation Sharpness ShutterSpeed SubjectDistance WhiteBalance=WhiteBalanceMode",
            "ExifIfd0Directory ExifSubIfdDirectory|Image.|ColorSpace CompressedBitsPerPixel=CompressedAverageBitsPerPixel Compression ImageID=ImageUniqueId ResolutionUnit",
            "GpsDirectory|GPS.|Latitude LatitudeRef Longitude LongitudeRef Altitude AltitudeRef AreaInformation DestBearing DestBearingRef DestDistance DestDistanceRef DestLatitude DestLatitudeRef DestLongitude DestLongitudeRef Differential DOP ImgDirection ImgDirectionRef MapDatum MeasureMode ProcessingMethod Satellites Speed SpeedRef Status Track TrackRef VersionID",
            "JpegDirectory PngDirectory BmpHeaderDirectory GifHeaderDirectory ExifIfd0Directory|Image.|HorizontalSize=ImageWidth VerticalSize=ImageHeight",
            "BmpHeaderDirectory GifHeaderDirectory|Image.|BitDepth=BitsPerPixel",
            "JfifDirectory|Image.|HorizontalResolution=ResX VerticalResolution=ResY",
            "ExifIfd0Directory|Image.|HorizontalResolution=XResolution VerticalResolution=YResolution",
            "PngDirectory|Image.|HorizontalResolution=PixelsPerUnitX*0.0254 VerticalResolution=PixelsPerUnitY*0.0254",
            "BmpHeaderDirectory|Image.|HorizontalResolution=XPixelsPerMeter*0.0254 VerticalResolution=YPixelsPerMeter*0.0254"}

        ''' <summary>
        ''' A ratio gives its value, Numerator and Denominator (a list of each for a list of ratios),
        ''' a number or text as stored, and a code its ...Text as the tag's description. Resolutions
        ''' are in dots per inch. A file MetadataExtractor cannot read leaves every value Nothing.
        ''' </summary>
        Sub ReadPicture(path As String, values As Dictionary(Of String, Object))
            AddNames(values, "Image.", "BitDepth ColorSpace CompressedBitsPerPixel CompressedBitsPerPixelDenominator CompressedBitsPerPixelNumerator Compression CompressionText Dimensions HorizontalResolution HorizontalSize ImageID ResolutionUnit VerticalResolution VerticalSize")
            AddNames(values, "Photo.", "Aperture Brightness CameraManufacturer CameraModel CameraSerialNumber DateTaken DigitalZoom ExposureBias ExposureIndex Flash FNumber FocalLength " &
                     "ApertureDenominator ApertureNumerator BrightnessDenominator BrightnessNumerator Contrast ContrastText DigitalZoomDenominator DigitalZoomNumerator Event EXIFVersion " &
                     "ExposureBiasDenominator ExposureBiasNumerator ExposureIndexDenominator ExposureIndexNumerator ExposureProgram ExposureProgramText ExposureTime ExposureTimeDenominator ExposureTimeNumerator " &
                     "FlashEnergy FlashEnergyDenominator FlashEnergyNumerator FlashManufacturer FlashModel FlashText FNumberDenominator FNumberNumerator FocalLengthDenominator FocalLengthInFilm FocalLengthNumerator " &
                     "FocalPlaneXResolution FocalPlaneXResolutionDenominator FocalPlaneXResolutionNumerator FocalPlaneYResolution FocalPlaneYResolutionDenominator FocalPlaneYResolutionNumerator " &
                     "GainControl GainControlDenominator GainControlNumerator GainControlText ISOSpeed LensManufacturer LensModel LightSource MakerNote MakerNoteOffset MaxAperture MaxApertureDenominator MaxApertureNumerator " &
                     "MeteringMode MeteringModeText Orientation OrientationText PeopleNames PhotometricInterpretation PhotometricInterpretationText ProgramMode ProgramModeText RelatedSoundFile Saturation SaturationText " &
                     "Sharpness SharpnessText ShutterSpeed ShutterSpeedDenominator ShutterSpeedNumerator SubjectDistance SubjectDistanceDenominator SubjectDistanceNumerator TagViewAggregate TranscodedForSync WhiteBalance WhiteBalanceText")
            AddNames(values, "GPS.", "Latitude LatitudeRef Longitude LongitudeRef Altitude AltitudeDenominator AltitudeNumerator AltitudeRef AreaInformation Date " &
                     "DestBearing DestBearingDenominator DestBearingNumerator DestBearingRef DestDistance DestDistanceDenominator DestDistanceNumerator DestDistanceRef " &
                     "DestLatitude DestLatitudeDenominator DestLatitudeNumerator DestLatitudeRef DestLongitude DestLongitudeDenominator DestLongitudeNumerator DestLongitudeRef " &
                     "Differential DOP DOPDenominator DOPNumerator ImgDirection ImgDirectionDenominator ImgDirectionNumerator ImgDirectionRef LatitudeDenominator LatitudeNumerator LongitudeDenominator LongitudeNumerator " &
                     "MapDatum MeasureMode ProcessingMethod Satellites Speed SpeedDenominator SpeedNumerator SpeedRef Status Track TrackDenominator TrackNumerator TrackRef VersionID")
            Dim directories As IReadOnlyList(Of MetadataExtractor.Directory)
            Try
                directories = ImageMetadataReader.ReadMetadata(path)
            Catch
                Exit Sub
            End Try
            For Each meta In directories
                ' A JFIF header whose unit is not the inch gives no dots per inch.
                If TypeOf meta Is JfifDirectory AndAlso meta.GetObject(JfifDirectory.TagUnits) <> 1 Then Continue For
                For Each strLine In PictureTags
                    Dim parts = strLine.Split("|"c)
                    If parts(0).Split(" "c).Contains(meta.GetType().Name) Then ReadTags(meta, parts(1), parts(2), values)
                Next
            Next
            Dim moment As Date
            For Each exif In directories.OfType(Of ExifSubIfdDirectory)()
                If exif.TryGetDateTime(ExifDirectoryBase.TagDateTimeOriginal, moment) Then values("Photo.DateTaken") = moment
            Next
            ' The shell's own Title and Author of a picture, Author a list as for documents.
            For Each ifd0 In directories.OfType(Of ExifIfd0Directory)()
                values("Title") = ifd0.GetString(ExifDirectoryBase.TagImageDescription)
                values("Author") = ifd0.GetString(ExifDirectoryBase.TagArtist)?.Split(";"c).Select(Function(s) s.Trim()).ToArray()
            Next
            For Each gps In directories.OfType(Of GpsDirectory)()
                If gps.TryGetGpsDate(moment) Then values("GPS.Date") = moment
            Next
            For Each jpeg In directories.OfType(Of JpegDirectory)()
                ' The bit depth is stored as a boxed Int32 here, unlike the shell, where
                ' System.Image.BitDepth is a UInt32, so code that expects that exact type gets a
                ' different one from this stub.
                values("Image.BitDepth") = jpeg.GetInt32(JpegDirectory.TagDataPrecision) * jpeg.GetInt32(JpegDirectory.TagNumberOfComponents)
            Next
            ' A PNG's samples per pixel follow from its colour type: grey, -, RGB, palette, grey and alpha, -, RGBA.
            For Each png In directories.OfType(Of PngDirectory)().Where(Function(d) d.ContainsTag(PngDirectory.TagColorType))
                values("Image.BitDepth") = png.GetInt32(PngDirectory.TagBitsPerSample) * {1, 0, 3, 1, 2, 0, 4}(png.GetInt32(PngDirectory.TagColorType))
            Next
            If values("Image.HorizontalSize") IsNot Nothing Then values("Image.Dimensions") = values("Image.HorizontalSize") & " x " & values("Image.VerticalSize")
        End Sub

        ''' <summary>Sets the declared properties of the group that one directory's tags give.</summary>
        Private Sub ReadTags(meta As MetadataExtractor.Directory, group As String, entries As String, values As Dictionary(Of String, Object))
            Dim Store = Sub(k As String, v As Object) If values.ContainsKey(k) Then values(k) = v
            For Each strEntry In entries.Split(" "c)
                Dim parts = strEntry.Split("="c, "*"c)
                Dim strName = group & parts(0)
                Dim tag As Integer = meta.GetType().GetField("Tag" & parts(Math.Min(1, parts.Length - 1)), BindingFlags.Public Or BindingFlags.Static Or BindingFlags.FlattenHierarchy Or BindingFlags.IgnoreCase).GetValue(Nothing)
                If Not meta.ContainsTag(tag) Then Continue For
                Dim value = meta.GetObject(tag)
                If parts.Length = 3 Then
                    Store(strName, Convert.ToDouble(value) * Val(parts(2)))
                ElseIf TypeOf value Is Rational() Then
                    Dim ratios As Rational() = value
                    Store(strName, ratios.Select(Function(r) r.ToDouble()).ToArray())
                    Store(strName & "Numerator", ratios.Select(Function(r) r.Numerator).ToArray())
                    Store(strName & "Denominator", ratios.Select(Function(r) r.Denominator).ToArray())
                ElseIf TypeOf value Is Rational Then
                    Dim ratio As Rational = value
                    Store(strName, ratio.ToDouble())
                    Store(strName & "Numerator", ratio.Numerator)
                    Store(strName & "Denominator", ratio.Denominator)
                ElseIf TypeOf value Is Byte() Then
                    Store(strName, meta.GetDescription(tag))
                Else
                    Store(strName, If(TypeOf value Is StringValue, value.ToString(), value))
                End If
                Store(strName & "Text", meta.GetDescription(tag))
            Next
        End Sub

    End Module

End Namespace
