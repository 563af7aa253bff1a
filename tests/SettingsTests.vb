Imports System.Reflection

Public Class SettingsTests

    <Fact>
    Public Sub ListsTheGroupsAndOnClosingEndsTheEngineAndOpensTheTable()
        Engine.dt = New DataTable
        Dim screen As New Settings
        ' Sub Main's context, which the screen hands the table window on closing.
        GetType(Settings).Assembly.GetType("IxsaVia.Program").GetField("Context", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, New ApplicationContext(screen))
        screen.Show()
        ' Counting the table windows already open lets the check after closing require exactly one
        ' new one.
        Dim tables = Application.OpenForms.OfType(Of Tablee)().Count()

        Assert.Equal(27, screen.Controls.OfType(Of CheckedListBox)().Single().Items.Count)
        ' There are 27 groups, and Photo GPS is the twelfth of them.
        Assert.Equal("Photo GPS", screen.Controls.OfType(Of CheckedListBox)().Single().Items(11))
        Dim progress = screen.Controls.OfType(Of Label)().Single()
        screen.Close()

        Assert.Equal(tables + 1, Application.OpenForms.OfType(Of Tablee)().Count())
        ' The label was taken before closing, and its text must end with "Finished." once the run
        ' is over.
        Assert.EndsWith("Finished.", progress.Text)
        ' Closing the new table window keeps later tests' counts of open windows correct.
        Application.OpenForms.OfType(Of Tablee)().Last().Close()
    End Sub

End Class
