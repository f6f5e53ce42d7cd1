Imports ShortCut

Public Class RecipeTests

    ''' <summary>
    ''' Calling Show runs the form's Load handler, so the list and panels are filled before a test
    ''' touches them; the caller disposes the form through Using.
    ''' </summary>
    Private Shared Function OpenRecipes() As frmRecipe
        Dim screen As New frmRecipe()
        screen.Show()
        Return screen
    End Function

    ''' <summary>
    ''' Returns the list entries as they are displayed, a number, " - " and the title, e.g. "1 -
    ''' BEAN SOUP".
    ''' </summary>
    Private Shared Function Titles(ByVal screen As frmRecipe) As String()
        Return screen.listRecipe.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub NewRecipeIsSavedUpperCasedAndListedUnderItsNumber()
        FreshBook()
        ColorBook()
        AddRecipe(1, "BEAN SOUP", 1)
        Using screen As frmRecipe = OpenRecipes()
            Click(screen, "btnAddRecipe_Click")
            Assert.True(screen.Panel3.Visible)
            Assert.Equal("2", screen.lblRecipeNum.Text)
            screen.txtTitle.Text = "Potato soup"
            screen.txtIngredients.Text = "3 potatoes"
            screen.txtMethod.Text = "Boil."
            screen.txtSubmitter.Text = "Ann"
            Click(screen, "Exit_Click")
            Assert.True(screen.Panel1.Visible)
            Assert.Equal({"1 - BEAN SOUP", "2 - POTATO SOUP"}, Titles(screen))
        End Using
        ' Rows returns one string per row with the columns joined by "|": category 1, MultiPart N
        ' and Sequency 2 for the second recipe.
        Assert.Equal("1|POTATO SOUP|3 potatoes|Boil.|Ann|N|2", Rows("SELECT Category,Title,Ingredients,Method,Submitter,MultiPart,Sequency FROM CusRecipes WHERE Title='POTATO SOUP'").Single())
    End Sub

    <Fact>
    Public Sub MissingTitleIsRefusedAndBlankRecipeIsDropped()
        FreshBook()
        ColorBook()
        Using screen As frmRecipe = OpenRecipes()
            Click(screen, "btnAddRecipe_Click")
            screen.txtIngredients.Text = "1 egg"
            ' Answering closes each message box with OK and returns the texts shown, so the
            ' refusal can be read after the click.
            Dim refused As List(Of String) = Answering(DialogResult.OK, Sub() Click(screen, "Exit_Click"))
            Assert.Contains("Missed Title", refused.Single())
            Assert.True(screen.Panel3.Visible)
            ' Once the only typed field is blank again, Exit leaves without saving, and the table
            ' stays empty.
            screen.txtIngredients.Text = ""
            Click(screen, "Exit_Click")
            Assert.True(screen.Panel1.Visible)
        End Using
        Assert.Empty(Rows("SELECT id FROM CusRecipes"))
    End Sub

    <Fact>
    Public Sub MultiPartRecipeKeepsItsPartsInCusRecipeTemp()
        FreshBook()
        ColorBook()
        Using screen As frmRecipe = OpenRecipes()
            Click(screen, "btnAddRecipe_Click")
            screen.txtTitle.Text = "Shortcake"
            screen.ckMultiPart.Checked = True
            Assert.True(screen.plMultipart.Visible)
            screen.txtSubheading.Text = "Cake"
            screen.txtIngredients.Text = "2 c. flour"
            screen.txtMethod.Text = "Bake."
            Click(screen, "btnNextpart_Click")
            Assert.Equal("2", screen.lblMultiNum.Text)
            Assert.Equal("", screen.txtSubheading.Text)
            screen.txtSubheading.Text = "Topping"
            screen.txtIngredients.Text = "1 qt. berries"
            screen.txtMethod.Text = "Spoon over."
            ' Pressing Next part on the blank third part and then stepping back twice must not
            ' store that blank part, which is why only two rows are expected.
            Click(screen, "btnNextpart_Click")
            Click(screen, "btnPrepart_Click")
            Click(screen, "btnPrepart_Click")
            Assert.Equal("1", screen.lblMultiNum.Text)
            Assert.Equal("Cake", screen.txtSubheading.Text)
            Click(screen, "Exit_Click")
        End Using
        ' Single fails if more than one multi-part SHORTCAKE row was written, so it also checks
        ' that the parts did not create extra recipes.
        Dim recipe As String = Rows("SELECT id FROM CusRecipes WHERE Title='SHORTCAKE' AND MultiPart='Y'").Single()
        Assert.Equal({"Cake|2 c. flour|Bake.", "Topping|1 qt. berries|Spoon over."}, Rows("SELECT Subheading,Ingredients,Method FROM CusRecipeTemp WHERE RecipeID=" & recipe & " ORDER BY id"))

        ' On the first of two recipes, a part typed in the blank part is saved by stepping back,
        ' and stepping back again saves it no second time.
        AddRecipe(1, "SOUP", 2)
        Using screen As frmRecipe = OpenRecipes()
            screen.txtEditRecipe.Text = "1"
            PressEnter(screen, "txtEditRecipe_KeyDown")
            ' Two presses move from part 1 past Topping to the blank part 3.
            Click(screen, "btnNextpart_Click")
            Click(screen, "btnNextpart_Click")
            Assert.Equal("3", screen.lblMultiNum.Text)
            screen.txtSubheading.Text = "Sauce"
            Click(screen, "btnPreRecipe_Click")
            Click(screen, "btnPreRecipe_Click")
            ' After the two Previous recipe presses, Next part and Exit must not add Sauce again;
            ' the final query expects it exactly once, after Cake and Topping.
            Click(screen, "btnNextpart_Click")
            Click(screen, "Exit_Click")
        End Using
        Assert.Equal({"Cake", "Topping", "Sauce"}, Rows("SELECT Subheading FROM CusRecipeTemp WHERE RecipeID=" & recipe & " ORDER BY id"))
    End Sub

    <Fact>
    Public Sub RecipeIsEditedByNumberAndSteppedWithNextAndPrevious()
        FreshBook()
        ColorBook()
        AddRecipe(1, "ONE", 1, "a")
        AddRecipe(1, "TWO", 2, "b")
        AddRecipe(1, "THREE", 3, "c")
        For n As Integer = 4 To 10
            AddRecipe(1, "R" & n, n)
        Next
        Using screen As frmRecipe = OpenRecipes()
            screen.txtEditRecipe.Text = "2"
            PressEnter(screen, "txtEditRecipe_KeyDown")
            Assert.Equal("TWO", screen.txtTitle.Text)
            screen.txtIngredients.Text = "b and more"
            Click(screen, "btnNextRecipe_Click")
            Assert.Equal("THREE", screen.txtTitle.Text)
            ' Two steps back from THREE reach ONE, and the number label follows.
            Click(screen, "btnPreRecipe_Click")
            Click(screen, "btnPreRecipe_Click")
            Assert.Equal("ONE", screen.txtTitle.Text)
            Assert.Equal("1", screen.lblRecipeNum.Text)

            screen.txtEditRecipe.Text = ""
            ' 10 is entered with TypeInto rather than by setting Text, and the two-digit number
            ' must still open recipe 10.
            TypeInto(screen.txtEditRecipe, "10")
            PressEnter(screen, "txtEditRecipe_KeyDown")
            Assert.Equal("R10", screen.txtTitle.Text)
        End Using
        Assert.Equal({"b and more"}, Rows("SELECT Ingredients FROM CusRecipes WHERE Title='TWO'"))
    End Sub

    <Fact>
    Public Sub RecipesAreDeletedAndMovedByNumberAndLetter()
        FreshBook()
        ColorBook()
        For n As Integer = 1 To 4
            AddRecipe(1, "R" & n, n)
        Next
        AddRecipe(2, "BREAD", 1)
        Using screen As frmRecipe = OpenRecipes()
            screen.txtDelRecipe.Text = "2"
            PressEnter(screen, "txtDelRecipe_KeyDown")
            Assert.Equal({"1 - R1", "2 - R3", "3 - R4"}, Titles(screen))

            screen.txtMoveRecipe.Text = "3"
            screen.txtBeforeRecipe.Text = "1"
            PressEnter(screen, "txtBeforeRecipe_KeyDown")
            Assert.Equal({"1 - R4", "2 - R1", "3 - R3"}, Titles(screen))

            screen.txtMoveRecipe.Text = "1"
            screen.txtToSection.Text = "b"
            PressEnter(screen, "txtToSection_KeyDown")
            Assert.Equal({"1 - R1", "2 - R3"}, Titles(screen))

            ' Four refusals are expected: 5 is beyond the two listed recipes; "Z" is refused as
            ' soon as it is set, with no Enter; 1.5 is not a whole number; and move number 9 is
            ' checked only when Enter is pressed on the before field.
            Dim refused As List(Of String) = Answering(DialogResult.OK, Sub()
                                                                            screen.txtDelRecipe.Text = "5"
                                                                            PressEnter(screen, "txtDelRecipe_KeyDown")
                                                                            screen.txtToSection.Text = "Z"
                                                                            screen.txtDelRecipe.Text = "1.5"
                                                                            PressEnter(screen, "txtDelRecipe_KeyDown")
                                                                            ' A move number left without Enter, then a valid before number.
                                                                            screen.txtMoveRecipe.Text = "9"
                                                                            screen.txtBeforeRecipe.Text = "1"
                                                                            PressEnter(screen, "txtBeforeRecipe_KeyDown")
                                                                        End Sub)
            Assert.Equal(4, refused.Count)
            Assert.Contains("5 is a invalid number!", refused(0))
            Assert.Contains("Invalid section letter.", refused(1))
            Assert.Contains("1.5 is a invalid number!", refused(2))
            Assert.Contains("9 is a invalid number!", refused(3))
            Assert.Equal({"1 - R1", "2 - R3"}, Titles(screen))
        End Using
        ' In section 1 the stored Sequency stays at 2 and 3 even though the list shows 1 and 2. R4
        ' joins section 2 at Sequency 2, after BREAD.
        Assert.Equal({"R1|1|2", "R3|1|3", "BREAD|2|1", "R4|2|2"}, Rows("SELECT Title,Category,Sequency FROM CusRecipes ORDER BY Category,Sequency"))
        ' Section 2's highest Sequency is 2 and gives 3; empty section 3 gives 1. That matches one
        ' more than the highest number, or 1 when there is none.
        Assert.Equal(3, getSequency(2))
        Assert.Equal(1, getSequency(3))
    End Sub

    <Fact>
    Public Sub ChosenSymbolIsShownSavedAndShownAgain()
        FreshBook()
        ColorBook()
        AddRecipe(1, "SOUP", 1)
        ' The symbols are looked for in the program's folder, which under the test host is the host's.
        Dim symbolFile As String = Path.Combine(Application.StartupPath, "FCSYM2.bmp")
        ' The bitmap is copied only if it is absent, and deleted in Finally only if this test put
        ' it there, so a file that already existed is left alone.
        Dim placed As Boolean = Not File.Exists(symbolFile)
        If placed Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FCSYM2.bmp"), symbolFile)
        Try
            Using screen As frmRecipe = OpenRecipes()
                screen.txtEditRecipe.Text = "1"
                PressEnter(screen, "txtEditRecipe_KeyDown")
                Answering(Sub(box)
                              ' frmSymbol labels each bitmap "Symbol " plus the id after FCSYM, so
                              ' FCSYM2.bmp appears as "Symbol 2".
                              Find(Of ListView)(box, "lvSymbol").Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Symbol 2").Selected = True
                              Click(box, "btnOK_Click")
                          End Sub, Sub() Click(screen, "Symbol_Click"))
                Assert.NotNull(screen.pbSymbol.Image)
                Click(screen, "Exit_Click")
                Assert.Equal({"2"}, Rows("SELECT Symbol FROM CusRecipes"))
                ' The picture is cleared before reopening, so a non-empty image afterwards must
                ' come from the stored Symbol value "2".
                screen.pbSymbol.Image = Nothing
                screen.txtEditRecipe.Text = "1"
                PressEnter(screen, "txtEditRecipe_KeyDown")
                Assert.NotNull(screen.pbSymbol.Image)
                Assert.Equal("SOUP", screen.txtTitle.Text)
            End Using
        Finally
            If placed Then File.Delete(symbolFile)
        End Try
    End Sub

    <Fact>
    Public Sub AbbreviationsAreListed()
        FreshBook()
        ColorBook()
        Using screen As frmRecipe = OpenRecipes()
            Click(screen, "btnAddRecipe_Click")
            Dim listed As String = ""
            Answering(Sub(box)
                          listed = String.Join(";", Find(Of ListBox)(box, "lstAbbrev").Items.Cast(Of String)())
                          Click(box, "btnClose_Click")
                      End Sub, Sub() Click(screen, "btnAbbrev_Click"))
            Assert.Contains("Tbsp.     tablespoon", listed)
            Assert.Contains("tsp.      teaspoon", listed)
        End Using
    End Sub

    <Fact>
    Public Sub SpecialCharacterLandsAtTheCaretOfTheFieldLastLeft()
        FreshBook()
        ColorBook()
        Using screen As frmRecipe = OpenRecipes()
            Click(screen, "btnAddRecipe_Click")
            screen.txtTitle.Text = "Creme"
            screen.txtMethod.Text = "Bake at 350 F."
            screen.txtMethod.SelectionStart = 11
            screen.txtMethod.Focus()
            screen.Button11.Focus()
            Answering(Sub(box) Find(Of FlowLayoutPanel)(box, "plChars").Controls.Cast(Of Button)().Single(Function(b) b.Text = "°").PerformClick(),
                      Sub() Click(screen, "SpeChar_Click"))
            Assert.Equal("Bake at 350° F.", screen.txtMethod.Text)
            Answering(Sub(box) Click(box, "btnCancel_Click"), Sub() Click(screen, "SpeChar_Click"))
            Assert.Equal("Bake at 350° F.", screen.txtMethod.Text)
            Assert.Equal("Creme", screen.txtTitle.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Selects a section index and a title index in the frmRecpad dialog, then confirms with
    ''' Button1.
    ''' </summary>
    Private Shared Sub ChooseRecpad(ByVal screen As frmRecipe, ByVal section As Integer, ByVal title As Integer)
        Answering(Sub(box)
                      Find(Of ListBox)(box, "lbSection").SelectedIndex = section
                      Find(Of ListBox)(box, "lbTitle").SelectedIndex = title
                      Click(box, "Button1_Click")
                  End Sub, Sub() Click(screen, "Recpad_Click"))
    End Sub

    <Fact>
    Public Sub PublishersChoiceRecipesLandInTheNewRecipe()
        FreshBook()
        ColorBook()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "recpad.txt"), "recpad.txt")
        Using screen As frmRecipe = OpenRecipes()
            Click(screen, "btnAddRecipe_Click")
            ChooseRecpad(screen, 0, 0)
            Assert.Equal("Cheese Ball", StrConv(screen.txtTitle.Text, VbStrConv.ProperCase))
            Assert.Equal("A Holiday Favorite", screen.txtSubtitle.Text)
            Assert.StartsWith("2 (8 oz.) pkg. cream cheese, softened" & vbCrLf & "2 c. shredded Cheddar cheese" & vbCrLf, screen.txtIngredients.Text)
            Assert.Equal("Mix the cheeses and onion until smooth. Shape into a ball and roll in the pecans." & vbCrLf &
                         "Chill for 2 hours before serving with crackers.", screen.txtMethod.Text)
            Click(screen, "Exit_Click")

            Click(screen, "btnAddRecipe_Click")
            ChooseRecpad(screen, 1, 0)
            ' Section 1, title 0 is a multi-part recipe: choosing it ticks Multi-Part and fills
            ' its first subheading.
            Assert.True(screen.ckMultiPart.Checked)
            Assert.Equal("Shortcake", screen.txtSubheading.Text)
            Click(screen, "Exit_Click")
        End Using
        Assert.Equal({"CHEESE BALL|N", "STRAWBERRY SHORTCAKE|Y"}, Rows("SELECT Title,MultiPart FROM CusRecipes ORDER BY Sequency"))
        Dim parts As List(Of String) = Rows("SELECT Subheading,Method FROM CusRecipeTemp ORDER BY id")
        ' The parts keep their method text, including the ° character.
        Assert.Equal({"Shortcake|Mix the dry ingredients and cut in the butter. Stir in the milk and bake at 450° for 12 min.",
                      "Topping|Sweeten the berries and spoon over the split shortcakes. Top with whipped cream."}, parts)
    End Sub

    <Fact>
    Public Sub PublishersChoiceOpensWithNoFileOrWithASectionOfNoTitles()
        FreshBook()
        Using pad As New frmRecpad()
            Assert.Contains("File not fund!", Answering(DialogResult.OK, Sub() pad.Show()).Single())
            Assert.Empty(Find(Of ListBox)(pad, "lbSection").Items)
        End Using
        ' Lines with ":1" start a section and ":2" a title under the last section, separated by
        ' line feeds. Soups gets no titles, and the blank line makes no section, so index 1 is
        ' Breads.
        File.WriteAllText("recpad.txt", ":1  Soups" & vbLf & vbLf & ":1  Breads" & vbLf & ":2  Corn Bread" & vbLf)
        Using pad As New frmRecpad()
            pad.Show()
            Assert.Empty(Find(Of ListBox)(pad, "lbTitle").Items)
            Find(Of ListBox)(pad, "lbSection").SelectedIndex = 1
            Assert.Equal("Corn Bread", Find(Of ListBox)(pad, "lbTitle").Items(0).ToString())
        End Using
    End Sub

    <Fact>
    Public Sub SpellCheckReplacesInIngredientsThenGoesOnToMethod()
        FreshBook()
        ColorBook()
        Using screen As frmRecipe = OpenRecipes()
            Click(screen, "btnAddRecipe_Click")
            screen.txtIngredients.Text = "2 c. flourr" & vbCrLf & "1 egg"
            screen.txtMethod.Text = "Stirr well."
            Dim asked As List(Of String) = Answering(Sub(box)
                                                         Dim suggestions As ListBox = Find(Of ListBox)(box, "lstSuggestions")
                                                         suggestions.SelectedItem = suggestions.Items.Cast(Of String)().First(Function(w) w = "flour" OrElse w = "Stir")
                                                         Find(Of Button)(box, "btnReplace").PerformClick()
                                                     End Sub, Sub() Click(screen, "btnSpellChecking_Click"))
            Assert.Equal(2, asked.Count)
            Assert.Contains("flourr", asked(0))
            Assert.Contains("Stirr", asked(1))
            Assert.Equal("2 c. flour" & vbCrLf & "1 egg", screen.txtIngredients.Text)
            Assert.Equal("Stir well.", screen.txtMethod.Text)
        End Using
    End Sub
End Class
