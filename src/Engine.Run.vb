Imports System.IO
Imports System.Threading

Partial Public Class Engine
    ''' <summary> 
    ''' Creates a table of the metadata selected minus any empty cells (data types not contained in any files in the folder structure scanned)
    ''' This should be run after the directory scan had finished
    ''' </summary> 
    Public Sub CreateTable()
        'Error - Array index out of bound or Invalid parameter. "index out of bounds"
        On Error Resume Next

        'Delete all empty columns form the DataTable, in reverse order of IsUsed array indices in order not to throw a "index out of bounds" exception, starting
        'at the end of the array and going up. Remove only those provided column indices (14 and above), that have not actually contained any data. All other
        'user-seleced indices correspond to lookup union between those metadata (data types) selected by the user and the metadata corresponding to the selected
        'file types in the folder structure, and should not be removed
        For i As Integer = dt.Columns.Count - 1 To 14 Step -1
            Select Case IsUsed(i)
                Case True

                Case False
                    dt.Columns.RemoveAt(i)
            End Select
        Next

        'Create a new table object
        Dim tab As New Tablee

        'Show the table
        tab.Show()
        ' Refresh shows the label now, because the binding and formatting below run on the UI
        ' thread without pumping messages.
        tab.PleaseWait.Visible = True
        tab.Refresh()

        'Associate datagridview object with the DataTable to relate to the metadata table and
        'create a view, so as to save memory
        tab.DataGridView1.DataSource = dt.DefaultView

        'Set the datagrid menu items to true for users to see the toggled checkboxes (data types which have been selected during the scan by the user)
        tab.ShowHideStandardMetadataToolStripMenuItem.Checked = StandardCommon Or StandardAuthors Or StandardCategories Or StandardComments Or StandardTags Or StandardLessCommon
        tab.ShowHideMicrosoftOfficeDocumentsMetadataToolStripMenuItem.Checked = DocumentCommon Or DocumentLessCommon
        tab.ShowHideImageMetadataToolStripMenuItem.Checked = Image Or PhotoCommon Or PhotoLessCommon Or PhotoGPS
        tab.ShowHideMediaMetadataToolStripMenuItem.Checked = Media Or Audio Or Music Or Video Or RecordedTV
        tab.ShowHideOutlookMetadataToolStripMenuItem.Checked = Outlook Or Communication Or EmailCommon Or Calendar Or ContactCommon Or Task Or JournalNote Or EmailLessCommon Or ContactLessCommon Or CommunicationBody

        'Set to disabled - we are not allowing the user to change the selected metadata types selection after the architecture scan, as it could lead to errors
        tab.ShowHideStandardMetadataToolStripMenuItem.Enabled = tab.ShowHideStandardMetadataToolStripMenuItem.Checked
        tab.ShowHideMicrosoftOfficeDocumentsMetadataToolStripMenuItem.Enabled = tab.ShowHideMicrosoftOfficeDocumentsMetadataToolStripMenuItem.Checked
        tab.ShowHideImageMetadataToolStripMenuItem.Enabled = tab.ShowHideImageMetadataToolStripMenuItem.Checked
        tab.ShowHideMediaMetadataToolStripMenuItem.Enabled = tab.ShowHideMediaMetadataToolStripMenuItem.Checked
        tab.ShowHideOutlookMetadataToolStripMenuItem.Enabled = tab.ShowHideOutlookMetadataToolStripMenuItem.Checked

        'Ser to auto adjust columns width to fill and auto size
        tab.AutoSizeMode = AutoSizeMode.GrowAndShrink
        'Inject datatypes headers into datagrid, for each of the table metadata (user selected data types) columns with data,
        'show table header with human-readable metadata text form (translate schema into human-readable form) and format contents
        'in accordance with datatypes such data columns contain
        For Each column As Object In tab.DataGridView1.Columns
            column.HeaderText = dt.Columns.Item(column.Name).ExtendedProperties("HeaderText")
            column.defaultCellStyle.Format = dt.Columns.Item(column.Name).ExtendedProperties("NumberFormat")
            'Set the cell alignment on the data grid based on data types (some aligned to centre, some - to right, some to left)
            Select Case dt.Columns.Item(column.Name).ExtendedProperties("NumberFormat")
                ' Columns with the "G" format and the size column align right, "Attributes" and
                ' "Indent" keep the default, and every other column is centred.
                Case "G"
                    'right aligment
                    column.defaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case Else
                    Select Case column.name
                        Case "Size (bytes)"
                            'right alignment
                            column.defaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case Else
                            If Not column.name = "Attributes" And Not column.name = "Indent" Then
                                'center aligmnent
                                column.defaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            End If
                    End Select
            End Select
        Next

        'Adjust all columns to be auto-sized to the displayed cells' width, row headers -
        'to the ID number width and size
        tab.DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        ' Set after the one-off AutoResizeColumns, so these two columns keep resizing with their
        ' content while the rest keep the width just computed.
        tab.DataGridView1.Columns("ID").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        tab.DataGridView1.Columns("Size (bytes)").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        'Hide the Please Wait label and show the data table
        tab.PleaseWait.Visible = False
        tab.Visible = True

    End Sub

    'Cancel
    Public Sub Cancel()
        ' This only sets the flag; work stops when the scan or the polling loop next checks it.
        Me.myShouldCancel = True
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''
    '  Closed
    ''''''''''''''''''''''''''''''''''''''''''
    Public Sub Closed()
        ' Setting myShouldCancel first lets the DoAsyncWork loop end at its next check.
        Me.myShouldCancel = True
        Me.EndFormatting
        Me.subTheEnd
        blnTheEnd = True
        ShouldClose = True
        RaiseEvent ProgressChanged(Me)

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''
    '  Returns the application's parent folder
    ''''''''''''''''''''''''''''''''''''''''''
    Private Function getAppParentFolder() As String
        ' For example, an assembly in C:\Tools\App\bin gives C:\Tools\App.
        Dim appFolder = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
        Dim parent = Directory.GetParent(appFolder)
        Return (parent.ToString)
    End Function

    Public Sub AddStart(blnCondition, ByRef intstart, intLength)
        If blnCondition And True Then
            ' Each selected group takes the current running column and moves the counter past its
            ' width. For example, counter 2 with width 10 gives start 2 and leaves 12 for the next
            ' group. An unselected group keeps its old start and takes no columns.
            intstart = startstart
            startstart += intLength
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'BreezeEndroutine
    '   Called by BreezeCode to convert data to workable format
    '   Called by BreezeUpdateForm to update non-form version (SetSheetFAST)
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub BreezeEndroutine()
        Time = Now - datstart
        ResultFilename = System.IO.Path.Combine(getAppParentFolder(), "test.xlsx")

        'Simulate a Successful application stop
        RaiseEvent ProgressChanged(Me)
        Me.myIsBusy = False
        ' Clearing the cancel flag here keeps an earlier cancel from stopping the next run.
        Me.myShouldCancel = False
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' BreezeUpdateForm
    '   perform updateform w/o form elements (for use in FAST Breezecode version)
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub BreezeUpdateForm()
        FolderCount = I / 7
        FileCount = I
        CurrentPath = "hithere"
        FileRate = 10 + FolderCount Mod 3
        Time = Now - datstart
    End Sub

    Public Function chkStandard()
        chkStandard = StandardCommon Or
                      StandardAuthors Or
                      StandardCategories Or
                      StandardComments Or
                      StandardTags Or
                      StandardLessCommon
    End Function

    Public Function chkDocument()
        chkDocument = DocumentCommon Or
                      DocumentLessCommon
    End Function

    Public Function chkPhoto()
        chkPhoto = PhotoCommon Or
                   PhotoLessCommon Or
                   PhotoGPS
    End Function

    '''''''''''''''''''''''''''''''''''''''''
    'PLBCode
    '  utilized to prepare ToAddMetadataString lookup table with proper
    '  column times (does by-metadata-type bulk loading)
    '''''''''''''''''''''''''''''''''''''''''
    Public Sub PLBCode()
        'Continue on error
        On Error Resume Next

        ' Past the built-in cutoff nothing is scanned, but the lines after End If still run so
        ' listeners are told to close.
        If Now > #3/31/2015# Then 'the next private release that will not expire
            MsgBox("This demo has expired. Please contact Solrevia for an updated version.")
        Else
            myShouldCancel = False
            'Set the constants for xlright . . .
            xlCentre = -4108
            xlRight = -4152
            xlLeft = -4131

            'Set the Fontname
            FontName = "Arial"

            'Set the Font size
            FontSize = 10 '- To be changed if smaller font is needed

            'Set the headings font size
            HeadingsFontSize = 12

            'Set the Headings background color index
            HeadingsBackgroundColorIndex = 8

            'set the file type background color indexes
            FolderBackgroundColorIndex(0) = Color.LightBlue
            FolderBackgroundColorIndex(1) = Color.LightCoral
            FolderBackgroundColorIndex(2) = Color.LightCyan
            FolderBackgroundColorIndex(3) = Color.LightGoldenrodYellow
            FolderBackgroundColorIndex(4) = Color.LightGray
            FolderBackgroundColorIndex(5) = Color.LightGreen
            FolderBackgroundColorIndex(6) = Color.LightPink
            FolderBackgroundColorIndex(7) = Color.LightSalmon
            FolderBackgroundColorIndex(8) = Color.LightSeaGreen
            FolderBackgroundColorIndex(9) = Color.LightSkyBlue
            FolderBackgroundColorIndex(10) = Color.LightSlateGray
            FolderBackgroundColorIndex(11) = Color.LightSteelBlue
            FolderBackgroundColorIndex(12) = Color.LightYellow
            FolderBackgroundColorIndex(13) = Color.MediumAquamarine
            FolderBackgroundColorIndex(14) = Color.MediumBlue
            FolderBackgroundColorIndex(15) = Color.MediumOrchid
            FolderBackgroundColorIndex(16) = Color.MediumPurple
            FolderBackgroundColorIndex(17) = Color.MediumSeaGreen
            FolderBackgroundColorIndex(18) = Color.MediumSlateBlue
            FolderBackgroundColorIndex(19) = Color.MediumSpringGreen
            FolderBackgroundColorIndex(20) = Color.MediumTurquoise

            intAddNum = 0
            lngDirectories = 0
            blnAddTitles = True

            'add metadata headers
            If Me.chkStandard Then
                ' The order of these AddStart calls is the column order; moving or inserting one
                ' shifts the start of every later group.
                Me.AddStart(StandardCommon, startStandardCommon, lenStandardCommon)
                Me.AddStart(StandardAuthors, startStandardAuthors, lenStandardAuthors)
                Me.AddStart(StandardCategories, startStandardCategories, lenStandardCategories)
                Me.AddStart(StandardComments, startStandardComments, lenStandardComments)
                Me.AddStart(StandardTags, startStandardTags, lenStandardTags)
                Me.AddStart(StandardLessCommon, startStandardLessCommon, lenStandardLessCommon)
            Else
                lenStandardCommon = 2
                startstart = lenStandardCommon
            End If

            If Me.chkDocument Then
                Me.AddStart(DocumentCommon, startDocumentCommon, lenDocumentCommon)
                Me.AddStart(DocumentLessCommon, startDocumentLessCommon, lenDocumentLessCommon)
            End If

            If Me.chkPhoto Then
                Me.AddStart(PhotoCommon, startPhotoCommon, lenPhotoCommon)
                Me.AddStart(PhotoLessCommon, startPhotoLessCommon, lenPhotoLessCommon)
                Me.AddStart(PhotoGPS, startPhotoGPS, lenPhotoGPS)
            End If

            Me.AddStart(Image, startImage, lenImage)
            Me.AddStart(Media, startMedia, lenMedia)
            Me.AddStart(Audio, startAudio, lenAudio)
            Me.AddStart(Music, startMusic, lenMusic)
            Me.AddStart(Video, startVideo, lenVideo)
            Me.AddStart(RecordedTV, startRecordedTV, lenRecordedTV)

            Me.AddStart(Outlook, startOutlook, lenOutlook)
            Me.AddStart(Communication, startCommunication, lenCommunication)
            Me.AddStart(Calendar, startCalendar, lenCalendar)
            Me.AddStart(JournalNote, startJournal, lenJournal)
            Me.AddStart(JournalNote, startNote, lenNote)
            Me.AddStart(Task, startTask, lenTask)
            Me.AddStart(ContactCommon, startContactCommon, lenContactCommon)
            Me.AddStart(ContactLessCommon, startContactLessCommon, lenContactLessCommon)
            Me.AddStart(EmailCommon, startEmailCommon, lenEmailCommon)
            Me.AddStart(EmailLessCommon, startEmailLessCommon, lenEmailLessCommon)

            ' This snapshot is taken before CommunicationBody is added, so strstartstart2 marks
            ' the last column without the body block.
            startstart2 = startstart
            ' A counter still at 2 is taken to mean no group added columns, so both the start and
            ' the standard length fall back to 0.
            If startstart2 = 2 Then
                lenStandardCommon = 0
                startstart2 = 0
            End If
            startstart2 -= 1 'This fixes an error on smCol - correct for allowing either location or smcol
            ' Worked example: a counter of 12 and a startMeta of 3 give column 14, which ColumnABC
            ' turns into "N".
            startstart2 += startMeta
            strstartstart2 = ColumnABC(startstart2)

            ' Without EmailLessCommon the body block is one column wide.
            If Not EmailLessCommon Then
                lenCommunicationBody = 1
            End If
            Me.AddStart(CommunicationBody, startCommunicationBody, lenCommunicationBody)

            ToAddMetaDataStringMaxCols = startstart
            ' Both arrays must be sized after the last AddStart, since they use the final counter.
            ' IsUsed gets an upper bound of the counter plus 12, so 40 columns give IsUsed(0 To
            ' 52).
            ReDim ToAddMetaDataString(ToAddMaxRows, ToAddMetaDataStringMaxCols)
            ReDim IsUsed(9 + ToAddMetaDataStringMaxCols + 4 - 1)

            If startstart = 2 Then
                lenStandardCommon = 0
                startstart = 0
            End If
            startstart -= 1 'This fixes an error on smCol - correct for allowing either location or smcol
            startstart += startMeta
            strstartstart = ColumnABC(startstart)

            Args = Command()
            ' Command() holds only the arguments after the program name; with none the program
            ' exits here before any scan or table work.
            If Args = "" Then
                MsgBox(My.Resources.FP.Thankyou)
                Environment.Exit(0)
            End If

            'Strip leading character
            Select Case Mid(Args, 1, 1)
                Case """", " "
                    Args = Mid(Args, 2, Len(Args) - 1)
            End Select

            'Strip trailing character
            Select Case Mid(Args, Len(Args), 1)
                Case """", " "
                    Args = Mid(Args, 1, Len(Args) - 1)
            End Select

            ' Each step removes at most one character, so a quoted "C:\Data\" ends as C:\Data
            ' after these three steps.
            Select Case Mid(Args, Len(Args), 1)
                Case "\", " "
                    Args = Mid(Args, 1, Len(Args) - 1)
            End Select

            ' A shell library path is mapped to its special folder by its ending.
            ' "Documents.library-ms" is 20 characters and "Pictures.library-ms" is 19; other
            ' libraries pass through unchanged.
            If Left(Args, 2) = "::" And Right(Args, 10) = "library-ms" Then
                If Right(Args, 20) = "Documents.library-ms" Then
                    Args = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                ElseIf Right(Args, 16) = "Music.library-ms" Then
                    Args = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                ElseIf Right(Args, 19) = "Pictures.library-ms" Then
                    Args = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                End If
            End If

            blnIsRoot = (Mid(Args, Len(Args), 1) = "\")

            CurrentPath = "Initialising"
            RaiseEvent ProgressChanged(Me)

            lngRowActual = 13
            lngRowActual = lngTitle + 1
            lngRowVirtual = lngRowActual
            Me.AddTitles()
            blnAddTitles = False

            timTime = Now
            timTime3 = Now
            timTime4 = Now
            dt.TableName = Args
            Timer.Interval = 500
            Debug.Print(Now)

            ' HandleFolder runs on this thread, so progress during the scan comes from this pool
            ' item. It stops once blnTheEnd or myShouldCancel is set.
            ThreadPool.QueueUserWorkItem(AddressOf Me.DoAsyncWork)

            Me.HandleFolder(Args, 0)
            FileCountOffset = -2
            blnTheEnd = True
            NextLine(True)
            Me.EndFormatting
            Me.subTheEnd
        End If
        ' Runs whether or not the scan ran, so the form always gets a final ShouldClose
        ' notification.
        blnTheEnd = True
        ShouldClose = True
        RaiseEvent ProgressChanged(Me)
    End Sub

    Public Sub subTheEnd()
        FileCountOffset = -2
        UpdateForm()
        blnTheEnd = True
        CurrentPath = "Finished."
        RaiseEvent ProgressChanged(Me)
    End Sub

    Protected Sub DoAsyncWork(state As Object)
        ' The flags are checked before each one-second sleep, so one last UpdateForm may still run
        ' after a cancel or end.
        Do Until myShouldCancel Or blnTheEnd
            Thread.Sleep(1000)
            UpdateForm()
        Loop
    End Sub

    ''''''''''''''''''''''''''''''''
    ' AddSheet2
    ' Purpose: adds strName text to cell A[lngRowActual] on sheet 2
    ' and performs necessary row increment
    Public Sub AddSheet2(strName As String, strValue As Boolean, Optional isHeading As Boolean = False)
        ' A heading gets an empty row before and after it. From row 5, a heading is written at row
        ' 6 and the next entry goes to row 8, while a plain entry is written at row 5 and the next
        ' goes to row 6.
        If isHeading Then lngRowActual = lngRowActual + 1
        xlApp.sheets(2).cells(lngRowActual, 1) = strName
        If isHeading Then
            lngRowActual = lngRowActual + 1
        Else
        End If
        lngRowActual = lngRowActual + 1
    End Sub

    Private Sub Timer_Tick(sender As Object, e As EventArgs)
        UpdateForm()
    End Sub

    'ColumnABC
    Public Function ColumnABC(intString As Long) As Object
        Select Case intString
            Case 1 To 26
                Return (Chr(64 + intString))
            Case Else
                ' Two letters from 27 upwards: 27 gives "AA", 52 gives "AZ", 702 gives "ZZ"; Int
                ' floors the division before the first letter is picked.
                Return (Chr(64 + Int((intString - 1) / 26)) & Chr(65 + (intString - 1) Mod 26))
        End Select
    End Function
End Class
