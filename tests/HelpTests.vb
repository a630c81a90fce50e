Public Class HelpTests

    ' btnHelp_Click opens helpfile.chm and F1 opens helpFile.htm from the program's own folder.
    <Fact>
    Public Sub BothHelpFilesStandBesideTheProgram()
        Dim folder As String = Path.GetDirectoryName(New Uri(GetType(SyneTix.formview).Assembly.CodeBase).LocalPath)
        Assert.True(File.Exists(Path.Combine(folder, "helpfile.chm")))
        Assert.True(File.Exists(Path.Combine(folder, "helpFile.htm")))
    End Sub

End Class
