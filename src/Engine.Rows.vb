Imports System.Data
Imports System.IO
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports IxsaVia.My.Resources
Imports IxsaVia.SpreadsheetLight
Imports Independentsoft.Msg


Partial Public Class Engine

    ''' <summary>
    ''' Each bit becomes a letter: 33 (1 + 32) gives "RA". A value of 0 gives "-", and a nonzero
    ''' value with none of these bits gives "".
    ''' </summary>
    Function ConvertAttributes(ByVal att As Long)

        If att = 0 Then
            ConvertAttributes = "-"
        Else
            ConvertAttributes = _
                             AttLet(att, 1, "R") _
                             & AttLet(att, 2, "H") _
                             & AttLet(att, 4, "S") _
                             & AttLet(att, 16, "D") _
                             & AttLet(att, 32, "A") _
                             & AttLet(att, 1024, "L") _
                             & AttLet(att, 2048, "Z")
        End If

    End Function
    Function AttLet(ByVal intAttBig As Object, ByVal intAttSmall As Object, ByVal strAtt As Object)

        ' The And is bitwise on the numbers, and any nonzero result counts as True.
        If intAttBig And intAttSmall Then
            AttLet = strAtt
        Else
            AttLet = ""
        End If

    End Function
    Sub NextLine(Optional ByVal blnImport As Boolean = False)

        On Error Resume Next
        intAddNum = intAddNum + 1
        lngRowVirtual = lngRowVirtual + 1

        If blnImport = False Then
            ' Forces a form update on every 200th row: at row 400, 400/200 equals Int(400/200).
            ' Comparison binds tighter than And, so row 0 never qualifies.
            blnImport = lngRowVirtual / 200 = Int(lngRowVirtual / 200) And lngRowVirtual > 0
        End If

        ' A row is written only when the name slot is filled. Rows without it are still counted in
        ' lngRowVirtual, and lngRowActual catches up by intAddNum at the next write.
        If ToAddString(0, 1) <> "" Then

            ReDim ToAddAll(dt.Columns.Count - 1)
            ToAddAll(0) = ToAddString(0, 0)
            ToAddAll(1) = ToAddString(0, 1) 'Folder or File Name
            ToAddAll(2) = FP.Open
            ToAddAll(3) = ToAddString(0, 3) 'File Type
            ToAddAll(4) = ToAddString(0, 4) 'Attributes
            ToAddAll(5) = ToAddString(0, 5) 'Folder and File Name
            ToAddAll(6) = ToAddString(0, 6) 'Path from Root
            ToAddAll(7) = ToAddInt(0, 0) 'Size
            ToAddAll(8) = ToAddInt(0, 1) 'Indent
            ToAddAll(9) = ToAddDates(0, 0) 'Created
            ToAddAll(10) = ToAddDates(0, 1) 'Last Written
            ToAddAll(11) = ToAddDates(0, 2) 'Last Accessed
            ToAddAll(12) = FP.Open


            ' Fills metadata columns from index 13 on. With 20 table columns, c runs 0 to 6 and
            ' fills columns 13 to 19, so ToAddMetadataString needs at least Columns.Count - 13
            ' slots.
            For c = 0 To dt.Columns.Count - 14
                ToAddAll(c + 13) = ToAddMetadataString(0, c)

                If IsUsed(c + 13) = False Then
                    If ToAddMetadataString(0, c) IsNot Nothing Then
                        Select Case ToAddMetadataString(0, c)
                            Case "0", ""
                            Case Else
                                ' Once a column holds a value other than "0" or empty, it stays
                                ' marked as used for the rest of the run.
                                IsUsed(c + 13) = True
                        End Select
                    End If
                End If

            Next

            dt.LoadDataRow(ToAddAll, False)

            lngRowActual = lngRowActual + intAddNum
            intAddNum = 0

            ' Clears the buffers so the next row does not inherit values from this one. Only index
            ' 0 of each buffer is read.
            ReDim ToAddString(ToAddMaxRows, ToAddStringMaxCols)
            ReDim ToAddDates(ToAddMaxRows, ToAddDatesMaxCols)
            ReDim ToAddInt(ToAddMaxRows, ToAddIntMaxCols)

            ReDim ToAddMetadataString(ToAddMaxRows, ToAddMetaDataStringMaxCols)
            ReDim ToAddMetadataDates(ToAddMaxRows, ToAddMetaDataDatesMaxCols)
            ReDim ToAddMetadataInt(ToAddMaxRows, ToAddMetaDataIntMaxCols)

        End If

        If blnImport Then
            UpdateForm()
        Else
            'Complicated rigmarole intended to mimic an if statement in VBScript that compares the time that the last loop was scheduled to write (added the write interval in seconds to the begin time) and the current time, and does not write if the current time is earlier.

            timTime2 = Now()
            timResult = timTime2 - timTime3

            ' Seconds is the seconds part of the gap (0 to 59), not the total, so this fires when
            ' that part is 2 or more.
            If timResult.Duration.Seconds > 1 Then
                UpdateForm()
            End If

        End If

    End Sub
    Sub UpdateForm()

        FileCount = lngRowVirtual - lngTitle - lngFolderCount + FileCountOffset
        FolderCount = lngFolderCount

        timTime2 = Now
        timResult = timTime2 - timTime

        Time = timResult

        ' A nonzero TotalSeconds converts to True, which keeps the division below from dividing by
        ' zero.
        If timResult.Duration.TotalSeconds Then
            answercalc = (lngRowVirtual - lngTitle - lngFolderCount) / (timResult.Duration.TotalSeconds)

            ' Above 99.5 the rate is rounded to a whole number, for example 123.4 becomes 123.
            ' Below that it keeps one decimal, so 45.67 becomes 45.7.
            If answercalc > 99.5 Then
                FileRate = Int(answercalc + 0.5)
            Else
                FileRate = Int(answercalc * 10 + 0.5) / 10
            End If

        End If

        ' Restarts the throttle interval that NextLine measures.
        timTime3 = Now

        On Error GoTo 0

        RaiseEvent ProgressChanged(Me)

    End Sub
    Sub EndFormatting()

    End Sub
    Sub EndFormattingMeta1()

    End Sub
    Sub EndFormattingMeta1a(ByVal strText)

        'Textloop and this Subroutine are pointless because MDF doesn't know how much metadata is available per file. They serve no function
        'in this implementation at this time.

        If lenStandardCommon > 0 Then
            CurrentPath = "Formatting spreadsheet - 10." & strText & "/" & "14"
            RaiseEvent ProgressChanged(Me)
        End If


    End Sub
    Sub EndFormattingMeta2()

    End Sub
    Sub AddTitle(ByVal intBase As Integer, ByVal intCol As Integer, ByVal strTitle As String, ByVal lngHorAlign As Long, ByVal strNumberFormat As String, ByVal strFontName As String, ByVal intFontSize As Integer, ByVal strType As String)

        ' Column order follows call order and must match the ToAddAll indexes in NextLine: 0 to 12
        ' fixed, metadata from 13.
        If intCol <> 0 Or strTitle = "Kind Text" Then

            intCol = intCol + intBase

            If Not blnAddTitles Then
            Else

                Dim NewCol As New DataColumn(strTitle)

                Select Case strTitle

                    Case "ID", "Indent"
                        NewCol.DataType = System.Type.GetType("System.Int32")
                    Case "Size (bytes)"
                        NewCol.DataType = System.Type.GetType("System.Int64")
                    Case "Created", "Last Accessed", "Last Written"
                        NewCol.DataType = System.Type.GetType("System.DateTime")
                    Case Else
                        ' A "G" number format makes the column hold dates.
                        If strNumberFormat = "G" Then
                            NewCol.DataType = System.Type.GetType("System.DateTime")
                        Else
                            NewCol.DataType = System.Type.GetType("System.String")
                        End If
                End Select

                NewCol.ExtendedProperties("HeaderText") = strTitle
                NewCol.ExtendedProperties("MetadataType") = strType

                NewCol.ExtendedProperties("NumberFormat") = strNumberFormat

                dt.Columns.Add(NewCol)

            End If

        End If

    End Sub
    Sub HighlightRows(ByVal strRange As Object, ByVal intIndent As Object)

    End Sub


End Class
