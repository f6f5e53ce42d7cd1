' Builds and prints a text report of recipe titles grouped by section, and loads recipe and
' multi-part records into the edit panel. For the report, Button5_Click calls CreateTitleFile to
' write title.txt from OleDb queries, then PrepareData, PrintTitle and PrintFinished read that
' file back through the shared srTitle reader while a PrintDocument runs. For editing,
' LoadRecipeDs and LoadMultiPart replace the shared tables and adapters (tbRecipe/daRecipe,
' tbMultipart/daMultipart). BindingRecipe and BindingMultipart then show the row at rowID or mID
' in the text boxes. Each table must be loaded before it is bound, and reloaded after rows are
' inserted, because every row index refers to the freshly loaded table.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class frmRecipe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation, rebuilds title.txt, then lets the user choose a printer. The file is
    ''' only read while the job prints, and any exception from building or printing ends in
    ''' errHandle before the cursor is restored.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim printOK As Integer
        Dim CurrCursor As System.Windows.Forms.Cursor
        Dim result As DialogResult

        printOK = MessageBox.Show("A report will now be printed showing all recipe titles within each section." & vbCrLf & _
            "Click 'OK' to continue, click 'Cancel' to cancel the print request.", "Report Printing", _
               MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

        ' OK was clicked
        If printOK = DialogResult.OK Then
            CurrCursor = System.Windows.Forms.Cursor.Current
            Try
                ' PrintTitle adds one to pageNum for each page, so resetting it here starts every
                ' report at page 1 instead of continuing from the last job.
                pageNum = 0
                Call CreateTitleFile()
                ' CreateTitleFile deletes any old title.txt and creates a new one only when the
                ' section query returns rows, so reaching the Else branch means there were no
                ' sections.
                If File.Exists("title.txt") Then
                    Dim pd As PrintDialog
                    Dim pi As New Printing.PrintDocument
                    ' BeginPrint opens srTitle before the first page, PrintPage reads from it once
                    ' per page and EndPrint closes it, so the three handlers depend on the
                    ' document raising them in that order.
                    AddHandler pi.PrintPage, AddressOf PrintTitle
                    ' Set up event handlers to start and complete the printing.
                    AddHandler pi.BeginPrint, AddressOf PrepareData
                    AddHandler pi.EndPrint, AddressOf PrintFinished
                    pd = New PrintDialog
                    pd.Document = pi
                    ' If the printer dialog is cancelled, title.txt stays on disk until the next
                    ' CreateTitleFile deletes it.
                    result = pd.ShowDialog()
                    If result = DialogResult.OK Then
                        pi.Print()
                    End If
                Else
                    MessageBox.Show("No record fund!")
                End If
            Catch
                Call errHandle()
            End Try
            System.Windows.Forms.Cursor.Current = CurrCursor
        End If
    End Sub

    ''' <summary>
    ''' Opens the same relative path that CreateTitleFile wrote, so both resolve against the current
    ''' working directory.
    ''' </summary>
    Private Sub PrepareData(ByVal sender As Object, ByVal e As PrintEventArgs)
        ' Open the stream and read it back.
        srTitle = File.OpenText("title.txt")
    End Sub

    Private Sub PrintFinished(ByVal sender As Object, ByVal e As PrintEventArgs)
        ' Close the stream.
        srTitle.Close()
    End Sub

    ''' <summary>
    ''' For each section in CategoryID order, writes a heading of CategoryID and Category, a dashed
    ''' rule, each title indented eight spaces in Sequency order, and the section's recipe count;
    ''' then it writes a grand total and an end marker. Titles are read on a second connection
    ''' opened per section, while the outer reader is still open on dbConn.
    ''' </summary>
    Private Sub CreateTitleFile()

        Dim strN As String
        Dim sw As StreamWriter
        Dim dbConn As OleDbConnection
        Dim strSQL As String
        Dim dbcmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim rN As Integer

        Try
            If File.Exists("title.txt") Then
                File.Delete("title.txt")
            End If

            dbConn = New OleDbConnection(strConn)

            ' The LEFT JOIN keeps sections with no recipes, and Count(CusRecipes.id) gives them 0
            ' because COUNT skips the nulls from unmatched rows. Columns are read by index: 0 id,
            ' 1 CategoryID, 2 Category, 3 CountOfid.
            strSQL = "SELECT CusCategory.id,CusCategory.CategoryID, CusCategory.Category, Count(CusRecipes.id) AS CountOfid " & _
            "FROM CusCategory LEFT JOIN CusRecipes ON CusCategory.id = CusRecipes.Category GROUP BY CusCategory.id, " & _
            "CusCategory.CategoryID, CusCategory.Category ORDER BY CusCategory.CategoryID;"
            dbcmd = New OleDbCommand(strSQL, dbConn)
            dbConn.Open()
            reader = dbcmd.ExecuteReader

            If reader.HasRows = True Then
                sw = File.CreateText("title.txt")

                Do While reader.Read

                    ' A row with CategoryID 3 and Category Breads produces the heading "3 -
                    ' Breads".
                    strN = reader(1) & " - " & reader(2)
                    sw.WriteLine(strN)
                    sw.WriteLine("--------------------------------------------------------")

                    Dim dbCommand As OleDbCommand
                    Dim yourConnection As OleDbConnection
                    Dim readerD As OleDbDataReader

                    yourConnection = New OleDbConnection(strConn)
                    strSQL = "SELECT Title FROM CusRecipes WHERE Category=? ORDER BY Sequency"
                    dbCommand = New OleDbCommand(strSQL, yourConnection)
                    ' OleDb binds ? placeholders by position, so only the order of parameters
                    ' matters, not the name. The value is the section's id, the same key the join
                    ' matches against CusRecipes.Category.
                    dbCommand.Parameters.AddWithValue("@Category", reader(0))
                    yourConnection.Open()
                    readerD = dbCommand.ExecuteReader

                    Do While readerD.Read
                        strN = "        " & readerD(0)
                        sw.WriteLine(strN)
                    Loop

                    readerD.Close()
                    yourConnection.Close()
                    sw.WriteLine("")
                    ' The count comes from the grouped query, and it matches the titles just
                    ' listed because both select recipes whose Category equals this section's id.
                    strN = "Number of recipes in this section: " & reader(3)
                    sw.WriteLine(strN)
                    sw.WriteLine("")
                    sw.WriteLine("")

                Loop
                ' The outer reader is closed before dbcmd is reused on dbConn for the total.
                reader.Close()
                reader = Nothing

                ' Counts every recipe row, including any whose Category matches no section, so the
                ' total can be larger than the sum of the section counts.
                strSQL = "SELECT COUNT(id) FROM CusRecipes"
                dbcmd = New OleDbCommand(strSQL, dbConn)
                rN = dbcmd.ExecuteScalar
                dbConn.Close()
                dbConn = Nothing

                sw.WriteLine("")
                strN = "Total number of recipes: " & rN
                sw.WriteLine(strN)
                sw.WriteLine("")
                sw.WriteLine("-----------------------------------------------------------------")
                sw.WriteLine("")
                sw.WriteLine("")
                sw.WriteLine("******  END OF REPORT *****")
                sw.Close()
                sw = Nothing
            Else
                reader.Close()
                reader = Nothing
                dbConn.Close()
                dbConn = Nothing
            End If

        Catch
            ' The file cut short and the connection are closed, and the error goes to the caller,
            ' which then prints nothing.
            If Not sw Is Nothing Then sw.Close()
            If Not dbConn Is Nothing Then dbConn.Close()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs once per page. It draws five header lines (title, page number, current time and two
    ''' blanks) and then the next lines of srTitle, all at x = 100 and stepping down from y = 60 by
    ''' one font height.
    ''' </summary>
    Private Sub PrintTitle(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        Dim line As Integer
        Dim yPos As Integer
        Dim strPrint As String
        Dim linesPerPage As Integer
        Dim yDist As Integer

        linesPerPage = 51
        line = 0
        yPos = 60
        Dim fntV As New Font("Arial", 12, FontStyle.Regular)
        ' GetHeight returns a Single that is rounded into an Integer. For example, a height of
        ' 18.4 gives a step of 18, so the first report line starts at 60 + 5 × 18 = 150.
        yDist = fntV.GetHeight(e.Graphics)
        pageNum = pageNum + 1

        strPrint = "RECIPE TITLE REPORT"
        e.Graphics.DrawString(strPrint, fntV, Brushes.Black, 100, yPos)
        yPos = yPos + yDist
        line = line + 1

        strPrint = "Page: " & pageNum
        e.Graphics.DrawString(strPrint, fntV, Brushes.Black, 100, yPos)
        yPos = yPos + yDist
        line = line + 1

        strPrint = DateTime.Now.ToString
        e.Graphics.DrawString(strPrint, fntV, Brushes.Black, 100, yPos)
        yPos = yPos + yDist
        line = line + 1

        strPrint = ""
        e.Graphics.DrawString(strPrint, fntV, Brushes.Black, 100, yPos)
        yPos = yPos + yDist
        line = line + 1

        strPrint = ""
        e.Graphics.DrawString(strPrint, fntV, Brushes.Black, 100, yPos)
        yPos = yPos + yDist
        line = line + 1

        ' The 5 header lines count toward linesPerPage, so each page holds up to 51 - 5 = 46 report
        ' lines.
        Do While line < linesPerPage
            ' Peek returns -1 at end of file. Checking it before ReadLine lets a short last page
            ' stop early.
            If srTitle.Peek = -1 Then
                Exit Do
            Else
                strPrint = srTitle.ReadLine()
            End If

            e.Graphics.DrawString(strPrint, fntV, Brushes.Black, 100, yPos)
            yPos = yPos + yDist

            line = line + 1

        Loop
        fntV.Dispose()

        ' Reaching the limit with lines left in the file requests another page; stopping short
        ' means the file ran out.
        If line < linesPerPage OrElse srTitle.Peek = -1 Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the current section, and BindingRecipe(-1) then inserts and saves a blank recipe
    ''' before Panel3, the edit panel, is shown.
    ''' </summary>
    Private Sub btnAddRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRecipe.Click

        Call LoadRecipeDs(categoryID)
        Call BindingRecipe(-1)
        Panel1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = True
        txtTitle.Focus()

    End Sub

    ''' <summary>
    ''' The list position is used directly as the row index into the freshly loaded tbRecipe. This
    ''' only works if listRecipe holds the section's recipes in the same Sequency order as the
    ''' query.
    ''' </summary>
    Private Sub listRecipe_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listRecipe.DoubleClick

        Dim CurrCursor As System.Windows.Forms.Cursor
        Dim mItem As myList
        CurrCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' With nothing selected, SelectedIndex is -1 and Items(-1) throws, which the Catch
            ' turns into the "did NOT select" message.
            mItem = DirectCast(listRecipe.Items(listRecipe.SelectedIndex), myList)
            recipeID = mItem.ItemData
            rowID = listRecipe.SelectedIndex
            Call LoadRecipeDs(categoryID)
            Call BindingRecipe(rowID)
            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = True
            txtTitle.Focus()
        Catch
            If listRecipe.SelectedIndex = -1 Then
                MessageBox.Show("You did NOT select an item.", "Error", MessageBoxButtons.OK, _
                         MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, _
                             MessageBoxOptions.DefaultDesktopOnly)
            Else
                Call errHandle()
            End If

        End Try
        System.Windows.Forms.Cursor.Current = CurrCursor
    End Sub

    ''' <summary>
    ''' Pressing Enter jumps to the recipe whose 1-based number was typed; for example, 3 selects
    ''' list item 2 and tbRecipe row 2. Non-numeric text makes Integer.Parse throw into errHandle.
    ''' </summary>
    Private Sub txtEditRecipe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditRecipe.KeyDown

        Dim CurrCursor As System.Windows.Forms.Cursor
        CurrCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            Dim itemId As Integer
            Dim mItem As myList
            If txtEditRecipe.Text <> "" AndAlso e.KeyCode = Keys.Enter Then
                itemId = Integer.Parse(txtEditRecipe.Text)

                If (itemId <= 0) OrElse (itemId > listRecipe.Items.Count) Then
                    MessageBox.Show(itemId & " is a invalid number!")
                    txtEditRecipe.Text = ""
                    txtEditRecipe.Focus()
                Else
                    mItem = DirectCast(listRecipe.Items(itemId - 1), myList)
                    recipeID = mItem.ItemData
                    rowID = itemId - 1
                    Call LoadRecipeDs(categoryID)
                    Call BindingRecipe(rowID)
                    Panel1.Visible = False
                    Panel2.Visible = False
                    Panel3.Visible = True
                End If
            End If
        Catch
            Call errHandle()
        End Try
        System.Windows.Forms.Cursor.Current = CurrCursor
    End Sub

    ''' <summary>
    ''' Replaces tbRecipe and daRecipe with every recipe in the given category, ordered by Sequency.
    ''' It also labels the section from listSection's selected item and shows the notes panel when
    ''' recipeNotes is "Y".
    ''' </summary>
    Private Sub LoadRecipeDs(ByVal category As Integer)

        Dim CurrCursor As System.Windows.Forms.Cursor
        Dim mItem As myList
        Dim dbConn As OleDbConnection
        Dim dbCmd As OleDbCommand
        Dim strSql As String
        Dim commandBuilder As OleDbCommandBuilder

        CurrCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            mItem = DirectCast(listSection.Items(listSection.SelectedIndex), myList)
            ' Doubling & makes the label show a literal ampersand instead of treating it as a
            ' mnemonic marker.
            lblCategory.Text = "Section: " & mItem.Name.Replace("&", "&&")
            If recipeNotes = "Y" Then
                plNotes.Visible = True
            Else
                plNotes.Visible = False
            End If

            ' Open the connection and execute the SELECT statement.
            dbConn = New OleDbConnection(strConn)
            strSql = ("SELECT id,Category,Title,Subtitle,Subheading,Ingredients,Method, Submitter,RecipeNotes,Symbol,MultiPart,Sequency " & _
                          "FROM CusRecipes WHERE Category=? ORDER BY Sequency")
            dbCmd = New OleDbCommand(strSql, dbConn)
            dbCmd.Parameters.AddWithValue("@Category", category)

            ' Data table is items in database
            tbRecipe = New DataTable()
            daRecipe = New OleDbDataAdapter(dbCmd)
            ' The command builder derives INSERT, UPDATE and DELETE commands from the SELECT,
            ' which needs the key column id in the select list. Calling GetUpdateCommand generates
            ' them now, so a schema problem fails inside this Try.
            commandBuilder = New OleDbCommandBuilder(daRecipe)
            commandBuilder.GetUpdateCommand()
            daRecipe.Fill(tbRecipe)
        Catch
            Call errHandle()
        End Try
        System.Windows.Forms.Cursor.Current = CurrCursor

    End Sub

    ''' <summary>
    ''' Loads the parts of one multi-part recipe from CusRecipeTemp, where RecipeID holds the
    ''' recipe's id. It uses the same adapter and command-builder pattern as LoadRecipeDs, without
    ''' any ordering.
    ''' </summary>
    Private Sub LoadMultiPart(ByVal rid As Integer)

        Dim dbConn As OleDbConnection
        Dim dbCmd As OleDbCommand
        Dim strSql As String
        Dim commandBuilder As OleDbCommandBuilder

        Try

            ' Open the connection and execute the SELECT statement.
            dbConn = New OleDbConnection(strConn)
            strSql = ("SELECT id,RecipeID,Subheading,Ingredients,Method" & _
                          " FROM CusRecipeTemp WHERE RecipeID=?")
            dbCmd = New OleDbCommand(strSql, dbConn)
            dbCmd.Parameters.AddWithValue("@RecipeID", rid)

            ' Data table is items in database
            tbMultipart = New DataTable()
            daMultipart = New OleDbDataAdapter(dbCmd)
            commandBuilder = New OleDbCommandBuilder(daMultipart)
            commandBuilder.GetUpdateCommand()
            daMultipart.Fill(tbMultipart)

        Catch
            Call errHandle()
        End Try

    End Sub

    ''' <summary>
    ''' Clears every edit field and then shows row rowID, not rid. Callers set rowID before passing
    ''' it, and rid only decides whether a new recipe is created: it is created when rid is -1 or
    ''' past the last row.
    ''' </summary>
    Private Sub BindingRecipe(ByVal rid As Integer)
        Dim CurrCursor As System.Windows.Forms.Cursor
        Dim rw As DataRow
        Dim dtC As DataTable

        CurrCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            ckMultiPart.Checked = False
            txtTitle.Clear()
            txtSubtitle.Clear()
            pbSymbol.Image = Nothing
            txtSubheading.Clear()
            txtIngredients.Clear()
            txtMethod.Clear()
            txtNotes.Clear()
            txtSubmitter.Clear()
            btnRecpad.Visible = False

            If rid = -1 OrElse rid >= tbRecipe.Rows.Count Then
                ' No data to display.
                newRecipe = True
                rw = tbRecipe.NewRow
                rw("Category") = categoryID
                rw("Title") = ""
                ' The new row gets the category, an empty title, and the Sequency that getSequency
                ' returns for this category.
                rw("Sequency") = getSequency(categoryID)
                tbRecipe.Rows.Add(rw)

                ' Commits any pending edit on controls bound to tbRecipe, so GetChanges includes
                ' it.
                Me.BindingContext(tbRecipe).EndCurrentEdit()

                dtC = tbRecipe.GetChanges()
                If dtC IsNot Nothing Then
                    daRecipe.Update(dtC)
                End If
                dtC.Dispose()
                ' Reloading picks up the id the database gave the saved row, which
                ' BindingMultipart and btnPrepart later copy from tbRecipe.Rows(rowID)("id").
                Call LoadRecipeDs(categoryID)
                ' Takes the last row to be the new recipe, which assumes its Sequency sorts last.
                rowID = tbRecipe.Rows.Count - 1
            End If

            ' AndAlso ensures the text comparison runs only when the column is not DBNull; "Y"
            ' marks a multi-part recipe.
            If IsDBNull(tbRecipe.Rows(rowID)("MultiPart")) = False AndAlso _
                         tbRecipe.Rows(rowID)("MultiPart") = "Y" Then
                ckMultiPart.Checked = True
            Else
                ckMultiPart.Checked = False
            End If

            If IsDBNull(tbRecipe.Rows(rowID)("Symbol")) = False AndAlso _
               tbRecipe.Rows(rowID)("Symbol") <> "" Then
                ' The Symbol value names a bitmap in the application folder; for example, Symbol 2
                ' loads FCSYM2.bmp.
                pbSymbol.Image = Image.FromFile(Path.Combine(Application.StartupPath, "FCSYM" & tbRecipe.Rows(rowID)("Symbol") & ".bmp"))

            Else
                pbSymbol.Image = Nothing
            End If

            ' The label shows the 1-based position of the row within the section.
            lblRecipeNum.Text = rowID + 1

            txtTitle.Text = IIf(IsDBNull(tbRecipe.Rows(rowID)("Title")), "", tbRecipe.Rows(rowID)("Title"))
            txtSubtitle.Text = IIf(IsDBNull(tbRecipe.Rows(rowID)("Subtitle")), "", tbRecipe.Rows(rowID)("Subtitle"))

            ' For a multi-part recipe, the ingredient and method boxes stay cleared here, because
            ' their content comes per part from BindingMultipart.
            If ckMultiPart.Checked = False Then
                plMultipart.Visible = False
                txtIngredients.Text = IIf(IsDBNull(tbRecipe.Rows(rowID)("Ingredients")), "", tbRecipe.Rows(rowID)("Ingredients"))
                txtMethod.Text = IIf(IsDBNull(tbRecipe.Rows(rowID)("Method")), "", tbRecipe.Rows(rowID)("Method"))
            End If
            txtNotes.Text = IIf(IsDBNull(tbRecipe.Rows(rowID)("RecipeNotes")), "", tbRecipe.Rows(rowID)("RecipeNotes"))
            txtSubmitter.Text = IIf(IsDBNull(tbRecipe.Rows(rowID)("Submitter")), "", tbRecipe.Rows(rowID)("Submitter"))

            ' Only a last row with an empty title shows btnRecpad, which is the case for the blank
            ' recipe just inserted.
            If rowID = tbRecipe.Rows.Count - 1 AndAlso _
                txtTitle.Text = "" Then
                btnRecpad.Visible = True
            End If
            ' The section list is locked while a recipe is being edited, so LoadRecipeDs keeps
            ' reading the same selected section.
            listSection.Enabled = False
        Catch
            Call errHandle()
        End Try
        System.Windows.Forms.Cursor.Current = CurrCursor

    End Sub

    ''' <summary>
    ''' When the recipe has no parts yet, it seeds the first part from the recipe's ingredients and
    ''' method, preferring the text boxes and falling back to the stored values. It saves that part
    ''' and reloads tbMultipart without filling the boxes; otherwise it shows part mID.
    ''' </summary>
    Private Sub BindingMultipart(ByVal mID As Integer)
        Dim CurrCursor As System.Windows.Forms.Cursor
        Dim dtC As DataTable
        Dim rw As DataRow

        CurrCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' binding data
            If tbMultipart.Rows.Count = 0 Then
                ' No data to display.
                rw = tbMultipart.NewRow
                rw("RecipeID") = tbRecipe.Rows(rowID)("id")
                rw("Ingredients") = IIf(txtIngredients.Text <> "", txtIngredients.Text, tbRecipe.Rows(rowID)("Ingredients"))
                rw("Method") = IIf(txtMethod.Text <> "", txtMethod.Text, tbRecipe.Rows(rowID)("Method"))
                tbMultipart.Rows.Add(rw)

                dtC = tbMultipart.GetChanges()
                If dtC IsNot Nothing Then
                    daMultipart.Update(dtC)
                End If
                dtC.Dispose()
                LoadMultiPart(tbRecipe.Rows(rowID)("id"))
            Else
                txtSubheading.Text = IIf(IsDBNull(tbMultipart.Rows(mID)("Subheading")), "", tbMultipart.Rows(mID)("Subheading"))
                txtIngredients.Text = IIf(IsDBNull(tbMultipart.Rows(mID)("Ingredients")), "", tbMultipart.Rows(mID)("Ingredients"))
                txtMethod.Text = IIf(IsDBNull(tbMultipart.Rows(mID)("Method")), "", tbMultipart.Rows(mID)("Method"))
            End If

            lblMultiNum.Text = mID + 1
        Catch
            Call errHandle()
        End Try
        System.Windows.Forms.Cursor.Current = CurrCursor

    End Sub

    Private Sub btnPrepart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrepart.Click
        Dim CurrCursor As System.Windows.Forms.Cursor
        Dim rw As DataRow
        Dim dtC As DataTable

        CurrCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' A multiID equal to the row count points just past the last saved part, at a new
            ' part. For example, with 2 parts, multiID 2 is the new one, and it is added and saved
            ' only if any of the three boxes has text.
            If multiID = tbMultipart.Rows.Count Then

                If txtSubheading.Text <> "" OrElse _
                    txtIngredients.Text <> "" OrElse txtMethod.Text <> "" Then
                    rw = tbMultipart.NewRow
                    rw("Subheading") = txtSubheading.Text
                    rw("Ingredients") = txtIngredients.Text
                    rw("Method") = txtMethod.Text
                    rw("RecipeID") = tbRecipe.Rows(rowID)("id")
                    tbMultipart.Rows.Add(rw)

                    Me.BindingContext(tbMultipart).EndCurrentEdit()

                    dtC = tbMultipart.GetChanges()
                    If dtC IsNot Nothing Then
                        daMultipart.Update(dtC)
                    End If
                    dtC.Dispose()
                End If

            Else
                ' For an existing part, the boxes are written into row multiID of tbMultipart.
                tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                tbMultipart.Rows(multiID)("Method") = txtMethod.Text

                Me.BindingContext(tbMultipart).EndCurrentEdit()

                dtC = tbMultipart.GetChanges()

                If dtC IsNot Nothing Then
                    dtC = tbMultipart.GetChanges()
                End If
                dtC.Dispose()

            End If

            ' Steps back one part and shows it; for example, moving from multiID 2 to 1 displays
            ' part number 2. At the first part it only beeps.
            If multiID > 0 Then
                multiID -= 1
                Call BindingMultipart(multiID)
            Else
                Beep()
            End If
        Catch
            Call errHandle()
        End Try
        System.Windows.Forms.Cursor.Current = CurrCursor

        txtSubheading.Focus()

    End Sub

End Class
