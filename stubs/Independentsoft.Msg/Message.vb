' Stands in for Independentsoft's Msg library (Independentsoft.Msg.Message), which is not to be had
' here. It hands on to MsgReader: each member the Engine reads is taken from MsgReader's
' Storage.Message (its Appointment, Contact, Task, Log, Recipients and Attachments) or, where that
' has no typed member, from MsgReader's raw MAPI property read. A member the file does not hold is
' Nothing, or for a coded one the code its mapper shows blank.
Imports MsgReader.Outlook

Namespace Independentsoft.Msg
    ''' <summary>
    ''' Every member here is a read-only Object that is fixed once the constructor has run. The
    ''' library's Message also lets a program set its members and save a message, and this stub
    ''' cannot do either.
    ''' </summary>
    Public Class Message
        Public ReadOnly Property ActualWork As Object
        Public ReadOnly Property AppointmentEndTime As Object
        Public ReadOnly Property AppointmentMessageClass As Object
        Public ReadOnly Property AppointmentStartTime As Object
        Public ReadOnly Property AssistentName As Object
        Public ReadOnly Property AssistentPhone As Object
        Public ReadOnly Property Attachments As Object
        Public ReadOnly Property BillingInformation As Object
        Public ReadOnly Property Birthday As Object
        Public ReadOnly Property Body As Object
        Public ReadOnly Property BodyHtmlText As Object
        Public ReadOnly Property BusinessAddressCity As Object
        Public ReadOnly Property BusinessAddressCountry As Object
        Public ReadOnly Property BusinessAddressPostOfficeBox As Object
        Public ReadOnly Property BusinessAddressPostalCode As Object
        Public ReadOnly Property BusinessAddressState As Object
        Public ReadOnly Property BusinessAddressStreet As Object
        Public ReadOnly Property BusinessFax As Object
        Public ReadOnly Property BusinessHomePage As Object
        Public ReadOnly Property BusinessPhone As Object
        Public ReadOnly Property BusinessPhone2 As Object
        Public ReadOnly Property BusyStatus As Object
        Public ReadOnly Property CallbackPhone As Object
        Public ReadOnly Property CarPhone As Object
        Public ReadOnly Property Categories As Object
        Public ReadOnly Property CellularPhone As Object
        Public ReadOnly Property ChildrenNames As Object
        Public ReadOnly Property ClientSubmitTime As Object
        Public ReadOnly Property Companies As Object
        Public ReadOnly Property CompanyMainPhone As Object
        Public ReadOnly Property CompanyName As Object
        Public ReadOnly Property ComputerNetworkName As Object
        Public ReadOnly Property ContactHasPicture As Object
        Public ReadOnly Property ContactNames As Object
        Public ReadOnly Property ConversationTopic As Object
        Public ReadOnly Property CreatorName As Object
        Public ReadOnly Property CustomerId As Object
        Public ReadOnly Property DateCompleted As Object
        Public ReadOnly Property Delegator As Object
        Public ReadOnly Property DeliveryReportRequested As Object
        Public ReadOnly Property DepartmentName As Object
        Public ReadOnly Property DisableFullFidelity As Object
        Public ReadOnly Property DisplayBcc As Object
        Public ReadOnly Property DisplayCc As Object
        Public ReadOnly Property DisplayName As Object
        Public ReadOnly Property DisplayNamePrefix As Object
        Public ReadOnly Property DisplayTo As Object
        Public ReadOnly Property Duration As Object
        Public ReadOnly Property Email1Address As Object
        Public ReadOnly Property Email1DisplayAs As Object
        Public ReadOnly Property Email1DisplayName As Object
        Public ReadOnly Property Email1Type As Object
        Public ReadOnly Property Email2Address As Object
        Public ReadOnly Property Email2DisplayAs As Object
        Public ReadOnly Property Email2DisplayName As Object
        Public ReadOnly Property Email2Type As Object
        Public ReadOnly Property Email3Address As Object
        Public ReadOnly Property Email3DisplayAs As Object
        Public ReadOnly Property Email3DisplayName As Object
        Public ReadOnly Property Email3Type As Object
        Public ReadOnly Property FileAs As Object
        Public ReadOnly Property FlagDueBy As Object
        Public ReadOnly Property FlagIcon As Object
        Public ReadOnly Property FlagStatus As Object
        Public ReadOnly Property FtpSite As Object
        Public ReadOnly Property Gender As Object
        Public ReadOnly Property Generation As Object
        Public ReadOnly Property GivenName As Object
        Public ReadOnly Property GovernmentId As Object
        Public ReadOnly Property Hobbies As Object
        Public ReadOnly Property HomeAddressCity As Object
        Public ReadOnly Property HomeAddressCountry As Object
        Public ReadOnly Property HomeAddressPostOfficeBox As Object
        Public ReadOnly Property HomeAddressPostalCode As Object
        Public ReadOnly Property HomeAddressState As Object
        Public ReadOnly Property HomeAddressStreet As Object
        Public ReadOnly Property HomeFax As Object
        Public ReadOnly Property HomePhone As Object
        Public ReadOnly Property HomePhone2 As Object
        Public ReadOnly Property InReplyTo As Object
        Public ReadOnly Property Initials As Object
        Public ReadOnly Property InstantMessengerAddress As Object
        Public ReadOnly Property InternetCodePage As Object
        Public ReadOnly Property InternetFreeBusyAddress As Object
        Public ReadOnly Property InternetMessageId As Object
        Public ReadOnly Property InternetReferences As Object
        Public ReadOnly Property IsAllDayEvent As Object
        Public ReadOnly Property IsComplete As Object
        Public ReadOnly Property IsHidden As Object
        Public ReadOnly Property IsPrivate As Object
        Public ReadOnly Property IsReadOnly As Object
        Public ReadOnly Property IsRecurring As Object
        Public ReadOnly Property IsReminderSet As Object
        Public ReadOnly Property IsSystem As Object
        Public ReadOnly Property IsTeamTask As Object
        Public ReadOnly Property Isdn As Object
        Public ReadOnly Property JournalDuration As Object
        Public ReadOnly Property JournalEndTime As Object
        Public ReadOnly Property JournalStartTime As Object
        Public ReadOnly Property JournalType As Object
        Public ReadOnly Property JournalTypeDescription As Object
        Public ReadOnly Property Keywords As Object
        Public ReadOnly Property Label As Object
        Public ReadOnly Property LastModifierName As Object
        Public ReadOnly Property LastVerbExecutionTime As Object
        Public ReadOnly Property Location As Object
        Public ReadOnly Property ManagerName As Object
        Public ReadOnly Property MeetingStatus As Object
        Public ReadOnly Property MessageClass As Object
        Public ReadOnly Property MessageCodePage As Object
        Public ReadOnly Property MessageDeliveryTime As Object
        Public ReadOnly Property MiddleName As Object
        Public ReadOnly Property Mileage As Object
        Public ReadOnly Property Nickname As Object
        Public ReadOnly Property NormalizedSubject As Object
        Public ReadOnly Property NoteColor As Object
        Public ReadOnly Property NoteHeight As Object
        Public ReadOnly Property NoteLeft As Object
        Public ReadOnly Property NoteTop As Object
        Public ReadOnly Property NoteWidth As Object
        Public ReadOnly Property OfficeLocation As Object
        Public ReadOnly Property OriginalDisplayTo As Object
        Public ReadOnly Property OtherAddressCity As Object
        Public ReadOnly Property OtherAddressCountry As Object
        Public ReadOnly Property OtherAddressPostalCode As Object
        Public ReadOnly Property OtherAddressState As Object
        Public ReadOnly Property OtherAddressStreet As Object
        Public ReadOnly Property OtherPhone As Object
        Public ReadOnly Property OutlookVersion As Object
        Public ReadOnly Property Owner As Object
        Public ReadOnly Property Pager As Object
        Public ReadOnly Property PercentComplete As Object
        Public ReadOnly Property PersonalHomePage As Object
        Public ReadOnly Property PrimaryFax As Object
        Public ReadOnly Property PrimaryPhone As Object
        Public ReadOnly Property Priority As Object
        Public ReadOnly Property Profession As Object
        Public ReadOnly Property ProviderSubmitTime As Object
        Public ReadOnly Property RadioPhone As Object
        Public ReadOnly Property ReadReceiptEntryId As Object
        Public ReadOnly Property ReadReceiptRequested As Object
        Public ReadOnly Property ReadReceiptSearchKey As Object
        Public ReadOnly Property ReceivedByAddressType As Object
        Public ReadOnly Property ReceivedByEmailAddress As Object
        Public ReadOnly Property ReceivedByEntryId As Object
        Public ReadOnly Property ReceivedByName As Object
        Public ReadOnly Property ReceivedBySearchKey As Object
        Public ReadOnly Property ReceivedRepresentingAddressType As Object
        Public ReadOnly Property ReceivedRepresentingEmailAddress As Object
        Public ReadOnly Property ReceivedRepresentingEntryId As Object
        Public ReadOnly Property ReceivedRepresentingName As Object
        Public ReadOnly Property ReceivedRepresentingSearchKey As Object
        Public ReadOnly Property Recipients As Object
        Public ReadOnly Property RecurrencePatternDescription As Object
        Public ReadOnly Property ReminderMinutesBeforeStart As Object
        Public ReadOnly Property ReminderOverrideDefault As Object
        Public ReadOnly Property ReminderPlaySound As Object
        Public ReadOnly Property ReminderSoundFile As Object
        Public ReadOnly Property ReminderTime As Object
        Public ReadOnly Property ReplyTo As Object
        Public ReadOnly Property ReportText As Object
        Public ReadOnly Property ReportTime As Object
        Public ReadOnly Property ResponseStatus As Object
        Public ReadOnly Property SelectedMailingAddress As Object
        Public ReadOnly Property SenderAddressType As Object
        Public ReadOnly Property SenderEmailAddress As Object
        Public ReadOnly Property SenderName As Object
        Public ReadOnly Property Sensitivity As Object
        Public ReadOnly Property SentRepresentingAddressType As Object
        Public ReadOnly Property SentRepresentingEmailAddress As Object
        Public ReadOnly Property SentRepresentingName As Object
        Public ReadOnly Property Size As Object
        Public ReadOnly Property SpouseName As Object
        Public ReadOnly Property Subject As Object
        Public ReadOnly Property SubjectPrefix As Object
        Public ReadOnly Property Surname As Object
        Public ReadOnly Property TaskDelegationState As Object
        Public ReadOnly Property TaskDueDate As Object
        Public ReadOnly Property TaskOwnership As Object
        Public ReadOnly Property TaskStartDate As Object
        Public ReadOnly Property TaskStatus As Object
        Public ReadOnly Property Telex As Object
        Public ReadOnly Property TimeZone As Object
        Public ReadOnly Property Title As Object
        Public ReadOnly Property TotalWork As Object
        Public ReadOnly Property TransportMessageHeaders As Object
        Public ReadOnly Property TtyTddPhone As Object
        Public ReadOnly Property WeddingAnniversary As Object

        ''' <summary>
        ''' Reads every member from the file at once. A file that is not a message throws here; past
        ''' the opening, a member that fails to read stays Nothing.
        ''' </summary>
        Public Sub New(path As String)
            Dim M As New Storage.Message(path)
            On Error Resume Next
            ' Raw reads take the property id in hex. Ids from 8000 up are named properties, given by
            ' their LID (or string name), which MsgReader maps to the file's own ids.
            ' Coded values go through Code with the code their str... mapper blanks (Normal for
            ' Sensitivity, as MAPI reads a missing one) and a table from MAPI's numbering to the one
            ' the mapper expects (no table: the same numbering).
            _ActualWork = M.Task?.ActualEffort?.TotalMinutes
            _AppointmentEndTime = Value(M.Appointment?.End)
            _AppointmentMessageClass = Read(M, "0024")
            _AppointmentStartTime = Value(M.Appointment?.Start)
            _AssistentName = M.Contact?.AssistantName
            _AssistentPhone = M.Contact?.AssistantTelephoneNumber
            ' Each attachment is an anonymous object that holds only these six values, not the
            ' library's attachment type, so an entry carries no content of its own. A missing
            ' creation time becomes Date.MinValue, and a missing hidden flag becomes False.
            _Attachments = M.Attachments.Select(Function(a) New With {
                .LongFileName = Read(a, "3707"), .DisplayName = Read(a, "3001"), .FileName = Read(a, "3704"),
                .IsHidden = Read(a, "7FFE") = True, .Size = Read(a, "0E20"),
                .CreationTime = CDate(If(Read(a, "3007"), Date.MinValue))}).ToList()
            _BillingInformation = Read(M, "8535")
            _Birthday = Value(M.Contact?.Birthday)
            ' MsgReader's BodyText rewrites the line ends of a plain body; it serves when there is none.
            _Body = If(Read(M, "1000"), M.BodyText)
            _BodyHtmlText = M.BodyHtml
            _BusinessAddressCity = M.Contact?.BusinessAddressCity
            _BusinessAddressCountry = M.Contact?.BusinessAddressCountry
            _BusinessAddressPostOfficeBox = Read(M, "3A2B")
            _BusinessAddressPostalCode = M.Contact?.BusinessAddressPostalCode
            _BusinessAddressState = M.Contact?.BusinessAddressState
            _BusinessAddressStreet = M.Contact?.BusinessAddressStreet
            _BusinessFax = M.Contact?.BusinessFaxNumber
            _BusinessHomePage = M.Contact?.BusinessHomePage
            _BusinessPhone = M.Contact?.BusinessTelephoneNumber
            _BusinessPhone2 = M.Contact?.BusinessTelephoneNumber2
            ' Coded members such as this one come back as a plain Integer from Code, where the
            ' library gives values of its own enumerations. Here a missing busy status reads as 4,
            ' and a stored 2 passes through as 2 because no table is given.
            _BusyStatus = Code(Read(M, "8205"), 4)
            _CallbackPhone = M.Contact?.CallbackTelephoneNumber
            _CarPhone = M.Contact?.CarTelephoneNumber
            _Categories = M.Categories
            _CellularPhone = M.Contact?.CellularTelephoneNumber
            _ChildrenNames = Read(M, "3A58")
            _ClientSubmitTime = Value(M.SentOn)
            _Companies = Read(M, "8539")
            _CompanyMainPhone = M.Contact?.CompanyMainTelephoneNumber
            _CompanyName = M.Contact?.Company
            _ComputerNetworkName = Read(M, "3A49")
            _ContactHasPicture = Read(M, "8015")
            _ContactNames = Read(M, "853A")
            _ConversationTopic = M.ConversationTopic
            _CreatorName = Read(M, "3FF8")
            _CustomerId = Read(M, "3A4A")
            _DateCompleted = Value(M.Task?.CompleteTime)
            _Delegator = Read(M, "8121")
            _DeliveryReportRequested = Read(M, "0023")
            _DepartmentName = M.Contact?.Department
            _DisableFullFidelity = Read(M, "10F2")
            _DisplayBcc = Read(M, "0E02")
            _DisplayCc = Read(M, "0E03")
            _DisplayName = M.Contact?.DisplayName
            _DisplayNamePrefix = M.Contact?.Prefix
            _DisplayTo = Read(M, "0E04")
            _Duration = Read(M, "8213")
            _Email1Address = M.Contact?.Email1EmailAddress
            _Email1DisplayAs = M.Contact?.Email1DisplayName
            _Email1DisplayName = Read(M, "8084")
            _Email1Type = Read(M, "8082")
            _Email2Address = M.Contact?.Email2EmailAddress
            _Email2DisplayAs = M.Contact?.Email2DisplayName
            _Email2DisplayName = Read(M, "8094")
            _Email2Type = Read(M, "8092")
            _Email3Address = M.Contact?.Email3EmailAddress
            _Email3DisplayAs = M.Contact?.Email3DisplayName
            _Email3DisplayName = Read(M, "80A4")
            _Email3Type = Read(M, "80A2")
            _FileAs = Read(M, "8005")
            _FlagDueBy = Read(M, "0030")
            _FlagIcon = Code(Read(M, "1095"), 0)
            ' MAPI: 0 none, 1 complete, 2 flagged. MsgReader makes its Flag only when the flag has
            ' request text, so the raw id is read.
            _FlagStatus = Code(Read(M, "1090"), 2, 2, 0, 1)
            _FtpSite = Read(M, "3A4C")
            ' MAPI: 0 unspecified, 1 female, 2 male.
            _Gender = Code(Read(M, "3A4D"), 2, 2, 0, 1)
            _Generation = M.Contact?.Generation
            _GivenName = M.Contact?.GivenName
            _GovernmentId = Read(M, "3A07")
            _Hobbies = Read(M, "3A43")
            _HomeAddressCity = M.Contact?.HomeAddressCity
            _HomeAddressCountry = M.Contact?.HomeAddressCountry
            _HomeAddressPostOfficeBox = Read(M, "3A5E")
            _HomeAddressPostalCode = M.Contact?.HomeAddressPostalCode
            _HomeAddressState = M.Contact?.HomeAddressState
            _HomeAddressStreet = M.Contact?.HomeAddressStreet
            _HomeFax = M.Contact?.HomeFaxNumber
            _HomePhone = M.Contact?.HomeTelephoneNumber
            _HomePhone2 = M.Contact?.HomeTelephoneNumber2
            _InReplyTo = Read(M, "1042")
            _Initials = M.Contact?.Initials
            _InstantMessengerAddress = M.Contact?.InstantMessagingAddress
            ' MsgReader's typed code pages fall back to a default encoding; the raw ones do not.
            _InternetCodePage = Read(M, "3FDE")
            _InternetFreeBusyAddress = Read(M, "80D8")
            _InternetMessageId = Read(M, "1035")
            _InternetReferences = Read(M, "1039")
            _IsAllDayEvent = Read(M, "8215")
            _IsComplete = M.Task?.Complete
            _IsHidden = Read(M, "10F4")
            _IsPrivate = Read(M, "8506")
            _IsReadOnly = Read(M, "10F6")
            _IsRecurring = Read(M, "8126")
            _IsReminderSet = Read(M, "8503")
            _IsSystem = Read(M, "10F5")
            _IsTeamTask = Read(M, "8103")
            _Isdn = M.Contact?.ISDNNumber
            _JournalDuration = M.Log?.Duration
            _JournalEndTime = Value(M.Log?.End)
            _JournalStartTime = Value(M.Log?.Start)
            _JournalType = M.Log?.Type
            _JournalTypeDescription = M.Log?.TypeDescription
            _Keywords = Read(M, "Keywords")
            _Label = Read(M, "8214")
            _LastModifierName = M.LastModifierName
            _LastVerbExecutionTime = Read(M, "1082")
            _Location = M.Appointment?.Location
            _ManagerName = Read(M, "3A4E")
            ' MAPI keeps flags: 1 meeting, 2 received, 4 cancelled.
            _MeetingStatus = Code(Read(M, "8217"), 5, 0, 1, 2, 2, 4, 4, 3, 3)
            _MessageClass = Read(M, "001A")
            _MessageCodePage = Read(M, "3FFD")
            _MessageDeliveryTime = Value(M.ReceivedOn)
            _MiddleName = M.Contact?.MiddleName
            _Mileage = Read(M, "8534")
            _Nickname = Read(M, "3A4F")
            _NormalizedSubject = M.SubjectNormalized
            _NoteColor = Code(Read(M, "8B00"), 5)
            _NoteHeight = Read(M, "8B03")
            _NoteLeft = Read(M, "8B04")
            _NoteTop = Read(M, "8B05")
            _NoteWidth = Read(M, "8B02")
            _OfficeLocation = Read(M, "3A19")
            _OriginalDisplayTo = Read(M, "0074")
            _OtherAddressCity = M.Contact?.OtherAddressCity
            _OtherAddressCountry = M.Contact?.OtherAddressCountry
            _OtherAddressPostalCode = M.Contact?.OtherAddressPostalCode
            _OtherAddressState = M.Contact?.OtherAddressState
            _OtherAddressStreet = M.Contact?.OtherAddressStreet
            _OtherPhone = M.Contact?.OtherTelephoneNumber
            _OutlookVersion = Read(M, "8554")
            _Owner = M.Task?.Owner
            _Pager = M.Contact?.BeeperTelephoneNumber
            ' The file keeps a fraction (0.5); the column shows a percentage.
            _PercentComplete = M.Task?.PercentageComplete * 100
            _PersonalHomePage = Read(M, "3A50")
            _PrimaryFax = M.Contact?.PrimaryFaxNumber
            _PrimaryPhone = M.Contact?.PrimaryTelephoneNumber
            _Priority = Code(M.Importance, 3)
            _Profession = M.Contact?.Profession
            _ProviderSubmitTime = Read(M, "0048")
            _RadioPhone = M.Contact?.RadioTelephoneNumber
            _ReadReceiptEntryId = Read(M, "0046")
            _ReadReceiptRequested = Read(M, "0029")
            _ReadReceiptSearchKey = Read(M, "0053")
            _ReceivedByAddressType = M.ReceivedBy?.AddressType
            _ReceivedByEmailAddress = M.ReceivedBy?.Email
            _ReceivedByEntryId = Read(M, "003F")
            _ReceivedByName = M.ReceivedBy?.DisplayName
            _ReceivedBySearchKey = Read(M, "0051")
            _ReceivedRepresentingAddressType = Read(M, "0077")
            _ReceivedRepresentingEmailAddress = Read(M, "0078")
            _ReceivedRepresentingEntryId = Read(M, "0043")
            _ReceivedRepresentingName = Read(M, "0044")
            _ReceivedRepresentingSearchKey = Read(M, "0052")
            ' Each recipient keeps only a display name and an address, so To, Cc and Bcc
            ' recipients cannot be told apart here as they can through the library's recipient
            ' type.
            _Recipients = M.Recipients.Select(Function(r) New With {.DisplayName = r.DisplayName, .SmtpAddress = r.Email}).ToList()
            _RecurrencePatternDescription = M.Appointment?.RecurrencePattern
            _ReminderMinutesBeforeStart = Read(M, "8501")
            _ReminderOverrideDefault = Read(M, "851C")
            _ReminderPlaySound = Read(M, "851E")
            _ReminderSoundFile = Read(M, "851F")
            _ReminderTime = Read(M, "8502")
            _ReplyTo = Read(M, "0050")
            _ReportText = Read(M, "1001")
            _ReportTime = Read(M, "0032")
            ' MAPI: 0 none, 1 organised, 2 tentative, 3 accepted, 4 declined, 5 not responded.
            _ResponseStatus = Code(Read(M, "8218"), 5, 5, 0, 1, 2, 3, 4)
            ' MAPI: 0 none, 1 home, 2 work, 3 other.
            _SelectedMailingAddress = Code(Read(M, "8022"), 3, 3, 1, 0, 2)
            _SenderAddressType = Read(M, "0C1E")
            _SenderEmailAddress = M.Sender?.Email
            _SenderName = M.Sender?.DisplayName
            ' MAPI: 0 normal, 1 personal, 2 private, 3 confidential.
            _Sensitivity = Code(Read(M, "0036"), 3, 3, 0, 1, 2)
            _SentRepresentingAddressType = M.SenderRepresenting?.AddressType
            _SentRepresentingEmailAddress = M.SenderRepresenting?.Email
            _SentRepresentingName = M.SenderRepresenting?.DisplayName
            _Size = M.Size
            _SpouseName = M.Contact?.SpouseName
            _Subject = M.Subject
            _SubjectPrefix = M.SubjectPrefix
            _Surname = M.Contact?.SurName
            ' MAPI: 0 none, 1 no match, 2 own new, 3 own, 4 accepted, 5 declined.
            _TaskDelegationState = Code(Read(M, "8113"), 5, 5, 0, 1, 2, 3, 4)
            _TaskDueDate = Value(M.Task?.DueDate)
            _TaskOwnership = Code(Read(M, "8129"), 3)
            _TaskStartDate = Value(M.Task?.StartDate)
            _TaskStatus = Code(M.Task?.Status, 5)
            _Telex = M.Contact?.TelexNumber
            _TimeZone = Read(M, "8234")
            _Title = M.Contact?.Function
            _TotalWork = M.Task?.EstimatedEffort?.TotalMinutes
            _TransportMessageHeaders = M.TransportMessageHeaders
            ' MsgReader's TextTelephone reads the telex number, so the raw id is used.
            _TtyTddPhone = Read(M, "3A4B")
            _WeddingAnniversary = Value(M.Contact?.WeddingAnniversary)
            M.Dispose()
        End Sub

        ''' <summary>The raw MAPI property of a message, attachment or recipient storage.</summary>
        Private Shared Function Read(s As Storage, id As String) As Object
            Return Value(s.GetMapiProperty(id))
        End Function

        ''' <summary>A MAPI time (UTC in the file) as a local Date; anything else as it is.</summary>
        Private Shared Function Value(v As Object) As Object
            If TypeOf v Is DateTimeOffset Then Return DirectCast(v, DateTimeOffset).LocalDateTime
            Return v
        End Function

        ''' <summary>
        ''' A coded value as an Integer, through the table from MAPI's numbering if given; a value
        ''' the file does not hold as the code given for none.
        ''' </summary>
        Private Shared Function Code(v As Object, none As Integer, ParamArray codes As Integer()) As Object
            If v Is Nothing Then Return none
            If codes.Length = 0 Then Return CInt(v)
            Return codes(CInt(v))
        End Function
    End Class
End Namespace
