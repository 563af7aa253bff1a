' Stand-in for Microsoft.WindowsAPICodePack.Shell, the Windows API Code Pack's shell objects, which
' read the Windows shell's property system. Neither exists on this machine and no registry serves
' them. This library answers only the properties that IxsaVia's Engine reads, each computed from the
' file itself: the System properties here, the Office document ones from docProps/core.xml and
' docProps/app.xml, the others in the files beside this one. There are no shell descriptions, so
' every Description.DisplayName is empty.
Imports System.Dynamic
Imports System.IO.Compression
Imports System.Xml.Linq

Namespace Microsoft.WindowsAPICodePack.Shell

    Public Class ShellObject
        Public ReadOnly Property Properties As ShellProperties

        Private Sub New(path As String)
            Properties = New ShellProperties With {.System = New PropertyTable(path)}
        End Sub

        ''' <summary>Throws for a path that names no file or folder.</summary>
        Public Shared Function FromParsingName(path As String) As ShellObject
            If Not File.Exists(path) AndAlso Not Directory.Exists(path) Then Throw New FileNotFoundException(path)
            Return New ShellObject(path)
        End Function
    End Class

    Public Class ShellProperties
        Public Property System As Object
    End Class

    Public Class ShellProperty
        Public ReadOnly Property Value As Object
        Public ReadOnly Property Description As New ShellPropertyDescription

        Public Sub New(value As Object)
            Me.Value = value
        End Sub

        Public ReadOnly Property ValueAsObject As Object
            Get
                Return Value
            End Get
        End Property
    End Class

    Public Class ShellPropertyDescription
        Public ReadOnly Property DisplayName As String = ""
    End Class

    ''' <summary>
    ''' Answers a property by name, late-bound: System.KindText, or a group such as Photo, whose own
    ''' table answers Photo.Aperture. A group's values are read from the file the first time it is
    ''' asked for; a name its reader does not list is not a member.
    ''' </summary>
    Public Class PropertyTable
        Inherits DynamicObject

        Private Shared ReadOnly Readers As New Dictionary(Of String, Action(Of String, Dictionary(Of String, Object)))(StringComparer.OrdinalIgnoreCase) From {
            {"Document", AddressOf Reader.ReadOffice},
            {"Photo", AddressOf Reader.ReadPicture}, {"GPS", AddressOf Reader.ReadPicture}, {"Image", AddressOf Reader.ReadPicture},
            {"Media", AddressOf Reader.ReadMedia}, {"Audio", AddressOf Reader.ReadMedia}, {"Music", AddressOf Reader.ReadMedia},
            {"Video", AddressOf Reader.ReadMedia}, {"RecordedTV", AddressOf Reader.ReadMedia}}

        Private ReadOnly Path As String
        Private ReadOnly Group As String
        Private ReadOnly Values As Dictionary(Of String, Object)

        Public Sub New(path As String)
            Me.New(path, "", New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase))
            Reader.ReadSystem(path, Values)
        End Sub

        Private Sub New(path As String, group As String, values As Dictionary(Of String, Object))
            Me.Path = path
            Me.Group = group
            Me.Values = values
        End Sub

        Public Overrides Function TryGetMember(binder As GetMemberBinder, ByRef result As Object) As Boolean
            If Group = "" AndAlso Readers.ContainsKey(binder.Name) Then
                ' Each reader's AddNames marks its groups as read. A group read here, for a file of
                ' another kind, keeps the System values that the file's own reader gave.
                If Not Values.ContainsKey(binder.Name & ".") Then
                    Dim own = Values.Where(Function(v) Not v.Key.Contains(".")).ToArray()
                    Readers(binder.Name)(Path, Values)
                    For Each v In own
                        Values(v.Key) = v.Value
                    Next
                End If
                result = New PropertyTable(Path, binder.Name & ".", Values)
                Return True
            End If
            Dim strKey = Group & binder.Name
            If Not Values.ContainsKey(strKey) Then Return False
            result = New ShellProperty(Values(strKey))
            Return True
        End Function
    End Class

    Partial Friend Module Reader

        ''' <summary>Perceived type code, kind and extensions, as the shell groups file types.</summary>
        Private ReadOnly Kinds As String() = {
            "1|Document|.txt .csv .log .ini .xml .htm .html", "2|Picture|.jpg .jpeg .png .gif .bmp .tif .tiff",
            "3|Music|.mp3 .wav .wma .m4a .flac .ogg .aac", "4|Video|.mp4 .m4v .avi .mkv .mov .wmv .mpg .mpeg",
            "5|Folder|.zip .rar .7z .gz .cab", "6|Document|.doc .docx .docm .xls .xlsx .xlsm .ppt .pptx .pptm .pdf .rtf .odt",
            "7|System|.dll .sys .drv", "8|Program|.exe .com .bat .cmd .msi", "-2|E-mail|.msg"}

        ''' <summary>Sets every name of the group to Nothing, so each is a member even where the file lacks it.</summary>
        Sub AddNames(values As Dictionary(Of String, Object), group As String, names As String)
            values(group) = Nothing
            For Each strName In names.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                values(group & strName) = Nothing
            Next
        End Sub

        Sub ReadSystem(path As String, values As Dictionary(Of String, Object))
            AddNames(values, "", "KindText PerceivedType DateAccessed DateCreated DateModified ItemDate Company ItemTypeText Title Author Category Comment Keywords ItemAuthors ItemParticipants")
            Dim strExt = IO.Path.GetExtension(path).ToLowerInvariant()
            values("PerceivedType") = 0
            For Each strKind In Kinds
                Dim parts = strKind.Split("|"c)
                If strExt <> "" AndAlso Array.IndexOf(parts(2).Split(" "c), strExt) >= 0 Then
                    values("PerceivedType") = CInt(parts(0))
                    values("KindText") = parts(1)
                End If
            Next
            values("ItemTypeText") = If(strExt = "", "File", strExt.Substring(1).ToUpperInvariant() & " File")
            values("DateAccessed") = File.GetLastAccessTime(path)
            values("DateCreated") = File.GetCreationTime(path)
            values("DateModified") = File.GetLastWriteTime(path)
            values("ItemDate") = values("DateModified")
            Select Case values("PerceivedType")
                Case 2
                    ReadPicture(path, values)
                    If values("Photo.DateTaken") IsNot Nothing Then values("ItemDate") = values("Photo.DateTaken")
                Case 3, 4
                    ReadMedia(path, values)
                Case 6
                    ReadOffice(path, values)
                    If values("Document.DateCreated") IsNot Nothing Then values("ItemDate") = values("Document.DateCreated")
            End Select
        End Sub

        ''' <summary>
        ''' An Office Open XML file's docProps/core.xml and docProps/app.xml; any other file, or one
        ''' that is not a readable package, leaves every Document property Nothing.
        ''' </summary>
        Sub ReadOffice(path As String, values As Dictionary(Of String, Object))
            AddNames(values, "Document.", "ByteCount CharacterCount DateCreated DatePrinted DateSaved LastAuthor LineCount PageCount ParagraphCount WordCount ClientID Contributor Division DocumentID HiddenSlideCount Manager MultimediaClipCount NoteCount PresentationFormat RevisionNumber Security SlideCount Template TotalEditingTime Version")
            Dim doc As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Try
                Using zip = ZipFile.OpenRead(path)
                    For Each strPart In {"docProps/core.xml", "docProps/app.xml"}
                        Dim entry = zip.GetEntry(strPart)
                        If entry Is Nothing Then Continue For
                        Using s = entry.Open()
                            For Each el In XDocument.Load(s).Root.Elements()
                                doc(el.Name.LocalName) = el.Value
                            Next
                        End Using
                    Next
                End Using
            Catch
                Exit Sub
            End Try
            Dim Text = Function(name As String) If(doc.ContainsKey(name) AndAlso doc(name) <> "", doc(name), Nothing)
            Dim Number = Function(name As String) If(Text(name) Is Nothing, Nothing, CObj(CLng(Text(name))))
            Dim Moment = Function(name As String) If(Text(name) Is Nothing, Nothing, CObj(DateTime.Parse(Text(name), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AdjustToUniversal).ToLocalTime()))
            Dim List = Function(name As String) If(Text(name) Is Nothing, Nothing, Text(name).Split({";"c, ","c}).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToArray())
            values("Title") = Text("title")
            values("Author") = List("creator")
            values("ItemAuthors") = List("creator")
            If values("Author") IsNot Nothing OrElse Text("lastModifiedBy") IsNot Nothing Then
                values("ItemParticipants") = If(List("creator"), {}).Concat({Text("lastModifiedBy")}).Where(Function(s) s IsNot Nothing).Distinct().ToArray()
            End If
            values("Category") = List("category")
            values("Comment") = Text("description")
            values("Keywords") = List("keywords")
            values("Company") = Text("Company")
            values("Document.CharacterCount") = Number("Characters")
            values("Document.DateCreated") = Moment("created")
            values("Document.DatePrinted") = Moment("lastPrinted")
            values("Document.DateSaved") = Moment("modified")
            values("Document.LastAuthor") = Text("lastModifiedBy")
            values("Document.LineCount") = Number("Lines")
            values("Document.PageCount") = Number("Pages")
            values("Document.ParagraphCount") = Number("Paragraphs")
            values("Document.WordCount") = Number("Words")
            values("Document.Contributor") = List("contributor")
            values("Document.DocumentID") = Text("identifier")
            values("Document.HiddenSlideCount") = Number("HiddenSlides")
            values("Document.Manager") = Text("Manager")
            values("Document.MultimediaClipCount") = Number("MMClips")
            values("Document.NoteCount") = Number("Notes")
            values("Document.PresentationFormat") = Text("PresentationFormat")
            values("Document.RevisionNumber") = Text("revision")
            values("Document.Security") = Number("DocSecurity")
            values("Document.SlideCount") = Number("Slides")
            values("Document.Template") = Text("Template")
            ' app.xml counts minutes; the shell counts 100-nanosecond units.
            If Number("TotalTime") IsNot Nothing Then values("Document.TotalEditingTime") = CULng(Number("TotalTime")) * 600000000UL
            values("Document.Version") = Text("version")
        End Sub

    End Module

End Namespace
