''' <summary>
''' Builds small trees under the temporary folder, catalogues them with Behind.Catalogue, and checks
''' Engine.dt and the Engine's counters. It covers one row per folder and file in order, with their
''' sizes, indents, paths and times. It also checks a size beyond the Integer range, the progress
''' reports, Cancel and Closed.
''' </summary>
Public Class CatalogueTests

    <Fact>
    Public Sub CataloguesTheTreeOneRowPerFolderAndFile()
        Dim root = NewFolder()
        File.WriteAllText(Path.Combine(root, "b.txt"), "12345")
        File.WriteAllText(Path.Combine(root, "a.csv"), "1")
        Directory.CreateDirectory(Path.Combine(root, "one", "two"))
        File.WriteAllText(Path.Combine(root, "one", "c.log"), "123")
        File.WriteAllText(Path.Combine(root, "one", "two", "d.txt"), "")
        Directory.SetLastWriteTime(Path.Combine(root, "one"), #2/3/2021 4:05:06 AM#)
        Directory.SetLastAccessTime(Path.Combine(root, "one"), #3/4/2022 5:06:07 AM#)

        Dim e = Catalogue(root)
        Dim rows = Engine.dt.Rows.Cast(Of DataRow)().ToList()

        Assert.Equal({"ID", "Folder or File Name", "Open", "File Type", "Attributes", "Folder and File Name", "Path from Root",
                      "Size (bytes)", "Indent", "Created", "Last Written", "Last Accessed", "Folder"},
                     Engine.dt.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
        ' A folder's row comes first, then its files by name, then each subfolder the same way, so
        ' a.csv precedes b.txt though written after it; Replace lets the paths compare where the
        ' separator is a slash.
        Assert.Equal({"\", "a.csv", "b.txt", "\one", "c.log", "\one\two", "d.txt"}, rows.Select(Function(r) r("Folder or File Name").Replace("/", "\")))
        Assert.Equal({1, 2, 3, 4, 5, 6, 7}, rows.Select(Function(r) CInt(r("ID"))))
        Assert.Equal({"Folder", ".csv", ".txt", "Folder", ".log", "Folder", ".txt"}, rows.Select(Function(r) r("File Type")))
        ' A folder's size is DBNull, counted as 0 here; b.txt holds "12345", so its size is 5
        ' bytes.
        Assert.Equal({0, 1, 5, 0, 3, 0, 0}, rows.Select(Function(r) If(IsDBNull(r("Size (bytes)")), 0, CInt(r("Size (bytes)")))))
        Assert.Equal({0, 1, 1, 1, 2, 2, 3}, rows.Select(Function(r) CInt(r("Indent"))))
        Assert.Equal({"\", "\", "\", "\one\", "\one\", "\one\two\", "\one\two\"}, rows.Select(Function(r) r("Path from Root").Replace("/", "\")))
        Assert.All(rows, Sub(r) Assert.Equal("Open", r("Open")))
        Assert.All(rows, Sub(r) Assert.Equal("Open", r("Folder")))
        Assert.Equal(Path.Combine(root, "one", "c.log"), rows(4)("Folder and File Name").Replace("\", "/"))
        Assert.Equal(Directory.GetCreationTime(Path.Combine(root, "one")), rows(3)("Created"))
        Assert.NotEqual(Date.MinValue, rows(3)("Created"))
        Assert.Equal(#2/3/2021 4:05:06 AM#, rows(3)("Last Written"))
        Assert.Equal(#3/4/2022 5:06:07 AM#, rows(3)("Last Accessed"))
        ' Seven rows in all: the three folders root, one and two, and four files.
        Assert.Equal(7, e.FileCount + e.FolderCount)
        Assert.Equal(3, e.FolderCount)
    End Sub

    <Fact>
    Public Sub KeepsTheSizeOfAFileOverTwoGigabytes()
        Dim root = NewFolder()
        Using f = File.Create(Path.Combine(root, "big.bin"))
            ' 3221225472 is 3 × 2^30, above Integer.MaxValue of 2147483647, so the column can keep
            ' it only as a Long.
            f.SetLength(3221225472L)
        End Using

        Catalogue(root)

        ' Row 0 is the root folder, so big.bin is row 1.
        Assert.Equal(3221225472L, Engine.dt.Rows(1)("Size (bytes)"))
    End Sub

    <Fact>
    Public Sub ReportsProgressAndStopsOnCancelOrClose()
        Dim root = NewFolder()
        For Each name In {"a.txt", "b.txt", "c.txt"}
            File.WriteAllText(Path.Combine(root, name), "x")
        Next
        Directory.CreateDirectory(Path.Combine(root, "sub"))
        Dim reports As New List(Of String)
        ' Passed as the before-scan step, the handler hears every report of a run; the reports
        ' list is kept across runs, so Last gives the final report of the latest run.
        Dim Listen = Sub(e As Engine) AddHandler e.ProgressChanged, Sub(s) reports.Add(s.FileCount & " " & s.FolderCount & " " & s.CurrentPath & " " & s.ShouldClose)

        Catalogue(Listen, root)
        ' The final report counts three files and two folders, root and sub.
        Assert.Equal("3 2 Finished. False", reports.Last())

        ' Cancel stops the scan after the file in hand, and skips the subfolders.
        Catalogue(Sub(e) e.Cancel(), root)
        Assert.Equal({"\", "a.txt"}, Engine.dt.Rows.Cast(Of DataRow)().Select(Function(r) r("Folder or File Name")))

        ' Closed ends the run and tells the listeners to close.
        Dim closing = Catalogue(Listen, root)
        ' Closed is called after Catalogue has returned, and the last report then carries
        ' ShouldClose True.
        closing.Closed()
        Assert.True(closing.ShouldClose)
        Assert.Equal("3 2 Finished. True", reports.Last())
    End Sub

End Class
