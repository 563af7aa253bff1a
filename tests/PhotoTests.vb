''' <summary>
''' Checks that each picture's row gets only the values of its own tags. A JPEG with Exif and GPS
''' tags is catalogued beside a GIF that has none. The JPEG row must fill its title, author, camera,
''' exposure, size and GPS columns, including the derived decimal and map columns. The GIF row gets
''' its own size but leaves every tag-based column blank, so no value from the first picture carries
''' over into the next one.
''' </summary>
Public Class PhotoTests

    <Fact>
    Public Sub FillsImagePhotoAndGpsColumnsFromEachPicturesOwnTags()
        Dim root = NewFolder()
        ' Photo.jpg: 16 x 12, Exif and GPS tags written with exiftool, 23 33 0 S, 46 37 48 W,
        ' ImageDescription "Harbour at dawn", Artist "Ann Lee; Bo Park".
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "Photo.jpg"), Path.Combine(root, "a.jpg"))
        ' A 1 x 1 GIF, which carries no Exif.
        File.WriteAllBytes(Path.Combine(root, "b.gif"), Convert.FromBase64String("R0lGODlhAQABAIAAAP///wAAACH5BAEAAAAALAAAAAABAAEAAAICRAEAOw=="))

        Catalogue(root, "StandardCommon", "StandardAuthors", "Image", "PhotoCommon", "PhotoLessCommon", "PhotoGPS", "Music")
        ' The rows are picked by position. The test relies on a.jpg being at index 1 and b.gif at
        ' index 2.
        Dim photo = Engine.dt.Rows(1), plain = Engine.dt.Rows(2)

        Assert.Equal("Harbour at dawn", photo("Title"))
        Assert.Equal("Ann Lee; Bo Park", photo("Authors"))
        Assert.Equal("Ixsa", photo("Camera Manufacturer"))
        Assert.Equal("Test Cam 1", photo("Camera Model"))
        Assert.Equal(#5/6/2021 7:08:09 AM#, photo("Date Taken"))
        Assert.Equal(2.8, CDbl(photo("F Number")))
        ' 0.004 is 1/250, and the numerator and denominator are also kept in their own columns.
        Assert.Equal(0.004, CDbl(photo("Exposure Time")))
        Assert.Equal("1", photo("Exposure Time Numerator"))
        Assert.Equal("250", photo("Exposure Time Denominator"))
        Assert.Equal("200", photo("I S O Speed"))
        Assert.Equal(4.2, CDbl(photo("Focal Length")))
        Assert.Equal("16", photo("Horizontal Size"))
        Assert.Equal("12", photo("Vertical Size"))
        Assert.Equal("23; 33; 0", photo("Latitude"))
        Assert.Equal("S", photo("Latitude Ref"))
        Assert.Equal("46; 37; 48", photo("Longitude"))
        Assert.Equal("W", photo("Longitude Ref"))
        ' The degrees, minutes and seconds give 23 + 33/60 + 0/3600 = 23.55, negated for S.
        ' Longitude gives 46 + 37/60 + 48/3600 = 46.63, negated for W.
        Assert.Equal(-23.55, CDbl(photo("Decimal Latitude")), 6)
        Assert.Equal(-46.63, CDbl(photo("Decimal Longitude")), 6)
        Assert.Equal("-23.55,-46.63", photo("Google GPS"))
        ' The map column is the Google GPS value placed in the query string.
        Assert.Equal("https://maps.google.com/?q=-23.55,-46.63", photo("Open in Google Maps"))
        Assert.Equal("1", plain("Horizontal Size"))
        For Each strColumn In {"Title", "Authors", "Camera Manufacturer", "Camera Model", "Date Taken", "F Number", "Exposure Time", "I S O Speed", "Focal Length",
                               "Latitude", "Latitude Ref", "Longitude", "Decimal Latitude", "Decimal Longitude", "Google GPS", "Open in Google Maps"}
            ' A blank cell may be DBNull or "". The column name is the failure message.
            Assert.True(IsDBNull(plain(strColumn)) OrElse plain(strColumn) = "", strColumn)
        Next
    End Sub

End Class
