''' <summary>
''' Tests that cataloguing fills the media columns from each file's own content. A sample MP3 and
''' MP4 are copied from the test output's Data folder, and a text file named .mp3 sits beside them.
''' Catalogue runs with the audio, music, video and recorded-TV groups, and the test then reads
''' cells back by file name. Cells turns DBNull into "" so blanks compare as empty strings, and the
''' unreadable file must still get a row with its media cells blank.
''' </summary>
Public Class MediaTests

    ''' <summary>The named cells of a file's row, a null cell as "".</summary>
    Private Shared Function Cells(name As String, ParamArray columns As String()) As String()
        ' Single throws unless exactly one row has this name, so each file name in the folder must
        ' be unique.
        Dim row = Engine.dt.Rows.Cast(Of DataRow)().Single(Function(r) r("Folder or File Name") = name)
        Return columns.Select(Function(c) If(IsDBNull(row(c)), "", CStr(row(c)))).ToArray()
    End Function

    <Fact>
    Public Sub FillsAudioMusicVideoAndMediaColumnsFromTagsAndStreamHeaders()
        Dim root = NewFolder()
        For Each name In {"song.mp3", "clip.mp4"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", name), Path.Combine(root, name))
        Next
        File.WriteAllText(Path.Combine(root, "broken.mp3"), "not a stream")

        Catalogue(root, "StandardCommon", "StandardAuthors", "Media", "Audio", "Music", "Video", "RecordedTV")

        Assert.Equal({"Ann Lee", "Quiet Songs", "Ambient", "3", "2021", "1", "8000", "8000"},
                     Cells("song.mp3", "Artist", "Album Title", "Genre", "Track Number", "Year", "Channel Count", "Sample Rate", "Encoding Bitrate"))
        Assert.Equal({"Hush", "Ann Lee"}, Cells("song.mp3", "Title", "Authors"))
        ' StartsWith is used because the duration can carry more fractional digits than the prefix
        ' checked here.
        Assert.StartsWith("00:00:01.1", Cells("song.mp3", "Duration")(0))
        Assert.Equal({"32", "24", "25000", "25", "00:00:01.0"}, Cells("clip.mp4", "Frame Width", "Frame Height", "Frame Rate", "Frame Count", "Duration"))
        Assert.Equal({"", "", "", ""}, Cells("clip.mp4", "Artist", "Channel Count", "Episode Name", "Date Content Expires"))
        Assert.Equal({"", "", "", ""}, Cells("broken.mp3", "Artist", "Sample Rate", "Duration", "Year"))
    End Sub

End Class
