Imports IxsaVia.My.Resources

''' <summary>
''' The table window: the catalogue in a grid, a menu that shows or hides each metadata group's
''' columns, and Open and Folder cells that open the row's file or the folder holding it.
''' </summary>
Public Class Tablee
    Inherits Form

    ''' <summary>
    ''' With no blank new-user row, every row has a Folder and File Name value for OpenCell to read.
    ''' </summary>
    Public ReadOnly DataGridView1 As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
    Public ReadOnly PleaseWait As New Label With {.Text = FP.CataloguingPleaseWait, .Dock = DockStyle.Top, .Visible = False}
    ''' <summary>
    ''' Each Tag holds space-separated group names that ShowHide matches against a column's
    ''' MetadataType.
    ''' </summary>
    Public ReadOnly ShowHideStandardMetadataToolStripMenuItem As New ToolStripMenuItem(FP.StandardMetadata) With {.Tag = "System"}
    Public ReadOnly ShowHideMicrosoftOfficeDocumentsMetadataToolStripMenuItem As New ToolStripMenuItem(FP.MicrosoftOfficeDocuments) With {.Tag = "Document"}
    Public ReadOnly ShowHideImageMetadataToolStripMenuItem As New ToolStripMenuItem(FP.ImageMetadata) With {.Tag = "Image Photo PhotoGPS"}
    Public ReadOnly ShowHideMediaMetadataToolStripMenuItem As New ToolStripMenuItem(FP.MediaMetadata) With {.Tag = "Media Audio Music Video RecordedTV"}
    ''' <summary>
    ''' Split breaks on spaces, so Journal and Note are matched as two separate groups.
    ''' </summary>
    Public ReadOnly ShowHideOutlookMetadataToolStripMenuItem As New ToolStripMenuItem(FP.OutlookMetadata) With {.Tag = "Outlook Communication Calendar Journal Note Task ContactCommon ContactLessCommon EmailCommon EmailLessCommon CommunicationBody"}

    Public Sub New()
        ' dt is reached through the Engine class, not an instance, so it must be set before this
        ' window is built.
        Text = FP.CatalogueOf & " " & Engine.dt.TableName
        ClientSize = New Size(1000, 600)
        Dim menu As New MenuStrip
        Dim view As New ToolStripMenuItem(FP.View)
        For Each item In {ShowHideStandardMetadataToolStripMenuItem, ShowHideMicrosoftOfficeDocumentsMetadataToolStripMenuItem,
                          ShowHideImageMetadataToolStripMenuItem, ShowHideMediaMetadataToolStripMenuItem, ShowHideOutlookMetadataToolStripMenuItem}
            ' Items start unchecked while columns start visible, so the first click checks an item
            ' and changes nothing, and the second click hides its columns.
            item.CheckOnClick = True
            AddHandler item.CheckedChanged, AddressOf ShowHide
            view.DropDownItems.Add(item)
        Next
        menu.Items.Add(view)
        ' The grid comes first so its Fill takes the space left by PleaseWait and the menu; the
        ' menu, added last, docks above PleaseWait.
        Controls.AddRange({DataGridView1, PleaseWait, menu})
        MainMenuStrip = menu
        AddHandler DataGridView1.CellClick, AddressOf OpenCell
    End Sub

    ''' <summary>Shows or hides the columns whose MetadataType is one of the item's groups.</summary>
    Private Sub ShowHide(sender As Object, e As EventArgs)
        Dim item As ToolStripMenuItem = sender
        For Each column As DataGridViewColumn In DataGridView1.Columns
            ' Split with no delimiter splits on spaces: the Tag "Image Photo PhotoGPS" makes a
            ' column whose MetadataType is Photo follow this item.
            If Split(item.Tag).Contains(Engine.dt.Columns(column.Name).ExtendedProperties("MetadataType")) Then
                column.Visible = item.Checked
            End If
        Next
    End Sub

    Private Sub OpenCell(sender As Object, e As DataGridViewCellEventArgs)
        ' Clicks on a column header give row -1, and clicks on a row header give column -1;
        ' neither has a file cell.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim strPath As String = DataGridView1.Rows(e.RowIndex).Cells("Folder and File Name").Value.ToString().Replace("\"c, IO.Path.DirectorySeparatorChar)
        Select Case DataGridView1.Columns(e.ColumnIndex).Name
            Case "Open"
                OpenWithDefault(strPath)
            Case "Folder"
                ' For /x/y/z.txt this opens /x/y.
                OpenWithDefault(IO.Path.GetDirectoryName(strPath))
        End Select
    End Sub

    ''' <summary>The system's default handler: Mono on Unix opens only programs itself, so xdg-open there.</summary>
    Private Shared Sub OpenWithDefault(strPath As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The quotes keep a path with spaces as one argument to xdg-open.
            Process.Start("xdg-open", """" & strPath & """")
        Else
            Process.Start(strPath)
        End If
    End Sub

End Class
