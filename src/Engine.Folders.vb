' Catalogues a folder tree into rows: HandleFolder writes a row for the folder, then one row per
' file in sorted order, then recurses into its sorted subfolders with the indent raised by one.
' Each row's columns are filled into ToAddString, ToAddInt and ToAddDates at index intAddNum, so
' the attribute and metadata helpers must run before NextLine commits the row. Counters, row
' positions and the file array are shared Engine fields, so recursive calls overwrite them.
' Setting myShouldCancel stops the file loop and any further recursion.
Imports System
Imports System.IO
Imports Microsoft.CSharp
Imports System.CodeDom.Compiler
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Independentsoft.Msg
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Dialogs

Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Windows.Forms


Partial Public Class Engine



   

    Public Sub HandleFolder(ByVal strFolder As Object, ByVal intIndent As Object)
        CurrentPath = My.Resources.FP.Nowcataloguing & " " & strFolder
        lngDirectories = lngDirectories + 1
        ' Each folder gets a highlight entry at its virtual row and indent, keyed by the running
        ' folder count, which starts at 1.
        RowsToHighlight(lngDirectories, 1) = lngRowVirtual
        RowsToHighlight(lngDirectories, 2) = intIndent
        If intIndent > lngmaxIndent Then
            lngmaxIndent = intIndent
        End If
        ToAddString(intAddNum, 0) = lngRowVirtual - lngTitle
        ' Strips the scanned root Args from the path, e.g. Args "C:\Data" and folder "C:\Data\Sub"
        ' give Mid from 9, "Sub", so the column reads "\Sub".
        ToAddString(intAddNum, 1) = "\" & Mid(strFolder, Len(Args) + IIf(blnIsRoot, 1, 2), 999)
        ' Attribute reads may fail here; errors leave columns unset instead of aborting, until On
        ' Error GoTo 0 below.
        On Error Resume Next
        ToAddString(intAddNum, 3) = My.Resources.FP.Folder
        ToAddString(intAddNum, 5) = strFolder
        ' The parent column keeps the separator, e.g. "C:\Data\Sub" gives "\Sub\", and the scanned
        ' folder itself gives just "\".
        If Mid(strFolder, Len(Args) + IIf(blnIsRoot, 0, 1), 999) = "" Then
            ToAddString(intAddNum, 6) = "\"
        Else
            ToAddString(intAddNum, 6) = Mid(strFolder, Len(Args) + IIf(blnIsRoot, 0, 1), 999) & "\"
            ' A trailing double backslash, from a path already ending in "\", is cut to one.
            If Mid(ToAddString(intAddNum, 6), Len(ToAddString(intAddNum, 6)) - 1, 2) = "\\" Then
                ToAddString(intAddNum, 6) = Mid(ToAddString(intAddNum, 6), 1, Len(ToAddString(intAddNum, 6)) - 1)
            End If
        End If
        ToAddInt(intAddNum, 1) = intIndent
        GetFolderAttributes(strFolder)
        On Error GoTo 0
        NextLine(False)
        lngRowFolder = lngRowVirtual
        If intIndent < 2 Then
            lngRowFolderIndentFrom = lngRowVirtual
        End If
        lngFolderCount = lngFolderCount + 1
        ' Len + 2 starts past the folder path and its separator: "C:\Data" gives 9, so
        ' "C:\Data\a.txt" yields "a.txt".
        FolPathLength = Len(strFolder) + 2
        blnAccess = AccessFiles(strFolder)

        Dim objIndex As Object
        Dim folders() As Object

        If blnAccess Then
            ' Slot 0 stays empty and the array grows by 5000 whenever the counter reaches the
            ' limit, refreshing the form on each growth.
            intFileLimit = 1500
            ReDim strFiles(intFileLimit)
            lngFileCounter = 1
            ' A backslash is appended only to paths with none, so "C:" becomes "C:\".
            For Each strFile As String In My.Computer.FileSystem.GetFiles(strFolder & If(InStr(strFolder, "\") = 0, "\", ""))
                strFiles(lngFileCounter) = strFile
                lngFileCounter = lngFileCounter + 1
                If lngFileCounter = intFileLimit Then
                    intFileLimit = intFileLimit + 5000
                    ReDim Preserve strFiles(intFileLimit)
                    UpdateForm()
                End If
            Next
            lngFileCount = lngFileCounter - 1
            ReDim Preserve strFiles(lngFileCount)
            ' The empty slot 0 holds Nothing, which sorts first, so the sorted files still sit at
            ' 1 to lngFileCount.
            Array.Sort(strFiles)
            For i As Long = 1 To lngFileCount
                strCurrentFile = strFiles(i)
                ToAddString(intAddNum, 0) = lngRowVirtual - lngTitle
                ToAddString(intAddNum, 1) = Mid(strCurrentFile, FolPathLength, 999)
                ToAddString(intAddNum, 2) = ""
                ToAddString(intAddNum, 5) = strCurrentFile
                GetFileAttributes(strCurrentFile, intIndent)
                If Mid(strFolder, Len(Args) + IIf(blnIsRoot, 0, 1), 999) = "" Then
                    ToAddString(intAddNum, 6) = "\"
                Else
                    ToAddString(intAddNum, 6) = Mid(strFolder, Len(Args) + IIf(blnIsRoot, 0, 1), 999) & "\"
                    If Mid(ToAddString(intAddNum, 6), Len(ToAddString(intAddNum, 6)) - 1, 2) = "\\" Then
                        ToAddString(intAddNum, 6) = Mid(ToAddString(intAddNum, 6), 1, Len(ToAddString(intAddNum, 6)) - 1)
                    End If
                End If
                If Not startstart = startMeta - 1 Then
                    GetMetaData(strCurrentFile)
                End If
                NextLine(False)
                ' Cancelling here also skips the subfolder pass below.
                If myShouldCancel Then
                    Exit Sub
                End If
            Next
        End If
        ShouldIUpdateForm()
        If blnAccess Then
            ' Recursion reuses lngFileCount, but the For bound below is read once when the loop
            ' starts, so each level walks its own local folders array.
            lngFileCount = My.Computer.FileSystem.GetDirectories(strFolder & If(InStr(strFolder, "\") = 0, "\", "")).Count
            ReDim folders(lngFileCount)
            lngFileCounter = 1
            For Each strSubFolder As String In My.Computer.FileSystem.GetDirectories(strFolder & If(InStr(strFolder, "\") = 0, "\", ""))
                folders(lngFileCounter) = strSubFolder
                lngFileCounter = lngFileCounter + 1
            Next
            Array.Sort(folders)
            For objIndex = 1 To lngFileCount
                If Not myShouldCancel Then
                    HandleFolder(folders(objIndex), intIndent + 1)
                End If
            Next
        End If
        ' For a top-level folder, lngRowFolder is cleared when rows were added after it or it
        ' differs from lngRowActual.
        If intIndent = 1 And Not lngRowVirtual = lngRowFolderIndentFrom Then
            lngRowFolder = 0
        End If
        If intIndent = 1 And Not lngRowFolder = lngRowActual Then
            lngRowFolder = 0
        End If
    End Sub

    Public Sub ShouldIUpdateForm()
        timTime2 = Now
        timResult = timTime2 - timTime3
        ' Seconds is only the seconds part of the span, so 61 elapsed seconds gives 1 and does not
        ' trigger an update.
        If timResult.Duration().Seconds > 1 Then UpdateForm()
    End Sub

    ''' <summary>
    ''' Files are indented one deeper than their folder; on any exception the size and indent become
    ''' -1 and the dates are cleared.
    ''' </summary>
    Public Sub GetFileAttributes(ByVal strCurrentFile As Object, ByVal intIndent As Object)
        Try
            fiCurrentFile = New FileInfo(strCurrentFile)
            lngFileSize = fiCurrentFile.Length
            ToAddInt(intAddNum, 0) = lngFileSize
            ToAddInt(intAddNum, 1) = intIndent + 1
            ToAddDates(intAddNum, 0) = fiCurrentFile.CreationTime
            ToAddDates(intAddNum, 1) = fiCurrentFile.LastWriteTime
            ToAddDates(intAddNum, 2) = fiCurrentFile.LastAccessTime
            ToAddString(intAddNum, 3) = fiCurrentFile.Extension
            ToAddString(intAddNum, 4) = ConvertAttributes(fiCurrentFile.Attributes)
        Catch ex As Exception
            ToAddString(intAddNum, 4) = "File path too long."
            ToAddInt(intAddNum, 0) = -1
            ToAddInt(intAddNum, 1) = -1
            ToAddDates(intAddNum, 0) = Nothing
            ToAddDates(intAddNum, 1) = Nothing
            ToAddDates(intAddNum, 2) = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Whether the folder's files can be listed.
    ''' </summary>
    Public Function AccessFiles(ByVal strFolder As Object) As Boolean
        Try
            ' Opening the listing is enough to find out; HandleFolder then reads it whole.
            Directory.EnumerateFiles(strFolder & If(InStr(strFolder, "\") = 0, "\", "")).Any()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The folder row's attributes and dates, as GetFileAttributes gives them for a file.
    ''' </summary>
    Public Sub GetFolderAttributes(ByVal strFolder As Object)
        ' The backslash lets a drive-only path such as "C:" resolve to the drive root.
        Dim diCurrentFolder As New DirectoryInfo(strFolder & If(InStr(strFolder, "\") = 0, "\", ""))
        ToAddString(intAddNum, 4) = ConvertAttributes(diCurrentFolder.Attributes)
        ToAddDates(intAddNum, 0) = diCurrentFolder.CreationTime
        ToAddDates(intAddNum, 1) = diCurrentFolder.LastWriteTime
        ToAddDates(intAddNum, 2) = diCurrentFolder.LastAccessTime
    End Sub

    Public Sub GetMetaData(ByVal strCurrentFile As Object)
        Try
            ' If the shell cannot parse the path, GetMetaData2 is not called for this file.
            MetaDataFile = Microsoft.WindowsAPICodePack.Shell.ShellObject.FromParsingName(strCurrentFile)
        Catch ex As Exception
            Exit Sub
        End Try
        GetMetaData2()
    End Sub

End Class
