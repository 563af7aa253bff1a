Imports System.IO.Compression

''' <summary>
''' Writes a small Office Open XML package, a text file and a .jpg that holds only text. It
''' catalogues them with the Standard and Document groups ticked, then checks the values and
''' headings that reach the columns.
''' </summary>
Public Class DocumentTests

    ''' <summary>
    ''' ReadOffice opens the file with ZipFile.OpenRead and reads only docProps/core.xml and
    ''' docProps/app.xml, taking the children of each root element by local name, so these two parts
    ''' suffice.
    ''' </summary>
    Private Shared Sub WriteDocx(path As String)
        Using zip As New ZipArchive(File.Create(path), ZipArchiveMode.Create)
            For Each part In New String()() {
                New String() {"docProps/core.xml", "<cp:coreProperties xmlns:cp=""http://schemas.openxmlformats.org/package/2006/metadata/core-properties"" xmlns:dc=""http://purl.org/dc/elements/1.1/"" xmlns:dcterms=""http://purl.org/dc/terms/"">" &
                    "<dc:title>Annual report</dc:title><dc:creator>Ann Smith</dc:creator><cp:keywords>sales, 2019</cp:keywords><dc:description>Draft for review</dc:description>" &
                    "<cp:category>Reports</cp:category><cp:lastModifiedBy>Bob Jones</cp:lastModifiedBy><cp:revision>7</cp:revision>" &
                    "<dcterms:created>2019-05-06T07:08:09Z</dcterms:created><dcterms:modified>2019-06-07T08:09:10Z</dcterms:modified></cp:coreProperties>"},
                New String() {"docProps/app.xml", "<Properties xmlns=""http://schemas.openxmlformats.org/officeDocument/2006/extended-properties""><Template>Normal.dotm</Template><TotalTime>90</TotalTime>" &
                    "<Pages>3</Pages><Words>450</Words><Characters>2500</Characters><Lines>40</Lines><Paragraphs>12</Paragraphs><Company>Acme Ltd</Company><Manager>Carol White</Manager></Properties>"}}
                Using w As New StreamWriter(zip.CreateEntry(part(0)).Open())
                    w.Write(part(1))
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FillsStandardAndDocumentColumnsFromTheFiles()
        Dim root = NewFolder()
        WriteDocx(Path.Combine(root, "a.docx"))
        File.WriteAllText(Path.Combine(root, "b.txt"), "text")
        ' MetadataExtractor cannot read this file, so its picture values stay Nothing while its
        ' kind still comes from the extension.
        File.WriteAllText(Path.Combine(root, "c.jpg"), "not a picture")
        File.SetLastWriteTime(Path.Combine(root, "b.txt"), #4/5/2018 6:07:08 AM#)

        Catalogue(root, "StandardCommon", "StandardAuthors", "StandardCategories", "StandardComments", "StandardTags", "StandardLessCommon",
                  "DocumentCommon", "DocumentLessCommon", "EmailLessCommon")
        ' Row 0 is the root folder, and the files follow by name.
        Dim docx = Engine.dt.Rows(1), txt = Engine.dt.Rows(2), jpg = Engine.dt.Rows(3)

        Assert.Equal({"Document", "Document", "Picture"}, {docx("Kind Text"), txt("Kind Text"), jpg("Kind Text")})
        ' The Kinds table in ShellObject.vb gives perceived type codes 6, 1 and 2 for .docx, .txt
        ' and .jpg.
        Assert.Equal({"Document", "Text", "Image"}, {docx("Perceived Type"), txt("Perceived Type"), jpg("Perceived Type")})
        Assert.Equal("TXT File", txt("Item Type Text"))
        Assert.Equal(#4/5/2018 6:07:08 AM#, txt("Date Modified"))
        ' b.txt has no document date, so ItemDate stays the last write time.
        Assert.Equal(#4/5/2018 6:07:08 AM#, txt("Item Date"))
        ' The literal has no kind, which ToLocalTime treats as UTC; this matches
        ' 2019-05-06T07:08:09Z in core.xml after ReadOffice's AdjustToUniversal and ToLocalTime.
        Dim created = #5/6/2019 7:08:09 AM#.ToLocalTime()
        Assert.Equal(created, docx("Item Date"))
        ' The keywords "sales, 2019" are split on commas and semicolons and come back joined by ";
        ' "; Item Participants are the creators plus lastModifiedBy, without duplicates.
        Assert.Equal({"Annual report", "Ann Smith", "Reports", "Draft for review", "sales; 2019", "Acme Ltd", "Ann Smith", "Ann Smith; Bob Jones"},
                     {docx("Title"), docx("Authors"), docx("Categories"), docx("Comments"), docx("Keywords"), docx("Company"), docx("Item Authors"), docx("Item Participants")})
        Assert.Equal(created, docx("Date Created2"))
        Assert.Equal(#6/7/2019 8:09:10 AM#.ToLocalTime(), docx("Date Saved"))
        ' TotalTime of 90 minutes becomes 90 × 600000000 = 54000000000 units of 100 ns, which is
        ' 5400 seconds, shown as 01:30:00.0.
        Assert.Equal({"2500", "Bob Jones", "40", "3", "12", "450", "Carol White", "7", "Normal.dotm", "01:30:00.0"},
                     {docx("Character Count"), docx("Last Author"), docx("Line Count"), docx("Page Count"), docx("Paragraph Count"),
                      docx("Word Count"), docx("Manager"), docx("Revision Number"), docx("Template"), docx("Total Editing Time")})
        Assert.True(IsDBNull(txt("Title")) OrElse txt("Title") = "")
        ' core.xml has no lastPrinted, so Date Printed stays Nothing and the cell is DBNull.
        Assert.True(IsDBNull(docx("Date Printed")))
        ' The headings: FP's text where FP has one for the column's name, else the column's title.
        Assert.Equal("Internet Message ID", Engine.dt.Columns("Internet Message Id").ExtendedProperties("HeaderText"))
        Assert.Equal("Date Created2", Engine.dt.Columns("Date Created2").ExtendedProperties("HeaderText"))
    End Sub

End Class
