Imports System.Threading
Imports ShortCut

Public Class SubmitAndMenuTests

    ''' <summary>
    ''' Fills frmFinal with the names given and presses OK; answers the message boxes with OK, but
    ''' the offer to print the summary with Cancel.
    ''' </summary>
    Private Shared Function Submit(ByVal start As frmStart, ByVal typists As String) As List(Of String)
        ' frmFinal is modal too, so its own text is the first entry in the returned list, ahead of
        ' the boxes its OK opens.
        Return Answering(Sub(box)
                             If TypeOf box Is frmFinal Then
                                 Find(Of TextBox)(box, "txtTypist").Text = typists
                                 Find(Of TextBox)(box, "txtProofReader").Text = "Cy"
                                 Click(box, "btnOK_Click")
                                 ' Answering hands each form to the answer only once. If OK
                                 ' refuses and leaves frmFinal up, clicking Cancel here is the
                                 ' only thing that ends its ShowDialog and lets btnMove_Click
                                 ' return.
                                 If box.Visible Then Click(box, "btnCancel_Click")
                             Else
                                 ' AllText covers caption, controls and message text, so the print
                                 ' offer is recognised by words anywhere in it.
                                 box.DialogResult = If(AllText(box).Contains("print this summary"), DialogResult.Cancel, DialogResult.OK)
                             End If
                         End Sub, Sub() Click(start, "btnMove_Click"))
    End Function

    <Fact>
    Public Sub SubmitSavesTheNamesCopiesDeliverBchToDriveAOrCTempAndBuildsTheSummary()
        FreshBook()
        ColorBook()
        ' Cake and Soup go in section 1 and Pie in section 3, making three recipes. The summary's
        ' 2 for A counts the two in section 1.
        Dim cake As Integer = AddRecipe(1, "CAKE", 1)
        AddRecipe(1, "SOUP", 2)
        AddRecipe(3, "PIE", 1)
        Exec("UPDATE CusRecipes SET MultiPart='Y' WHERE id=" & cake)
        ' Cake is multi-part with two identical rows in CusRecipeTemp. Submitting is expected to
        ' leave just one.
        Exec("INSERT INTO CusRecipeTemp(RecipeID,Subheading,Ingredients) VALUES(" & cake & ",'Cake','flour'),(" & cake & ",'Cake','flour')")
        ' The start command makes these two folders, which stand in for drive A: and C:\Temp.
        Directory.CreateDirectory("A:")
        ' Both folders are relative, so they are made inside the working folder set by FreshBook.
        Directory.CreateDirectory("C:/Temp")
        Using start As New frmStart()
            start.Show()
            ' Typed under Mono, the lines of a text box end with a line feed alone.
            Dim said As List(Of String) = Submit(start, "Ann" & vbLf & "Bob")
            Assert.Contains("copied to Drive A", said(2))
            Assert.Contains("3 recipes were copied", said(3))
            Assert.Equal({"Ann" & vbCrLf & "Bob|Cy"}, Rows("SELECT Typist,ProofReader FROM OPPINQ"))
            Assert.Single(Rows("SELECT id FROM CusRecipeTemp"))
            Assert.True(File.Exists("deliver.bch"))
            Assert.True(File.Exists("A:/deliver.bch"))
            ' Each line is trimmed at the end, so a padded row matches once its trailing spaces
            ' go. "A - Soups" padded to 50, then "2" right-aligned in 10, ends at the count.
            Dim summary As String() = File.ReadAllLines("summary.txt").Select(Function(l) l.TrimEnd()).ToArray()
            Assert.Contains("Total Number of Recipes: 3", summary)
            ' The two lines after the one starting "These recipes" are skipped. Each name then
            ' comes on its own line with its role, typists before the proofreader.
            Assert.Equal({"Ann, Typist", "Bob, Typist", "Cy, Proofreader"}, summary.SkipWhile(Function(l) Not l.StartsWith("These recipes")).Skip(2).Take(3))
            Assert.Contains("Dividers: 3 Rennovio Color Dividers", summary)
            Assert.Contains("A - Soups".PadRight(50) & "2".PadLeft(10), summary)
            Assert.Contains("B - Breads".PadRight(50) & "0".PadLeft(10), summary)

            ' The second submit, made while A: already holds deliver.bch, is expected to report
            ' and write to C:/Temp instead.
            said = Submit(start, "Ann")
            Assert.Contains("copied to C:\Temp", said(2))
            Assert.True(File.Exists("C:/Temp/deliver.bch"))
        End Using
    End Sub

    <Fact>
    Public Sub SubmitWithoutATypistIsRefusedAndCancelSubmitsNothing()
        FreshBook()
        ColorBook()
        Using start As New frmStart()
            start.Show()
            ' A typist of spaces only is refused. The two entries are frmFinal's text and the
            ' refusal, so no further box opens, no deliver.bch is written, and Cy is not saved.
            Dim said As List(Of String) = Submit(start, "  ")
            Assert.Contains("at least one typist", said.Last())
            Assert.Equal(2, said.Count)
        End Using
        Assert.False(File.Exists("deliver.bch"))
        Assert.Equal({"|"}, Rows("SELECT Typist,ProofReader FROM OPPINQ"))
    End Sub

    <Fact>
    Public Sub PrinterSettingsOpenThePrintDialogForTheStartPagesDocument()
        FreshBook()
        ColorBook()
        Using start As New frmStart()
            start.Show()
            ' Printer settings opens exactly one modal box, answered Cancel. It shows the dialog
            ' whose Document is the page's pdoc1.
            Dim shown As List(Of String) = Answering(DialogResult.Cancel, Sub() Click(start, "btnSetting_Click"))
            Assert.Single(shown)
            Assert.Same(start.pdoc1, start.pDialog1.Document)
        End Using
    End Sub

    <Fact>
    Public Sub MenuOpensRecipeEntryAndTheProofReportWhenNoPageIsOpen()
        FreshBook()
        ColorBook()
        Using frame As New Form1()
            frame.Show()
            ' Running inside Answering catches any box that opens; the empty list shows neither
            ' menu command shows a message once the single start page is closed.
            Dim said As List(Of String) = Answering(DialogResult.OK, Sub()
                                                                         frame.MdiChildren.Single().Close()
                                                                         Click(frame, "menuEdit_Click")
                                                                         Assert.IsType(Of frmRecipe)(frame.MdiChildren.Single())
                                                                         frame.MdiChildren.Single().Close()
                                                                         Click(frame, "menuReport_Click")
                                                                         Assert.IsType(Of frmProof)(frame.MdiChildren.Single())
                                                                     End Sub)
            Assert.Empty(said)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheTitleVersionAndCopyright()
        FreshBook()
        Using frame As New Form1()
            frame.Show()
            ' The About form is closed through its own btnOK_Click rather than by setting
            ' DialogResult.
            Dim shown As List(Of String) = Answering(Sub(box) Click(box, "btnOK_Click"), Sub() Click(frame, "menuAbout_Click"))
            Assert.Contains(frame.Text, shown.Single())
            Assert.Contains("Version 2.060815 Build 1319", shown.Single())
            Assert.Contains("Copyright 1995-2006", shown.Single())
        End Using
    End Sub

    <Fact>
    Public Sub HelpStartsTheViewerOnHelpfileChmInTheProgramsFolder()
        Dim folder As String = FreshBook()
        Dim viewer As String = Path.Combine(folder, "viewer.sh")
        ' The script writes its arguments to "shown" in the temp folder. The test relies on Mono's
        ' help call starting the program named by MONO_HELP_VIEWER.
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" > " & folder & "/shown" & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Using frame As New Form1()
            frame.Show()
            Click(frame, "menuHelp_Click")
        End Using
        ' The viewer runs as a separate process, so the file is polled up to 50 times at 100 ms,
        ' about five seconds.
        For wait As Integer = 1 To 50
            If File.Exists("shown") AndAlso File.ReadAllText("shown") <> "" Then Exit For
            Thread.Sleep(100)
        Next
        ' The path passed must be helpfile.chm in Application.StartupPath, not in the working
        ' folder.
        Assert.Equal(Path.Combine(Application.StartupPath, "helpfile.chm"), File.ReadAllText("shown").Trim())
    End Sub

    <Fact>
    Public Sub ExitAsksFirstThenRemovesUntitledRecipesAndEnds()
        ' The program runs its frame with Application.Run, and Exit ends that loop, so it runs on a
        ' thread of its own here.
        Dim asked As New List(Of String)
        Dim stillOpen As Boolean
        ' An exception on the program's thread would otherwise be lost; it is kept here and
        ' asserted null after Join.
        Dim failure As Exception = Nothing
        Dim program As New Thread(Sub()
                                      Try
                                          Dim frame As New Form1()
                                          AddHandler frame.Shown, Sub()
                                                                      asked.AddRange(Answering(DialogResult.No, Sub() Click(frame, "menuExit_Click")))
                                                                      ' After the No, the frame must still be undisposed
                                                                      ' and both recipes must remain, so nothing was
                                                                      ' removed before the answer.
                                                                      stillOpen = Not frame.IsDisposed AndAlso Rows("SELECT id FROM CusRecipes").Count = 2
                                                                      asked.AddRange(Answering(DialogResult.Yes, Sub() Click(frame, "menuExit_Click")))
                                                                  End Sub
                                          Application.Run(frame)
                                      Catch ex As Exception
                                          failure = ex
                                      End Try
                                  End Sub)
        FreshBook()
        ColorBook()
        AddRecipe(1, "SOUP", 1)
        ' This recipe has an empty title, which the Yes answer is expected to remove, leaving only
        ' SOUP.
        AddRecipe(1, "", 2)
        program.Start()
        ' Join returns False if Application.Run has not ended within 30 seconds, which fails the
        ' test instead of hanging it.
        Assert.True(program.Join(30000))
        Assert.Null(failure)
        Assert.True(stillOpen)
        Assert.Equal(2, asked.Count)
        ' Each of the two exits asks the same question once, whichever answer it gets.
        Assert.All(asked, Sub(a) Assert.Contains("Are you sure that you want to exit application?", a))
        Assert.Equal({"SOUP"}, Rows("SELECT Title FROM CusRecipes"))
    End Sub
End Class
