'Each test backs a small tree up through the real MainForm, as a user does: boxes filled, Backup clicked.
Public Class BackupTests
    Implements IDisposable

    ''' <summary>
    ''' A random folder under the temp path gives each test its own tree, and Dispose removes all of
    ''' it recursively.
    ''' </summary>
    Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _from As String = Path.Combine(_root, "from")
    Private ReadOnly _to As String = Path.Combine(_root, "to")

    Public Sub New()
        ' CreateDirectory makes "from", "a" and "b" in one call, so the source holds 2 subfolders
        ' and 3 files over three levels, the counts the first test expects.
        Directory.CreateDirectory(Path.Combine(_from, "a", "b"))
        File.WriteAllText(Path.Combine(_from, "x.txt"), "x")
        File.WriteAllText(Path.Combine(_from, "a", "y.txt"), "y")
        File.WriteAllText(Path.Combine(_from, "a", "b", "z.txt"), "z")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_root, True)
    End Sub

    'Clicks Backup and pumps the form's messages until the count and the copy have both reported END
    Private Function RunBackup() As Form
        Dim Main As Form = New MainForm()
        Main.Show()
        Main.Controls("FromPathTextBox").Text = _from
        Main.Controls("ToPathTextBox").Text = _to
        CType(Main.Controls("BackupButton"), Button).PerformClick()
        ' The Assert inside the loop fails the test after 30 seconds instead of letting it wait
        ' forever.
        Dim Limit As Date = Date.Now.AddSeconds(30)
        Do Until Main.Controls("CountStatusLabel").Text = "Count: END" AndAlso Main.Controls("CopyStatusLabel").Text = "Copy: END"
            Assert.True(Date.Now < Limit, "The backup did not report END in time.")
            ' The Update calls arrive through Invoke, which needs this thread to process messages,
            ' so without DoEvents the labels would never change.
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return Main
    End Function

    <Fact>
    Public Sub CountShowsTheFoldersAndFilesFound()
        Using Main As Form = RunBackup()
            Assert.Equal("Folders found: 2", Main.Controls("FoldersLabel").Text)
            Assert.Equal("Files found: 3", Main.Controls("FilesLabel").Text)
        End Using
    End Sub

    <Fact>
    Public Sub BackupCopiesEachFileToItsRelativePath()
        Using Main As Form = RunBackup()
            ' Only the prefix is checked because the total after "of" is whatever the count thread
            ' had reported when the copy last reported.
            Assert.StartsWith("Files copied: 3 of", Main.Controls("CopiedLabel").Text)
        End Using
        For Each Name As String In {"x.txt", Path.Combine("a", "y.txt"), Path.Combine("a", "b", "z.txt")}
            Assert.Equal(File.ReadAllText(Path.Combine(_from, Name)), File.ReadAllText(Path.Combine(_to, Name)))
        Next
    End Sub

    <Fact>
    Public Sub SecondBackupSkipsOnlyFilesWithTheSameLastWriteTime()
        ' The first run builds the destination. Then x.txt differs in content but matches the
        ' source's write time, while y.txt is older, so only y.txt should be copied again.
        RunBackup().Dispose()
        Dim Same As String = Path.Combine(_to, "x.txt")
        Dim Older As String = Path.Combine(_to, "a", "y.txt")
        File.WriteAllText(Same, "kept")
        File.SetLastWriteTime(Same, New Date(2024, 1, 1))
        File.SetLastWriteTime(Path.Combine(_from, "x.txt"), New Date(2024, 1, 1))
        File.WriteAllText(Older, "old")
        File.SetLastWriteTime(Older, New Date(2020, 1, 1))

        RunBackup().Dispose()
        Assert.Equal("kept", File.ReadAllText(Same))
        Assert.Equal("y", File.ReadAllText(Older))
    End Sub

    <Fact>
    Public Sub FileThatCannotBeCopiedIsLoggedAndTheRestCopied()
        'A file where the folder "a" belongs stops the copies beneath it
        Directory.CreateDirectory(_to)
        File.WriteAllText(Path.Combine(_to, "a"), "")
        ' The log sits in the current directory; deleting it first means the check below sees only
        ' this run's entries.
        File.Delete("BackupLog.txt")

        RunBackup().Dispose()
        Assert.Contains("TIME OF LOG ENTRY", File.ReadAllText("BackupLog.txt"))
        ' x.txt lies outside "a", so it is still copied.
        Assert.Equal("x", File.ReadAllText(Path.Combine(_to, "x.txt")))
    End Sub

End Class
