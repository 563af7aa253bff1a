Imports IxsaVia.My.Resources

''' <summary>
''' The settings screen: the Engine's metadata groups to tick, Start, Cancel, and what the Engine
''' reports while it catalogues.
''' </summary>
Public Class Settings
    Inherits Form

    ''' <summary>Each group switch of the Engine, with the FP text that labels it.</summary>
    Private ReadOnly Switches As String(,) = {
        {"StandardCommon", FP.StandardMetadata}, {"StandardAuthors", FP.Authors}, {"StandardCategories", FP.Categories},
        {"StandardComments", FP.Comments}, {"StandardTags", FP.Tags}, {"StandardLessCommon", FP.StandardMetadata & " - " & FP.LessCommon},
        {"DocumentCommon", FP.MicrosoftOfficeDocuments}, {"DocumentLessCommon", FP.MicrosoftOfficeDocuments & " - " & FP.LessCommon},
        {"Image", FP.ImageMetadata}, {"PhotoCommon", FP.PhotoCommon}, {"PhotoLessCommon", FP.PhotoLessCommon}, {"PhotoGPS", FP.PhotoGPS},
        {"Media", FP.MediaMetadata}, {"Audio", FP.Audio}, {"Music", FP.Music}, {"Video", FP.Video}, {"RecordedTV", FP.RecordedTV},
        {"Outlook", FP.OutlookMetadata}, {"Communication", FP.Communication}, {"EmailCommon", FP.EmailCommonMetadata},
        {"Calendar", FP.Calendar}, {"ContactCommon", FP.ContactCommonMetadata}, {"Task", FP.Task}, {"JournalNote", FP.JournalandNote},
        {"EmailLessCommon", FP.EmailLessCommonMetadata}, {"ContactLessCommon", FP.ContactLessCommonMetadata}, {"CommunicationBody", FP.Body}}

    ''' <summary>
    ''' Its ProgressChanged reports arrive in Engine_ProgressChanged, and StartButton_Click sets its
    ''' group switches from the ticks before the scan starts.
    ''' </summary>
    Private WithEvents Engine As New Engine
    ''' <summary>
    ''' Item i is Switches(i, 1), so a list index is also a Switches row; StartButton_Click depends
    ''' on that match.
    ''' </summary>
    Private ReadOnly Groups As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Private ReadOnly Progress As New Label With {.Dock = DockStyle.Bottom, .Height = 100}
    Private WithEvents StartButton As New Button With {.Text = "Start", .Dock = DockStyle.Bottom}
    Private WithEvents CancelScanButton As New Button With {.Text = "Cancel", .Dock = DockStyle.Bottom}
    ''' <summary>
    ''' This ensures the ShouldClose step runs once, even if more reports arrive after it.
    ''' </summary>
    Private TableOpened As Boolean

    Public Sub New()
        Text = "IxsaVia - " & Command()
        ClientSize = New Size(420, 620)
        ' GetUpperBound(0) is the last row index: with the 27 rows above, i runs 0 to 26.
        For i = 0 To Switches.GetUpperBound(0)
            Groups.Items.Add(Switches(i, 1))
        Next
        ' Groups comes first in the collection, so its Fill takes whatever space the three
        ' bottom-docked controls leave.
        Controls.AddRange({Groups, StartButton, CancelScanButton, Progress})
    End Sub

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        ' This stops a second click from starting another scan thread while one is running.
        StartButton.Enabled = False
        For i = 0 To Switches.GetUpperBound(0)
            ' CallByName with CallType.Let sets the Engine property named in column 0 to the tick
            ' state, so each name must match a settable Engine property or the call fails at run
            ' time.
            CallByName(Engine, Switches(i, 0), CallType.Let, Groups.GetItemChecked(i))
        Next
        ' The scan runs off the UI thread so this screen keeps responding; its reports therefore
        ' arrive on that thread.
        Call New Threading.Thread(AddressOf Engine.Start).Start()
    End Sub

    Private Sub CancelScanButton_Click(sender As Object, e As EventArgs) Handles CancelScanButton.Click
        Engine.Cancel()
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' Engine.Closed runs before the base method raises the FormClosing event.
        Engine.Closed()
        MyBase.OnFormClosing(e)
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        ' The table window, where one is open, keeps the program running.
        Dim table = Application.OpenForms.OfType(Of Tablee).FirstOrDefault()
        ' The ApplicationContext ends Application.Run when its MainForm closes, so handing it the
        ' table lets the program go on after this screen closes.
        If table IsNot Nothing Then Context.MainForm = table
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>Shows what the Engine reports, on this screen's thread; ShouldClose opens the table.</summary>
    Private Sub Engine_ProgressChanged(sender As Engine) Handles Engine.ProgressChanged
        ' BeginInvoke queues the same handler on the UI thread without blocking the scan thread,
        ' and the second call passes this check.
        If InvokeRequired Then
            BeginInvoke(New Engine.ProgressChangedEventHandler(AddressOf Engine_ProgressChanged), sender)
            Exit Sub
        End If
        ' The error line is added only when WasError is set.
        Progress.Text = FP.Numberoffilesexamined & ": " & sender.FileCount & vbCrLf &
            FP.Numberoffoldersexamined & ": " & sender.FolderCount & vbCrLf &
            FP.Timetaken & ": " & sender.Time.ToString("hh\:mm\:ss") & vbCrLf &
            FP.FilesCataloguedpersecond & ": " & sender.FileRate & vbCrLf &
            sender.CurrentPath & If(sender.WasError, vbCrLf & sender.ErrorMessage, "")
        If sender.ShouldClose And Not TableOpened Then
            ' The flag is set before sender.Start, so a report raised during that call skips this
            ' block.
            TableOpened = True
            sender.Start()
        End If
    End Sub

End Class
