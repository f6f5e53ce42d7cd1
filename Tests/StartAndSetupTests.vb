Imports ShortCut

Public Class StartAndSetupTests

    <Fact>
    Public Sub StartPageEnablesItsButtonsOnlyOnceADividerTypeIsStored()
        FreshBook()
        ' FreshBook leaves ShortCut.category empty and stores no divider type. The start page is
        ' expected to disable Recipe and Move, but leave Category enabled so setup can still be
        ' reached.
        Using empty As New frmStart()
            empty.Show()
            Assert.False(empty.btnRecipe.Enabled)
            Assert.False(empty.btnMove.Enabled)
            Assert.True(empty.btnCategory.Enabled)
        End Using
        ' Only the row in OPPINQ changes here; ShortCut.category is still empty. So the second
        ' page is expected to enable its buttons from the stored value alone.
        Exec("UPDATE OPPINQ SET Category='CBD' WHERE id=1")
        Using stored As New frmStart()
            stored.Show()
            Assert.True(stored.btnRecipe.Enabled)
            Assert.True(stored.btnPrint.Enabled)
            Assert.True(stored.btnMove.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub FrameCloseBoxDoesNotEndTheProgram()
        FreshBook()
        Using frame As New Form1()
            frame.Show()
            ' Closing the frame is expected to leave it undisposed and visible with frmStart still
            ' inside. Single() throws unless there is exactly one MDI child.
            frame.Close()
            Assert.False(frame.IsDisposed)
            Assert.True(frame.Visible)
            Assert.IsType(Of frmStart)(frame.MdiChildren.Single())
        End Using
    End Sub

    <Fact>
    public Sub RennovioColorFillsTheSevenFixedSectionsAndNotesAreStored()
        FreshBook()
        Using setup As New frmCategory()
            setup.Show()
            ' Checking the radio buttons is enough to store the choices, with no Save pressed.
            ' Choosing FCD is also expected to write the seven lettered sections read back below.
            setup.rbFCD.Checked = True
            setup.rbNoteN.Checked = True
            Assert.Equal("FCD", category)
        End Using
        Assert.Equal({"FCD|N"}, Rows("SELECT Category,RecipeNotes FROM OPPINQ"))
        Assert.Equal({"A|Appetizers, Relishes & Pickles", "B|Soups, Salads & Sauces", "C|Meats & Main Dishes", "D|Vegetables",
                      "E|Breads, Rolls & Pastries", "F|Cakes, Cookies & Desserts", "G|Beverages, Microwave & Miscellaneous"},
                     Rows("SELECT CategoryID,Category FROM CusCategory ORDER BY CategoryID"))
    End Sub

    <Fact>
    Public Sub ChangingTypeAfterRennovioColorWarnsThenWipesOrKeeps()
        FreshBook()
        ' ColorBook stores type FCD, notes N and sections A Soups, B Breads and C Desserts, and
        ' sets ShortCut.category to "FCD".
        ColorBook()
        AddRecipe(1, "SOUP", 1)
        Using setup As New frmCategory()
            setup.Show()
            ' Every box is answered No, so the change of type is refused: FCD stays checked and
            ' the one recipe survives.
            Answering(DialogResult.No, Sub() setup.rbCCD.Checked = True)
            Assert.True(setup.rbFCD.Checked)
            Assert.Equal(1, Rows("SELECT id FROM CusRecipes").Count)
            ' Answered Yes, the single warning is kept for its text. The switch to CBD then
            ' empties CusRecipes and CusCategory.
            Dim warned As List(Of String) = Answering(DialogResult.Yes, Sub() setup.rbCBD.Checked = True)
            Assert.Contains("You will lose all recipes", warned.Single())
        End Using
        Assert.Equal({"CBD"}, Rows("SELECT Category FROM OPPINQ"))
        Assert.Empty(Rows("SELECT id FROM CusRecipes"))
        Assert.Empty(Rows("SELECT id FROM CusCategory"))
    End Sub

    <Fact>
    Public Sub SectionsAreAddedDeletedMovedAndRenamedThroughTheAdapter()
        FreshBook()
        ' Exec writes only the database, so the module variable is set by hand to match.
        Exec("UPDATE OPPINQ SET Category='CCD' WHERE id=1")
        category = "CCD"
        Using setup As New frmCategory()
            setup.Show()
            For Each title As String In {"Soups", "Breads", "Pies", "Drinks"}
                setup.txtAddSection.Text = title
                ' PressEnter calls the private KeyDown handler by reflection with Keys.Enter. Each
                ' title takes the next free letter, so Soups gets A through Drinks D.
                PressEnter(setup, "txtAddSection_KeyDown")
            Next
            Assert.Equal({"A|Soups", "B|Breads", "C|Pies", "D|Drinks"}, Rows("SELECT CategoryID,Category FROM CusCategory ORDER BY CategoryID"))

            ' A lower-case "b" still deletes B, and later sections close up: Pies moves C to B,
            ' Drinks D to C.
            setup.txtDelSection.Text = "b"
            PressEnter(setup, "txtDelSection_KeyDown")
            Assert.Equal({"A|Soups", "B|Pies", "C|Drinks"}, Rows("SELECT CategoryID,Category FROM CusCategory ORDER BY CategoryID"))

            setup.txtMoveSection.Text = "C"
            setup.txtBeforeSection.Text = "A"
            ' Moving C before A: Drinks takes A, and Soups and Pies shift down to B and C.
            PressEnter(setup, "txtBeforeSection_KeyDown")
            Assert.Equal({"A|Drinks", "B|Soups", "C|Pies"}, Rows("SELECT CategoryID,Category FROM CusCategory ORDER BY CategoryID"))

            setup.txtMoveSection.Text = "A"
            setup.txtBeforeSection.Text = "C"
            ' Moving A (Drinks) before C (Pies) puts Drinks at B, and Soups moves back up to A.
            PressEnter(setup, "txtBeforeSection_KeyDown")
            Assert.Equal({"A|Soups", "B|Drinks", "C|Pies"}, Rows("SELECT CategoryID,Category FROM CusCategory ORDER BY CategoryID"))

            ' With only A to C left, D is out of range; the refusal is the single box shown.
            Dim refused As List(Of String) = Answering(DialogResult.OK, Sub()
                                                                            setup.txtDelSection.Text = "D"
                                                                            PressEnter(setup, "txtDelSection_KeyDown")
                                                                        End Sub)
            Assert.Contains("D is an invalid section number", refused.Single())

            Dim sections As DataTable = CType(setup.dgDivider.DataSource, DataView).Table
            ' The change is made on the DataTable behind the grid, not through a cell.
            sections.Select("CategoryID='C'")(0)("Category") = "Pies & Tarts"
            ' A title typed in the grid's second row, its edit not yet ended when Save is clicked.
            Dim grid As CurrencyManager = CType(setup.BindingContext(setup.dgDivider.DataSource), CurrencyManager)
            grid.Position = 1
            Dim typing As DataRowView = CType(grid.Current, DataRowView)
            typing.BeginEdit()
            typing("Category") = "Drinks & Punches"
            Using frame As New Form1()
                ' The form is given an MdiParent before Save, and Save's message box is answered
                ' OK.
                setup.MdiParent = frame
                Answering(DialogResult.OK, Sub() Click(setup, "btnSave_Click"))
            End Using
        End Using
        Assert.Equal({"A|Soups", "B|Drinks & Punches", "C|Pies & Tarts"}, Rows("SELECT CategoryID,Category FROM CusCategory ORDER BY CategoryID"))
    End Sub

    <Fact>
    Public Sub ClearDeletesRecipesAndSettingsOnlyAfterYes()
        FreshBook()
        ColorBook()
        AddRecipe(1, "SOUP", 1)
        Using setup As New frmCategory()
            setup.Show()
            ' Answered No, Clear deletes nothing. Answered Yes, it empties recipes and sections
            ' and resets OPPINQ. DBNull joins as an empty string, so "|||N" means Category,
            ' RecipeNotes and Typist are empty or null, and Uploaded is N.
            Answering(DialogResult.No, Sub() Click(setup, "btnClear_Click"))
            Assert.Single(Rows("SELECT id FROM CusRecipes"))
            Answering(DialogResult.Yes, Sub() Click(setup, "btnClear_Click"))
        End Using
        Assert.Empty(Rows("SELECT id FROM CusRecipes"))
        Assert.Empty(Rows("SELECT id FROM CusCategory"))
        Assert.Equal({"|||N"}, Rows("SELECT Category,RecipeNotes,Typist,Uploaded FROM OPPINQ"))
    End Sub

    <Fact>
    Public Sub SetupIsLockedOnceARecipeExists()
        FreshBook()
        ColorBook()
        ' A single recipe, here in section 2, is enough to disable the divider and notes groups
        ' and the delete field.
        AddRecipe(2, "BREAD", 1)
        Using setup As New frmCategory()
            setup.Show()
            Assert.False(setup.gbDivider.Enabled)
            Assert.False(setup.gbNotes.Enabled)
            Assert.False(setup.txtDelSection.Enabled)
        End Using
    End Sub
End Class
