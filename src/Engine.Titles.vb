Imports System.Drawing.Color
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports System.Text
Imports System.Threading.Tasks
Imports System.Threading
Imports System.Environment
Imports System.Drawing
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.IO
Imports Independentsoft.Msg
Imports IxsaVia.XLWrite

Partial Public Class Engine


    'Add column titles 
    Sub AddTitles()
        ' The fixed columns use base 0 and are always written, with no group test. Every property
        ' group below passes StartMeta as the base, with a position from its own Start value. The
        ' last argument names the group a column belongs to. ID uses format 0 with no thousands
        ' separator, so 12345 shows as 12345 rather than 12,345.
        AddTitle(0, 1, "ID", xlCentre, "0", FontName, FontSize, "Standard")
        ' Columns 2 to 5, like Folder at 13, pass the number format #,##0. A number format only
        ' changes how numeric cells display, so text in these cells shows as written. A number
        ' such as 2500 would show as 2,500.
        AddTitle(0, 2, "Folder or File Name", xlCentre, "#,##0", FontName, FontSize, "Standard")
        ' Open sits at fixed position 3, between the name and the type. Moving any fixed title
        ' means changing its position argument here, because nothing else in this method numbers
        ' these columns.
        AddTitle(0, 3, "Open", xlCentre, "#,##0", FontName, FontSize, "Standard")
        ' File Type is centred like the other short fixed columns. Only positions 6 and 7 are left
        ' aligned in the fixed set.
        AddTitle(0, 4, "File Type", xlCentre, "#,##0", FontName, FontSize, "Standard")
        ' Attributes keeps the same centred #,##0 settings as its neighbours, so positions 2 to 5
        ' differ only in their title text.
        AddTitle(0, 5, "Attributes", xlCentre, "#,##0", FontName, FontSize, "Standard")
        ' The full path title is left aligned and set at size 8 rather than FontSize, unlike the
        ' other fixed columns.
        AddTitle(0, 6, "Folder and File Name", xlLeft, "#,##0", FontName, 8, "Standard")
        ' Path from Root shares the left alignment of position 6 but keeps FontSize. Position 6 is
        ' the only fixed title given size 8.
        AddTitle(0, 7, "Path from Root", xlLeft, "#,##0", FontName, FontSize, "Standard")
        ' #,##0;; has empty negative and zero sections. A size of 1048576 shows as 1,048,576,
        ' while 0 or a negative value shows blank, so an empty file shows no size.
        AddTitle(0, 8, "Size (bytes)", xlCentre, "#,##0;;", FontName, FontSize, "Standard")
        ' Same format as Size: an indent of 0 shows blank and 3 shows 3, so top-level rows show no
        ' indent.
        AddTitle(0, 9, "Indent", xlCentre, "#,##0;;", FontName, FontSize, "Standard")
        ' Created, Last Written and Last Accessed at 10 to 12 all pass "G". The System dates at
        ' StartStandardCommon + 2 to + 5 pass the same string, so both sets of timestamps share
        ' one format.
        AddTitle(0, 10, "Created", xlCentre, "G", FontName, FontSize, "Standard")
        AddTitle(0, 11, "Last Written", xlCentre, "G", FontName, FontSize, "Standard")
        AddTitle(0, 12, "Last Accessed", xlCentre, "G", FontName, FontSize, "Standard")
        ' Folder closes the fixed block at position 13. The fixed titles take positions 1 to 13
        ' under base 0 and are the only titles here not tied to StartMeta.
        AddTitle(0, 13, "Folder", xlCentre, "#,##0", FontName, FontSize, "Standard")
        'Note in the PkeyCodeNames array "System_Slv_" is removed from some of these titles as need shortening to below 31 characters

        'Note that the properties such as Checksum have not been found to be useful and are rarely available
        'the Standard tab AddTitles below are the common ones for a file selected from the standard Open dialogue
        'the equivalent tab AddTitles below are the ones are missing from the standard property "SystemProperties.System" for
        'Select common names for the 'System' Category columns (note the kind text property is found in the 'Root' Category)
        If LenStandardCommon > 0 And True Then
            ' These two titles depend only on LenStandardCommon, not on chkStandard(), so they can
            ' appear while the rest of the Standard group is off.
            AddTitle(StartMeta, StartStandardCommon + 0, "Kind Text", xlCentre, "0", FontName, FontSize, "System")
            ' Perceived Type takes offset 1. Because the test is LenStandardCommon > 0, a value of
            ' 0 or any negative value skips both this title and Kind Text, and And True leaves the
            ' result of the comparison unchanged.
            AddTitle(StartMeta, StartStandardCommon + 1, "Perceived Type", xlCentre, "0", FontName, FontSize, "System")
        End If

        'Select common names For the 'Folder' Category columns And 'System' Category columns
        If chkStandard() And True Then
            ' Offsets 0 and 1 of StartStandardCommon are written by the block above, which has its
            ' own test, so this block starts at +2.
            AddTitle(StartMeta, StartStandardCommon + 2, "Date Accessed", xlCentre, "G", FontName, FontSize, "System")
            ' Date Created, Date Modified and Item Date at + 3 to + 5 follow Date Accessed in one
            ' run. With StartStandardCommon at 20, these four dates fill positions 22 to 25.
            AddTitle(StartMeta, StartStandardCommon + 3, "Date Created", xlCentre, "G", FontName, FontSize, "System")
            AddTitle(StartMeta, StartStandardCommon + 4, "Date Modified", xlCentre, "G", FontName, FontSize, "System")
            AddTitle(StartMeta, StartStandardCommon + 5, "Item Date", xlCentre, "G", FontName, FontSize, "System")
            ' Company, Item Type Text and Title use format 0, which rounds a number to a whole
            ' value. Text values in these columns show unchanged.
            AddTitle(StartMeta, StartStandardCommon + 6, "Company", xlCentre, "0", FontName, FontSize, "System")
            AddTitle(StartMeta, StartStandardCommon + 7, "Item Type Text", xlCentre, "0", FontName, FontSize, "System")
            ' Title at + 8 is the highest offset from StartStandardCommon, so that start covers
            ' nine positions, + 0 to + 8. With a start of 20 the run ends at 28.
            AddTitle(StartMeta, StartStandardCommon + 8, "Title", xlCentre, "0", FontName, FontSize, "System")
            'Select common names For 'Summary' Category columns Not present
            AddTitle(StartMeta, StartStandardAuthors, "Authors", xlCentre, "0", FontName, FontSize, "System")
            ' Authors, Categories, Comments and Keywords each take their own start value rather
            ' than an offset from StartStandardCommon, so their columns need not follow Title.
            AddTitle(StartMeta, StartStandardCategories, "Categories", xlCentre, "0", FontName, FontSize, "System")
            ' Comments takes StartStandardComments as its position, with no offset added. That
            ' start alone decides where this title goes.
            AddTitle(StartMeta, StartStandardComments, "Comments", xlCentre, "0", FontName, FontSize, "System")
            ' The Keywords heading is placed by StartStandardTags, so the heading text and the
            ' name of its start value differ. A search for a Keywords start finds nothing here.
            AddTitle(StartMeta, StartStandardTags, "Keywords", xlCentre, "0", FontName, FontSize, "System")
        End If

        'Note that some columns might be present from previous column titles - these will not be output again
        If StartStandardLessCommon <> 0 Then
            ' Item Authors and Item Participants have their own start. They are written whenever
            ' StartStandardLessCommon is nonzero, whether or not chkStandard() is true.
            AddTitle(StartMeta, StartStandardLessCommon, "Item Authors", xlCentre, "0", FontName, FontSize, "System")
            ' Item Participants is the second and last title tied to StartStandardLessCommon, so
            ' that start needs two free positions. With StartStandardLessCommon at 30, the two
            ' titles land at 30 and 31.
            AddTitle(StartMeta, StartStandardLessCommon + 1, "Item Participants", xlCentre, "0", FontName, FontSize, "System")
        End If

        'Now the ones that are more specific for 'Specific' Category documents ------- First the common properties
        If StartDocumentCommon <> 0 Then
            ' From here on, each group is skipped entirely when its start is 0, so a group that is
            ' off leaves no headings. Within a group the offsets run up from 0 one by one, so a
            ' new column takes the offset after the last one.
            AddTitle(StartMeta, StartDocumentCommon + 0, "Byte Count", xlCentre, "0", FontName, FontSize, "Document")
            ' Byte Count to Word Count take offsets + 0 to + 9. With StartDocumentCommon at 40,
            ' they fill positions 40 to 49 of the StartMeta base.
            AddTitle(StartMeta, StartDocumentCommon + 1, "Character Count", xlCentre, "0", FontName, FontSize, "Document")
            ' Date Created2 keeps this title apart from the System Date Created title; the
            ' trailing 2 is part of the heading.
            AddTitle(StartMeta, StartDocumentCommon + 2, "Date Created2", xlCentre, "G", FontName, FontSize, "Document")
            ' Date Printed and Date Saved pass "G" like Date Created2, so all three Document dates
            ' share one format string.
            AddTitle(StartMeta, StartDocumentCommon + 3, "Date Printed", xlCentre, "G", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentCommon + 4, "Date Saved", xlCentre, "G", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentCommon + 5, "Last Author", xlCentre, "0", FontName, FontSize, "Document")
            ' Line, Page and Paragraph Count use 0, which has no thousands separator. A count of
            ' 1500 shows as 1500, whereas the fixed Size column would show 1,500.
            AddTitle(StartMeta, StartDocumentCommon + 6, "Line Count", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentCommon + 7, "Page Count", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentCommon + 8, "Paragraph Count", xlCentre, "0", FontName, FontSize, "Document")
            ' Word Count at + 9 closes the group at ten titles. A new common Document title would
            ' take + 10, and StartDocumentLessCommon would need to stay clear of that position.
            AddTitle(StartMeta, StartDocumentCommon + 9, "Word Count", xlCentre, "0", FontName, FontSize, "Document")
        End If

        ' This block tests its own start value, not StartDocumentCommon. Either Document block can
        ' therefore appear without the other, even though both tag their titles "Document".
        If StartDocumentLessCommon <> 0 Then
            ' Client ID starts this run at + 0. The run goes up by one per title to Version at +
            ' 14, fifteen positions in all.
            AddTitle(StartMeta, StartDocumentLessCommon + 0, "Client ID", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 1, "Contributor", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 2, "Division", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 3, "Document ID", xlCentre, "0", FontName, FontSize, "Document")
            ' Hidden Slide Count, Multimedia Clip Count, Note Count and Slide Count are counts
            ' shown with format 0, so a value of 12 shows as 12.
            AddTitle(StartMeta, StartDocumentLessCommon + 4, "Hidden Slide Count", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 5, "Manager", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 6, "Multimedia Clip Count", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 7, "Note Count", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 8, "Presentation Format", xlCentre, "0", FontName, FontSize, "Document")
            ' Revision Number uses 0 like the counts, so a numeric revision shows as a whole
            ' number and a text revision shows as written.
            AddTitle(StartMeta, StartDocumentLessCommon + 9, "Revision Number", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 10, "Security", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 11, "Slide Count", xlCentre, "0", FontName, FontSize, "Document")
            AddTitle(StartMeta, StartDocumentLessCommon + 12, "Template", xlCentre, "0", FontName, FontSize, "Document")
            ' Total Editing Time is the only title in this method that passes the format c. The
            ' durations further down pass [hh]:mm:ss;; instead.
            AddTitle(StartMeta, StartDocumentLessCommon + 13, "Total Editing Time", xlCentre, "c", FontName, FontSize, "Document")
            ' Version at + 14 is the last Document title. With StartDocumentLessCommon at 50, this
            ' group ends at position 64.
            AddTitle(StartMeta, StartDocumentLessCommon + 14, "Version", xlCentre, "0", FontName, FontSize, "Document")
        End If

        'These are the common Photos Properties
        If StartPhotoCommon <> 0 Then
            ' 0.000;-0.000; shows three decimals, keeps the minus sign for negatives and shows a
            ' blank for zero, so 2.8 shows as 2.800. Digital Zoom, F Number and Focal Length use
            ' the same format.
            AddTitle(StartMeta, StartPhotoCommon + 0, "Aperture", xlCentre, "0.000;-0.000;", FontName, FontSize, "Photo")
            ' Brightness uses 0, unlike Aperture's three decimals, so a stored 5.6 would show as 6
            ' while an aperture of 5.6 shows as 5.600.
            AddTitle(StartMeta, StartPhotoCommon + 1, "Brightness", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoCommon + 2, "Camera Manufacturer", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoCommon + 3, "Camera Model", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoCommon + 4, "Camera Serial Number", xlCentre, "0", FontName, FontSize, "Photo")
            ' Date Taken passes "G", like the other full timestamps. It is the only date in the
            ' common Photo group.
            AddTitle(StartMeta, StartPhotoCommon + 5, "Date Taken", xlCentre, "G", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoCommon + 6, "Digital Zoom", xlCentre, "0.000;-0.000;", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoCommon + 7, "Exposure Bias", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoCommon + 8, "Exposure Index", xlCentre, "0", FontName, FontSize, "Photo")
            ' Exposure Bias, Exposure Index and Flash at + 7 to + 9 use 0. Only Aperture, Digital
            ' Zoom, F Number and Focal Length in this group get decimals.
            AddTitle(StartMeta, StartPhotoCommon + 9, "Flash", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoCommon + 10, "F Number", xlCentre, "0.000;-0.000;", FontName, FontSize, "Photo")
            ' Focal Length at + 11 closes the group at twelve titles. With StartPhotoCommon at 70,
            ' it ends at position 81.
            AddTitle(StartMeta, StartPhotoCommon + 11, "Focal Length", xlCentre, "0.000;-0.000;", FontName, FontSize, "Photo")
        End If

        'These are the Photos rare properties
        If StartPhotoLessCommon <> 0 Then
            ' The Denominator and Numerator columns use the whole-number format 0. Their combined
            ' values, such as Aperture and F Number in the common group, use three decimals.
            AddTitle(StartMeta, StartPhotoLessCommon + 0, "Aperture Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            ' Both Photo blocks tag their titles "Photo", just as both Document blocks tag
            ' "Document". The group label alone does not tell the common and rare titles apart,
            ' whereas the contact and email blocks use separate labels.
            AddTitle(StartMeta, StartPhotoLessCommon + 1, "Aperture Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 2, "Brightness Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 3, "Brightness Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 4, "Contrast", xlCentre, "0", FontName, FontSize, "Photo")
            ' Contrast Text follows Contrast. Each "Text" title in this group sits straight after
            ' the title it names, at the next offset.
            AddTitle(StartMeta, StartPhotoLessCommon + 5, "Contrast Text", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 6, "Digital Zoom Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 7, "Digital Zoom Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 8, "Event", xlCentre, "0", FontName, FontSize, "Photo")
            ' E X I F Version is passed with its letters spaced, as here. Any code that matches
            ' titles by text must use the same spelling.
            AddTitle(StartMeta, StartPhotoLessCommon + 9, "E X I F Version", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 10, "Exposure Bias Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 11, "Exposure Bias Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 12, "Exposure Index Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 13, "Exposure Index Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 14, "Exposure Program", xlCentre, "0", FontName, FontSize, "Photo")
            ' Exposure Program Text at + 15 is followed by Exposure Time at + 16. Inserting a
            ' title before it would shift every later offset in the block by one.
            AddTitle(StartMeta, StartPhotoLessCommon + 15, "Exposure Program Text", xlCentre, "0", FontName, FontSize, "Photo")
            ' Exposure Time gets four decimals, one more than the other ratio values. 1/250
            ' second, which is 0.004, shows as 0.0040, and zero shows blank.
            AddTitle(StartMeta, StartPhotoLessCommon + 16, "Exposure Time", xlCentre, "0.0000;-0.0000;", FontName, FontSize, "Photo")
            ' The Exposure Time Denominator and Numerator columns use 0. A stored 250 shows as
            ' 250, and only the Exposure Time column itself gets four decimals.
            AddTitle(StartMeta, StartPhotoLessCommon + 17, "Exposure Time Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 18, "Exposure Time Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            ' Flash Energy uses 0, while the other ratio-like columns in the common group get
            ' three decimals. A stored 2.4 here would show as 2.
            AddTitle(StartMeta, StartPhotoLessCommon + 19, "Flash Energy", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 20, "Flash Energy Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 21, "Flash Energy Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 22, "Flash Manufacturer", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 23, "Flash Model", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 24, "Flash Text", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 25, "F Number Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 26, "F Number Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 27, "Focal Length Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 28, "Focal Length In Film", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 29, "Focal Length Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            ' Focal Plane X Resolution and its Denominator and Numerator take + 30 to + 32. The Y
            ' set repeats the same pattern at + 33 to + 35.
            AddTitle(StartMeta, StartPhotoLessCommon + 30, "Focal Plane X Resolution", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 31, "Focal Plane X Resolution Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 32, "Focal Plane X Resolution Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 33, "Focal Plane Y Resolution", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 34, "Focal Plane Y Resolution Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 35, "Focal Plane Y Resolution Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 36, "Gain Control", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 37, "Gain Control Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 38, "Gain Control Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 39, "Gain Control Text", xlCentre, "0", FontName, FontSize, "Photo")
            ' I S O Speed uses 0 and is passed with spaced letters, as it stands.
            AddTitle(StartMeta, StartPhotoLessCommon + 40, "I S O Speed", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 41, "Lens Manufacturer", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 42, "Lens Model", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 43, "Light Source", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 44, "Maker Note", xlCentre, "0", FontName, FontSize, "Photo")
            ' Maker Note and Maker Note Offset take + 44 and + 45. Max Aperture follows at + 46
            ' with the three-decimal format.
            AddTitle(StartMeta, StartPhotoLessCommon + 45, "Maker Note Offset", xlCentre, "0", FontName, FontSize, "Photo")
            ' Max Aperture, and Shutter Speed further down, share the three-decimal format of the
            ' common group, so 1.695 shows as 1.695 and zero shows blank.
            AddTitle(StartMeta, StartPhotoLessCommon + 46, "Max Aperture", xlCentre, "0.000;-0.000;", FontName, FontSize, "Photo")
            ' Max Aperture Denominator and Numerator keep the whole-number 0 format, like every
            ' other Denominator and Numerator title in this method.
            AddTitle(StartMeta, StartPhotoLessCommon + 47, "Max Aperture Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 48, "Max Aperture Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 49, "Metering Mode", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 50, "Metering Mode Text", xlCentre, "0", FontName, FontSize, "Photo")
            ' Orientation and Orientation Text take + 51 and + 52. The pair follows the same
            ' value-then-Text order as Contrast and Saturation.
            AddTitle(StartMeta, StartPhotoLessCommon + 51, "Orientation", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 52, "Orientation Text", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 53, "People Names", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 54, "Photometric Interpretation", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 55, "Photometric Interpretation Text", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 56, "Program Mode", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 57, "Program Mode Text", xlCentre, "0", FontName, FontSize, "Photo")
            ' Related Sound File at + 58 uses 0. A text value such as a file name shows unchanged
            ' under it.
            AddTitle(StartMeta, StartPhotoLessCommon + 58, "Related Sound File", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 59, "Saturation", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 60, "Saturation Text", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 61, "Sharpness", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 62, "Sharpness Text", xlCentre, "0", FontName, FontSize, "Photo")
            ' Under 0.000;-0.000; a shutter speed of -3.5 shows as -3.500, because the second
            ' section carries the sign.
            AddTitle(StartMeta, StartPhotoLessCommon + 63, "Shutter Speed", xlCentre, "0.000;-0.000;", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 64, "Shutter Speed Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 65, "Shutter Speed Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 66, "Subject Distance", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 67, "Subject Distance Denominator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 68, "Subject Distance Numerator", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 69, "Tag View Aggregate", xlCentre, "0", FontName, FontSize, "Photo")
            ' Transcoded For Sync here is tagged Photo. The Video group passes Transcoded For
            ' Sync2, so the two headings differ.
            AddTitle(StartMeta, StartPhotoLessCommon + 70, "Transcoded For Sync", xlCentre, "0", FontName, FontSize, "Photo")
            AddTitle(StartMeta, StartPhotoLessCommon + 71, "White Balance", xlCentre, "0", FontName, FontSize, "Photo")
            ' White Balance Text at + 72 closes the rare Photo block at 73 titles. With
            ' StartPhotoLessCommon at 100, the last title lands at 172.
            AddTitle(StartMeta, StartPhotoLessCommon + 72, "White Balance Text", xlCentre, "0", FontName, FontSize, "Photo")
        End If

        'These are the common PhotosGPS Properties
        If StartPhotoGPS <> 0 Then
            ' Common and rare GPS properties share the one start, StartPhotoGPS, so unlike Photo
            ' they cannot be turned on apart. The rare ones follow on from offset 8.
            AddTitle(StartMeta, StartPhotoGPS + 0, "Latitude", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            ' Latitude and Latitude Ref, and Longitude and Longitude Ref at + 2 and + 3, use 0.
            ' Only the decimal forms at + 4 and + 5 get six places.
            AddTitle(StartMeta, StartPhotoGPS + 1, "Latitude Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 2, "Longitude", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 3, "Longitude Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            ' Six decimals for decimal degrees: 51.5 shows as 51.500000 and -0.1276 as -0.127600.
            ' A value of exactly 0 shows blank under the empty third section.
            AddTitle(StartMeta, StartPhotoGPS + 4, "Decimal Latitude", xlCentre, "0.000000;-0.000000;", FontName, FontSize, "PhotoGPS")
            ' Decimal Longitude mirrors Decimal Latitude. A value of exactly 0 shows blank, just
            ' as for latitude.
            AddTitle(StartMeta, StartPhotoGPS + 5, "Decimal Longitude", xlCentre, "0.000000;-0.000000;", FontName, FontSize, "PhotoGPS")
            ' Google GPS and Open in Google Maps at + 6 and + 7 are the last common GPS titles.
            AddTitle(StartMeta, StartPhotoGPS + 6, "Google GPS", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 7, "Open in Google Maps", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            'These are the rare PhotosGPS Properties
            AddTitle(StartMeta, StartPhotoGPS + 8, "Altitude", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            ' Altitude Denominator and Numerator follow Altitude at + 9 and + 10. Every rare GPS
            ' ratio set keeps this value, Denominator, Numerator order.
            AddTitle(StartMeta, StartPhotoGPS + 9, "Altitude Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 10, "Altitude Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 11, "Altitude Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 12, "Area Information", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            ' Date is the only GPS title that passes "G". The other GPS titles all pass 0 or, at +
            ' 4 and + 5, the six-decimal format.
            AddTitle(StartMeta, StartPhotoGPS + 13, "Date", xlCentre, "G", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 14, "Dest Bearing", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 15, "Dest Bearing Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 16, "Dest Bearing Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 17, "Dest Bearing Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 18, "Dest Distance", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 19, "Dest Distance Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 20, "Dest Distance Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 21, "Dest Distance Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 22, "Dest Latitude", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 23, "Dest Latitude Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 24, "Dest Latitude Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 25, "Dest Latitude Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 26, "Dest Longitude", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 27, "Dest Longitude Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 28, "Dest Longitude Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 29, "Dest Longitude Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 30, "Differential", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            ' DOP, DOP Denominator and DOP Numerator take + 31 to + 33. The heading text is passed
            ' exactly as written.
            AddTitle(StartMeta, StartPhotoGPS + 31, "DOP", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 32, "DOP Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 33, "DOP Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 34, "Img Direction", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 35, "Img Direction Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 36, "Img Direction Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 37, "Img Direction Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 38, "Latitude Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 39, "Latitude Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 40, "Longitude Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 41, "Longitude Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 42, "Map Datum", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 43, "Measure Mode", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 44, "Processing Method", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            ' Satellites at + 45 uses 0, so a numeric count shows whole and a text list shows as
            ' written.
            AddTitle(StartMeta, StartPhotoGPS + 45, "Satellites", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 46, "Speed", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 47, "Speed Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 48, "Speed Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 49, "Speed Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 50, "Status", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 51, "Track", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 52, "Track Denominator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 53, "Track Numerator", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            AddTitle(StartMeta, StartPhotoGPS + 54, "Track Ref", xlCentre, "0", FontName, FontSize, "PhotoGPS")
            ' Version ID at + 55 closes the GPS block at 56 positions. With StartPhotoGPS at 180,
            ' it ends at 235.
            AddTitle(StartMeta, StartPhotoGPS + 55, "Version ID", xlCentre, "0", FontName, FontSize, "PhotoGPS")
        End If

        'These are the common Images Properties
        If StartImage <> 0 Then
            ' The Image titles run from + 0 to + 13 under one start, with no less common split.
            ' Every one of them uses 0 and the "Image" label.
            AddTitle(StartMeta, StartImage + 0, "Bit Depth", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 1, "Color Space", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 2, "Compressed Bits Per Pixel", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 3, "Compressed Bits Per Pixel Denominator", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 4, "Compressed Bits Per Pixel Numerator", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 5, "Compression", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 6, "Compression Text", xlCentre, "0", FontName, FontSize, "Image")
            ' Dimensions uses 0. A text value shows unchanged under it, while Horizontal Size and
            ' Vertical Size hold separate columns.
            AddTitle(StartMeta, StartImage + 7, "Dimensions", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 8, "Horizontal Resolution", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 9, "Horizontal Size", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 10, "Image I D", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 11, "Resolution Unit", xlCentre, "0", FontName, FontSize, "Image")
            AddTitle(StartMeta, StartImage + 12, "Vertical Resolution", xlCentre, "0", FontName, FontSize, "Image")
            ' Vertical Size at + 13 closes the Image group at fourteen titles.
            AddTitle(StartMeta, StartImage + 13, "Vertical Size", xlCentre, "0", FontName, FontSize, "Image")
        End If

        'These are the common Media properties
        If StartMedia <> 0 Then
            ' Media titles run from + 0 to + 31. Only Date Encoded and Date Released use "G", and
            ' only Duration uses the elapsed-time format.
            AddTitle(StartMeta, StartMedia + 0, "Author Url", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 1, "Average Level", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 2, "Class Primary I D", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 3, "Class Secondary I D", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 4, "Collection Group I D", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 5, "Collection I D", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 6, "Content Distributor", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 7, "Content I D", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 8, "Creator Application", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 9, "Creator Application Version", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 10, "Date Encoded", xlCentre, "G", FontName, FontSize, "Media")
            ' Date Released at + 11 is followed by Duration at + 12, the only Media title with a
            ' time format.
            AddTitle(StartMeta, StartMedia + 11, "Date Released", xlCentre, "G", FontName, FontSize, "Media")
            ' [hh] lets the hours pass 24 instead of wrapping back to 0. The cell value counts
            ' days, so 1.5 shows as 36:00:00 and 0.25 as 06:00:00. A zero duration shows blank
            ' under the empty third section.
            AddTitle(StartMeta, StartMedia + 12, "Duration", xlCentre, "[hh]:mm:ss;;", FontName, FontSize, "Media")
            ' D V D I D is passed with spaced letters, as it stands.
            AddTitle(StartMeta, StartMedia + 13, "D V D I D", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 14, "Encoded By", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 15, "Encoding Settings", xlCentre, "0", FontName, FontSize, "Media")
            ' Frame Count uses 0. A count of 2400 shows as 2400 because this format has no
            ' thousands separator.
            AddTitle(StartMeta, StartMedia + 16, "Frame Count", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 17, "M C D I", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 18, "Metadata Content Provider", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 19, "Producer", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 20, "Promotion Url", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 21, "Protection Type", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 22, "Provider Rating", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 23, "Provider Style", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 24, "Publisher", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 25, "Subscription Content Id", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 26, "Sub Title", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 27, "Unique File Identifier", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 28, "User No Auto Info", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 29, "User Web Url", xlCentre, "0", FontName, FontSize, "Media")
            AddTitle(StartMeta, StartMedia + 30, "Writer", xlCentre, "0", FontName, FontSize, "Media")
            ' Year at + 31 closes the Media group at 32 titles. With StartMedia at 300, it ends at
            ' 331.
            AddTitle(StartMeta, StartMedia + 31, "Year", xlCentre, "0", FontName, FontSize, "Media")
        End If

        'These are the Audio properties
        If StartAudio <> 0 Then
            ' Audio titles take + 0 to + 9. Channel Count comes first and Compression2 second, so
            ' the heading never matches the Image Compression title.
            AddTitle(StartMeta, StartAudio + 0, "Channel Count", xlCentre, "0", FontName, FontSize, "Audio")
            ' Compression2 keeps this title apart from the Image Compression title, and Video uses
            ' Compression3, so all three titles differ when every group is on.
            AddTitle(StartMeta, StartAudio + 1, "Compression2", xlCentre, "0", FontName, FontSize, "Audio")
            AddTitle(StartMeta, StartAudio + 2, "Encoding Bitrate", xlCentre, "0", FontName, FontSize, "Audio")
            AddTitle(StartMeta, StartAudio + 3, "Format", xlCentre, "0", FontName, FontSize, "Audio")
            AddTitle(StartMeta, StartAudio + 4, "Is Variable Bit Rate", xlCentre, "0", FontName, FontSize, "Audio")
            AddTitle(StartMeta, StartAudio + 5, "Peak Value", xlCentre, "0", FontName, FontSize, "Audio")
            ' Sample Rate uses 0, so 44100 shows as 44100 with no separator.
            AddTitle(StartMeta, StartAudio + 6, "Sample Rate", xlCentre, "0", FontName, FontSize, "Audio")
            AddTitle(StartMeta, StartAudio + 7, "Sample Size", xlCentre, "0", FontName, FontSize, "Audio")
            AddTitle(StartMeta, StartAudio + 8, "Stream Name", xlCentre, "0", FontName, FontSize, "Audio")
            ' Stream Number at + 9 closes the Audio group at ten titles. Video passes Stream
            ' Number2 for its own stream.
            AddTitle(StartMeta, StartAudio + 9, "Stream Number", xlCentre, "0", FontName, FontSize, "Audio")
        End If

        'These are the More Music properties
        If StartMusic <> 0 Then
            ' Music titles take + 0 to + 17. None of them uses a date or decimal format.
            AddTitle(StartMeta, StartMusic + 0, "Album Artist", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 1, "Album I D", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 2, "Album Title", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 3, "Artist", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 4, "Beats Per Minute", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 5, "Composer", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 6, "Conductor", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 7, "Content Group Description", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 8, "Display Artist", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 9, "Genre", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 10, "Initial Key", xlCentre, "0", FontName, FontSize, "Music")
            ' Is Compilation uses 0. A numeric flag of 1 or 0 shows as 1 or 0, and a text value
            ' shows as written.
            AddTitle(StartMeta, StartMusic + 11, "Is Compilation", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 12, "Lyrics", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 13, "Mood", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 14, "Part Of Set", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 15, "Period", xlCentre, "0", FontName, FontSize, "Music")
            AddTitle(StartMeta, StartMusic + 16, "Synchronized Lyrics", xlCentre, "0", FontName, FontSize, "Music")
            ' Track Number at + 17 closes the Music group at eighteen titles.
            AddTitle(StartMeta, StartMusic + 17, "Track Number", xlCentre, "0", FontName, FontSize, "Music")
        End If

        'These are the Video properties
        If StartVideo <> 0 Then
            ' Titles in this group that end in 2 repeat Audio or Photo titles (Encoding Bitrate,
            ' Sample Size, Stream Name, Stream Number, Transcoded For Sync), with a suffix to keep
            ' them distinct.
            AddTitle(StartMeta, StartVideo + 0, "Compression3", xlCentre, "0", FontName, FontSize, "Video")
            ' Director takes + 1, after Compression3 at + 0. That suffix keeps the heading apart
            ' from Compression and Compression2.
            AddTitle(StartMeta, StartVideo + 1, "Director", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 2, "Encoding Bitrate2", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 3, "Four C C", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 4, "Frame Height", xlCentre, "0", FontName, FontSize, "Video")
            ' Frame Rate uses 0, which rounds. A stored 29.97 shows as 30 while the cell keeps the
            ' full value.
            AddTitle(StartMeta, StartVideo + 5, "Frame Rate", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 6, "Frame Width", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 7, "Horizontal Aspect Ratio", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 8, "Sample Size2", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 9, "Stream Name2", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 10, "Stream Number2", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 11, "Total Bitrate", xlCentre, "0", FontName, FontSize, "Video")
            AddTitle(StartMeta, StartVideo + 12, "Transcoded For Sync2", xlCentre, "0", FontName, FontSize, "Video")
            ' Vertical Aspect Ratio at + 13 closes the Video group at fourteen titles.
            AddTitle(StartMeta, StartVideo + 13, "Vertical Aspect Ratio", xlCentre, "0", FontName, FontSize, "Video")
        End If

        'These are the recorded TV properties
        If StartRecordedTV <> 0 Then
            ' Recorded TV titles take + 0 to + 15 under StartRecordedTV, all tagged "RecordedTV".
            AddTitle(StartMeta, StartRecordedTV + 0, "Channel Number", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 1, "Credits", xlCentre, "0", FontName, FontSize, "RecordedTV")
            ' Date Content Expires is the only Recorded TV title that passes "G". Original
            ' Broadcast Date and Recording Time pass 0.
            AddTitle(StartMeta, StartRecordedTV + 2, "Date Content Expires", xlCentre, "G", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 3, "Episode Name", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 4, "Is ATSC Content", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 5, "Is Closed Captioning Available", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 6, "Is DTV Content", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 7, "Is HD Content", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 8, "Is Repeat Broadcast", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 9, "Is SAP", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 10, "Network Affiliation", xlCentre, "0", FontName, FontSize, "RecordedTV")
            ' Original Broadcast Date passes 0, not "G". A numeric value therefore shows as a
            ' whole number, and a text value shows as written.
            AddTitle(StartMeta, StartRecordedTV + 11, "Original Broadcast Date", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 12, "Program Description", xlCentre, "0", FontName, FontSize, "RecordedTV")
            ' Recording Time also passes 0, matching the format of Original Broadcast Date.
            AddTitle(StartMeta, StartRecordedTV + 13, "Recording Time", xlCentre, "0", FontName, FontSize, "RecordedTV")
            AddTitle(StartMeta, StartRecordedTV + 14, "Station Call Sign", xlCentre, "0", FontName, FontSize, "RecordedTV")
            ' Station Name at + 15 closes the Recorded TV group at sixteen titles.
            AddTitle(StartMeta, StartRecordedTV + 15, "Station Name", xlCentre, "0", FontName, FontSize, "RecordedTV")
        End If

        'These are the Outlook properties
        If StartOutlook <> 0 Then
            ' The Outlook group holds five titles, + 0 to + 4. Message Delivery Time is its only
            ' date.
            AddTitle(StartMeta, StartOutlook + 0, "Message Class", xlCentre, "0", FontName, FontSize, "Outlook")
            ' Subject here is tagged Outlook. The Email less common group adds Subject Prefix,
            ' which has a different heading.
            AddTitle(StartMeta, StartOutlook + 1, "Subject", xlCentre, "0", FontName, FontSize, "Outlook")
            ' Keywords2, and Categories2 in the Communication group, stand apart from the System
            ' Keywords and Categories titles.
            AddTitle(StartMeta, StartOutlook + 2, "Keywords2", xlCentre, "0", FontName, FontSize, "Outlook")
            AddTitle(StartMeta, StartOutlook + 3, "Display To", xlCentre, "0", FontName, FontSize, "Outlook")
            ' Message Delivery Time at + 4 passes "G" and closes the Outlook group.
            AddTitle(StartMeta, StartOutlook + 4, "Message Delivery Time", xlCentre, "G", FontName, FontSize, "Outlook")
        End If

        'These are common Communication properties
        If StartCommunication <> 0 Then
            ' Communication titles take + 0 to + 24. Flag Due By uses the date-only format and
            ' Reminder Time uses "G".
            AddTitle(StartMeta, StartCommunication + 0, "Sender Name", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 1, "Categories2", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 2, "Companies", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 3, "Contact Names", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 4, "Conversation Topic", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 5, "Creator Name", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 6, "Disable Full Fidelity", xlCentre, "0", FontName, FontSize, "Communication")
            ' dd mmm yy;; shows the date only, with no time of day, and a value of 0 shows blank.
            AddTitle(StartMeta, StartCommunication + 7, "Flag Due By", xlCentre, "dd mmm yy;;", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 8, "Flag Icon", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 9, "Flag Status", xlCentre, "0", FontName, FontSize, "Communication")
            ' Number of Attachments uses 0, so a count of 3 shows as 3. Attachments' Names follows
            ' at + 11.
            AddTitle(StartMeta, StartCommunication + 10, "Number of Attachments", xlCentre, "0", FontName, FontSize, "Communication")
            ' The apostrophe in Attachments' Names sits inside the quoted string, so it is part of
            ' the heading and does not start a comment.
            AddTitle(StartMeta, StartCommunication + 11, "Attachments' Names", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 12, "Last Modifier Name", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 13, "Message Code Page", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 14, "Mileage", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 15, "Normalized Subject", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 16, "Outlook Version", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 17, "Priority", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 18, "Reminder Override Default", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 19, "Reminder Play Sound", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 20, "Reminder Sound File", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 21, "Reminder Minutes Before Start", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 22, "Is Reminder Set", xlCentre, "0", FontName, FontSize, "Communication")
            AddTitle(StartMeta, StartCommunication + 23, "Reminder Time", xlCentre, "G", FontName, FontSize, "Communication")
            ' Sensitivity at + 24 closes the Communication group at 25 titles.
            AddTitle(StartMeta, StartCommunication + 24, "Sensitivity", xlCentre, "0", FontName, FontSize, "Communication")
        End If

        'These are calender properties
        If StartCalendar <> 0 Then
            ' Calendar titles take + 0 to + 10. The start and end times pass "G", and Duration2
            ' has the elapsed-time format.
            AddTitle(StartMeta, StartCalendar + 0, "Appointment Start Time", xlCentre, "G", FontName, FontSize, "Calendar")
            AddTitle(StartMeta, StartCalendar + 1, "Appointment End Time", xlCentre, "G", FontName, FontSize, "Calendar")
            AddTitle(StartMeta, StartCalendar + 2, "Appointment Message Class", xlCentre, "0", FontName, FontSize, "Calendar")
            ' Busy Status uses 0. A numeric status shows as a whole number.
            AddTitle(StartMeta, StartCalendar + 3, "Busy Status", xlCentre, "0", FontName, FontSize, "Calendar")
            ' Duration2 keeps this title apart from the Media Duration title and uses the same
            ' elapsed-time format, so a value of 2 shows as 48:00:00.
            AddTitle(StartMeta, StartCalendar + 4, "Duration2", xlCentre, "[hh]:mm:ss;;", FontName, FontSize, "Calendar")
            AddTitle(StartMeta, StartCalendar + 5, "Label", xlCentre, "0", FontName, FontSize, "Calendar")
            AddTitle(StartMeta, StartCalendar + 6, "Location", xlCentre, "0", FontName, FontSize, "Calendar")
            AddTitle(StartMeta, StartCalendar + 7, "Meeting Status", xlCentre, "0", FontName, FontSize, "Calendar")
            AddTitle(StartMeta, StartCalendar + 8, "Recurrence Pattern Description", xlCentre, "0", FontName, FontSize, "Calendar")
            AddTitle(StartMeta, StartCalendar + 9, "Response Status", xlCentre, "0", FontName, FontSize, "Calendar")
            ' Time Zone at + 10 closes the Calendar group at eleven titles.
            AddTitle(StartMeta, StartCalendar + 10, "Time Zone", xlCentre, "0", FontName, FontSize, "Calendar")
        End If

        'These are journal properties
        If StartJournal <> 0 Then
            ' Journal Start Time and Journal End Time pass "G", matching the Calendar start and
            ' end times.
            AddTitle(StartMeta, StartJournal + 0, "Journal Start Time", xlCentre, "G", FontName, FontSize, "Journal")
            AddTitle(StartMeta, StartJournal + 1, "Journal End Time", xlCentre, "G", FontName, FontSize, "Journal")
            ' Same elapsed-time format as Media Duration: hours are not cut at 24 and zero shows
            ' blank.
            AddTitle(StartMeta, StartJournal + 2, "Journal Duration", xlCentre, "[hh]:mm:ss;;", FontName, FontSize, "Journal")
            AddTitle(StartMeta, StartJournal + 3, "Journal Type", xlCentre, "0", FontName, FontSize, "Journal")
            ' Journal Type Description at + 4 closes the Journal group at five titles.
            AddTitle(StartMeta, StartJournal + 4, "Journal Type Description", xlCentre, "0", FontName, FontSize, "Journal")
        End If

        'These are note properties
        If StartNote <> 0 Then
            ' The Note titles at + 0 to + 3 are the four numeric placement values. Each uses 0, so
            ' 120.6 would show as 121.
            AddTitle(StartMeta, StartNote + 0, "Note Height", xlCentre, "0", FontName, FontSize, "Note")
            AddTitle(StartMeta, StartNote + 1, "Note Left", xlCentre, "0", FontName, FontSize, "Note")
            AddTitle(StartMeta, StartNote + 2, "Note Top", xlCentre, "0", FontName, FontSize, "Note")
            AddTitle(StartMeta, StartNote + 3, "Note Width", xlCentre, "0", FontName, FontSize, "Note")
            ' Note Color at + 4 closes the Note group. Note Color Text sits in the Task group at
            ' StartTask + 2, so it only appears when StartTask is nonzero.
            AddTitle(StartMeta, StartNote + 4, "Note Color", xlCentre, "0", FontName, FontSize, "Note")
        End If

        'These are tasks properties
        If StartTask <> 0 Then
            ' Actual Work and Total Work at + 0 and + 14 bracket the Task group and both use 0.
            AddTitle(StartMeta, StartTask + 0, "Actual Work", xlCentre, "0", FontName, FontSize, "Task")
            ' The task dates here and at offsets 10 and 12 use the same date-only format as Flag
            ' Due By, with zero shown blank.
            AddTitle(StartMeta, StartTask + 1, "Date Completed", xlCentre, "dd mmm yy;;", FontName, FontSize, "Task")
            ' Note Color Text is tagged Task, not Note, even though its heading matches the Note
            ' Color title.
            AddTitle(StartMeta, StartTask + 2, "Note Color Text", xlCentre, "0", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 3, "Is All Day Event", xlCentre, "0", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 4, "Is Complete", xlCentre, "0", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 5, "Is Recurring", xlCentre, "0", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 6, "Is Team Task", xlCentre, "0", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 7, "Owner", xlCentre, "0", FontName, FontSize, "Task")
            ' Percent Complete uses 0, not a percent format, so a stored 75 shows as 75.
            AddTitle(StartMeta, StartTask + 8, "Percent Complete", xlCentre, "0", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 9, "Task Delegation State", xlCentre, "0", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 10, "Task Due Date", xlCentre, "dd mmm yy;;", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 11, "Task Ownership", xlCentre, "0", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 12, "Task Start Date", xlCentre, "dd mmm yy;;", FontName, FontSize, "Task")
            AddTitle(StartMeta, StartTask + 13, "Task Status", xlCentre, "0", FontName, FontSize, "Task")
            ' Total Work at + 14 closes the Task group at fifteen titles.
            AddTitle(StartMeta, StartTask + 14, "Total Work", xlCentre, "0", FontName, FontSize, "Task")
        End If

        'These are contact common properties - the Email1 Email2 Email3 are copied (No need from Email category as duplication)
        If StartContactCommon <> 0 Then
            ' Contact common titles run from + 0 to + 37 and use the label ContactCommon, which
            ' keeps them apart from ContactLessCommon.
            AddTitle(StartMeta, StartContactCommon + 0, "File As", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 1, "Primary Phone", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 2, "Selected Mailing Address", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 3, "Business Address Street", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 4, "Business Address City", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 5, "Business Address State", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 6, "Business Address Postal Code", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 7, "Business Address Country", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 8, "Business Address Post Office Box", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 9, "Business Phone", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 10, "Business Phone2", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 11, "Home Address Street", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 12, "Home Address City", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 13, "Home Address State", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 14, "Home Address Postal Code", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 15, "Home Address Country", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 16, "Home Address Post Office Box", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 17, "Home Fax", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 18, "Home Phone", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 19, "Home Phone2", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 20, "Other Address Street", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 21, "Other Address City", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 22, "Other Address State", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 23, "Other Address Postal Code", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 24, "Other Address Country", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 25, "Other Phone", xlCentre, "0", FontName, FontSize, "ContactCommon")
            ' The three email sets each take four positions: Email1 at + 26 to + 29, Email2 at +
            ' 30 to + 33 and Email3 at + 34 to + 37.
            AddTitle(StartMeta, StartContactCommon + 26, "Email1 Address", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 27, "Email1 Display As", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 28, "Email1 Display Name", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 29, "Email1 Type", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 30, "Email2 Address", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 31, "Email2 Display As", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 32, "Email2 Display Name", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 33, "Email2 Type", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 34, "Email3 Address", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 35, "Email3 Display As", xlCentre, "0", FontName, FontSize, "ContactCommon")
            AddTitle(StartMeta, StartContactCommon + 36, "Email3 Display Name", xlCentre, "0", FontName, FontSize, "ContactCommon")
            ' Email3 Type at + 37 closes the Contact common group at 38 titles. With
            ' StartContactCommon at 500, it ends at 537.
            AddTitle(StartMeta, StartContactCommon + 37, "Email3 Type", xlCentre, "0", FontName, FontSize, "ContactCommon")
        End If

        'These are the contact 'Less' common properties
        If StartContactLessCommon <> 0 Then
            ' Contact less common titles run from + 0 to + 40 and all pass 0 under the
            ' ContactLessCommon label.
            AddTitle(StartMeta, StartContactLessCommon + 0, "Assistant Name", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 1, "Assistant Phone", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            ' Birthday passes 0, not a date format. A numeric value shows as a whole number, and a
            ' text value shows as written.
            AddTitle(StartMeta, StartContactLessCommon + 2, "Birthday", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 3, "Business Fax", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 4, "Business Home Page", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 5, "Callback Phone", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 6, "Car Phone", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 7, "Cellular Phone", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 8, "Children Names", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 9, "Company Main Phone", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 10, "Company Name", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 11, "Computer Network Name", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 12, "Contact Has Picture", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 13, "Customer Id", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 14, "Department Name", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            ' Display Name and Display Name Prefix take + 15 and + 16. The Email Display Name
            ' titles in the common group carry Email1, Email2 or Email3 in front, so the headings
            ' differ.
            AddTitle(StartMeta, StartContactLessCommon + 15, "Display Name", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 16, "Display Name Prefix", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 17, "Ftp Site", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 18, "Generation", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 19, "Given Name", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 20, "Government Id", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 21, "Hobbies", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 22, "Initials", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 23, "Instant Messenger Address", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 24, "Internet Free Busy Address", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 25, "Isdn", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 26, "Manager Name", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 27, "Middle Name", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 28, "Nickname", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 29, "Office Location", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 30, "Pager", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 31, "Personal Home Page", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 32, "Primary Fax", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 33, "Profession", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 34, "Radio Phone", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 35, "Spouse Name", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 36, "Surname", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 37, "Telex", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            ' Title2 stands apart from the System Title column.
            AddTitle(StartMeta, StartContactLessCommon + 38, "Title2", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            AddTitle(StartMeta, StartContactLessCommon + 39, "Tty Tdd Phone", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
            ' Wedding Anniversary at + 40 closes the group at 41 titles. Like Birthday, it passes
            ' 0.
            AddTitle(StartMeta, StartContactLessCommon + 40, "Wedding Anniversary", xlCentre, "0", FontName, FontSize, "ContactLessCommon")
        End If

        'Email common properties that are from the email category are not included elsewhere as will be duplicates
        'Some properties have category names that are the same as other categories and so are renamed with a '2'
        If StartEmailCommon <> 0 Then
            ' Email common titles take + 0 to + 7. Client Submit Time is the only one that passes
            ' "G".
            AddTitle(StartMeta, StartEmailCommon + 0, "Client Submit Time", xlCentre, "G", FontName, FontSize, "EmailCommon")
            AddTitle(StartMeta, StartEmailCommon + 1, "Received By Name", xlCentre, "0", FontName, FontSize, "EmailCommon")
            AddTitle(StartMeta, StartEmailCommon + 2, "Received By Email Address", xlCentre, "0", FontName, FontSize, "EmailCommon")
            AddTitle(StartMeta, StartEmailCommon + 3, "Display Bcc", xlCentre, "0", FontName, FontSize, "EmailCommon")
            AddTitle(StartMeta, StartEmailCommon + 4, "Display Cc", xlCentre, "0", FontName, FontSize, "EmailCommon")
            AddTitle(StartMeta, StartEmailCommon + 5, "Recipients", xlCentre, "0", FontName, FontSize, "EmailCommon")
            AddTitle(StartMeta, StartEmailCommon + 6, "Sender Email Address", xlCentre, "0", FontName, FontSize, "EmailCommon")
            ' Sent Representing Name at + 7 closes the Email common group at eight titles.
            AddTitle(StartMeta, StartEmailCommon + 7, "Sent Representing Name", xlCentre, "0", FontName, FontSize, "EmailCommon")
        End If

        'email less common properties
        If StartEmailLessCommon <> 0 Then
            ' Email less common titles run from + 0 to + 32 under their own label,
            ' EmailLessCommon.
            AddTitle(StartMeta, StartEmailLessCommon + 0, "Billing Information", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 1, "Delivery Report Requested", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 2, "Gender", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 3, "In Reply To", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 4, "Internet Code Page", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 5, "Internet Message Id", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 6, "Internet References", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 7, "Is Hidden", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 8, "Is Private", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 9, "Is Read Only", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 10, "Is System", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            ' Last Verb Execution Time, Provider Submit Time at + 13 and Report Time at + 27 are
            ' the only titles in this group that pass "G".
            AddTitle(StartMeta, StartEmailLessCommon + 11, "Last Verb Execution Time", xlCentre, "G", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 12, "Original Display To", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 13, "Provider Submit Time", xlCentre, "G", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 14, "Read Receipt Entry Id", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 15, "Read Receipt Requested", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 16, "Read Receipt Search Key", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 17, "Received By Address Type", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 18, "Received By Entry Id", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 19, "Received By Search Key", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 20, "Received Representing Address Type", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 21, "Received Representing Email Address", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 22, "Received Representing Entry Id", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 23, "Received Representing Name", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 24, "Received Representing Search Key", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 25, "Reply To", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 26, "Report Text", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 27, "Report Time", xlCentre, "G", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 28, "Sender Address Type", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 29, "Sent Representing Address Type", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            AddTitle(StartMeta, StartEmailLessCommon + 30, "Sent Representing Email Address", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            ' This Size heading is tagged EmailLessCommon and uses 0. The fixed Size (bytes)
            ' heading at position 8 uses #,##0;;, so a value of 0 shows as 0 here but blank there.
            AddTitle(StartMeta, StartEmailLessCommon + 31, "Size", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
            ' Subject Prefix at + 32 closes the Email less common group at 33 titles.
            AddTitle(StartMeta, StartEmailLessCommon + 32, "Subject Prefix", xlCentre, "0", FontName, FontSize, "EmailLessCommon")
        End If

        'communication body properties
        If StartCommunicationBody <> 0 Then
            ' Body text is long, so it is left aligned like Folder and File Name, not centred. The
            ' two columns after it are also left aligned.
            AddTitle(StartMeta, StartCommunicationBody + 0, "Body", xlLeft, "0", FontName, FontSize, "CommunicationBody")
            ' With lenCommunicationBody of 1, only the Body column gets a title. Any larger value
            ' adds both Body Html Text and Transport Message Headers, at +1 and +2.
            If lenCommunicationBody > 1 Then
                ' Body Html Text at + 1 is left aligned like Body, the only left-aligned titles
                ' outside the fixed columns.
                AddTitle(StartMeta, StartCommunicationBody + 1, "Body Html Text", xlLeft, "0", FontName, FontSize, "CommunicationBody")
                ' lenCommunicationBody is only compared with 1. A value of 0 or below gives Body
                ' alone, just as 1 does, and any value of 2 or more adds both titles.
                AddTitle(StartMeta, StartCommunicationBody + 2, "Transport Message Headers", xlLeft, "0", FontName, FontSize, "CommunicationBody")
            End If
        End If

    End Sub


End Class
