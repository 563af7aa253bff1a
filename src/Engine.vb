' Holds the fields, size constants, settings and result properties of Engine, whose Start method
' is the entry point for a run. Start has two paths. When ShouldClose is set, it only calls
' CreateTable. Otherwise it blocks re-entry with myIsBusy, records any pending cancellation in
' WasCancelled, runs PLBCode and raises ProgressChanged. An exception is turned into WasError and
' ErrorMessage, and ProgressChanged is raised once more so a listener sees the outcome. Most
' arrays are sized once, when an instance is created, from the constants declared beside them.
Imports Independentsoft.Msg
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Timers
Imports System.Xml.XPath

Partial Public Class Engine


#Region "Declarations"

#Region "Properties and Variables"

#Region "Background Worker Code"
    ''' <summary>
    ''' Start sets this before the work runs; any call that finds it already True returns at once
    ''' without raising ProgressChanged.
    ''' </summary>
    Private myIsBusy As Boolean = False
    ''' <summary>
    ''' Read in Start, where True makes it set WasCancelled before PLBCode is called.
    ''' </summary>
    Private myShouldCancel As Boolean = False
    ''' <summary>
    ''' Start raises this after PLBCode finishes and again after an exception, passing the engine
    ''' itself so handlers can read its result properties.
    ''' </summary>
    Public Event ProgressChanged As ProgressChangedEventHandler
#End Region


#Region "Tables"

    ''' <summary>
    ''' An Object array declared with no bounds, so it is Nothing until something assigns it.
    ''' </summary>
    Private ToAddAll() As Object
    ''' <summary>
    ''' VB array upper bounds are inclusive, so 1 gives row indices 0 and 1: two rows in every ToAdd
    ''' table.
    ''' </summary>
    Private Const ToAddMaxRows As Integer = 1
    Private Const ToAddStringMaxCols As Integer = 6
    Private Const ToAddIntMaxCols As Integer = 1
    Private Const ToAddLongMaxCols As Integer = 0
    Private Const ToAddDatesMaxCols As Integer = 2
    ''' <summary>
    ''' Not Const, unlike its neighbours; arrays sized from it take the value 206 when the instance
    ''' is created, and changing it later does not resize them.
    ''' </summary>
    Private ToAddMetaDataStringMaxCols As Integer = 206 'updated depending on how many open documents have been found LESS the common criteria
    ''' <summary>
    ''' Each of these three strings starts with a space, so appending one to a name leaves a single
    ''' space, e.g. "Name" &amp; strNumerator gives "Name Numerator".
    ''' </summary>
    Private strDenominator As String = " Denominator"
    Private strNumerator As String = " Numerator"
    Private strText As String = " Text"
    Private Const ToAddMetaDataIntMaxCols As Integer = 1
    Private Const ToAddMetaDataDatesMaxCols As Integer = 2
    Private Const intVersion As Integer = 1 'for database

    'do two of each for Numerator ToAdd(0,x) and Denominator ToAdd(1,x) as some properties require 2

    Private ToAddString(ToAddMaxRows, ToAddStringMaxCols) As String 'need to set one aside for Title given no way to prevent its inclusion, tested as at April 2011
    ''' <summary>
    ''' With upper bounds 1 and 1 this holds 2 × 2 values.
    ''' </summary>
    Private ToAddInt(ToAddMaxRows, ToAddIntMaxCols) As Long
    ''' <summary>
    ''' A column bound of 0 still allocates one column, so this table has 2 elements.
    ''' </summary>
    Private ToAddLong(ToAddMaxRows, ToAddLongMaxCols) As Long 'no longs as at February 2012
    Private ToAddLongUsed As Boolean = False
    Private ToAddDates(ToAddMaxRows, ToAddDatesMaxCols) As Date
    ''' <summary>
    ''' Sized 2 × 207 from the initial 206 and fixed for the life of the instance.
    ''' </summary>
    Private ToAddMetadataString(ToAddMaxRows, ToAddMetaDataStringMaxCols) As String 'need to set one aside for Title given no way to prevent its inclusion, tested as at April 2011
    Private ToAddMetadataInt(ToAddMaxRows, ToAddMetaDataIntMaxCols) As Integer
    Private ToAddMetadataDates(ToAddMaxRows, ToAddMetaDataDatesMaxCols) As Date
    Private lngFileSize As Long

#End Region 'Tables

#Region "Format Stuff"

    Private FontName As String
    Private FontSize As Integer
    Private HeadingsFontSize As Integer
    Private HeadingsBackgroundColorIndex As Integer

#End Region 'Format Stuff


#Region "Paths and Structure"

    Private Args As String
    ''' <summary>
    ''' These Object fields start as Nothing and are late-bound, so member calls on them are
    ''' resolved at run time and fail then if the member does not exist.
    ''' </summary>
    Private fso As Object = Nothing
    Private strFolder As String
    Private fils As Object = Nothing
    Private fil As Object = Nothing
    Private sfols As Object = Nothing
    Private strFolder2 As String
    Private lngRowActual As Long
    Private lngRowVirtual As Long
    Private FolPathLength As Long
    Private lngRowFolder As Long
    Private lngRowFolderIndentFrom As Long
    Private lngFolderCount As Long
    Private xlCentre As Long
    Private xlRight As Long
    Private xlLeft As Long
    Private strTemp As String

    ''' <summary>
    ''' Starts at 4; the other numeric fields in this group default to 0 and the strings to Nothing.
    ''' </summary>
    Private lngTitle As Long = 4
    Private intnum As Integer
    Private intnum2 As Integer
    Private UPN() As Object
    Private I As Long
    Private DocParts As Object = Nothing
    Private PropVal As Object = Nothing
    Private xlApp As Object = Nothing
    Private xlTop As Integer = -4160
    Private xlUnderlineStyleSingle As Integer = 2
    Private intAddNum As Integer
    Private strCurrentFile As String
    Private strCurrentFile2 As Object
    Private fiCurrentFile As System.IO.FileInfo
    Private pgSetup As String
    Private head As String
    Private foot As String
    ''' <summary>
    ''' Bounds 1048576 and 2 allocate 1,048,577 × 3 Longs of 8 bytes each, about 25 MB, for every
    ''' instance created.
    ''' </summary>
    Private RowsToHighlight(1048576, 2) As Long
    Private lngDirectories As Long
    Private lngMaximumRows As Long
    Private Dummy As Long
    Private dblLatitude As Double
    Private dblLongitude As Double
    Private dblGPSLevel As Double
    Private HasGPS As Boolean = False
    Private blnAccess As Boolean
    Private lngmaxIndent As Long
    Private timTime As Date
    Private timTime2 As Date
    ''' <summary>
    ''' Initialized with New, so it holds a zero-length span rather than being unset.
    ''' </summary>
    Private timResult As New TimeSpan
    Private timTime3 As Date
    Private timTime4 As Date
    Private blnIsRoot As Boolean

#End Region 'Paths and Structure

#Region "MetaData and Files"

    ''' <summary>
    ''' Typed as the Windows API Code Pack ShellObject, while the other MetaDataFile fields are
    ''' Object and late-bound.
    ''' </summary>
    Private MetaDataFile As ShellObject
    Private MetaDataFile2 As Object
    Private MetaDataFile3 As Object
    Private objMetaData As Object
    Private strFiles() As String
    Private lngFileCount As Long
    Private lngFileCounter As Long

#Region "New Declarations"


    Private MetaDataFileImage As Object
    Private MetaDataFilePhoto As Object
    Private MetaDataFileMedia As Object
    Private MetaDataFileVideo As Object
    Private MetaDataFileAudio As Object
    Private MetaDataFileMusic As Object
    Private MetaDataFileDocument As Object

    Private blnAddTitles As Boolean
    Private startDocumentCommon As Long
    ''' <summary>
    ''' Each lenX constant below pairs with a startX Long of the same suffix; those start fields are
    ''' 0 until assigned.
    ''' </summary>
    Private Const lenDocumentCommon As Integer = 10 'used everywhere as Dim lenDocument = 10 before
    Private startDocumentLessCommon As Long
    Private Const lenDocumentLessCommon As Integer = 15 'used everywhere as Dim lenDocumentLessCommon = 15 before
    Private startAudio As Long
    Private Const lenAudio As Integer = 10 'Dim lenAudio = 10 before
    Private startVideo As Long
    Private Const lenVideo As Integer = 14 'Dim lenVideo = 14 before
    Private startMedia As Long
    Private Const lenMedia As Integer = 32 'Dim lenMedia = 32 before
    Private startMusic As Long
    Private Const lenMusic As Integer = 18 'Dim lenMusic = 18 before
    Private startPhotoCommon As Long
    Private Const lenPhotoCommon As Integer = 12 'Dim lenPhotoCommon = 12 before
    Private startPhotoLessCommon As Long
    Private Const lenPhotoLessCommon As Integer = 73 'Dim lenPhotoLessCommon = 73 before
    Private startPhotoGPS As Long
    Private Const lenPhotoGPS As Integer = 56 'Dim lenPhotoGPS = 26 before
    Private strExcelListSeparator As String
    Private Const lenCalendar As Integer = 11 'Dim lenCalendar = 10 before
    Private startCalendar As Long
    Private Const lenOutlook As Integer = 5 'Dim lenMail = 5 before
    Private startOutlook As Long
    Private Const lenCommunication As Integer = 25 'Dim lenMessage = 13 before
    Private startCommunication As Long
    ''' <summary>
    ''' Declared As Object, so the 3 is boxed and any arithmetic on it is late-bound.
    ''' </summary>
    Private lenCommunicationBody As Object = 3 'always adding 3 items
    Private startCommunicationBody As Long
    Private Const lenContactCommon As Integer = 38 'Dim lenContactCommon = 35 before
    Private startContactCommon As Long
    Private Const lenContactLessCommon As Integer = 41 'Dim lenContactLessCommon = 38 before
    Private startContactLessCommon As Long
    Private Const lenJournal As Integer = 5 'Dim lenJournal = 5 before
    Private startJournal As Long
    Private Const lenEmailCommon As Integer = 8 'Dim lenEmailCommon = 8 before
    Private startEmailCommon As Long
    Private Const lenEmailLessCommon As Integer = 33 'Dim lenEmailLessCommon = 19 before
    Private startEmailLessCommon As Long
    Private Const lenNote As Integer = 5 'Dim lenNote = 5 before
    Private startNote As Long
    Private Const lenTask As Integer = 15 'Dim lenTask = 8 before
    Private startTask As Long
    Private Const lenRecordedTV As Integer = 16 'Dim lenRecordedTV = 16 before
    Private startRecordedTV As Long
    Private startImage As Long 'probably not required
    Private Const lenImage As Integer = 14 'probably not required
    ''' <summary>
    ''' startMeta begins at 14; startstart is set to 0 explicitly, which is the same as its default.
    ''' </summary>
    Private startMeta As Long = 14
    Private startstart As Long = 0
    Private startstart2 As Long
    Private Const startSystem As Integer = 0
    Private startStandardCommon As Long
    ''' <summary>
    ''' With no As clause the field is typed Object and holds a boxed 9, unlike the Integer
    ''' constants around it.
    ''' </summary>
    Private lenStandardCommon = 9 'assume that there is more than one Standard Table row
    Private startStandardAuthors As Long
    Private Const lenStandardAuthors As Integer = 1
    Private startStandardCategories As Long
    Private Const lenStandardCategories As Integer = 1
    Private startStandardComments As Long
    Private Const lenStandardComments As Integer = 1
    Private startStandardTags As Long
    Private Const lenStandardTags As Integer = 1
    Private startStandardLessCommon As Long
    Private Const lenStandardLessCommon As Integer = 2

#End Region

#End Region

#Region "Debugging"

    Private intDebug As Long
    Private Const intKindText As Integer = 0
    Private Const intPerceivedType As Integer = 1
    Private strstartstart As String
    Private strstartstart2 As String
    ''' <summary>
    ''' Field initializers run each time an instance is created, so this holds that instance's
    ''' creation time.
    ''' </summary>
    Private datstart As Date = Now
    Private answercalc As Double
    Private Timer As New System.Timers.Timer
    Private intFileLimit As Long
    Private intBlank As Long = 1
    Private blnTheEnd As Boolean = False
    Private FileCountOffset As Integer = 0
    ''' <summary>
    ''' A VB date literal is always read as month/day/year, whatever the current culture.
    ''' </summary>
    Private DateFirst As Date = #1/1/1900#
    Private ExportPlease As Boolean = True
    ''' <summary>
    ''' The bound 9 + 206 + 4 - 1 = 218 gives 219 flags, fixed at creation even if
    ''' ToAddMetaDataStringMaxCols changes later.
    ''' </summary>
    Private IsUsed(9 + ToAddMetaDataStringMaxCols + 4 - 1) As Boolean
    ''' <summary>
    ''' Shared, so one DataTable and one colour array serve every Engine instance and keep their
    ''' contents between runs.
    ''' </summary>
    Public Shared dt As New DataTable
    ''' <summary>
    ''' Bound 20 gives 21 colours, indices 0 to 20, each a default Color until set.
    ''' </summary>
    Public Shared FolderBackgroundColorIndex(20) As Color

#End Region 'Debugging

#End Region

#End Region

#Region "Settings Page - subs etc"

    ''' <summary>
    ''' Auto-implemented Booleans, each False until a caller sets it.
    ''' </summary>
    Public Property StandardCommon As Boolean
    Public Property StandardAuthors As Boolean
    Public Property StandardCategories As Boolean
    Public Property StandardComments As Boolean
    Public Property StandardTags As Boolean
    Public Property StandardLessCommon As Boolean
    Public Property DocumentCommon As Boolean
    Public Property DocumentLessCommon As Boolean
    Public Property Image As Boolean
    Public Property PhotoCommon As Boolean
    Public Property PhotoLessCommon As Boolean
    Public Property PhotoGPS As Boolean
    Public Property Media As Boolean
    Public Property Audio As Boolean
    Public Property Music As Boolean
    Public Property Video As Boolean
    Public Property RecordedTV As Boolean
    Public Property Outlook As Boolean
    Public Property Communication As Boolean
    Public Property EmailCommon As Boolean
    Public Property Calendar As Boolean
    Public Property ContactCommon As Boolean
    Public Property Task As Boolean
    Public Property JournalNote As Boolean
    Public Property EmailLessCommon As Boolean
    Public Property ContactLessCommon As Boolean
    Public Property CommunicationBody As Boolean
    ''' <summary>
    ''' When True, Start only calls CreateTable and then returns.
    ''' </summary>
    Public Property ShouldClose As Boolean
    ''' <summary>
    ''' Result and status values a caller can read after Start; WasError, ErrorMessage and
    ''' WasCancelled are written by Start itself.
    ''' </summary>
    Public Property FileCount As Integer
    Public Property FolderCount As Integer
    Public Property Time As TimeSpan
    Public Property FileRate As Single
    Public Property CurrentPath As String
    Public Property WasError As Boolean
    Public Property ErrorMessage As String
    Public Property WasCancelled As Boolean
    Public Property ResultFilename As String


#Region "Sub Start"

    ''' <summary>
    ''' Sets ShouldClose explicitly, though False is already its default, so a new engine takes the
    ''' full path in Start.
    ''' </summary>
    Public Sub New()
        Me.ShouldClose = False
    End Sub

    Public Sub Start()

        ' This branch runs outside the Try, so an exception from CreateTable reaches the caller
        ' and no ProgressChanged is raised.
        If Me.ShouldClose = True Then
            'called from settings screen
            CreateTable()
            Exit Sub
        End If

        Try
            ' Since the code can be run in a thread, it's important
            ' that no two threads run it simultaneously:
            If myIsBusy Then Exit Sub
            myIsBusy = True
            ' WasCancelled is only recorded here for the caller to read; execution continues to
            ' PLBCode in this method.
            If myShouldCancel Then
                Me.WasCancelled = True
                Debug.WriteLine("Process cancelled!")
            End If
            ' An exception thrown here skips the RaiseEvent below and goes straight to the Catch
            ' block.
            PLBCode() 'stands for Programming Logic for the Business
            RaiseEvent ProgressChanged(Me)
        Catch ex As Exception
            ' Records the exception message instead of rethrowing, so Start returns normally to
            ' its caller.
            WasError = True
            ErrorMessage = ex.Message
            ' The inner Try swallows any exception a handler throws during this second raise, so
            ' nothing escapes Start from this path.
            Try
                RaiseEvent ProgressChanged(Me)
            Catch
            End Try
        End Try

    End Sub


#End Region

#End Region

End Class
