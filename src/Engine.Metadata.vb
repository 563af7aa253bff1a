' Reads one Outlook message file through the Independentsoft.Msg library and writes its properties
' as text into row intAddNum of the ToAddMetadataString grid. Each group of fields has its own
' start index held on the Engine, and a field's column is that index plus a fixed offset. The
' caller must set strCurrentFile, intAddNum and the start indices before calling. Once the file is
' open, errors are skipped one statement at a time, so a property that cannot be read leaves its
' cell unchanged and the remaining fields are still written. The message class then decides, block
' by block, which class-specific blocks are filled.
Imports System.ComponentModel

Partial Public Class Engine

#Region "Metadata"
    ''' <summary>
    ''' Fills row intAddNum of ToAddMetadataString from the message file strCurrentFile. Fields
    ''' are grouped into column blocks, each starting at its own start index, and a start index
    ''' of zero skips that whole block. Inside a block, a field's column is its start index plus
    ''' a fixed offset. Which blocks are filled depends on the message's class, whether or not
    ''' the Outlook block shows it.
    ''' </summary>
    Public Sub GetMetaDataCommunication()
        ' The file is opened before On Error Resume Next takes effect, so a file that cannot be
        ' read as a message raises its error to the caller instead of producing a partly filled
        ' row.
        Dim OL As New Independentsoft.Msg.Message(strCurrentFile)
        ' From here on, a failing statement is skipped and execution moves to the next one. A cell
        ' whose property or conversion throws keeps its previous contents, and an out-of-range row
        ' or column index raises an error that is skipped the same way, so that cell is simply not
        ' written.
        On Error Resume Next
        ' The Outlook and Communication blocks depend only on their start indices, not on the
        ' message class, so any opened message gets them when they are enabled.
        If startOutlook <> 0 Then
            ToAddMetadataString(intAddNum, startOutlook + 0) = NotZero(OL.MessageClass)
            ToAddMetadataString(intAddNum, startOutlook + 1) = NotZero(OL.Subject)
            ' Keywords, and later Categories, Companies, ContactNames, ChildrenNames and several
            ' entry ids and search keys, are handed to AddValueAsObject together with their target
            ' cell instead of being assigned through NotZero.
            AddValueAsObject(ToAddMetadataString(intAddNum, startOutlook + 2), OL.Keywords)
            ToAddMetadataString(intAddNum, startOutlook + 3) = NotZero(OL.DisplayTo)
            ToAddMetadataString(intAddNum, startOutlook + 4) = ConvertDate(OL.MessageDeliveryTime)
        End If

        If startCommunication <> 0 Then
            ToAddMetadataString(intAddNum, startCommunication + 0) = NotZero(OL.SenderName)
            AddValueAsObject(ToAddMetadataString(intAddNum, startCommunication + 1), OL.Categories)
            AddValueAsObject(ToAddMetadataString(intAddNum, startCommunication + 2), OL.Companies)
            AddValueAsObject(ToAddMetadataString(intAddNum, startCommunication + 3), OL.ContactNames)
            ToAddMetadataString(intAddNum, startCommunication + 4) = NotZero(OL.ConversationTopic)
            ToAddMetadataString(intAddNum, startCommunication + 5) = NotZero(OL.CreatorName)
            ToAddMetadataString(intAddNum, startCommunication + 6) = NotZero(OL.DisableFullFidelity)
            ToAddMetadataString(intAddNum, startCommunication + 7) = ConvertDate(OL.FlagDueBy)
            ' Flag icon, flag status and, further down, priority, sensitivity and the boolean
            ' fields each go through their own str helper instead of NotZero, and dates go through
            ' ConvertDate.
            ToAddMetadataString(intAddNum, startCommunication + 8) = strFlagIcon(OL.FlagIcon)
            ToAddMetadataString(intAddNum, startCommunication + 9) = strFlagStatus(OL.FlagStatus)
            ' Offsets jump from 9 to 12 here because 10 and 11 hold the attachment count and
            ' attachment list, which are written after all the other fields of this block.
            ToAddMetadataString(intAddNum, startCommunication + 12) = NotZero(OL.LastModifierName)
            ToAddMetadataString(intAddNum, startCommunication + 13) = NotZero(OL.MessageCodePage)
            ToAddMetadataString(intAddNum, startCommunication + 14) = NotZero(OL.Mileage)
            ToAddMetadataString(intAddNum, startCommunication + 15) = NotZero(OL.NormalizedSubject)
            ToAddMetadataString(intAddNum, startCommunication + 16) = NotZero(OL.OutlookVersion)
            ToAddMetadataString(intAddNum, startCommunication + 17) = strPriority(OL.Priority)
            ToAddMetadataString(intAddNum, startCommunication + 18) = strBoolean(OL.ReminderOverrideDefault)
            ToAddMetadataString(intAddNum, startCommunication + 19) = strBoolean(OL.ReminderPlaySound)
            ToAddMetadataString(intAddNum, startCommunication + 20) = NotZero(OL.ReminderSoundFile)
            ToAddMetadataString(intAddNum, startCommunication + 21) = NotZero(OL.ReminderMinutesBeforeStart)
            ToAddMetadataString(intAddNum, startCommunication + 22) = strBoolean(OL.IsReminderSet)
            ToAddMetadataString(intAddNum, startCommunication + 23) = ConvertDate(OL.ReminderTime)
            ToAddMetadataString(intAddNum, startCommunication + 24) = strSensitivity(OL.Sensitivity)
            ' The count is stored before the test below, which reads it back from the grid. Column
            ' 11 is touched only when the count is above zero, so a message without attachments
            ' leaves that cell as it was.
            ToAddMetadataString(intAddNum, startCommunication + 10) = OL.Attachments.Count

            If ToAddMetadataString(intAddNum, startCommunication + 10) > 0 Then
                ' Clearing the cell first lets the separator check tell the first attachment from
                ' the later ones. Without it, older text would get a "; " and the new list
                ' appended to it.
                ToAddMetadataString(intAddNum, startCommunication + 11) = ""
                For Each item In OL.Attachments
                    If ToAddMetadataString(intAddNum, startCommunication + 11) <> "" Then
                        ToAddMetadataString(intAddNum, startCommunication + 11) += "; "
                    End If
                    ' strTemp is overwritten for each attachment. The name falls back from the
                    ' long file name to the display name and then to the short file name.
                    strTemp = item.longfilename
                    If strTemp = "" Then
                        strTemp = item.displayname
                        If strTemp = "" Then
                            strTemp = item.filename
                        End If
                    End If
                    If strTemp = "" Then
                        ' When all three names are empty, the NONAME resource text stands in as
                        ' the name.
                        strTemp = My.Resources.FP.NONAME
                    End If
                    ' Each entry is the name followed by a bracket holding optional parts.
                    ' Right(strTemp, 1) is "(" only while nothing has been added inside the
                    ' bracket, so " - " goes between parts but never right after the opening
                    ' bracket.
                    strTemp += " ("
                    ' When present, the hidden marker is always the first part inside the bracket,
                    ' so it never needs a separator.
                    If item.IsHidden Then
                        strTemp += My.Resources.FP.HIDDEN
                    End If
                    ' A size of zero is treated as unknown and left out rather than shown. For
                    ' example, a visible 1234-byte file named a.pdf becomes "a.pdf (1,234 " plus
                    ' the FP.bytes text when the culture groups digits with commas.
                    If item.Size <> 0 Then
                        If Right(strTemp, 1) <> "(" Then
                            strTemp += " - "
                        End If
                        strTemp += Format(item.Size, "#,##0") & " " & My.Resources.FP.bytes
                    End If
                    ' A creation time that compares equal to "00:00:00" is treated as absent. If
                    ' no optional part is present at all, the entry ends up as "name () ".
                    If item.CreationTime <> "00:00:00" Then
                        If Right(strTemp, 1) <> "(" Then
                            strTemp += " - "
                        End If
                        strTemp &= item.CreationTime
                    End If
                    strTemp += ") "
                    ' Entries are joined by the "; " added at the top of the loop, after the
                    ' previous entry's trailing space, so two attachments read like "a.pdf (...) ;
                    ' b.txt (...) ".
                    ToAddMetadataString(intAddNum, startCommunication + 11) += strTemp
                Next item

            End If
        End If

        Select Case OL.MessageClass
            Case "IPM.Appointment", "IPM.Contact", "IPM.Activity", "IPM.Appointment", "IPM.Note", "IPM.Post", "IPM.StickyNote", "IPM.Task" 'NOP out

        End Select

        ' Each Select Case below guards one class-specific block. The listed classes skip it, and
        ' every other class falls into Case Else, including the block's own class and any name not
        ' listed. Names are matched as whole strings, so a class such as "IPM.Note.X" matches none
        ' of the lists and fills every block whose start index is non-zero. Among the named
        ' classes, only "IPM.Appointment" reaches the calendar fields here.
        Select Case OL.MessageClass
            Case "IPM.Contact", "IPM.Activity", "IPM.Note", "IPM.Post", "IPM.StickyNote", "IPM.Task" 'NOP out
            Case Else
                If startCalendar <> 0 Then
                    ToAddMetadataString(intAddNum, startCalendar + 0) = ConvertDate(OL.AppointmentStartTime)
                    ToAddMetadataString(intAddNum, startCalendar + 1) = ConvertDate(OL.AppointmentEndTime)
                    ToAddMetadataString(intAddNum, startCalendar + 2) = NotZero(OL.AppointmentMessageClass)
                    ToAddMetadataString(intAddNum, startCalendar + 3) = strBusyStatus(OL.BusyStatus)
                    ' Duration is converted with ConvertTime and the argument False, the same way
                    ' as the journal duration below.
                    ToAddMetadataString(intAddNum, startCalendar + 4) = ConvertTime(OL.Duration, False)
                    ToAddMetadataString(intAddNum, startCalendar + 5) = NotZero(OL.Label)
                    ToAddMetadataString(intAddNum, startCalendar + 6) = NotZero(OL.Location)
                    ToAddMetadataString(intAddNum, startCalendar + 7) = strMeetingStatus(OL.MeetingStatus)
                    ToAddMetadataString(intAddNum, startCalendar + 8) = NotZero(OL.RecurrencePatternDescription)
                    ToAddMetadataString(intAddNum, startCalendar + 9) = strResponseStatus(OL.ResponseStatus)
                    ToAddMetadataString(intAddNum, startCalendar + 10) = NotZero(OL.TimeZone)
                End If
        End Select

        ' Among the named classes, only "IPM.Contact" is missing from this list. Both contact
        ' blocks share this one guard, but each block still needs its own non-zero start index to
        ' be written.
        Select Case OL.MessageClass
            Case "IPM.Appointment", "IPM.Activity", "IPM.Appointment", "IPM.Note", "IPM.Post", "IPM.StickyNote", "IPM.Task" 'NOP out
            Case Else
                If startContactCommon <> 0 Then
                    ToAddMetadataString(intAddNum, startContactCommon + 0) = NotZero(OL.FileAs)
                    ToAddMetadataString(intAddNum, startContactCommon + 1) = NotZero(OL.PrimaryPhone)
                    ToAddMetadataString(intAddNum, startContactCommon + 2) = strSelectedMailingAddress(OL.SelectedMailingAddress)
                    ToAddMetadataString(intAddNum, startContactCommon + 3) = NotZero(OL.BusinessAddressStreet)
                    ToAddMetadataString(intAddNum, startContactCommon + 4) = NotZero(OL.BusinessAddressCity)
                    ToAddMetadataString(intAddNum, startContactCommon + 5) = NotZero(OL.BusinessAddressState)
                    ToAddMetadataString(intAddNum, startContactCommon + 6) = NotZero(OL.BusinessAddressPostalCode)
                    ToAddMetadataString(intAddNum, startContactCommon + 7) = NotZero(OL.BusinessAddressCountry)
                    ToAddMetadataString(intAddNum, startContactCommon + 8) = NotZero(OL.BusinessAddressPostOfficeBox)
                    ToAddMetadataString(intAddNum, startContactCommon + 9) = NotZero(OL.BusinessPhone)
                    ToAddMetadataString(intAddNum, startContactCommon + 10) = NotZero(OL.BusinessPhone2)
                    ToAddMetadataString(intAddNum, startContactCommon + 11) = NotZero(OL.HomeAddressStreet)
                    ToAddMetadataString(intAddNum, startContactCommon + 12) = NotZero(OL.HomeAddressCity)
                    ToAddMetadataString(intAddNum, startContactCommon + 13) = NotZero(OL.HomeAddressState)
                    ToAddMetadataString(intAddNum, startContactCommon + 14) = NotZero(OL.HomeAddressPostalCode)
                    ToAddMetadataString(intAddNum, startContactCommon + 15) = NotZero(OL.HomeAddressCountry)
                    ToAddMetadataString(intAddNum, startContactCommon + 16) = NotZero(OL.HomeAddressPostOfficeBox)
                    ToAddMetadataString(intAddNum, startContactCommon + 17) = NotZero(OL.HomeFax)
                    ToAddMetadataString(intAddNum, startContactCommon + 18) = NotZero(OL.HomePhone)
                    ToAddMetadataString(intAddNum, startContactCommon + 19) = NotZero(OL.HomePhone2)
                    ToAddMetadataString(intAddNum, startContactCommon + 20) = NotZero(OL.OtherAddressStreet)
                    ToAddMetadataString(intAddNum, startContactCommon + 21) = NotZero(OL.OtherAddressCity)
                    ToAddMetadataString(intAddNum, startContactCommon + 22) = NotZero(OL.OtherAddressState)
                    ToAddMetadataString(intAddNum, startContactCommon + 23) = NotZero(OL.OtherAddressPostalCode)
                    ToAddMetadataString(intAddNum, startContactCommon + 24) = NotZero(OL.OtherAddressCountry)
                    ToAddMetadataString(intAddNum, startContactCommon + 25) = NotZero(OL.OtherPhone)
                    ToAddMetadataString(intAddNum, startContactCommon + 26) = NotZero(OL.Email1Address)
                    ToAddMetadataString(intAddNum, startContactCommon + 27) = NotZero(OL.Email1DisplayAs)
                    ToAddMetadataString(intAddNum, startContactCommon + 28) = NotZero(OL.Email1DisplayName)
                    ToAddMetadataString(intAddNum, startContactCommon + 29) = NotZero(OL.Email1Type)
                    ToAddMetadataString(intAddNum, startContactCommon + 30) = NotZero(OL.Email2Address)
                    ToAddMetadataString(intAddNum, startContactCommon + 31) = NotZero(OL.Email2DisplayAs)
                    ToAddMetadataString(intAddNum, startContactCommon + 32) = NotZero(OL.Email2DisplayName)
                    ToAddMetadataString(intAddNum, startContactCommon + 33) = NotZero(OL.Email2Type)
                    ToAddMetadataString(intAddNum, startContactCommon + 34) = NotZero(OL.Email3Address)
                    ToAddMetadataString(intAddNum, startContactCommon + 35) = NotZero(OL.Email3DisplayAs)
                    ToAddMetadataString(intAddNum, startContactCommon + 36) = NotZero(OL.Email3DisplayName)
                    ToAddMetadataString(intAddNum, startContactCommon + 37) = NotZero(OL.Email3Type)
                End If

                If startContactLessCommon <> 0 Then
                    ' This block uses offsets 0 to 40, so the start indices must be spaced so that
                    ' its 41 columns do not overlap another block; otherwise later writes would
                    ' overwrite earlier ones in the same row.
                    ToAddMetadataString(intAddNum, startContactLessCommon + 0) = NotZero(OL.AssistentName)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 1) = NotZero(OL.AssistentPhone)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 2) = NotZero(OL.Birthday)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 3) = NotZero(OL.BusinessFax)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 4) = NotZero(OL.BusinessHomePage)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 5) = NotZero(OL.CallbackPhone)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 6) = NotZero(OL.CarPhone)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 7) = NotZero(OL.CellularPhone)
                    AddValueAsObject(ToAddMetadataString(intAddNum, startContactLessCommon + 8), OL.ChildrenNames)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 9) = NotZero(OL.CompanyMainPhone)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 10) = NotZero(OL.CompanyName)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 11) = NotZero(OL.ComputerNetworkName)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 12) = strBoolean(OL.ContactHasPicture)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 13) = NotZero(OL.CustomerId)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 14) = NotZero(OL.DepartmentName)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 15) = NotZero(OL.DisplayName)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 16) = NotZero(OL.DisplayNamePrefix)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 17) = NotZero(OL.FtpSite)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 18) = NotZero(OL.Generation)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 19) = NotZero(OL.GivenName)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 20) = NotZero(OL.GovernmentId)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 21) = NotZero(OL.Hobbies)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 22) = NotZero(OL.Initials)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 23) = NotZero(OL.InstantMessengerAddress)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 24) = NotZero(OL.InternetFreeBusyAddress)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 25) = NotZero(OL.Isdn)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 26) = NotZero(OL.ManagerName)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 27) = NotZero(OL.MiddleName)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 28) = NotZero(OL.Nickname)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 29) = NotZero(OL.OfficeLocation)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 30) = NotZero(OL.Pager)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 31) = NotZero(OL.PersonalHomePage)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 32) = NotZero(OL.PrimaryFax)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 33) = NotZero(OL.Profession)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 34) = NotZero(OL.RadioPhone)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 35) = NotZero(OL.SpouseName)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 36) = NotZero(OL.Surname)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 37) = NotZero(OL.Telex)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 38) = NotZero(OL.Title)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 39) = NotZero(OL.TtyTddPhone)
                    ToAddMetadataString(intAddNum, startContactLessCommon + 40) = NotZero(OL.WeddingAnniversary)
                End If
        End Select

        ' Among the named classes, only "IPM.Activity" is missing from this list, so it is the one
        ' named class that gets the journal fields.
        Select Case OL.MessageClass
            Case "IPM.Appointment", "IPM.Contact", "IPM.Appointment", "IPM.Note", "IPM.Post", "IPM.StickyNote", "IPM.Task" 'NOP out
            Case Else
                If startJournal <> 0 Then
                    ToAddMetadataString(intAddNum, startJournal + 0) = ConvertDate(OL.JournalStartTime)
                    ToAddMetadataString(intAddNum, startJournal + 1) = ConvertDate(OL.JournalEndTime)
                    ToAddMetadataString(intAddNum, startJournal + 2) = ConvertTime(OL.JournalDuration, False)
                    ToAddMetadataString(intAddNum, startJournal + 3) = NotZero(OL.JournalType)
                    ToAddMetadataString(intAddNum, startJournal + 4) = NotZero(OL.JournalTypeDescription)
                End If
        End Select

        ' Both email blocks are filled for "IPM.Note" and "IPM.Post", the named classes left out
        ' of this list, and for any unlisted class.
        Select Case OL.MessageClass
            Case "IPM.Appointment", "IPM.Contact", "IPM.Activity", "IPM.Appointment", "IPM.StickyNote", "IPM.Task" 'NOP out

            Case Else
                If startEmailCommon <> 0 Then
                    ToAddMetadataString(intAddNum, startEmailCommon + 0) = ConvertDate(OL.ClientSubmitTime)
                    ToAddMetadataString(intAddNum, startEmailCommon + 1) = NotZero(OL.ReceivedByName)
                    ToAddMetadataString(intAddNum, startEmailCommon + 2) = NotZero(OL.ReceivedByEmailAddress)
                    ToAddMetadataString(intAddNum, startEmailCommon + 3) = NotZero(OL.DisplayBcc)
                    ToAddMetadataString(intAddNum, startEmailCommon + 4) = NotZero(OL.DisplayCc)
                    ToAddMetadataString(intAddNum, startEmailCommon + 6) = NotZero(OL.SenderEmailAddress)
                    ToAddMetadataString(intAddNum, startEmailCommon + 7) = NotZero(OL.SentRepresentingName)
                    ' Column 5 holds the text that ListRecipients builds from the whole message.
                    ' It is written after columns 6 and 7, which changes nothing because each cell
                    ' is set on its own.
                    ToAddMetadataString(intAddNum, startEmailCommon + 5) = ListRecipients(OL)
                End If

                If startEmailLessCommon <> 0 Then
                    ' This block is filled independently of the email common block: either can be
                    ' enabled without the other, since each checks only its own start index.
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 0) = NotZero(OL.BillingInformation)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 1) = NotZero(OL.DeliveryReportRequested)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 2) = strGender(OL.Gender)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 3) = NotZero(OL.InReplyTo)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 4) = NotZero(OL.InternetCodePage)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 5) = NotZero(OL.InternetMessageId)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 6) = NotZero(OL.InternetReferences)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 7) = strBoolean(OL.IsHidden)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 8) = strBoolean(OL.IsPrivate)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 9) = strBoolean(OL.IsReadOnly)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 10) = strBoolean(OL.IsSystem)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 11) = ConvertDate(OL.LastVerbExecutionTime)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 12) = NotZero(OL.OriginalDisplayTo)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 13) = ConvertDate(OL.ProviderSubmitTime)
                    AddValueAsObject(ToAddMetadataString(intAddNum, startEmailLessCommon + 14), OL.ReadReceiptEntryId)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 15) = NotZero(OL.ReadReceiptRequested)
                    AddValueAsObject(ToAddMetadataString(intAddNum, startEmailLessCommon + 16), OL.ReadReceiptSearchKey)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 17) = NotZero(OL.ReceivedByAddressType)
                    AddValueAsObject(ToAddMetadataString(intAddNum, startEmailLessCommon + 18), OL.ReceivedByEntryId)
                    AddValueAsObject(ToAddMetadataString(intAddNum, startEmailLessCommon + 19), OL.ReceivedBySearchKey)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 20) = NotZero(OL.ReceivedRepresentingAddressType)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 21) = NotZero(OL.ReceivedRepresentingEmailAddress)
                    AddValueAsObject(ToAddMetadataString(intAddNum, startEmailLessCommon + 22), OL.ReceivedRepresentingEntryId)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 23) = NotZero(OL.ReceivedRepresentingName)
                    AddValueAsObject(ToAddMetadataString(intAddNum, startEmailLessCommon + 24), OL.ReceivedRepresentingSearchKey)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 25) = NotZero(OL.ReplyTo)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 26) = NotZero(OL.ReportText)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 27) = ConvertDate(OL.ReportTime)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 28) = NotZero(OL.SenderAddressType)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 29) = NotZero(OL.SentRepresentingAddressType)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 30) = NotZero(OL.SentRepresentingEmailAddress)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 31) = NotZero(OL.Size)
                    ToAddMetadataString(intAddNum, startEmailLessCommon + 32) = NotZero(OL.SubjectPrefix)
                End If
        End Select

        ' Among the named classes, only "IPM.StickyNote" reaches the note position, size and
        ' colour fields.
        Select Case OL.MessageClass
            Case "IPM.Appointment", "IPM.Contact", "IPM.Activity", "IPM.Appointment", "IPM.Note", "IPM.Post", "IPM.Task" 'NOP out
            Case Else
                If startNote <> 0 Then
                    ToAddMetadataString(intAddNum, startNote + 0) = NotZero(OL.NoteHeight)
                    ToAddMetadataString(intAddNum, startNote + 1) = NotZero(OL.NoteLeft)
                    ToAddMetadataString(intAddNum, startNote + 2) = NotZero(OL.NoteTop)
                    ToAddMetadataString(intAddNum, startNote + 3) = NotZero(OL.NoteWidth)
                    ToAddMetadataString(intAddNum, startNote + 4) = strNoteColor(OL.NoteColor)
                End If
        End Select

        ' Among the named classes, only "IPM.Task" reaches the task block.
        Select Case OL.MessageClass
            Case "IPM.Appointment", "IPM.Contact", "IPM.Activity", "IPM.Appointment", "IPM.Note", "IPM.Post", "IPM.StickyNote" 'NOP out
            Case Else
                If startTask <> 0 Then
                    ToAddMetadataString(intAddNum, startTask + 0) = NotZero(OL.ActualWork)
                    ToAddMetadataString(intAddNum, startTask + 1) = ConvertDate(OL.DateCompleted)
                    ToAddMetadataString(intAddNum, startTask + 2) = strDelegator(OL.Delegator)
                    ToAddMetadataString(intAddNum, startTask + 3) = strBoolean(OL.IsAllDayEvent)
                    ToAddMetadataString(intAddNum, startTask + 4) = strBoolean(OL.IsComplete)
                    ToAddMetadataString(intAddNum, startTask + 5) = strBoolean(OL.IsRecurring)
                    ToAddMetadataString(intAddNum, startTask + 6) = strBoolean(OL.IsTeamTask)
                    ToAddMetadataString(intAddNum, startTask + 7) = NotZero(OL.Owner)
                    ToAddMetadataString(intAddNum, startTask + 8) = NotZero(OL.PercentComplete)
                    ToAddMetadataString(intAddNum, startTask + 9) = strTaskDelegationState(OL.TaskDelegationState)
                    ToAddMetadataString(intAddNum, startTask + 10) = ConvertDate(OL.TaskDueDate)
                    ToAddMetadataString(intAddNum, startTask + 11) = strTaskOwnership(OL.TaskOwnership)
                    ToAddMetadataString(intAddNum, startTask + 12) = ConvertDate(OL.TaskStartDate)
                    ToAddMetadataString(intAddNum, startTask + 13) = strTaskStatus(OL.TaskStatus)
                    ToAddMetadataString(intAddNum, startTask + 14) = NotZero(OL.TotalWork)
                End If
        End Select

        ' The body block ignores the message class, so offset 0 gets the plain body whenever this
        ' block's start index is non-zero.
        If startCommunicationBody <> 0 Then
            ToAddMetadataString(intAddNum, startCommunicationBody + 0) = NotZero(OL.Body)
            ' The HTML body and transport headers depend on the separate EmailLessCommon flag, not
            ' on startEmailLessCommon or the message class. They can therefore be written for
            ' contacts or tasks as well, and they are left untouched for notes when the flag is
            ' off.
            If EmailLessCommon Then
                ToAddMetadataString(intAddNum, startCommunicationBody + 1) = NotZero(OL.BodyHtmlText)
                ToAddMetadataString(intAddNum, startCommunicationBody + 2) = NotZero(OL.TransportMessageHeaders)
            End If
        End If

    End Sub


#End Region

End Class
