Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class FP

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("IxsaVia.FP", GetType(FP).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property ActualWork() As String
            Get
                Return ResourceManager.GetString("ActualWork", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AltitudeRef() As String
            Get
                Return ResourceManager.GetString("AltitudeRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Analysis() As String
            Get
                Return ResourceManager.GetString("Analysis", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Application() As String
            Get
                Return ResourceManager.GetString("Application", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AppointmentEndTime() As String
            Get
                Return ResourceManager.GetString("AppointmentEndTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AppointmentMessageClass() As String
            Get
                Return ResourceManager.GetString("AppointmentMessageClass", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AppointmentStartTime() As String
            Get
                Return ResourceManager.GetString("AppointmentStartTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AreaInformation() As String
            Get
                Return ResourceManager.GetString("AreaInformation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Attributes() As String
            Get
                Return ResourceManager.GetString("Attributes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Audio() As String
            Get
                Return ResourceManager.GetString("Audio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Authors() As String
            Get
                Return ResourceManager.GetString("Authors", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AverageLevel() As String
            Get
                Return ResourceManager.GetString("AverageLevel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Between() As String
            Get
                Return ResourceManager.GetString("Between", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Blue() As String
            Get
                Return ResourceManager.GetString("Blue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Body() As String
            Get
                Return ResourceManager.GetString("Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BodyHtmlText() As String
            Get
                Return ResourceManager.GetString("BodyHtmlText", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Business() As String
            Get
                Return ResourceManager.GetString("Business", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Busy() As String
            Get
                Return ResourceManager.GetString("Busy", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BusyStatus() As String
            Get
                Return ResourceManager.GetString("BusyStatus", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ByDate() As String
            Get
                Return ResourceManager.GetString("ByDate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ByMonth() As String
            Get
                Return ResourceManager.GetString("ByMonth", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property bytes() As String
            Get
                Return ResourceManager.GetString("bytes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ByWeek() As String
            Get
                Return ResourceManager.GetString("ByWeek", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ByYear() As String
            Get
                Return ResourceManager.GetString("ByYear", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Calendar() As String
            Get
                Return ResourceManager.GetString("Calendar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CatalogedOn() As String
            Get
                Return ResourceManager.GetString("CatalogedOn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CatalogMore() As String
            Get
                Return ResourceManager.GetString("CatalogMore", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CatalogueOf() As String
            Get
                Return ResourceManager.GetString("CatalogueOf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CataloguingcompletedPleasesavetheExcelworkbook() As String
            Get
                Return ResourceManager.GetString("CataloguingcompletedPleasesavetheExcelworkbook", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CataloguingPleaseWait() As String
            Get
                Return ResourceManager.GetString("CataloguingPleaseWait", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Categories() As String
            Get
                Return ResourceManager.GetString("Categories", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CellularPhone() As String
            Get
                Return ResourceManager.GetString("CellularPhone", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ClientSubmitTime() As String
            Get
                Return ResourceManager.GetString("ClientSubmitTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Comments() As String
            Get
                Return ResourceManager.GetString("Comments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Common() As String
            Get
                Return ResourceManager.GetString("Common", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Communication() As String
            Get
                Return ResourceManager.GetString("Communication", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Complete() As String
            Get
                Return ResourceManager.GetString("Complete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Compressed() As String
            Get
                Return ResourceManager.GetString("Compressed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Compression() As String
            Get
                Return ResourceManager.GetString("Compression", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ComputerNetworkName() As String
            Get
                Return ResourceManager.GetString("ComputerNetworkName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Confidential() As String
            Get
                Return ResourceManager.GetString("Confidential", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ContactCommonMetadata() As String
            Get
                Return ResourceManager.GetString("ContactCommonMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ContactHasPicture() As String
            Get
                Return ResourceManager.GetString("ContactHasPicture", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ContactLessCommonMetadata() As String
            Get
                Return ResourceManager.GetString("ContactLessCommonMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ContactNames() As String
            Get
                Return ResourceManager.GetString("ContactNames", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Contacts() As String
            Get
                Return ResourceManager.GetString("Contacts", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ContactUs() As String
            Get
                Return ResourceManager.GetString("ContactUs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConversationTopic() As String
            Get
                Return ResourceManager.GetString("ConversationTopic", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Copy() As String
            Get
                Return ResourceManager.GetString("Copy", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Created() As String
            Get
                Return ResourceManager.GetString("Created", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CreatedwithSolreviaMetadata() As String
            Get
                Return ResourceManager.GetString("CreatedwithSolreviaMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CreatorName() As String
            Get
                Return ResourceManager.GetString("CreatorName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CurrentFolderandsubfolders() As String
            Get
                Return ResourceManager.GetString("CurrentFolderandsubfolders", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CurrentFolderonly() As String
            Get
                Return ResourceManager.GetString("CurrentFolderonly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Currentuser() As String
            Get
                Return ResourceManager.GetString("Currentuser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Custom() As String
            Get
                Return ResourceManager.GetString("Custom", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CustomerId() As String
            Get
                Return ResourceManager.GetString("CustomerId", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CustomPath() As String
            Get
                Return ResourceManager.GetString("CustomPath", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delegatedtoanotheruser() As String
            Get
                Return ResourceManager.GetString("Delegatedtoanotheruser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeliveryReportRequested() As String
            Get
                Return ResourceManager.GetString("DeliveryReportRequested", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Denominator() As String
            Get
                Return ResourceManager.GetString("Denominator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestBearing() As String
            Get
                Return ResourceManager.GetString("DestBearing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestBearingDenominator() As String
            Get
                Return ResourceManager.GetString("DestBearingDenominator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestBearingNumerator() As String
            Get
                Return ResourceManager.GetString("DestBearingNumerator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestBearingRef() As String
            Get
                Return ResourceManager.GetString("DestBearingRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestDistance() As String
            Get
                Return ResourceManager.GetString("DestDistance", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestDistanceDenominator() As String
            Get
                Return ResourceManager.GetString("DestDistanceDenominator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestDistanceNumerator() As String
            Get
                Return ResourceManager.GetString("DestDistanceNumerator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestDistanceRef() As String
            Get
                Return ResourceManager.GetString("DestDistanceRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestLatitude() As String
            Get
                Return ResourceManager.GetString("DestLatitude", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestLatitudeDenominator() As String
            Get
                Return ResourceManager.GetString("DestLatitudeDenominator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestLatitudeNumerator() As String
            Get
                Return ResourceManager.GetString("DestLatitudeNumerator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestLatitudeRef() As String
            Get
                Return ResourceManager.GetString("DestLatitudeRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestLongitude() As String
            Get
                Return ResourceManager.GetString("DestLongitude", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestLongitudeDenominator() As String
            Get
                Return ResourceManager.GetString("DestLongitudeDenominator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestLongitudeNumerator() As String
            Get
                Return ResourceManager.GetString("DestLongitudeNumerator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DestLongitudeRef() As String
            Get
                Return ResourceManager.GetString("DestLongitudeRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DetailsofCatalogue() As String
            Get
                Return ResourceManager.GetString("DetailsofCatalogue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DidyoucloseExcel() As String
            Get
                Return ResourceManager.GetString("DidyoucloseExcel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Differential() As String
            Get
                Return ResourceManager.GetString("Differential", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisableFullFidelity() As String
            Get
                Return ResourceManager.GetString("DisableFullFidelity", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisplayArtist() As String
            Get
                Return ResourceManager.GetString("DisplayArtist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisplayName() As String
            Get
                Return ResourceManager.GetString("DisplayName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisplayNamePrefix() As String
            Get
                Return ResourceManager.GetString("DisplayNamePrefix", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DisplayTo() As String
            Get
                Return ResourceManager.GetString("DisplayTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Document() As String
            Get
                Return ResourceManager.GetString("Document", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DOP() As String
            Get
                Return ResourceManager.GetString("DOP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DOPDenominator() As String
            Get
                Return ResourceManager.GetString("DOPDenominator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DOPNumerator() As String
            Get
                Return ResourceManager.GetString("DOPNumerator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Edit() As String
            Get
                Return ResourceManager.GetString("Edit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Email1DisplayAs() As String
            Get
                Return ResourceManager.GetString("Email1DisplayAs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Email1Type() As String
            Get
                Return ResourceManager.GetString("Email1Type", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Email2DisplayAs() As String
            Get
                Return ResourceManager.GetString("Email2DisplayAs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Email2Type() As String
            Get
                Return ResourceManager.GetString("Email2Type", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Email3DisplayAs() As String
            Get
                Return ResourceManager.GetString("Email3DisplayAs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Email3Type() As String
            Get
                Return ResourceManager.GetString("Email3Type", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EmailCommonMetadata() As String
            Get
                Return ResourceManager.GetString("EmailCommonMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EmailLessCommonMetadata() As String
            Get
                Return ResourceManager.GetString("EmailLessCommonMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Exitt() As String
            Get
                Return ResourceManager.GetString("Exitt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Female() As String
            Get
                Return ResourceManager.GetString("Female", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property File() As String
            Get
                Return ResourceManager.GetString("File", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileCataloguedpersecond() As String
            Get
                Return ResourceManager.GetString("FileCataloguedpersecond", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SolreviaMetadataNeeded() As String
            Get
                Return ResourceManager.GetString("SolreviaMetadataNeeded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileNameStartswith() As String
            Get
                Return ResourceManager.GetString("FileNameStartswith", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Filepathtoolong() As String
            Get
                Return ResourceManager.GetString("Filepathtoolong", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FilesCataloguedpersecond() As String
            Get
                Return ResourceManager.GetString("FilesCataloguedpersecond", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileType() As String
            Get
                Return ResourceManager.GetString("FileType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Filter() As String
            Get
                Return ResourceManager.GetString("Filter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FilterSelectedColumn() As String
            Get
                Return ResourceManager.GetString("FilterSelectedColumn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FinishAnalysis() As String
            Get
                Return ResourceManager.GetString("FinishAnalysis", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FlagDueBy() As String
            Get
                Return ResourceManager.GetString("FlagDueBy", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FlagIcon() As String
            Get
                Return ResourceManager.GetString("FlagIcon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Folder() As String
            Get
                Return ResourceManager.GetString("Folder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FolderandFileName() As String
            Get
                Return ResourceManager.GetString("FolderandFileName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FolderorFileName() As String
            Get
                Return ResourceManager.GetString("FolderorFileName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Folders() As String
            Get
                Return ResourceManager.GetString("Folders", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Formattingspreadsheet() As String
            Get
                Return ResourceManager.GetString("Formattingspreadsheet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FourCC() As String
            Get
                Return ResourceManager.GetString("FourCC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Free() As String
            Get
                Return ResourceManager.GetString("Free", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Freezefirstcolumn() As String
            Get
                Return ResourceManager.GetString("Freezefirstcolumn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Freezefirstfourcolumns() As String
            Get
                Return ResourceManager.GetString("Freezefirstfourcolumns", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Freezefirstthreecolumns() As String
            Get
                Return ResourceManager.GetString("Freezefirstthreecolumns", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Freezefirsttwocolumns() As String
            Get
                Return ResourceManager.GetString("Freezefirsttwocolumns", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FtpSite() As String
            Get
                Return ResourceManager.GetString("FtpSite", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GameMedia() As String
            Get
                Return ResourceManager.GetString("GameMedia", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Generation() As String
            Get
                Return ResourceManager.GetString("Generation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GivenName() As String
            Get
                Return ResourceManager.GetString("GivenName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GovernmentId() As String
            Get
                Return ResourceManager.GetString("GovernmentId", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Green() As String
            Get
                Return ResourceManager.GetString("Green", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Help() As String
            Get
                Return ResourceManager.GetString("Help", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HIDDEN() As String
            Get
                Return ResourceManager.GetString("HIDDEN", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HideFolders() As String
            Get
                Return ResourceManager.GetString("HideFolders", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property High() As String
            Get
                Return ResourceManager.GetString("High", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Home() As String
            Get
                Return ResourceManager.GetString("Home", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HorizontalAspectRatio() As String
            Get
                Return ResourceManager.GetString("HorizontalAspectRatio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Image() As String
            Get
                Return ResourceManager.GetString("Image", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImageMetadata() As String
            Get
                Return ResourceManager.GetString("ImageMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImgDirection() As String
            Get
                Return ResourceManager.GetString("ImgDirection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImgDirectionDenominator() As String
            Get
                Return ResourceManager.GetString("ImgDirectionDenominator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImgDirectionNumerator() As String
            Get
                Return ResourceManager.GetString("ImgDirectionNumerator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImgDirectionRef() As String
            Get
                Return ResourceManager.GetString("ImgDirectionRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Indent() As String
            Get
                Return ResourceManager.GetString("Indent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InReplyTo() As String
            Get
                Return ResourceManager.GetString("InReplyTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InternetCodePage() As String
            Get
                Return ResourceManager.GetString("InternetCodePage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InternetFreeBusyAddress() As String
            Get
                Return ResourceManager.GetString("InternetFreeBusyAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InternetMessageId() As String
            Get
                Return ResourceManager.GetString("InternetMessageId", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InternetReferences() As String
            Get
                Return ResourceManager.GetString("InternetReferences", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsAllDayEvent() As String
            Get
                Return ResourceManager.GetString("IsAllDayEvent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Isdn() As String
            Get
                Return ResourceManager.GetString("Isdn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsEqualTo() As String
            Get
                Return ResourceManager.GetString("IsEqualTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsGreaterThan() As String
            Get
                Return ResourceManager.GetString("IsGreaterThan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsGreaterThanorEqualTo() As String
            Get
                Return ResourceManager.GetString("IsGreaterThanorEqualTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsHidden() As String
            Get
                Return ResourceManager.GetString("IsHidden", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsLessThan() As String
            Get
                Return ResourceManager.GetString("IsLessThan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsLessThanorEqualTo() As String
            Get
                Return ResourceManager.GetString("IsLessThanorEqualTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsPrivate() As String
            Get
                Return ResourceManager.GetString("IsPrivate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsReminderSet() As String
            Get
                Return ResourceManager.GetString("IsReminderSet", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsSystem() As String
            Get
                Return ResourceManager.GetString("IsSystem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsTeamTask() As String
            Get
                Return ResourceManager.GetString("IsTeamTask", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsVariableBitRate() As String
            Get
                Return ResourceManager.GetString("IsVariableBitRate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JournalandNote() As String
            Get
                Return ResourceManager.GetString("JournalandNote", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JournalDuration() As String
            Get
                Return ResourceManager.GetString("JournalDuration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JournalEndTime() As String
            Get
                Return ResourceManager.GetString("JournalEndTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JournalStartTime() As String
            Get
                Return ResourceManager.GetString("JournalStartTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JournalType() As String
            Get
                Return ResourceManager.GetString("JournalType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property JournalTypeDescription() As String
            Get
                Return ResourceManager.GetString("JournalTypeDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LastAccessed() As String
            Get
                Return ResourceManager.GetString("LastAccessed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LastModifierName() As String
            Get
                Return ResourceManager.GetString("LastModifierName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LastVerbExecutionTime() As String
            Get
                Return ResourceManager.GetString("LastVerbExecutionTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LastWritten() As String
            Get
                Return ResourceManager.GetString("LastWritten", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LatitudeRef() As String
            Get
                Return ResourceManager.GetString("LatitudeRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LessCommon() As String
            Get
                Return ResourceManager.GetString("LessCommon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LongitudeRef() As String
            Get
                Return ResourceManager.GetString("LongitudeRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Low() As String
            Get
                Return ResourceManager.GetString("Low", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MakerNote() As String
            Get
                Return ResourceManager.GetString("MakerNote", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MakerNoteOffset() As String
            Get
                Return ResourceManager.GetString("MakerNoteOffset", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Male() As String
            Get
                Return ResourceManager.GetString("Male", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MapDatum() As String
            Get
                Return ResourceManager.GetString("MapDatum", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Marked() As String
            Get
                Return ResourceManager.GetString("Marked", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeasureMode() As String
            Get
                Return ResourceManager.GetString("MeasureMode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Media() As String
            Get
                Return ResourceManager.GetString("Media", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MediaMetadata() As String
            Get
                Return ResourceManager.GetString("MediaMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Meetingaccepted() As String
            Get
                Return ResourceManager.GetString("Meetingaccepted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Meetingcancelled() As String
            Get
                Return ResourceManager.GetString("Meetingcancelled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Meetingcancelledbutstillincalendar() As String
            Get
                Return ResourceManager.GetString("Meetingcancelledbutstillincalendar", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Meetingdeclined() As String
            Get
                Return ResourceManager.GetString("Meetingdeclined", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Meetingscheduled() As String
            Get
                Return ResourceManager.GetString("Meetingscheduled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MeetingStatus() As String
            Get
                Return ResourceManager.GetString("MeetingStatus", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageClass() As String
            Get
                Return ResourceManager.GetString("MessageClass", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCodePage() As String
            Get
                Return ResourceManager.GetString("MessageCodePage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageDeliveryTime() As String
            Get
                Return ResourceManager.GetString("MessageDeliveryTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MicrosoftOfficeDocuments() As String
            Get
                Return ResourceManager.GetString("MicrosoftOfficeDocuments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Music() As String
            Get
                Return ResourceManager.GetString("Music", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property N() As String
            Get
                Return ResourceManager.GetString("N", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property No() As String
            Get
                Return ResourceManager.GetString("No", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Noattendees() As String
            Get
                Return ResourceManager.GetString("Noattendees", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Nomatch() As String
            Get
                Return ResourceManager.GetString("Nomatch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NONAME() As String
            Get
                Return ResourceManager.GetString("NONAME", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Normal() As String
            Get
                Return ResourceManager.GetString("Normal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NormalizedSubject() As String
            Get
                Return ResourceManager.GetString("NormalizedSubject", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Notassigned() As String
            Get
                Return ResourceManager.GetString("Notassigned", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoteColor() As String
            Get
                Return ResourceManager.GetString("NoteColor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoteHeight() As String
            Get
                Return ResourceManager.GetString("NoteHeight", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoteLeft() As String
            Get
                Return ResourceManager.GetString("NoteLeft", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoteTop() As String
            Get
                Return ResourceManager.GetString("NoteTop", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoteWidth() As String
            Get
                Return ResourceManager.GetString("NoteWidth", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Notresponded() As String
            Get
                Return ResourceManager.GetString("Notresponded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Nowcataloguing() As String
            Get
                Return ResourceManager.GetString("Nowcataloguing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NumberofAttachments() As String
            Get
                Return ResourceManager.GetString("NumberofAttachments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NumberofFiles() As String
            Get
                Return ResourceManager.GetString("NumberofFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Numberoffilesexamined() As String
            Get
                Return ResourceManager.GetString("Numberoffilesexamined", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Numberoffoldersexamined() As String
            Get
                Return ResourceManager.GetString("Numberoffoldersexamined", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Numerator() As String
            Get
                Return ResourceManager.GetString("Numerator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Open() As String
            Get
                Return ResourceManager.GetString("Open", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpeningMicrosoftExcel() As String
            Get
                Return ResourceManager.GetString("OpeningMicrosoftExcel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Orange() As String
            Get
                Return ResourceManager.GetString("Orange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Organiser() As String
            Get
                Return ResourceManager.GetString("Organiser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OriginalDisplayTo() As String
            Get
                Return ResourceManager.GetString("OriginalDisplayTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OriginalPath() As String
            Get
                Return ResourceManager.GetString("OriginalPath", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Other() As String
            Get
                Return ResourceManager.GetString("Other", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OtherPhone() As String
            Get
                Return ResourceManager.GetString("OtherPhone", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Outlook() As String
            Get
                Return ResourceManager.GetString("Outlook", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OutlookMetadata() As String
            Get
                Return ResourceManager.GetString("OutlookMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OutlookVersion() As String
            Get
                Return ResourceManager.GetString("OutlookVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OutofOffice() As String
            Get
                Return ResourceManager.GetString("OutofOffice", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PathfromRoot() As String
            Get
                Return ResourceManager.GetString("PathfromRoot", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PeakValue() As String
            Get
                Return ResourceManager.GetString("PeakValue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PercentComplete() As String
            Get
                Return ResourceManager.GetString("PercentComplete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Personal() As String
            Get
                Return ResourceManager.GetString("Personal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PersonalHomePage() As String
            Get
                Return ResourceManager.GetString("PersonalHomePage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PhotoCommon() As String
            Get
                Return ResourceManager.GetString("PhotoCommon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PhotoGPS() As String
            Get
                Return ResourceManager.GetString("PhotoGPS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PhotoLessCommon() As String
            Get
                Return ResourceManager.GetString("PhotoLessCommon", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pink() As String
            Get
                Return ResourceManager.GetString("Pink", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PleaseComment() As String
            Get
                Return ResourceManager.GetString("PleaseComment", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrimaryFax() As String
            Get
                Return ResourceManager.GetString("PrimaryFax", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProcessingMethod() As String
            Get
                Return ResourceManager.GetString("ProcessingMethod", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProviderSubmitTime() As String
            Get
                Return ResourceManager.GetString("ProviderSubmitTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Purple() As String
            Get
                Return ResourceManager.GetString("Purple", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RadioPhone() As String
            Get
                Return ResourceManager.GetString("RadioPhone", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReadReceiptEntryId() As String
            Get
                Return ResourceManager.GetString("ReadReceiptEntryId", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReadReceiptRequested() As String
            Get
                Return ResourceManager.GetString("ReadReceiptRequested", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReadReceiptSearchKey() As String
            Get
                Return ResourceManager.GetString("ReadReceiptSearchKey", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Received() As String
            Get
                Return ResourceManager.GetString("Received", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedByAddressType() As String
            Get
                Return ResourceManager.GetString("ReceivedByAddressType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedByEmailAddress() As String
            Get
                Return ResourceManager.GetString("ReceivedByEmailAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedByEntryId() As String
            Get
                Return ResourceManager.GetString("ReceivedByEntryId", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedByName() As String
            Get
                Return ResourceManager.GetString("ReceivedByName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedBySearchKey() As String
            Get
                Return ResourceManager.GetString("ReceivedBySearchKey", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedRepresentingAddressType() As String
            Get
                Return ResourceManager.GetString("ReceivedRepresentingAddressType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedRepresentingEmailAddress() As String
            Get
                Return ResourceManager.GetString("ReceivedRepresentingEmailAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedRepresentingEntryId() As String
            Get
                Return ResourceManager.GetString("ReceivedRepresentingEntryId", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedRepresentingName() As String
            Get
                Return ResourceManager.GetString("ReceivedRepresentingName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReceivedRepresentingSearchKey() As String
            Get
                Return ResourceManager.GetString("ReceivedRepresentingSearchKey", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Recipienthasnotresponded() As String
            Get
                Return ResourceManager.GetString("Recipienthasnotresponded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Recipients() As String
            Get
                Return ResourceManager.GetString("Recipients", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecordedTV() As String
            Get
                Return ResourceManager.GetString("RecordedTV", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RecurrencePatternDescription() As String
            Get
                Return ResourceManager.GetString("RecurrencePatternDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Red() As String
            Get
                Return ResourceManager.GetString("Red", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReminderMinutesBeforeStart() As String
            Get
                Return ResourceManager.GetString("ReminderMinutesBeforeStart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReminderOverrideDefault() As String
            Get
                Return ResourceManager.GetString("ReminderOverrideDefault", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReminderPlaySound() As String
            Get
                Return ResourceManager.GetString("ReminderPlaySound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReminderSoundFile() As String
            Get
                Return ResourceManager.GetString("ReminderSoundFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveAllFilters() As String
            Get
                Return ResourceManager.GetString("RemoveAllFilters", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReplyTo() As String
            Get
                Return ResourceManager.GetString("ReplyTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReportText() As String
            Get
                Return ResourceManager.GetString("ReportText", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ReportTime() As String
            Get
                Return ResourceManager.GetString("ReportTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResetSort() As String
            Get
                Return ResourceManager.GetString("ResetSort", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RunTimeAnalytics() As String
            Get
                Return ResourceManager.GetString("RunTimeAnalytics", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveasXML() As String
            Get
                Return ResourceManager.GetString("SaveasXML", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Security() As String
            Get
                Return ResourceManager.GetString("Security", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SeeWebsite() As String
            Get
                Return ResourceManager.GetString("SeeWebsite", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectAll() As String
            Get
                Return ResourceManager.GetString("SelectAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectedMailingAddress() As String
            Get
                Return ResourceManager.GetString("SelectedMailingAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SenderAddressType() As String
            Get
                Return ResourceManager.GetString("SenderAddressType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SentRepresentingAddressType() As String
            Get
                Return ResourceManager.GetString("SentRepresentingAddressType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SentRepresentingEmailAddress() As String
            Get
                Return ResourceManager.GetString("SentRepresentingEmailAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SentRepresentingName() As String
            Get
                Return ResourceManager.GetString("SentRepresentingName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Show() As String
            Get
                Return ResourceManager.GetString("Show", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ShowFolders() As String
            Get
                Return ResourceManager.GetString("ShowFolders", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ShowOnlyFolders() As String
            Get
                Return ResourceManager.GetString("ShowOnlyFolders", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Sizebytes() As String
            Get
                Return ResourceManager.GetString("Sizebytes", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Sort() As String
            Get
                Return ResourceManager.GetString("Sort", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SortbyLargestFileSize() As String
            Get
                Return ResourceManager.GetString("SortbyLargestFileSize", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SortbyMostRecentAccessedDate() As String
            Get
                Return ResourceManager.GetString("SortbyMostRecentAccessedDate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SortbyMostRecentCreatedDate() As String
            Get
                Return ResourceManager.GetString("SortbyMostRecentCreatedDate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SortbySelectedColumnAscending() As String
            Get
                Return ResourceManager.GetString("SortbySelectedColumnAscending", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SortbySelectedColumnDescending() As String
            Get
                Return ResourceManager.GetString("SortbySelectedColumnDescending", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Speed() As String
            Get
                Return ResourceManager.GetString("Speed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedDenominator() As String
            Get
                Return ResourceManager.GetString("SpeedDenominator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedNumerator() As String
            Get
                Return ResourceManager.GetString("SpeedNumerator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedRef() As String
            Get
                Return ResourceManager.GetString("SpeedRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpreadsheetPath() As String
            Get
                Return ResourceManager.GetString("SpreadsheetPath", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StandardMetadata() As String
            Get
                Return ResourceManager.GetString("StandardMetadata", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartsWith() As String
            Get
                Return ResourceManager.GetString("StartsWith", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Status() As String
            Get
                Return ResourceManager.GetString("Status", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StreamName() As String
            Get
                Return ResourceManager.GetString("StreamName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StreamNumber() As String
            Get
                Return ResourceManager.GetString("StreamNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SubjectPrefix() As String
            Get
                Return ResourceManager.GetString("SubjectPrefix", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SubscriptionContentId() As String
            Get
                Return ResourceManager.GetString("SubscriptionContentId", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Summaryoffiles() As String
            Get
                Return ResourceManager.GetString("Summaryoffiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Summaryoffilesby() As String
            Get
                Return ResourceManager.GetString("Summaryoffilesby", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Summaryoffilesbyextension() As String
            Get
                Return ResourceManager.GetString("Summaryoffilesbyextension", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Surname() As String
            Get
                Return ResourceManager.GetString("Surname", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SynchronizedLyrics() As String
            Get
                Return ResourceManager.GetString("SynchronizedLyrics", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property System() As String
            Get
                Return ResourceManager.GetString("System", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tags() As String
            Get
                Return ResourceManager.GetString("Tags", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TagViewAggregate() As String
            Get
                Return ResourceManager.GetString("TagViewAggregate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Task() As String
            Get
                Return ResourceManager.GetString("Task", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Taskaccepted() As String
            Get
                Return ResourceManager.GetString("Taskaccepted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Taskcompleted() As String
            Get
                Return ResourceManager.GetString("Taskcompleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Taskdeclined() As String
            Get
                Return ResourceManager.GetString("Taskdeclined", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Taskdeferred() As String
            Get
                Return ResourceManager.GetString("Taskdeferred", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TaskDelegationState() As String
            Get
                Return ResourceManager.GetString("TaskDelegationState", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TaskDueDate() As String
            Get
                Return ResourceManager.GetString("TaskDueDate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Taskinprogress() As String
            Get
                Return ResourceManager.GetString("Taskinprogress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tasknotstarted() As String
            Get
                Return ResourceManager.GetString("Tasknotstarted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TaskOwnership() As String
            Get
                Return ResourceManager.GetString("TaskOwnership", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TaskStartDate() As String
            Get
                Return ResourceManager.GetString("TaskStartDate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tentative() As String
            Get
                Return ResourceManager.GetString("Tentative", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Tentativelyaccepted() As String
            Get
                Return ResourceManager.GetString("Tentativelyaccepted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Text() As String
            Get
                Return ResourceManager.GetString("Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Thankyou() As String
            Get
                Return ResourceManager.GetString("Thankyou", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Thebiggestfilesmodifiedinthelastweek() As String
            Get
                Return ResourceManager.GetString("Thebiggestfilesmodifiedinthelastweek", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Timetaken() As String
            Get
                Return ResourceManager.GetString("Timetaken", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TimeZone() As String
            Get
                Return ResourceManager.GetString("TimeZone", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotalEditingTime() As String
            Get
                Return ResourceManager.GetString("TotalEditingTime", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TotalWork() As String
            Get
                Return ResourceManager.GetString("TotalWork", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Track() As String
            Get
                Return ResourceManager.GetString("Track", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TrackDenominator() As String
            Get
                Return ResourceManager.GetString("TrackDenominator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TrackNumerator() As String
            Get
                Return ResourceManager.GetString("TrackNumerator", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TrackRef() As String
            Get
                Return ResourceManager.GetString("TrackRef", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TranscodedForSync() As String
            Get
                Return ResourceManager.GetString("TranscodedForSync", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property transDate() As String
            Get
                Return ResourceManager.GetString("transDate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TransportMessageHeaders() As String
            Get
                Return ResourceManager.GetString("TransportMessageHeaders", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property transPrivate() As String
            Get
                Return ResourceManager.GetString("transPrivate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TtyTddPhone() As String
            Get
                Return ResourceManager.GetString("TtyTddPhone", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Unabletocatalogue() As String
            Get
                Return ResourceManager.GetString("Unabletocatalogue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Unfreezeallcolumns() As String
            Get
                Return ResourceManager.GetString("Unfreezeallcolumns", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Unknown() As String
            Get
                Return ResourceManager.GetString("Unknown", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VersionID() As String
            Get
                Return ResourceManager.GetString("VersionID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VerticalAspectRatio() As String
            Get
                Return ResourceManager.GetString("VerticalAspectRatio", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Video() As String
            Get
                Return ResourceManager.GetString("Video", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property View() As String
            Get
                Return ResourceManager.GetString("View", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Waitingonothers() As String
            Get
                Return ResourceManager.GetString("Waitingonothers", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WeddingAnniversary() As String
            Get
                Return ResourceManager.GetString("WeddingAnniversary", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Whatdoyouwantittobeequalto() As String
            Get
                Return ResourceManager.GetString("Whatdoyouwantittobeequalto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Whatdoyouwantittobegreaterthan() As String
            Get
                Return ResourceManager.GetString("Whatdoyouwantittobegreaterthan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Whatdoyouwantittobegreaterthanorequalto() As String
            Get
                Return ResourceManager.GetString("Whatdoyouwantittobegreaterthanorequalto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Whatdoyouwantittobelessthan() As String
            Get
                Return ResourceManager.GetString("Whatdoyouwantittobelessthan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Whatdoyouwantittobelessthanorequalto() As String
            Get
                Return ResourceManager.GetString("Whatdoyouwantittobelessthanorequalto", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Whatdoyouwantittostartwith() As String
            Get
                Return ResourceManager.GetString("Whatdoyouwantittostartwith", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Whatdoyouwantthefilenametostartwith() As String
            Get
                Return ResourceManager.GetString("Whatdoyouwantthefilenametostartwith", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WheredoyouwanttheXMLfiletobesaved() As String
            Get
                Return ResourceManager.GetString("WheredoyouwanttheXMLfiletobesaved", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property White() As String
            Get
                Return ResourceManager.GetString("White", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property XMLFiles() As String
            Get
                Return ResourceManager.GetString("XMLFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Y() As String
            Get
                Return ResourceManager.GetString("Y", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Yellow() As String
            Get
                Return ResourceManager.GetString("Yellow", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Yes() As String
            Get
                Return ResourceManager.GetString("Yes", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
