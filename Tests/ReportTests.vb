Imports System.Drawing.Printing
Imports ShortCut

Public Class ReportTests

    ''' <summary>
    ''' Answers the program's question with OK and its print dialog with Cancel, so the report file
    ''' is written and nothing is printed.
    ''' </summary>
    Private Shared Function ReportOnly(ByVal body As Action) As List(Of String)
        ' Message boxes are recognised by their form type name, MessageBoxForm; every other
        ' dialog, such as the print dialog, is cancelled.
        Return Answering(Sub(box) box.DialogResult = If(box.GetType().Name = "MessageBoxForm", DialogResult.OK, DialogResult.Cancel), body)
    End Function

    Private Shared Function Report(ByVal name As String) As String()
        ' Trailing spaces are trimmed, so padded lines compare without their tail while leading
        ' indentation is kept.
        Return File.ReadAllLines(name).Select(Function(l) l.TrimEnd()).ToArray()
    End Function

    ''' <summary>
    ''' Section A gets two recipes, B none and C one, so every report has a section with zero
    ''' recipes.
    ''' </summary>
    Private Shared Sub ThreeSectionBook()
        FreshBook()
        ColorBook()
        AddRecipe(1, "BEAN SOUP", 1)
        AddRecipe(1, "ONION SOUP", 2)
        AddRecipe(3, "PIE", 1)
    End Sub

    <Fact>
    Public Sub TallyCountsRecipesPerSectionOnScreenAndInTallyTxt()
        ThreeSectionBook()
        Using screen As New frmRecipe()
            screen.Show()
            Click(screen, "btnTally_Click")
            Dim shown As String() = screen.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "=" & i.SubItems(1).Text).ToArray()
            Assert.Equal({"A - Soups=2", "B - Breads=0", "C - Desserts=1", "=", "TOTAL=3"}, shown)
            Assert.Equal(2, ReportOnly(Sub() Click(screen, "Button7_Click")).Count)
        End Using
        Dim tally As String() = Report("tally.txt")
        Assert.Equal("TALLY  REPORT", tally(1))
        Assert.Equal({"A - Soups".PadRight(50) & "2".PadLeft(10), "B - Breads".PadRight(50) & "0".PadLeft(10), "C - Desserts".PadRight(50) & "1".PadLeft(10)}, tally.Skip(9).Take(3))
        Assert.Contains("TOTAL".PadRight(50) & "3".PadLeft(10), tally)
    End Sub

    <Fact>
    Public Sub TitleReportListsEachSectionsTitlesAndCounts()
        ThreeSectionBook()
        Using screen As New frmRecipe()
            screen.Show()
            ReportOnly(Sub() Click(screen, "Button5_Click"))
        End Using
        Dim titles As String() = Report("title.txt")
        Assert.Equal({"A - Soups", "--------------------------------------------------------", "        BEAN SOUP", "        ONION SOUP", "",
                      "Number of recipes in this section: 2"}, titles.Take(6))
        Assert.Contains("Number of recipes in this section: 0", titles)
        Assert.Contains("        PIE", titles)
        Assert.Contains("Total number of recipes: 3", titles)
    End Sub

    <Fact>
    Public Sub PrintRecipeKeepsTypedLinesWholeAndWrapsLongLinesAt68()
        FreshBook()
        ColorBook()
        Dim longLine As String = String.Join(" ", Enumerable.Repeat("stir gently", 10))
        ' Typed as Mono's text box ends lines: a line feed alone, 77 characters in all.
        Dim typed As String() = {"2 c. flour", "1 Tbsp. baking powder", "1/4 c. sugar", "1/2 c. butter", "2/3 c. milk", "1 egg"}
        AddRecipe(1, "BEAN SOUP", 1, String.Join(vbLf, typed), longLine)
        Using screen As New frmRecipe()
            screen.Show()
            screen.txtEditRecipe.Text = "1"
            PressEnter(screen, "txtEditRecipe_KeyDown")
            screen.txtSubtitle.Text = "Hearty"
            ReportOnly(Sub() Click(screen, "btnPrintRecipe_Click"))
        End Using
        Dim recipe As String() = Report("recipe.txt")
        Assert.Equal("Section: A - Soups", recipe(5))
        Assert.Equal({"BEAN SOUP", "( Hearty )", ""}.Concat(typed).Concat({""}), recipe.Skip(8).Take(10))
        Dim method As String() = recipe.Skip(18).TakeWhile(Function(l) l <> "").ToArray()
        Assert.Equal(longLine, String.Join(" ", method))
        Assert.All(method, Sub(l) Assert.True(l.Length <= 69))
        Assert.True(method.Length > 1)
    End Sub

    <Fact>
    Public Sub PrintRecipeWritesEveryPartEvenOneWithoutASubheading()
        FreshBook()
        ColorBook()
        Dim cake As Integer = AddRecipe(1, "CAKE", 1)
        Exec("UPDATE CusRecipes SET MultiPart='Y' WHERE id=" & cake)
        Exec("INSERT INTO CusRecipeTemp(RecipeID,Subheading,Ingredients,Method) VALUES(" & cake & ",'Cake','2 c. flour','Bake.'),(" & cake & ",NULL,'1 c. cream','Whip.')")
        Using screen As New frmRecipe()
            screen.Show()
            screen.txtEditRecipe.Text = "1"
            PressEnter(screen, "txtEditRecipe_KeyDown")
            Assert.Equal(2, ReportOnly(Sub() Click(screen, "btnPrintRecipe_Click")).Count)
        End Using
        Dim recipe As String() = Report("recipe.txt")
        Assert.Equal({"Cake", "", "2 c. flour", "", "Bake.", "", "", "1 c. cream", "", "Whip."}, recipe.Skip(10).Take(10))
        Assert.Equal("******  END OF REPORT *****", recipe.Last())
    End Sub

    <Fact>
    Public Sub ProofReportPrintsOneSectionOrAllWithPartsAndWrapping()
        ThreeSectionBook()
        Dim longLine As String = String.Join(" ", Enumerable.Repeat("cream the butter", 8))
        Dim cake As Integer = AddRecipe(3, "CAKE", 2)
        Exec("UPDATE CusRecipes SET MultiPart='Y',Submitter='Ann' WHERE id=" & cake)
        Exec("INSERT INTO CusRecipeTemp(RecipeID,Subheading,Ingredients,Method) VALUES(" & cake & ",'Frosting','1 c. sugar','" & longLine & "')")
        Using proof As New frmProof()
            proof.Show()
            proof.listSection.SelectedIndex = 2
            ReportOnly(Sub() Click(proof, "btnPrintSection_Click"))
            Dim section As String() = Report("recipe.txt")
            Assert.Equal("Section: C - Desserts", section(0))
            Assert.DoesNotContain("Section: A - Soups", section)
            Assert.Contains("    Frosting", section)
            Assert.Contains("Ann".PadLeft(68), section)
            Assert.Contains("Total number of recipes: 2", section)
            Dim wrapped As String() = section.SkipWhile(Function(l) l <> "1 c. sugar").Skip(1).Take(2).ToArray()
            Assert.Equal(longLine, String.Join(" ", wrapped))

            ReportOnly(Sub() Click(proof, "btnPrintAll_Click"))
            Dim all As String() = Report("recipe.txt")
            Assert.Equal({"Section: A - Soups", "Section: B - Breads", "Section: C - Desserts"}, all.Where(Function(l) l.StartsWith("Section: ")))
            Assert.Contains("Total number of recipes: 4", all)
        End Using
    End Sub

    <Fact>
    Public Sub PrintPageHandlersTakeAtMost51LinesAndAddAPageOnlyForLinesLeft()
        FreshBook()
        For Each lines As Integer In {50, 51, 103}
            File.WriteAllLines("summary.txt", Enumerable.Range(1, lines).Select(Function(n) "line " & n))
            File.Copy("summary.txt", "recipe.txt", True)
            Using start As New frmStart(), screen As New frmRecipe()
                Assert.Equal((lines + 50) \ 51, PagesPrinted(start, "PrepareSummary", "PrintSummary", "FinishedSummary"))
                Assert.Equal((lines + 50) \ 51, PagesPrinted(screen, "PrepareRecipe", "PrintRecipe", "FinishedRecipe"))
            End Using
        Next
    End Sub

    ''' <summary>
    ''' PreviewPrintController records pages instead of printing them. The form's own handlers,
    ''' named by string, are called through Run with the document's event arguments, and the number
    ''' of recorded pages is returned.
    ''' </summary>
    Private Shared Function PagesPrinted(ByVal form As Object, ByVal prepare As String, ByVal page As String, ByVal finish As String) As Integer
        Dim preview As New PreviewPrintController()
        Using doc As New PrintDocument()
            doc.PrintController = preview
            AddHandler doc.BeginPrint, Sub(s, e) Run(form, prepare, s, e)
            AddHandler doc.PrintPage, Sub(s, e) Run(form, page, s, e)
            AddHandler doc.EndPrint, Sub(s, e) Run(form, finish, s, e)
            doc.Print()
        End Using
        Return preview.GetPreviewPageInfo().Length
    End Function

    <Fact>
    Public Sub WordWrapLosesNoCharacterAndKeepsTheWordOrder()
        Assert.Equal("ab cd " & vbCrLf & "ef", WordWrap("ab cd ef", 5))
        Assert.Equal(vbCrLf & "abcdef " & vbCrLf & "ghij " & vbCrLf & "kl", WordWrap("abcdefghij kl", 5))
        Assert.Equal("xy " & vbCrLf & "abcdef " & vbCrLf & "ghij " & vbCrLf & "kl", WordWrap("xy abcdefghij kl", 5))
    End Sub

    <Fact>
    Public Sub DeleteEmptyTitleRemovesOnlyUntitledRecipes()
        FreshBook()
        ColorBook()
        AddRecipe(1, "SOUP", 1)
        AddRecipe(1, "", 2)
        Exec("INSERT INTO CusRecipes(Category,Title,Sequency) VALUES(1,NULL,3)")
        DeleteEmptyTitle()
        Assert.Equal({"SOUP|1", "|3"}, Rows("SELECT Title,Sequency FROM CusRecipes ORDER BY Sequency"))
    End Sub

    <Fact>
    Public Sub ClearDuplicatePartKeepsTheFirstOfRepeatedParts()
        FreshBook()
        ColorBook()
        Dim cake As Integer = AddRecipe(1, "CAKE", 1)
        Dim soup As Integer = AddRecipe(1, "SOUP", 2)
        Exec("UPDATE CusRecipes SET MultiPart='Y' WHERE id=" & cake)
        For Each part As String In {"'Cake','flour'", "'Cake','sugar'", "'','eggs'", "'','eggs'", "'','milk'"}
            Exec("INSERT INTO CusRecipeTemp(RecipeID,Subheading,Ingredients) VALUES(" & cake & "," & part & ")")
        Next
        Exec("INSERT INTO CusRecipeTemp(RecipeID,Subheading,Ingredients) VALUES(" & soup & ",'Cake','flour'),(" & soup & ",'Cake','flour')")
        ' A part with no subheading at all, as a part first made by ticking Multi-Part is stored.
        Exec("INSERT INTO CusRecipeTemp(RecipeID,Subheading,Ingredients) VALUES(" & cake & ",NULL,'milk')")
        ClearDuplicatePart()
        Assert.Equal({"Cake|flour", "|eggs", "|milk"}, Rows("SELECT Subheading,Ingredients FROM CusRecipeTemp WHERE RecipeID=" & cake & " ORDER BY id"))
        Assert.Equal(2, Rows("SELECT id FROM CusRecipeTemp WHERE RecipeID=" & soup).Count)
    End Sub
End Class
