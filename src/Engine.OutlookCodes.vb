' Turns raw item property values, mostly small integer codes, into display text for the Engine
' class. Each function is a standalone lookup: a Select Case compares the argument with known
' codes and returns a localized string from the FP resource set, returns an empty string for the
' code it treats as blank, and hands any unmatched value back unchanged, so callers always get
' something to show. The functions share no state and can be called in any order. Parameters are
' untyped, so comparisons are late-bound, and a numeric string such as "2" matches the same case
' as the integer 2.
Imports System.Security.Cryptography
Imports System.Security.Policy
Imports System.Security.Permissions

Partial Public Class Engine

    ''' <summary>
    ''' Example: 2 returns the localized High text, 3 returns an empty string, and 7 comes back as
    ''' 7, because no case claims it.
    ''' </summary>
    Public Function strPriority(ByVal strResult)
        Select Case strResult
            Case 0
                Return My.Resources.FP.Low
            Case 1
                Return My.Resources.FP.Normal
            Case 2
                Return My.Resources.FP.High
            Case 3
                Return ""
            Case Else
                Return strResult
        End Select
    End Function


    ''' <summary>
    ''' Codes 0 to 2 map to the restricted sensitivity labels, and 3 reuses the same Normal resource
    ''' that strPriority returns for its code 1.
    ''' </summary>
    Public Function strSensitivity(ByVal strResult)
        Select Case strResult
            Case 0
                Return My.Resources.FP.Personal
            Case 1
                Return My.Resources.FP.transPrivate
            Case 2
                Return My.Resources.FP.Confidential
            Case 3
                Return My.Resources.FP.Normal
            Case Else
                Return strResult
        End Select
    End Function


    ''' <summary>
    ''' The cases are the strings "True" and "False", which map to the resource Y and N texts; any
    ''' value matching neither is returned as given.
    ''' </summary>
    Public Function strBoolean(ByVal strResult)
        Select Case strResult
            Case "True"
                Return My.Resources.FP.Y
            Case "False"
                Return My.Resources.FP.N
            Case Else
                Return strResult
        End Select
    End Function

    ''' <summary>
    ''' Date.MinValue is treated as an unset date and shown as blank. Every other value, real dates
    ''' included, is returned unchanged, so formatting is left to the caller.
    ''' </summary>
    Public Function strDate(ByVal strResult)
        Select Case strResult
            Case Date.MinValue
                Return ""
            Case Else
                Return strResult
        End Select
    End Function

    ''' <summary>
    ''' The cases are listed out of numeric order. Code 0 yields blank and 1 to 6 each map to a
    ''' colour name; for example, 6 gives Red and 7 is returned as 7.
    ''' </summary>
    Public Function strFlagIcon(ByVal strValue)
        Select Case strValue
            Case 5
                Return My.Resources.FP.Blue
            Case 3
                Return My.Resources.FP.Green
            Case 0
                Return ""
            Case 2
                Return My.Resources.FP.Orange
            Case 1
                Return My.Resources.FP.Purple
            Case 6
                Return My.Resources.FP.Red
            Case 4
                Return My.Resources.FP.Yellow
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Code 2 yields blank, while 0 and 1 give the Complete and Marked texts.
    ''' </summary>
    Public Function strFlagStatus(ByVal strValue)
        Select Case strValue
            Case 0
                Return My.Resources.FP.Complete
            Case 1
                Return My.Resources.FP.Marked
            Case 2
                Return ""
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Codes 0 to 4 each have a label and 5 is blank. Case order does not matter here because each
    ''' code appears once.
    ''' </summary>
    Public Function strMeetingStatus(ByVal strValue)
        Select Case strValue
            Case 4
                Return My.Resources.FP.Meetingcancelled
            Case 3
                Return My.Resources.FP.Meetingcancelledbutstillincalendar
            Case 1
                Return My.Resources.FP.Meetingscheduled
            Case 5
                Return ""
            Case 0
                Return My.Resources.FP.Noattendees
            Case 2
                Return My.Resources.FP.Received
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Code 4 yields blank. Example: 3 returns the Out of Office text.
    ''' </summary>
    Public Function strBusyStatus(ByVal strValue)
        Select Case strValue
            Case 2
                Return My.Resources.FP.Busy
            Case 0
                Return My.Resources.FP.Free
            Case 4
                Return ""
            Case 3
                Return My.Resources.FP.OutofOffice
            Case 1
                Return My.Resources.FP.Tentative
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Code 0 maps to the Organiser text and 5 to blank; codes above 5 pass through unchanged.
    ''' </summary>
    Public Function strResponseStatus(ByVal strValue)
        Select Case strValue
            Case 2
                Return My.Resources.FP.Meetingaccepted
            Case 3
                Return My.Resources.FP.Meetingdeclined
            Case 5
                Return ""
            Case 4
                Return My.Resources.FP.Recipienthasnotresponded
            Case 0
                Return My.Resources.FP.Organiser
            Case 1
                Return My.Resources.FP.Tentativelyaccepted
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Codes 0 to 2 give Business, Home and Other, and 3 gives blank.
    ''' </summary>
    Public Function strSelectedMailingAddress(ByVal strValue)
        Select Case strValue
            Case 0
                Return My.Resources.FP.Business
            Case 1
                Return My.Resources.FP.Home
            Case 3
                Return ""
            Case 2
                Return My.Resources.FP.Other
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Code 2 yields blank; any other unlisted value is echoed back.
    ''' </summary>
    Public Function strGender(ByVal strValue)
        Select Case strValue
            Case 0
                Return My.Resources.FP.Female
            Case 1
                Return My.Resources.FP.Male
            Case 2
                Return ""
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Shares the Blue, Green and Yellow resources with strFlagIcon but under different codes, so
    ''' the two tables are not interchangeable.
    ''' </summary>
    Public Function strNoteColor(ByVal strValue)
        Select Case strValue
            Case 0
                Return My.Resources.FP.Blue
            Case 1
                Return My.Resources.FP.Green
            Case 5
                Return ""
            Case 2
                Return My.Resources.FP.Pink
            Case 4
                Return My.Resources.FP.White
            Case 3
                Return My.Resources.FP.Yellow
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' This function has only a Case Else, so every input is returned unchanged; it keeps the same
    ''' call shape as the sibling lookups.
    ''' </summary>
    Public Function strDelegator(ByVal strValue)
        Select Case strValue
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Code 5 yields blank and 0 to 4 map to delegation labels.
    ''' </summary>
    Public Function strTaskDelegationState(ByVal strValue)
        Select Case strValue
            Case 3
                Return My.Resources.FP.Taskaccepted
            Case 4
                Return My.Resources.FP.Taskdeclined
            Case 0
                Return My.Resources.FP.Nomatch
            Case 5
                Return ""
            Case 2
                Return My.Resources.FP.Taskaccepted
            Case 1
                Return My.Resources.FP.Notresponded
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Code 3 yields blank; example: 2 returns the Current user text.
    ''' </summary>
    Public Function strTaskOwnership(ByVal strValue)
        Select Case strValue
            Case 1
                Return My.Resources.FP.Delegatedtoanotheruser
            Case 0
                Return My.Resources.FP.Notassigned
            Case 3
                Return ""
            Case 2
                Return My.Resources.FP.Currentuser
            Case Else
                Return strValue
        End Select
    End Function

    ''' <summary>
    ''' Codes 0 to 4 map to the task progress labels and 5 gives blank; for example, 1 returns the
    ''' In progress text.
    ''' </summary>
    Public Function strTaskStatus(ByVal strValue)
        Select Case strValue
            Case 2
                Return My.Resources.FP.Taskcompleted
            Case 4
                Return My.Resources.FP.Taskdeferred
            Case 1
                Return My.Resources.FP.Taskinprogress
            Case 5
                Return ""
            Case 0
                Return My.Resources.FP.Tasknotstarted
            Case 3
                Return My.Resources.FP.Waitingonothers
            Case Else
                Return strValue
        End Select
    End Function

End Class
