Option Strict Off
Option Explicit On 
''' <summary>
'''  frmRecipe offers interface to add, delete and modifiy recipes contained
'''  within the full shortcutDB database
''' </summary>
Partial Public Class frmRecipe
    Inherits System.Windows.Forms.Form

    Private Sub btnNextpart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextpart.Click
        ' Event to add further parts if multipart recipe
        Dim curs As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try

            ' A click with all three part fields empty only beeps and stores nothing.
            If txtSubheading.Text <> "" Or txtIngredients.Text <> "" Or txtMethod.Text <> "" Then

                ' multiID runs from 0 to tbMultipart.Rows.Count, and the value Rows.Count marks
                ' the blank part after the stored ones. With 3 stored parts, multiID 0 or 1 saves
                ' and steps to the next stored part. Multiid 2 saves the last part and opens a
                ' blank one, and 3 adds the blank one as a new row.
                If multiID < tbMultipart.Rows.Count - 1 Then

                    ' Save the part being viewed
                    tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                    tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                    tbMultipart.Rows(multiID)("Method") = txtMethod.Text

                    ' This commits any pending edit held by the form's binding for tbMultipart, so
                    ' it is included in GetChanges below.
                    Me.BindingContext(tbMultipart).EndCurrentEdit()

                    Dim dt As DataTable
                    dt = tbMultipart.GetChanges()
                    ' GetChanges returns Nothing when no row has changed, so the adapter is called
                    ' only when something differs.
                    If Not dt Is Nothing Then
                        daMultipart.Update(dt)
                    End If
                    dt.Dispose()

                    ' The update above ran on a copy returned by GetChanges, so the rows in
                    ' tbMultipart still count as modified. Accepting them here keeps the same
                    ' edits from being sent again on the next save.
                    tbMultipart.AcceptChanges()

                    multiID = multiID + 1
                    BindingMultipart(multiID)
                    ' Jumping out is required. After the increment, multiID may equal Rows.Count -
                    ' 1, and the check below would then save that part and open a blank one in the
                    ' same click.
                    GoTo CursoExit
                End If
                ' If already at last entry
                If multiID = tbMultipart.Rows.Count - 1 Then
                    ' Then save the current entry
                    tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                    tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                    tbMultipart.Rows(multiID)("Method") = txtMethod.Text

                    Me.BindingContext(tbMultipart).EndCurrentEdit()

                    Dim dt As DataTable
                    dt = tbMultipart.GetChanges()
                    If Not dt Is Nothing Then
                        daMultipart.Update(dt)
                    End If
                    dt.Dispose()

                    ' The parts are loaded again for this recipe id rather than accepted in place,
                    ' and only then does multiID move past the last stored row.
                    LoadMultiPart(tbRecipe.Rows(rowID)("id"))

                    ' multiID now equals the old Rows.Count, which is the blank position. For
                    ' example, 3 stored parts at multiID 2 give multiID 3 and a label of 4.
                    multiID = multiID + 1

                    ' The label is one-based while multiID is zero-based.
                    lblMultiNum.Text = multiID + 1

                    txtSubheading.Text = ""
                    txtIngredients.Text = ""
                    txtMethod.Text = ""

                ElseIf multiID = tbMultipart.Rows.Count Then
                    Dim newrow As DataRow
                    newrow = tbMultipart.NewRow

                    newrow("Subheading") = txtSubheading.Text
                    newrow("Ingredients") = txtIngredients.Text
                    newrow("Method") = txtMethod.Text
                    newrow("RecipeID") = tbRecipe.Rows(rowID)("id")

                    tbMultipart.Rows.Add(newrow)

                    Me.BindingContext(tbMultipart).EndCurrentEdit()

                    Dim dt As DataTable
                    dt = tbMultipart.GetChanges()
                    If Not dt Is Nothing Then
                        daMultipart.Update(dt)
                    End If
                    dt.Dispose()

                    ' The next click finds multiID equal to Rows.Count again only if this load has
                    ' counted the row just added.
                    LoadMultiPart(tbRecipe.Rows(rowID)("id"))

                    multiID = multiID + 1
                    lblMultiNum.Text = multiID + 1

                    txtSubheading.Text = ""
                    txtIngredients.Text = ""
                    txtMethod.Text = ""

                End If
                GoTo CursoExit
            Else
                Beep()
            End If

        Catch
            errHandle()
            GoTo CursoExit
        End Try

        GoTo SubExitSub

