Namespace Microsoft.WindowsAPICodePack.Shell

    Partial Friend Module Reader

        Sub ReadPicture(path As String, values As Dictionary(Of String, Object))
        End Sub

    End Module

End Namespace
