Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Does what PLBCode does after its expiry check, in the same order, for a folder and the ticked
''' groups: the tests begin behind the check, which stays in force.
''' </summary>
Public Module Behind

    ''' <summary>The AddStart calls of PLBCode: switch, start field and width.</summary>
    Private ReadOnly Starts As Object(,) = {
        {"DocumentCommon", "startDocumentCommon", 10}, {"DocumentLessCommon", "startDocumentLessCommon", 15},
        {"PhotoCommon", "startPhotoCommon", 12}, {"PhotoLessCommon", "startPhotoLessCommon", 73}, {"PhotoGPS", "startPhotoGPS", 56},
        {"Image", "startImage", 14}, {"Media", "startMedia", 32}, {"Audio", "startAudio", 10}, {"Music", "startMusic", 18},
        {"Video", "startVideo", 14}, {"RecordedTV", "startRecordedTV", 16}, {"Outlook", "startOutlook", 5},
        {"Communication", "startCommunication", 25}, {"Calendar", "startCalendar", 11}, {"JournalNote", "startJournal", 5},
        {"JournalNote", "startNote", 5}, {"Task", "startTask", 15}, {"ContactCommon", "startContactCommon", 38},
        {"ContactLessCommon", "startContactLessCommon", 41}, {"EmailCommon", "startEmailCommon", 8},
        {"EmailLessCommon", "startEmailLessCommon", 33}}

    ''' <summary>
    ''' Finds a non-public instance field of Engine by its exact name; for a name Engine lacks,
    ''' GetField gives Nothing, and the GetValue or SetValue called on it then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private Function Field(name As String) As FieldInfo
        Return GetType(Engine).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    Private Sub AddStart(e As Engine, switch As String, start As String, width As Object)
        ' The field is copied into a local, handed to AddStart, and the local is written back as a
        ' Long afterwards, so whatever AddStart leaves in that argument becomes the field's new
        ' value.
        Dim value As Object = Field(start).GetValue(e)
        ' CallByName with CallType.Get reads the switch property named by the row, such as
        ' DocumentCommon, so AddStart receives whether that group is ticked.
        e.AddStart(CallByName(e, switch, CallType.Get), value, width)
        Field(start).SetValue(e, CLng(value))
    End Sub

    ''' <summary>Catalogues the folder with the groups ticked and returns the Engine; its table is Engine.dt.</summary>
    Public Function Catalogue(folder As String, ParamArray groups As String()) As Engine
        Return Catalogue(Nothing, folder, groups)
    End Function

    ''' <summary>The same, with a step that runs on the Engine just before the scan.</summary>
    Public Function Catalogue(beforeScan As Action(Of Engine), folder As String, ParamArray groups As String()) As Engine
        ' Engine.dt is reached through the type, so it is shared by every Engine and each run
        ' starts it afresh; the assembly attribute at the top keeps xUnit from running two tests
        ' over it at once.
        Engine.dt = New DataTable
        Dim e As New Engine
        For Each group In groups
            ' Each name must be a settable property of Engine; CallByName throws for any other
            ' name.
            CallByName(e, group, CallType.Let, True)
        Next
        Field("blnAddTitles").SetValue(e, True)
        If e.chkStandard() Then
            AddStart(e, "StandardCommon", "startStandardCommon", Field("lenStandardCommon").GetValue(e))
            AddStart(e, "StandardAuthors", "startStandardAuthors", 1)
            AddStart(e, "StandardCategories", "startStandardCategories", 1)
            AddStart(e, "StandardComments", "startStandardComments", 1)
            AddStart(e, "StandardTags", "startStandardTags", 1)
            AddStart(e, "StandardLessCommon", "startStandardLessCommon", 2)
        Else
            Field("lenStandardCommon").SetValue(e, 2)
            Field("startstart").SetValue(e, 2L)
        End If
        ' The groups are laid out in table order; JournalNote appears twice, so that one switch
        ' governs both startJournal and startNote.
        For i = 0 To Starts.GetUpperBound(0)
            AddStart(e, Starts(i, 0), Starts(i, 1), Starts(i, 2))
        Next
        If Field("startstart").GetValue(e) = 2 Then Field("lenStandardCommon").SetValue(e, 0)
        ' Ticking EmailLessCommon makes the CommunicationBody block 3 wide instead of 1.
        AddStart(e, "CommunicationBody", "startCommunicationBody", If(e.EmailLessCommon, 3, 1))
        Dim max As Integer = Field("startstart").GetValue(e)
        Field("ToAddMetaDataStringMaxCols").SetValue(e, max)
        ' VB array bounds are inclusive: with max = 20 this string array is 2 by 21, and IsUsed
        ' below has 9 + 20 + 4 = 33 elements.
        Field("ToAddMetadataString").SetValue(e, New String(1, max) {})
        Field("IsUsed").SetValue(e, New Boolean(9 + max + 4 - 1) {})
        ' A max of 2 counts as 0, so startstart becomes 13 in that case, and 33 when max is 20.
        If max = 2 Then max = 0
        Field("startstart").SetValue(e, CLng(max - 1 + 14))
        Field("Args").SetValue(e, folder)
        Field("blnIsRoot").SetValue(e, folder.EndsWith("\"))
        Field("lngRowActual").SetValue(e, 5L)
        Field("lngRowVirtual").SetValue(e, 5L)
        e.AddTitles()
        Field("blnAddTitles").SetValue(e, False)
        ' The step runs after the titles row and before HandleFolder, so a handler or a Cancel
        ' added there acts on the whole scan.
        beforeScan?.Invoke(e)
        e.HandleFolder(folder, 0)
        Field("FileCountOffset").SetValue(e, -2)
        Field("blnTheEnd").SetValue(e, True)
        e.NextLine(True)
        e.subTheEnd()
        Return e
    End Function

    ''' <summary>A new empty folder under the temporary folder.</summary>
    Public Function NewFolder() As String
        ' The Guid in N format is 32 hex digits without hyphens, so each call gets a folder of its
        ' own.
        Dim strFolder = Path.Combine(Path.GetTempPath(), "IxsaVia" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

End Module
