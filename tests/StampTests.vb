''' <summary>
''' Checks renaming with a date prefix, both through the built program started as its own process
''' and through Utility.rename called directly. Each test works in a fresh temporary folder from
''' Settings.NewFolder.
''' </summary>
Public Class StampTests

    Private ReadOnly strDate As String = Format(Now, "yyyy_MM_dd")

    <Fact>
    Public Sub StartWithAFilePathMakesADatedCopyBesideIt()
        Settings.Clear()
        Dim strFile As String = Path.Combine(Settings.NewFolder(), "report.txt")
        File.WriteAllText(strFile, "hello")
        Dim strExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "prjQuickRename.exe")
        ' The exe path and the file path are each wrapped in quotes, so spaces in the temp path
        ' stay one argument.
        Dim objStartInfo As New ProcessStartInfo("mono", """" & strExe & """ """ & strFile & """")
        objStartInfo.UseShellExecute = False
        Using objProcess As Process = Process.Start(objStartInfo)
            Assert.True(objProcess.WaitForExit(60000))
        End Using

        ' The original keeps its content, so the program makes a copy beside it rather than moving
        ' the file.
        Assert.Equal("hello", File.ReadAllText(strFile))
        Assert.Equal("hello", File.ReadAllText(Path.Combine(Path.GetDirectoryName(strFile), strDate & "report.txt")))
    End Sub

    <Fact>
    Public Sub PersonalTagGoesBetweenDateAndName()
        Dim objUtility As New Utility
        objUtility.FileNamingOption = "1"
        objUtility.PersonalizeOption = "abc"
        Dim strFile As String = Path.Combine(Settings.NewFolder(), "report.txt")
        File.WriteAllText(strFile, "hello")

        Assert.True(objUtility.rename(strFile))
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(strFile), strDate & "_abc_report.txt")))
    End Sub

    <Fact>
    Public Sub WhenTheDatedNameExistsTheOptionDecides()
        Dim objUtility As New Utility
        objUtility.FileNamingOption = "0"
        Dim strFolder As String = Settings.NewFolder()
        Dim strFile As String = Path.Combine(strFolder, "report.txt")
        Dim strDated As String = Path.Combine(strFolder, strDate & "report.txt")
        File.WriteAllText(strFile, "new")
        File.WriteAllText(strDated, "old")

        objUtility.OverWriteOption = "0"
        Assert.False(objUtility.rename(strFile))
        ' Code "0" refuses and leaves the old file. The error text names the blocking path, and
        ' the log beside the executable must contain it.
        Assert.Contains(strDated, objUtility.ErrorString)
        Assert.Equal("old", File.ReadAllText(strDated))
        Assert.Contains(objUtility.ErrorString, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "prjQuickRename.log")))

        objUtility.OverWriteOption = "2"
        Assert.True(objUtility.rename(strFile))
        ' Code "2" adds the time to the name, and each ?? matches one two-character group, for
        ' example strDate & "_14_05_09report.txt". The old dated file stays.
        Assert.Single(Directory.GetFiles(strFolder, strDate & "_??_??_??report.txt"))
        Assert.Equal("old", File.ReadAllText(strDated))

        objUtility.OverWriteOption = "1"
        Assert.True(objUtility.rename(strFile))
        ' Code "1" overwrites the existing dated file with the new content.
        Assert.Equal("new", File.ReadAllText(strDated))
    End Sub

    <Fact>
    Public Sub APathThatIsNoFileGivesFalse()
        Assert.False(New Utility().rename(Path.Combine(Settings.NewFolder(), "missing.txt")))
    End Sub

End Class
