Imports System.Reflection

Public Class TableTests

    ''' <summary>Runs CreateTable as the settings screen does, through Start with ShouldClose set.</summary>
    Private Shared Function OpenTable(e As Engine) As Tablee
        ' ShouldClose has to be set before Start so that Start goes on to open the table.
        e.ShouldClose = True
        e.Start()
        ' Last takes the most recently opened table window, since earlier tests may have left
        ' others open.
        Return Application.OpenForms.OfType(Of Tablee)().Last()
    End Function

    <Fact>
    Public Sub ShowsTheCatalogueWithHeadingsFormatsAndOnlyFilledColumns()
        Dim root = NewFolder()
        File.WriteAllText(Path.Combine(root, "a.txt"), "abc")
        Dim table = OpenTable(Catalogue(root, "StandardCommon", "DocumentCommon"))
        Dim grid = table.DataGridView1

        ' A single file gives two grid rows, and the file's own row is at index 1, which the click
        ' test also relies on.
        Assert.Equal(2, grid.Rows.Count)
        Assert.Contains("Kind Text", grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name))
        Assert.Contains("Date Modified", grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name))
        ' Word Count and Company belong to the ticked groups but stay empty for a plain text file,
        ' so they are left out of the grid.
        Assert.DoesNotContain("Word Count", grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name))
        Assert.DoesNotContain("Company", grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name))
        Assert.Equal("#,##0;;", grid.Columns("Size (bytes)").DefaultCellStyle.Format)
        Assert.Equal(DataGridViewContentAlignment.MiddleRight, grid.Columns("Size (bytes)").DefaultCellStyle.Alignment)
        Assert.Equal(DataGridViewContentAlignment.MiddleRight, grid.Columns("Created").DefaultCellStyle.Alignment)
        Assert.Equal(DataGridViewContentAlignment.MiddleCenter, grid.Columns("ID").DefaultCellStyle.Alignment)
        ' Columns given no alignment keep the NotSet default.
        Assert.Equal(DataGridViewContentAlignment.NotSet, grid.Columns("Attributes").DefaultCellStyle.Alignment)
        Assert.False(table.PleaseWait.Visible)

        ' Only the ticked groups' items are on; an item hides and shows its groups' columns.
        Assert.True(table.ShowHideStandardMetadataToolStripMenuItem.Enabled)
        ' Only the standard and document groups were ticked, so the media item is disabled.
        Assert.False(table.ShowHideMediaMetadataToolStripMenuItem.Enabled)
        table.ShowHideStandardMetadataToolStripMenuItem.PerformClick()
        Assert.False(grid.Columns("Kind Text").Visible)
        ' Hiding the standard columns leaves ID visible.
        Assert.True(grid.Columns("ID").Visible)
        ' A second click on the same item shows the columns again.
        table.ShowHideStandardMetadataToolStripMenuItem.PerformClick()
        Assert.True(grid.Columns("Kind Text").Visible)
        table.Close()
    End Sub

    <Fact>
    Public Sub OpenAndFolderCellsOpenTheFileAndItsFolder()
        Dim root = NewFolder()
        File.WriteAllText(Path.Combine(root, "a.txt"), "abc")
        ' The system's default handler here is xdg-open: this one notes what it was asked to open.
        Dim bin = NewFolder(), log = Path.Combine(bin, "opened")
        ' The script appends its first argument to the log file, one line for each open request.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> " & log & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        ' Putting bin first in PATH makes this script be found before any other xdg-open.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim table = OpenTable(Catalogue(root))
        Dim grid = table.DataGridView1
        ' OnCellClick is protected, so it is invoked through reflection to raise CellClick the way
        ' a user click would.
        Dim click = GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance)

        click.Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns("Open").Index, 1)})
        click.Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns("Folder").Index, 1)})
        ' The handler runs in other processes, so the test polls up to 50 times at 100 ms, about 5
        ' seconds, for both lines.
        For i = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllLines(log).Length = 2 Then Exit For
            Threading.Thread.Sleep(100)
        Next

        ' The two lines can arrive in either order. Sorting by length puts the file path before
        ' its shorter folder path.
        Assert.Equal({Path.Combine(root, "a.txt"), root}, File.ReadAllLines(log).OrderByDescending(Function(l) l.Length))
        table.Close()
    End Sub

End Class
