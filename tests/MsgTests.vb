Imports MsgKit
Imports MsgKit.Enums

Public Class MsgTests

    ''' <summary>
    ''' These ten group names are passed to Catalogue by both tests. The second test adds Journal
    ''' and Note when it picks columns by their MetadataType, so columns of those types count as
    ''' Outlook columns too.
    ''' </summary>
    Private Shared ReadOnly Groups As String() = {"Outlook", "Communication", "Calendar", "JournalNote", "Task",
        "ContactCommon", "ContactLessCommon", "EmailCommon", "EmailLessCommon", "CommunicationBody"}

    <Fact>
    Public Sub FillsEachGroupFromEachKindOfMessage()
        Dim root = NewFolder()
        Dim sender As New Sender("ann@example.com", "Ann Smith")
        Using m As New Email(sender, "Quarterly figures")
            m.Recipients.AddTo("bob@example.com", "Bob Jones")
            m.Recipients.AddTo("cat@example.com", "Cat Lee")
            m.Recipients.AddCc("dan@example.com", "Dan Cole")
            m.Importance = MessageImportance.IMPORTANCE_HIGH
            m.BodyText = "See the figures."
            m.Attachments.Add(New MemoryStream(Text.Encoding.ASCII.GetBytes("1,2,3")), "figures.csv")
            m.Save(Path.Combine(root, "a mail.msg"))
        End Using
        Using m As New Appointment(sender, "Review")
            m.Location = "Room 4"
            m.MeetingStart = #3/4/2024 10:00:00 AM#
            m.MeetingEnd = #3/4/2024 11:30:00 AM#
            m.Save(Path.Combine(root, "b meeting.msg"))
        End Using
        Using m As New Contact(sender, "Eve Park")
            m.GivenName = "Eve"
            m.SurName = "Park"
            m.CompanyMain = New ContactCompanyMain With {.Name = "Acme Ltd"}
            m.Business = New ContactBusiness With {.TelephoneNumber = "020 7946 0000"}
            m.Email1 = New Address("eve@acme.example", "Eve Park")
            m.Save(Path.Combine(root, "c contact.msg"))
        End Using
        Using m As New Task(sender, "Write report")
            m.Status = TaskStatus.InProgress
            m.PercentageComplete = 0.5
            m.DueDate = #3/8/2024#
            m.Save(Path.Combine(root, "d task.msg"))
        End Using

        Catalogue(root, Groups)
        ' Rows are keyed by file name. ToDictionary throws on a duplicate key, so the four saved
        ' files need distinct names.
        Dim rows = Engine.dt.Rows.Cast(Of DataRow)().ToDictionary(Function(r) CStr(r("Folder or File Name")))

        Dim mail = rows("a mail.msg")
        Assert.Equal("IPM.Note", mail("Message Class"))
        Assert.Equal("Quarterly figures", mail("Subject"))
        Assert.Equal("Ann Smith", mail("Sender Name"))
        Assert.Equal("ann@example.com", mail("Sender Email Address"))
        ' Recipients joins the To and Cc recipients as "name [address]" with "; " between them, in
        ' the order they were added. Display Cc holds only the Cc name.
        Assert.Equal("Bob Jones [bob@example.com]; Cat Lee [cat@example.com]; Dan Cole [dan@example.com]", mail("Recipients"))
        Assert.Equal("Dan Cole", mail("Display Cc"))
        Assert.Equal("1", mail("Number of Attachments"))
        ' Only the name before the bracket is fixed. What follows it inside the parentheses is not
        ' checked.
        Assert.StartsWith("figures.csv (", mail("Attachments' Names"))
        Assert.Equal("High", mail("Priority"))
        Assert.Equal("See the figures.", mail("Body"))
        ' Cells can hold DBNull, which becomes "" so that all three compare as one sequence.
        ' Sensitivity reads "Normal" even though the message never set it.
        Assert.Equal({"", "", "Normal"}, {"Flag Status", "Gender", "Sensitivity"}.Select(Function(c) If(IsDBNull(mail(c)), "", mail(c))))

        Dim meeting = rows("b meeting.msg")
        Assert.Equal(#3/4/2024 10:00:00 AM#, meeting("Appointment Start Time"))
        Assert.Equal(#3/4/2024 11:30:00 AM#, meeting("Appointment End Time"))
        Assert.Equal("Room 4", meeting("Location"))
        ' No busy status was set on the appointment, so the cell may be DBNull or empty.
        Assert.Equal("", If(IsDBNull(meeting("Busy Status")), "", meeting("Busy Status")))

        Dim contact = rows("c contact.msg")
        Assert.Equal("Eve", contact("Given Name"))
        Assert.Equal("Park", contact("Surname"))
        Assert.Equal("Acme Ltd", contact("Company Name"))
        Assert.Equal("020 7946 0000", contact("Business Phone"))
        Assert.Equal("eve@acme.example", contact("Email1 Address"))

        Dim task = rows("d task.msg")
        Assert.Equal("Task in progress", task("Task Status"))
        ' PercentageComplete 0.5 reaches the column as "50", the fraction multiplied by 100.
        Assert.Equal("50", task("Percent Complete"))
        Assert.Equal(#3/8/2024#, CDate(task("Task Due Date")))
    End Sub

    <Fact>
    Public Sub LoadsTheRowOfAFileThatIsNotAMessageWithTheOutlookColumnsEmpty()
        Dim root = NewFolder()
        ' The file has the .msg extension but holds plain text, so reading it as a message fails.
        File.WriteAllText(Path.Combine(root, "broken.msg"), "not a message")

        Catalogue(root, Groups)

        Dim row = Engine.dt.Rows.Cast(Of DataRow)().Single(Function(r) r("Folder or File Name") = "broken.msg")
        Dim outlook = Engine.dt.Columns.Cast(Of DataColumn)().Where(
            Function(c) Groups.Concat({"Journal", "Note"}).Contains(c.ExtendedProperties("MetadataType"))).ToList()
        Assert.NotEmpty(outlook)
        ' Every such cell of the broken row must be DBNull or "". The column name is the failure
        ' message, so a failure names the offending column.
        Assert.All(outlook, Sub(c) Assert.True(IsDBNull(row(c)) OrElse row(c) = "", c.ColumnName))
    End Sub

End Class