CursoExit:
        ' The normal and the error path land here, so the wait cursor set above is put back and
        ' typing resumes in the subheading.
        Cursor.Current = curs
        txtSubheading.Focus()
SubExitSub:

    End Sub


    Private Sub btnPreRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreRecipe.Click
        ' Click event to view previous recipe in category

        Dim curs As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try
            PreRecipe()
        Catch
            errHandle()
            GoTo CursoExit2
        End Try

        GoTo CursoExit

CursoExit2:
CursoExit:
        ' Both labels share this block, so the wait cursor is restored whether or not PreRecipe
        ' threw.
        Cursor.Current = curs
        txtTitle.Focus()
        txtTitle.SelectionLength = 0

    End Sub
    Private Sub PreRecipe()

        ' First need to check whether current recipe is last in the
        ' list (being a new recipe)
        If rowID = tbRecipe.Rows.Count - 1 Then
            ' Checks to see if there is any data in fields
            ' and.... saves it.
            If txtTitle.Text <> "" Or txtSubtitle.Text <> "" _
            Or txtSubheading.Text <> "" Or txtIngredients.Text <> "" _
            Or txtMethod.Text <> "" Or txtNotes.Text <> "" _
            Or txtSubmitter.Text <> "" Then

                ' Warning message, and cursor placed in text box by user,
                ' if recipe has no title
                If txtTitle.Text = "" Then
                    ' This is the same title rule as in NextRecipe, but here it applies only when
                    ' the last entry holds some data. An entirely empty last entry is left unsaved
                    ' and the step back goes ahead.
                    MessageBox.Show("Missed Title")
                    txtTitle.Focus()
                    Exit Sub
                End If

                If ckMultiPart.Checked Then
                    ' If recipe is a multipart, and at the end of
                    ' part list (and therefore having no data) needs checking
                    ' if blank data entered

                    If multiID = tbMultipart.Rows.Count Then
                        ' At the blank part position with all three part fields empty, no row is
                        ' added, so leaving an unused blank part stores nothing.
                        If txtSubheading.Text <> "" Or txtIngredients.Text <> "" _
                        Or txtMethod.Text <> "" Then


                            ' if exiting cursor placed on last part and user has entered
                            ' data in fields then need to add new row to multipart table
                            ' and....

                            Dim newrow As DataRow
                            newrow = tbMultipart.NewRow

                            newrow("Subheading") = txtSubheading.Text
                            newrow("Ingredients") = txtIngredients.Text
                            newrow("Method") = txtMethod.Text
                            newrow("RecipeID") = tbRecipe.Rows(rowID)("id")

                            tbMultipart.Rows.Add(newrow)

                            ' then .... they are saved to the multipart table
                            Me.BindingContext(tbMultipart).EndCurrentEdit()

                            Dim dt As DataTable
                            dt = tbMultipart.GetChanges()
                            If Not dt Is Nothing Then
                                daMultipart.Update(dt)
                            End If
                            dt.Dispose()

                        End If
                    Else
                        ' if not at end of part list then user is modifying current list so data is..
                        ' entered in multipart table and .....

                        tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                        tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                        tbMultipart.Rows(multiID)("Method") = txtMethod.Text

                        Me.BindingContext(tbMultipart).EndCurrentEdit()

                        Dim dt As DataTable
                        dt = tbMultipart.GetChanges()
                        If Not dt Is Nothing Then
                            daMultipart.Update(dt)
                        End If
                        dt.Dispose()

                    End If
                    ' The parts are loaded again, so the next save does not send the part just
                    ' saved a second time. On the first recipe no other recipe is bound after this.
                    LoadMultiPart(tbRecipe.Rows(rowID)("id"))

                    ' ... then multipart data gets saved to recipe table
                    tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                    tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                    tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                    tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                    ' "Y" marks a recipe whose ingredients and method are held in the part rows.
                    ' The Ingredients and Method columns of the recipe row are left as they are.
                    tbRecipe.Rows(rowID)("MultiPart") = "Y"

                    Me.BindingContext(tbRecipe).EndCurrentEdit()

                    Dim dt1 As DataTable
                    dt1 = tbRecipe.GetChanges()
                    If Not dt1 Is Nothing Then
                        daRecipe.Update(dt1)
                    End If
                    dt1.Dispose()
                Else
                    tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                    tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                    tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                    tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                    ' With "N" the ingredients and method are stored on the recipe row itself.
                    tbRecipe.Rows(rowID)("MultiPart") = "N"

                    tbRecipe.Rows(rowID)("Ingredients") = txtIngredients.Text
                    tbRecipe.Rows(rowID)("Method") = txtMethod.Text

                    Me.BindingContext(tbRecipe).EndCurrentEdit()

                    Dim dt1 As DataTable
                    dt1 = tbRecipe.GetChanges()
                    If Not dt1 Is Nothing Then
                        daRecipe.Update(dt1)
                    End If
                    dt1.Dispose()

                End If
                ' tbRecipe reloaded after saving
                LoadRecipeDs(categoryID)
            End If
        Else
            ' If user is modifying a currently existing record rather than
            ' adding a new record then

            If ckMultiPart.Checked Then
                ' If recipe is a multipart, and at the end of
                ' part list (and therefore having no data) needs checking
                ' if blank data entered

                If multiID = tbMultipart.Rows.Count Then
                    If txtSubheading.Text <> "" Or txtIngredients.Text <> "" _
                    Or txtMethod.Text <> "" Then


                        ' if exiting cursor placed on last part and user has entered
                        ' data in fields then need to add new row to multipart table
                        ' and....

                        Dim newrow As DataRow
                        newrow = tbMultipart.NewRow

                        newrow("Subheading") = txtSubheading.Text
                        newrow("Ingredients") = txtIngredients.Text
                        newrow("Method") = txtMethod.Text
                        newrow("RecipeID") = tbRecipe.Rows(rowID)("id")

                        tbMultipart.Rows.Add(newrow)

                        ' then .... they are saved to the multipart table
                        Me.BindingContext(tbMultipart).EndCurrentEdit()

                        Dim dt As DataTable
                        dt = tbMultipart.GetChanges()
                        If Not dt Is Nothing Then
                            daMultipart.Update(dt)
                        End If
                        dt.Dispose()

                    End If
                Else
                    ' if not at end of part list then user is modifying current list so data is..
                    ' entered in multipart table and .....

                    tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                    tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                    tbMultipart.Rows(multiID)("Method") = txtMethod.Text

                    Me.BindingContext(tbMultipart).EndCurrentEdit()

                    Dim dt As DataTable
                    dt = tbMultipart.GetChanges()
                    If Not dt Is Nothing Then
                        daMultipart.Update(dt)
                    End If
                    dt.Dispose()

                End If
                LoadMultiPart(tbRecipe.Rows(rowID)("id"))

                ' ... then multipart data gets saved to recipe table
                tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                tbRecipe.Rows(rowID)("MultiPart") = "Y"

                Me.BindingContext(tbRecipe).EndCurrentEdit()

                Dim dt1 As DataTable
                dt1 = tbRecipe.GetChanges()
                If Not dt1 Is Nothing Then
                    daRecipe.Update(dt1)
                End If
                dt1.Dispose()
            Else
                tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                tbRecipe.Rows(rowID)("Ingredients") = txtIngredients.Text
                tbRecipe.Rows(rowID)("Method") = txtMethod.Text
                tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                tbRecipe.Rows(rowID)("MultiPart") = "N"

                Me.BindingContext(tbRecipe).EndCurrentEdit()

                Dim dt1 As DataTable
                dt1 = tbRecipe.GetChanges()
                If Not dt1 Is Nothing Then
                    daRecipe.Update(dt1)
                End If
                dt1.Dispose()

            End If
            ' tbRecipe reloaded after saving
            LoadRecipeDs(categoryID)

        End If

        ' The current recipe has already been saved at this point, so on the first recipe the Beep
        ' follows the save rather than replacing it.
        If rowID > 0 Then
            ' Decrements if not at beginning of list
            rowID = rowID - 1
            BindingRecipe(rowID)
        Else
            Beep()
        End If

    End Sub

    Private Sub btnNextRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextRecipe.Click
        ' Click event to view next recipe in category

        Dim curs As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try
            NextRecipe()

        Catch
            errHandle()
            GoTo CursoExit2
        End Try
        GoTo CursoExit

