''' <summary>
''' Runs CusAction.exe under mono as a separate process with an argument list, then checks the
''' combined console output for exception names and the files for their effects. The shortcut test
''' instead calls the create and remove methods of CusAction.Form1 directly. Each test gets its own
''' temporary folders from NewFolder, so tests never share files.
''' </summary>
Public Class CusActionTests

    ''' <summary>
    ''' Runs CusAction.exe as the installer does, and waits for it to end by itself.
    ''' </summary>
    Private Shared Function RunCusAction(ByVal ParamArray args() As String) As String
        ' Every argument is wrapped in double quotes and joined with spaces, including the program
        ' path beside the test assembly, so a temp path with spaces still arrives as one argument.
        Dim start As New ProcessStartInfo("mono", String.Join(" ", {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CusAction.exe")}.Concat(args).Select(Function(a) """" & a & """")))
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        start.RedirectStandardError = True
        Using program As Process = Process.Start(start)
            ' Standard output and standard error are joined into one string, so an exception name
            ' from either stream is found by one Contains check.
            Dim output As String = program.StandardOutput.ReadToEnd() & program.StandardError.ReadToEnd()
            ' If the program has not ended within 60000 ms, the assertion fails instead of the
            ' test waiting on it.
            Assert.True(program.WaitForExit(60000))
            Return output
        End Using
    End Function

    Private Shared Function NewFolder() As String
        ' The "N" format gives 32 hex digits with no hyphens, so each call makes a new, distinct
        ' folder.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "cusaction-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' The trailing "/" lets callers add a file name directly, as in source & "ShortCut.exe".
        Return folder & "/"
    End Function

    <Fact>
    Public Sub InstallCopiesShortCutExeOverTheOlderCopyAndEnds()
        Dim source As String = NewFolder()
        Dim target As String = NewFolder()
        File.WriteAllText(source & "ShortCut.exe", "new build")
        File.WriteAllText(target & "ShortCut.exe", "old build")
        Assert.DoesNotContain("Exception", RunCusAction("i", "OP", source, target))
        Assert.Equal("new build", File.ReadAllText(target & "ShortCut.exe"))
    End Sub

    <Fact>
    Public Sub UninstallEndsAndTooFewArgumentsFail()
        Assert.DoesNotContain("Exception", RunCusAction("u", "OP", "A3", "A4"))
        ' With only "i" and "OP", the test expects IndexOutOfRangeException in the output, because
        ' the program reads argument positions that were not supplied.
        Assert.Contains("IndexOutOfRangeException", RunCusAction("i", "OP"))
    End Sub

    <Fact>
    Public Sub ShortcutsAreSavedInTheFolderGivenAndRemovedFromIt()
        Dim desktop As String = NewFolder()
        Using action As New CusAction.Form1()
            ' The link is written as MyNewShortcut.lnk in the folder given, as key=value lines;
            ' WorkingDirectory keeps that folder exactly, trailing slash included.
            Assert.True(action.CreateShortCutOnDesktop(desktop, "/opt/shortcut/ShortCut.exe", "", ""))
            Dim link As String() = File.ReadAllLines(desktop & "MyNewShortcut.lnk")
            Assert.Contains("TargetPath=/opt/shortcut/ShortCut.exe", link)
            Assert.Contains("WorkingDirectory=" & desktop, link)
            Assert.True(action.RemoveShortCutOnDesktop(desktop, "/opt/shortcut/ShortCut.exe", "", ""))
            Assert.False(File.Exists(desktop & "MyNewShortcut.lnk"))
        End Using
    End Sub
End Class