CursoExit2:
CursoExit:
        Cursor.Current = curs
        txtTitle.Focus()
        txtTitle.SelectionLength = 0

    End Sub
    Private Sub NextRecipe()

        Dim newrow As DataRow

        ' Checks to see if there is any data in fields
        If txtTitle.Text = "" And txtSubtitle.Text = "" _
            And txtSubheading.Text = "" And txtIngredients.Text = "" _
            And txtMethod.Text = "" And txtNotes.Text = "" _
            And txtSubmitter.Text = "" Then
            ' With every field empty the step is refused, so NextRecipe never saves or steps past
            ' an empty entry.
            Beep()
            Exit Sub
        End If

        ' Warning message, and cursor placed in text box by user,
        ' if recipe has no title
        If txtTitle.Text = "" Then
            ' A title is required before anything is saved, and the form stays on the current
            ' recipe.
            MessageBox.Show("Missed Title")
            txtTitle.Focus()
            Exit Sub
        End If


        ' First need to check whether current recipe is last in the
        ' list (being a new recipe)
        If rowID = tbRecipe.Rows.Count - 1 Then
            ' if last in list saves recipe data as below
            If ckMultiPart.Checked Then
                ' if recipe is a multipart then user must have been entering a new
                ' recipe while viewing a multipart so data is compared with
                ' last or penultimate row of the multipart

                tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                ' MultiPart option entered into DB as Yes
                tbRecipe.Rows(rowID)("MultiPart") = "Y"

                If multiID = tbMultipart.Rows.Count Then
                    ' if currently viewing last in multiparts then checks if
                    ' data entered, and..
                    If txtSubheading.Text <> "" Or txtIngredients.Text <> "" _
                        Or txtMethod.Text <> "" Then
                        ' ... adds new row

                        newrow = tbMultipart.NewRow

                        newrow("Subheading") = txtSubheading.Text
                        newrow("Ingredients") = txtIngredients.Text
                        newrow("Method") = txtMethod.Text
                        newrow("RecipeID") = tbRecipe.Rows(rowID)("id")

                        tbMultipart.Rows.Add(newrow)

                        Me.BindingContext(tbMultipart).EndCurrentEdit()

                        Dim dt As DataTable
                        dt = tbMultipart.GetChanges()
                        If Not dt Is Nothing Then
                            daMultipart.Update(dt)
                        End If
                        dt.Dispose()

                    End If
                Else
                    ' if not at the end of the part list then parts were
                    ' being modified so the data is saved
                    tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                    tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                    tbMultipart.Rows(multiID)("Method") = txtMethod.Text
                    ' RecipeID is written again so that the part stays tied to the recipe row
                    ' being saved.
                    tbMultipart.Rows(multiID)("RecipeID") = tbRecipe.Rows(rowID)("id")

                    Me.BindingContext(tbMultipart).EndCurrentEdit()

                    Dim dt As DataTable
                    dt = tbMultipart.GetChanges()
                    If Not dt Is Nothing Then
                        daMultipart.Update(dt)
                    End If
                    dt.Dispose()

                End If

            Else

                ' Titles are saved in upper case in every save path of this form.
                tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                tbRecipe.Rows(rowID)("Ingredients") = txtIngredients.Text
                tbRecipe.Rows(rowID)("Method") = txtMethod.Text
                tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                tbRecipe.Rows(rowID)("MultiPart") = "N"

            End If

            newrow = tbRecipe.NewRow
            newrow("Category") = categoryID

            ' Field copied initially to stop field
            ' being null but enables control by user
            newrow("Title") = ""
            newrow("Sequency") = (getSequency(categoryID))

            tbRecipe.Rows.Add(newrow)

            ' This single update also sends the edits written above to the recipe that was being
            ' viewed, since at the last row those were put in tbRecipe without an update of their
            ' own.
            Me.BindingContext(tbRecipe).EndCurrentEdit()

            Dim dt1 As DataTable
            dt1 = tbRecipe.GetChanges()
            If Not dt1 Is Nothing Then
                daRecipe.Update(dt1)
            End If
            dt1.Dispose()

            ' tbRecipe reloaded to expand for new row added
            LoadRecipeDs(categoryID)
            ' rowIDmay be set to end of rows and then updated to point to line
            ' following last containing data for easy delete on cancel
            newRecipe = True
            ' The appended row is now the last one, and rowID = Rows.Count - 1 is how PreRecipe
            ' and NextRecipe recognise the recipe being entered. With 5 saved recipes this gives
            ' rowID 5 and a label of 6.
            rowID = tbRecipe.Rows.Count - 1
            lblRecipeNum.Text = rowID + 1
            BindingRecipe(rowID)

        Else
            If ckMultiPart.Checked Then
                ' if recipe is a multipart and not at end of list then it must
                ' have been an existing entry which has been modified

                If multiID = tbMultipart.Rows.Count Then
                    If txtSubheading.Text <> "" Or txtIngredients.Text <> "" _
                        Or txtMethod.Text <> "" Then
                        ' ... adds new row

                        newrow = tbMultipart.NewRow

                        newrow("Subheading") = txtSubheading.Text
                        newrow("Ingredients") = txtIngredients.Text
                        newrow("Method") = txtMethod.Text
                        newrow("RecipeID") = tbRecipe.Rows(rowID)("id")

                        tbMultipart.Rows.Add(newrow)

                        Me.BindingContext(tbMultipart).EndCurrentEdit()

                        Dim dt As DataTable
                        dt = tbMultipart.GetChanges()
                        If Not dt Is Nothing Then
                            daMultipart.Update(dt)
                        End If
                        dt.Dispose()

                    End If
                Else

                    tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                    tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                    tbMultipart.Rows(multiID)("Method") = txtMethod.Text

                    Me.BindingContext(tbMultipart).EndCurrentEdit()

                    Dim dt As DataTable
                    dt = tbMultipart.GetChanges()
                    If Not dt Is Nothing Then
                        daMultipart.Update(dt)
                    End If
                    dt.Dispose()

                End If

                ' saves data for the overall recipe in tbRecipe
                tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                tbRecipe.Rows(rowID)("MultiPart") = "Y"

                Me.BindingContext(tbRecipe).EndCurrentEdit()

                Dim dt2 As DataTable
                dt2 = tbRecipe.GetChanges()
                If Not dt2 Is Nothing Then
                    daRecipe.Update(dt2)
                End If
                dt2.Dispose()

            Else
                ' if not a multipart then data saved from main record tbRecipe

                tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                tbRecipe.Rows(rowID)("Ingredients") = txtIngredients.Text
                tbRecipe.Rows(rowID)("Method") = txtMethod.Text
                tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                tbRecipe.Rows(rowID)("MultiPart") = "N"

                Me.BindingContext(tbRecipe).EndCurrentEdit()

                Dim dt As DataTable
                dt = tbRecipe.GetChanges()
                If Not dt Is Nothing Then
                    daRecipe.Update(dt)
                End If
                dt.Dispose()

            End If

            ' tbRecipe reloaded after saving
            LoadRecipeDs(categoryID)
            rowID = rowID + 1
            BindingRecipe(rowID)
        End If

    End Sub

    ''' <summary>
    ''' PageUp and PageDown run the same save-and-step logic as the two buttons, including the title
    ''' check.
    ''' </summary>
    Private Sub frmRecipe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' keydne events to enable functions to be perform by keyboard
        ' PgUp = go to previous recipe, PgDn = go to next recipe

        If e.KeyCode = Keys.PageUp Then
            Dim curs As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Try
                PreRecipe()
                txtTitle.Focus()
                txtTitle.SelectionLength = 0

            Catch
                errHandle()
            End Try
            Cursor.Current = curs
        ElseIf e.KeyCode = Keys.PageDown Then
            Dim curs As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Try
                NextRecipe()
                txtTitle.Focus()
                txtTitle.SelectionLength = 0

            Catch
                errHandle()
            End Try
            Cursor.Current = curs
        End If

    End Sub

    Private Sub ckMultiPart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckMultiPart.CheckedChanged

        'Allows multiparts to be entered for recipes
        Dim curs As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try
            If ckMultiPart.Checked Then

                plMultipart.Visible = True

                ' The stored parts of the current recipe are loaded and the first is shown.
                ' multiID 0 is used even when none are stored, and it then equals Rows.Count,
                ' which means the blank part.
                LoadMultiPart(tbRecipe.Rows(rowID)("id"))
                multiID = 0
                BindingMultipart(multiID)
            Else
                ' Unchecking only clears the subheading and hides the panel. Stored part rows are
                ' not deleted here, and the next save of the recipe writes "N".
                txtSubheading.Text = ""
                plMultipart.Visible = False
            End If


        Catch
            errHandle()

        End Try

        Cursor.Current = curs

    End Sub

End Class
