' Saves the recipe being edited and provides the editing tools around it. Saving copies the text
' boxes into row rowID of tbRecipe and, for a multipart recipe, into row multiID of tbMultipart,
' then sends only the changed rows through daRecipe and daMultipart before returning to the
' section list on Panel1. Other handlers open modal dialogs for a symbol, abbreviations, a special
' character or an imported recipe, and insert characters at the caret of the box named in
' fieldName. AddRecPad parses the tagged file recpadtemp.txt into recipe fields. Spell checking
' runs over ingredients and then method, and printing builds the recipe before showing the print
' dialog.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Public Class frmRecipe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the current recipe and returns to the section list. The two early exits (an all-empty
    ''' form and a missing title) return before the wait cursor is restored at the end.
    ''' </summary>
    Private Sub Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button9.Click
        Dim dt, savedt, newdt As DataTable
        Dim row As DataRow
        Dim newItem As DataRow
        Dim oldCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            ' A form with every box empty counts as an abandoned record: nothing is written,
            ' DeleteEmptyTitle runs and the view switches back to Panel1.
            If txtTitle.Text = "" And txtSubtitle.Text = "" And txtSubheading.Text = "" And txtIngredients.Text = "" And _
                txtMethod.Text = "" And txtNotes.Text = "" And txtSubmitter.Text = "" Then
                Call DeleteEmptyTitle()
                Me.Panel1.Visible = True
                Me.Panel2.Visible = False
                Me.Panel3.Visible = False
                Call loadSection()
                Me.listSection.SelectedIndex = 0
                Exit Sub
            End If
            ' A title is required. Focus returns to the title box and the panels stay as they are,
            ' so the user can keep editing.
            If txtTitle.Text = "" Then
                MessageBox.Show("Missed Title")
                txtTitle.Focus()
                Exit Sub
            End If
            ' rowID equal to the last index (for example 4 when tbRecipe has 5 rows) takes the
            ' first branch, which also writes the MultiPart flag and sets RecipeID on an edited
            ' part. Case Else leaves MultiPart untouched and writes the part rows before the
            ' recipe row.
            Select Case rowID
                Case tbRecipe.Rows.Count - 1
                    ' For a multipart recipe the recipe row keeps only the header fields, while
                    ' ingredients and method go to a tbMultipart row linked by RecipeID to the
                    ' recipe's id. The recipe row's own Ingredients and Method columns are not
                    ' cleared.
                    If ckMultiPart.Checked = True Then
                        tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                        tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                        tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                        tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                        tbRecipe.Rows(rowID)("MultiPart") = "Y"

                        ' multiID one past the last part means a new part is being entered. For
                        ' example, with parts 0 and 1, multiID 2 appends a third part. The part is
                        ' only added when subheading, ingredients or method has text, so a blank
                        ' trailing part is not stored.
                        If multiID = tbMultipart.Rows.Count Then
                            If txtSubheading.Text <> "" OrElse txtIngredients.Text <> "" OrElse txtMethod.Text <> "" Then
                                row = tbMultipart.NewRow
                                row.Item("Subheading") = txtSubheading.Text
                                row.Item("Ingredients") = txtIngredients.Text
                                row.Item("Method") = txtMethod.Text
                                row.Item("RecipeID") = tbRecipe.Rows(rowID).Item("id")
                                tbMultipart.Rows.Add(row)

                                ' Committing the pending edit on the binding lets GetChanges see
                                ' it. GetChanges returns only added, modified or deleted rows, so
                                ' Update sends just those to the database.
                                Me.BindingContext(tbMultipart).EndCurrentEdit()

                                savedt = tbMultipart.GetChanges()
                                If Not savedt Is Nothing Then Me.daMultipart.Update(savedt)
                                savedt.Dispose()

                            End If
                        Else
                            ' multiID points at an existing part, which is overwritten in place
                            ' even if all three boxes are now empty.
                            tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                            tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                            tbMultipart.Rows(multiID)("Method") = txtMethod.Text
                            tbMultipart.Rows(multiID)("RecipeID") = tbRecipe.Rows(rowID).Item("id")

                            Me.BindingContext(tbMultipart).EndCurrentEdit()

                            newdt = tbMultipart.GetChanges()
                            If Not newdt Is Nothing Then Me.daMultipart.Update(newdt)
                            newdt.Dispose()
                        End If

                    Else
                        ' A single-part recipe keeps its ingredients and method on the recipe row
                        ' itself, flagged "N".
                        tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                        tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                        tbRecipe.Rows(rowID)("Ingredients") = txtIngredients.Text
                        tbRecipe.Rows(rowID)("Method") = txtMethod.Text
                        tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                        tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                        tbRecipe.Rows(rowID)("MultiPart") = "N"
                    End If

                    ' In this branch the recipe row is saved after any part row, which has already
                    ' gone through daMultipart.
                    Me.BindingContext(tbRecipe).EndCurrentEdit()

                    dt = tbRecipe.GetChanges()
                    If Not dt Is Nothing Then Me.daRecipe.Update(dt)
                    dt.Dispose()
                Case Else
                    ' Same part handling as above, except that an existing part keeps its stored
                    ' RecipeID unchanged.
                    If ckMultiPart.Checked = True Then
                        If multiID = tbMultipart.Rows.Count Then
                            If txtSubheading.Text <> "" OrElse txtIngredients.Text <> "" OrElse txtMethod.Text <> "" Then
                                newItem = tbMultipart.NewRow
                                newItem.Item("Subheading") = txtSubheading.Text
                                newItem.Item("Ingredients") = txtIngredients.Text
                                newItem.Item("Method") = txtMethod.Text
                                newItem.Item("RecipeID") = tbRecipe.Rows(rowID).Item("id")

                                tbMultipart.Rows.Add(newItem)

                                Me.BindingContext(tbMultipart).EndCurrentEdit()

                                newdt = tbMultipart.GetChanges()
                                If Not newdt Is Nothing Then Me.daMultipart.Update(newdt)
                                newdt.Dispose()
                            End If
                        Else
                            tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                            tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                            tbMultipart.Rows(multiID)("Method") = txtMethod.Text
                            Me.BindingContext(tbMultipart).EndCurrentEdit()

                            Dim detaildt As DataTable
                            detaildt = tbMultipart.GetChanges()
                            If Not detaildt Is Nothing Then Me.daMultipart.Update(detaildt)
                            detaildt.Dispose()
                        End If

                        ' Header fields are written after the part is saved. The MultiPart column
                        ' is not set on this path.
                        tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                        tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                        tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                        tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text

                        Me.BindingContext(tbRecipe).EndCurrentEdit()
                        dt = tbRecipe.GetChanges()
                        If Not dt Is Nothing Then Me.daRecipe.Update(dt)
                        dt.Dispose()
                    Else
                        ' Single-part edit of a row other than the last. The MultiPart column
                        ' keeps whatever value it already had.
                        tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                        tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                        tbRecipe.Rows(rowID)("Ingredients") = txtIngredients.Text
                        tbRecipe.Rows(rowID)("Method") = txtMethod.Text
                        tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                        tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text

                        Me.BindingContext(tbRecipe).EndCurrentEdit()
                        Dim dtm As DataTable
                        dtm = tbRecipe.GetChanges()
                        If Not dtm Is Nothing Then Me.daRecipe.Update(dtm)
                        dtm.Dispose()
                    End If
            End Select

            ' After a successful save, empty-title rows are removed, Panel1 is shown with Panels 2
            ' and 3 hidden, and the sections are reloaded with the first one selected.
            Call DeleteEmptyTitle()
            Me.Panel1.Visible = True
            Me.Panel2.Visible = False
            Me.Panel3.Visible = False
            Call loadSection()
            Me.listSection.SelectedIndex = 0
        Catch
            ' Any exception goes to errHandle and then follows the same navigation. Rows already
            ' changed in the tables before the failure stay changed in memory.
            Call errHandle()
            Me.Panel1.Visible = True
            Me.Panel2.Visible = False
            Me.Panel3.Visible = False
            Call loadSection()
            Me.listSection.SelectedIndex = 0
        End Try
        Cursor.Current = oldCursor
    End Sub

    ''' <summary>
    ''' recipeID is set from the current row's id before frmSymbol is shown modally.
    ''' </summary>
    Private Sub Symbol_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        Dim oldCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            recipeID = tbRecipe.Rows(rowID)("id")
            Dim pfrm As frmSymbol = New frmSymbol
            pfrm.ShowDialog()
            ' Only a confirmed choice changes anything. A non-empty symbolID loads "FCSYM" + id +
            ' ".bmp" from the startup folder (id "12" gives FCSYM12.bmp), and an empty id clears
            ' the picture. The Symbol column is only changed in memory and reaches the database
            ' when Exit_Click later saves the changed rows of tbRecipe.
            If pfrm.SelectedSymbol = True Then
                If pfrm.symbolID <> "" Then
                    pbSymbol.Image = Image.FromFile(Path.Combine(Application.StartupPath, "FCSYM" & pfrm.symbolID & ".bmp"))
                Else
                    pbSymbol.Image = Nothing
                End If
                tbRecipe.Rows(rowID)("Symbol") = pfrm.symbolID
            End If
            ' The dialog is disposed only after its SelectedSymbol and symbolID have been read.
            pfrm.Dispose()
        Catch
            Call errHandle()
        End Try
        Cursor.Current = oldCursor
    End Sub

    Private Sub btnAbbrev_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnAbbrev.Click
        Dim oldCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Shows frmAbbrev modally and then calls LocateCursor once it closes.
            Dim pfrm As frmAbbrev = New frmAbbrev
            pfrm.ShowDialog()
            pfrm.Dispose()
            Call LocateCursor()
        Catch
            Call errHandle()
        End Try
        Cursor.Current = oldCursor
    End Sub

    Private Sub SpeChar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button11.Click
        Try
            Dim pfrm As frmSpChar = New frmSpChar
            pfrm.ShowDialog()
            ' The chosen character code is read before Dispose. A value of zero or less means no
            ' character was chosen. LocateCursor runs in either case, before any insertion.
            Dim intSpacChr As Integer = pfrm.intSpChr
            pfrm.Dispose()
            Call LocateCursor()
            If intSpacChr > 0 Then
                Call AddSpChar(intSpacChr)
            End If
        Catch
            Call errHandle()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts Chr(intSP) at the caret of the box named by fieldName and puts the caret just after
    ''' it. For example, "abc" with the caret at 1 and intSP 65 becomes "aAbc" with the caret at 2.
    ''' The text is split only at SelectionStart, so any selected text stays in place rather than
    ''' being replaced. A fieldName matching none of the six boxes does nothing.
    ''' </summary>
    Private Sub AddSpChar(ByVal intSP As Integer)
        Dim lpos As Integer
        Dim lleft As String
        Dim lright As String

        If fieldName = "txtIngredients" Then
            lpos = txtIngredients.SelectionStart
            lleft = txtIngredients.Text.Substring(0, lpos)
            lright = txtIngredients.Text.Substring(lpos)
            txtIngredients.Text = lleft & Chr(intSP) & lright
            txtIngredients.SelectionStart = lpos + 1
            txtIngredients.SelectionLength = 0
        ElseIf fieldName = "txtMethod" Then
            lpos = txtMethod.SelectionStart
            lleft = txtMethod.Text.Substring(0, lpos)
            lright = txtMethod.Text.Substring(lpos)
            txtMethod.Text = lleft & Chr(intSP) & lright
            txtMethod.SelectionStart = lpos + 1
            txtMethod.SelectionLength = 0
        ElseIf fieldName = "txtSubheading" Then
            lpos = txtSubheading.SelectionStart
            lleft = txtSubheading.Text.Substring(0, lpos)
            lright = txtSubheading.Text.Substring(lpos)
            txtSubheading.Text = lleft & Chr(intSP) & lright
            txtSubheading.SelectionStart = lpos + 1
            txtSubheading.SelectionLength = 0
        ElseIf fieldName = "txtSubtitle" Then
            lpos = txtSubtitle.SelectionStart
            lleft = txtSubtitle.Text.Substring(0, lpos)
            lright = txtSubtitle.Text.Substring(lpos)
            txtSubtitle.Text = lleft & Chr(intSP) & lright
            txtSubtitle.SelectionStart = lpos + 1
            txtSubtitle.SelectionLength = 0
        ElseIf fieldName = "txtTitle" Then
            lpos = txtTitle.SelectionStart
            lleft = txtTitle.Text.Substring(0, lpos)
            lright = txtTitle.Text.Substring(lpos)
            txtTitle.Text = lleft & Chr(intSP) & lright
            txtTitle.SelectionStart = lpos + 1
            txtTitle.SelectionLength = 0
        ElseIf fieldName = "txtSubmitter" Then
            lpos = txtSubmitter.SelectionStart
            lleft = txtSubmitter.Text.Substring(0, lpos)
            lright = txtSubmitter.Text.Substring(lpos)
            txtSubmitter.Text = lleft & Chr(intSP) & lright
            txtSubmitter.SelectionStart = lpos + 1
            txtSubmitter.SelectionLength = 0
        End If
    End Sub

    ''' <summary>
    ''' Clears the MultiPart box before importing, because AddRecPad sets it again only when the
    ''' picked recipe is multipart. Focus then goes to the title with nothing selected.
    ''' </summary>
    Private Sub Recpad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecpad.Click
        Try
            Dim pfrm As frmRecpad = New frmRecpad
            pfrm.ShowDialog()
            If pfrm.SelRecipe = True Then
                ckMultiPart.Checked = False
                Call AddRecPad(pfrm.hasMultiPart)
                txtTitle.Focus()
                txtTitle.SelectionLength = 0
            End If
            pfrm.Dispose()
        Catch
            Call errHandle()
        End Try
    End Sub

    ''' <summary>
    ''' Reads recpadtemp.txt line by line. Characters 0–1 are a tag and the content starts at index
    ''' 4: ":2" is the title, ":7" the subtitle, ":3" starts an ingredient line, ":4" starts a
    ''' method line and ":6" is a subheading in multipart mode. Any other line continues the current
    ''' stage. A line shorter than four characters makes Substring throw, which lands in the Catch.
    ''' </summary>
    Private Sub AddRecPad(ByVal multipart As Boolean)
        Dim oldCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Dim strIngredients(), strMethod(), strSubheading() As String
        Dim intMulti As Integer
        Dim strIngre, strMeth As String
        Dim detaildt, newdt As DataTable
        Dim row As DataRow
        Dim n, i, k As Integer
        Dim intStage As Integer
        Dim strLine As String
        Dim f As StreamReader = Nothing
        Try
            ' ReDim 3 gives indices 0 to 3, so up to four parts fit. A fifth part throws
            ' IndexOutOfRange and goes to the Catch.
            ReDim strSubheading(3)
            ReDim strIngredients(3)
            ReDim strMethod(3)
            intMulti = 0
            n = 0
            k = 0

            ' The path is relative, so it is resolved against the current working directory, not
            ' the startup folder.
            If Not File.Exists("recpadtemp.txt") Then
                MessageBox.Show("File not fund!")
                Cursor.Current = oldCursor
                Exit Sub
            End If

            If multipart = True Then ckMultiPart.Checked = True

            f = File.OpenText("recpadtemp.txt")
            Do While f.Peek() <> -1
                strLine = f.ReadLine()
                ' Title and subtitle are written straight into the recipe row, trimmed, in both
                ' modes.
                If strLine.Substring(0, 2) = ":2" Then
                    tbRecipe.Rows(rowID)("Title") = strLine.Substring(4).Trim()
                ElseIf strLine.Substring(0, 2) = ":7" Then
                    tbRecipe.Rows(rowID)("Subtitle") = strLine.Substring(4).Trim()
                Else
                    If multipart = False Then
                        If strLine.Substring(0, 2) = ":3" Then
                            intStage = 3
                            ' Each ingredient line keeps its text untrimmed and ends with CRLF.
                            ' Method lines tagged ":4" are separated by CRLF, and continuations
                            ' join with a space: ":4  Mix well" followed by "    then bake" gives
                            ' "Mix well then bake". Before any ":3" or ":4", intStage is 0, so
                            ' continuations go to the method.
                            strIngre = strIngre & strLine.Substring(4) & vbCrLf
                        ElseIf strLine.Substring(0, 2) = ":4" Then
                            intStage = 4
                            If strMeth = "" Then
                                strMeth = strLine.Substring(4).TrimEnd
                            Else
                                strMeth = strMeth & vbCrLf & strLine.Substring(4).TrimEnd
                            End If
                        Else
                            If intStage = 3 Then
                                strIngre = strIngre & strLine.Substring(4).TrimEnd & vbCrLf
                            Else
                                strMeth = strMeth & " " & strLine.Substring(4).TrimEnd
                            End If
                        End If

                    Else

                        ' A subheading seen before any ":3" or ":4" line (n and k both zero)
                        ' belongs to part 0, so two such headings overwrite each other. Every
                        ' later ":6" advances to a new part.
                        If strLine.Substring(0, 2) = ":6" Then
                            If n = 0 AndAlso k = 0 Then
                                intMulti = 0
                            Else
                                intMulti = intMulti + 1
                            End If
                            strSubheading(intMulti) = strLine.Substring(4)
                        Else
                            ' If content arrives before any ":6", part 0 gets an empty subheading
                            ' so it is not left Nothing.
                            If intMulti = 0 AndAlso strSubheading(0) Is Nothing Then strSubheading(0) = ""

                            If strLine.Substring(0, 2) = ":3" Then
                                intStage = 3
                                n = n + 1
                                ' An ingredient line arriving after the current part already has
                                ' method text starts a new part. The sequence ingredients, method,
                                ' ingredients therefore splits into two parts even without a
                                ' subheading.
                                If strMethod(intMulti) Is Nothing Then
                                    strIngredients(intMulti) = strIngredients(intMulti) & strLine.Substring(4) & vbCrLf
                                Else
                                    intMulti = intMulti + 1
                                    strIngredients(intMulti) = strIngredients(intMulti) & strLine.Substring(4) & vbCrLf
                                End If

                            ElseIf strLine.Substring(0, 2) = ":4" Then
                                intStage = 4
                                k = k + 1
                                ' Method text is joined the same way as in single-part mode: a new
                                ' ":4" line adds a CRLF, and a continuation adds a space.
                                If strMethod(intMulti) = "" Then
                                    strMethod(intMulti) = strLine.Substring(4).TrimEnd
                                Else
                                    strMethod(intMulti) = strMethod(intMulti) & vbCrLf & strLine.Substring(4).TrimEnd
                                End If
                            Else
                                If intStage = 3 Then
                                    strIngredients(intMulti) = strIngredients(intMulti) & strLine.Substring(4) & vbCrLf
                                Else
                                    strMethod(intMulti) = strMethod(intMulti) & " " & strLine.Substring(4).TrimEnd
                                End If
                            End If
                        End If
                    End If
                End If
            Loop
            f.Close()
            ' Part 0 overwrites tbMultipart.Rows(0), so the table must already hold a row, and
            ' that row keeps its RecipeID. Each later part is appended as a new row linked to the
            ' recipe's id.
            If multipart = True Then
                tbRecipe.Rows(rowID)("Multipart") = "Y"
                For i = 0 To intMulti
                    If i = 0 Then
                        tbMultipart.Rows(i)("Subheading") = strSubheading(i)
                        tbMultipart.Rows(i)("Ingredients") = strIngredients(i)
                        tbMultipart.Rows(i)("Method") = strMethod(i)
                    Else
                        row = tbMultipart.NewRow
                        row.Item("RecipeID") = tbRecipe.Rows(rowID).Item("id")
                        row.Item("Subheading") = strSubheading(i)
                        row.Item("Ingredients") = strIngredients(i)
                        row.Item("Method") = strMethod(i)
                        tbMultipart.Rows.Add(row)
                    End If
                Next
                ' The part rows are saved before the recipe row, using the same GetChanges and
                ' Update pattern as Exit_Click.
                BindingContext(tbMultipart).EndCurrentEdit()
                detaildt = tbMultipart.GetChanges()
                If Not detaildt Is Nothing Then daMultipart.Update(detaildt)
                detaildt.Dispose()
            Else
                ' Single-part import stores the collected ingredients and method on the recipe
                ' row, flagged "N".
                tbRecipe.Rows(rowID)("Multipart") = "N"
                tbRecipe.Rows(rowID)("Ingredients") = strIngre
                tbRecipe.Rows(rowID)("Method") = strMeth
            End If

            Me.BindingContext(tbRecipe).EndCurrentEdit()
            newdt = tbRecipe.GetChanges()
            If Not newdt Is Nothing Then Me.daRecipe.Update(newdt)
            newdt.Dispose()
            ' After saving, the recipe data for categoryID is reloaded and row rowID is rebound.
            ' The temp file is deleted only on this success path, so after a failure it stays for
            ' a later attempt.
            Call LoadRecipeDs(categoryID)
            Call BindingRecipe(rowID)
            If File.Exists("recpadtemp.txt") Then
                File.Delete("recpadtemp.txt")
            End If

        Catch
            ' The reader is closed here only if it was opened. The early missing-file exit
            ' restores the cursor itself.
            Call errHandle()
            If Not f Is Nothing Then f.Close()
        End Try
        Cursor.Current = oldCursor
    End Sub

    ''' <summary>
    ''' Records this box as the target for AddSpChar and stores the mouse's screen position in
    ''' CursorPoint.
    ''' </summary>
    Private Sub txtSubmitter_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtSubmitter.Leave
        fieldName = "txtSubmitter"
        CursorPoint = New Point(Cursor.Position.X, Cursor.Position.Y)
        ' GetUpperBound(0) of Lines is the line count minus one, so a value of 2 or more means
        ' three or more lines. "A" + CRLF + "B" passes, and adding a third line is rejected with
        ' focus returned to the box.
        If txtSubmitter.Text <> "" AndAlso txtSubmitter.Lines.GetUpperBound(0) >= 2 Then
            MessageBox.Show("The maximum number of submitter is 2.")
            txtSubmitter.Focus()
        End If
    End Sub

    ''' <summary>
    ''' NetSpell reports TextIndex and Word in the text copied from txtIngredients. The handler
    ''' saves the user's selection, selects that range, removes it and restores the selection. If
    ''' the saved range would run past the shortened text, the length drops to 0: with 20
    ''' characters, start 15 and length 5, deleting a 4-letter word leaves 16, so only the caret at
    ''' 15 is restored.
    ''' </summary>
    Private Sub SpellChecker1_DeletedWord(ByVal sender As Object, ByVal e As NetSpell.SpellChecker.SpellingEventArgs) Handles SpellChecker1.DeletedWord
        Try
            Dim start, len As Integer
            start = txtIngredients.SelectionStart
            len = txtIngredients.SelectionLength
            txtIngredients.Select(e.TextIndex, e.Word.Length)
            txtIngredients.SelectedText = ""
            If start + len > txtIngredients.Text.Length Then len = 0
            txtIngredients.Select(start, len)
        Catch
            Call errHandle()
        End Try
    End Sub

    ''' <summary>
    ''' Same deletion and selection restore for txtMethod, driven by SpellChecker2.
    ''' </summary>
    Private Sub SpellChecker2_DeletedWord(ByVal sender As Object, ByVal e As NetSpell.SpellChecker.SpellingEventArgs) Handles SpellChecker2.DeletedWord
        Try
            Dim start, len As Integer
            start = txtMethod.SelectionStart
            len = txtMethod.SelectionLength
            txtMethod.Select(e.TextIndex, e.Word.Length)
            txtMethod.SelectedText = ""
            If start + len > txtMethod.Text.Length Then len = 0
            txtMethod.Select(start, len)
        Catch
            Call errHandle()
        End Try
    End Sub

    ''' <summary>
    ''' Puts the replacement word in place of the reported range, then restores the saved selection,
    ''' shortened to zero length if it would run past the end.
    ''' </summary>
    Private Sub SpellChecker1_ReplacedWord(ByVal sender As Object, ByVal e As NetSpell.SpellChecker.ReplaceWordEventArgs) Handles SpellChecker1.ReplacedWord
        Try
            Dim start, len As Integer
            start = txtIngredients.SelectionStart
            len = txtIngredients.SelectionLength
            txtIngredients.Select(e.TextIndex, e.Word.Length)
            txtIngredients.SelectedText = e.ReplacementWord
            If start + len > txtIngredients.Text.Length Then len = 0
            txtIngredients.Select(start, len)
        Catch
            Call errHandle()
        End Try
    End Sub

    ''' <summary>
    ''' Same replacement for txtMethod, driven by SpellChecker2.
    ''' </summary>
    Private Sub SpellChecker2_ReplacedWord(ByVal sender As Object, ByVal e As NetSpell.SpellChecker.ReplaceWordEventArgs) Handles SpellChecker2.ReplacedWord
        Try
            Dim start, len As Integer
            start = txtMethod.SelectionStart
            len = txtMethod.SelectionLength
            txtMethod.Select(e.TextIndex, e.Word.Length)
            txtMethod.SelectedText = e.ReplacementWord
            If start + len > txtMethod.Text.Length Then len = 0
            txtMethod.Select(start, len)
        Catch
            Call errHandle()
        End Try
    End Sub

    ''' <summary>
    ''' Only ingredients are checked here. When SpellChecker1 reaches the end of its text,
    ''' SpellChecker1_EndOfText starts the method check, so the two fields are checked in sequence.
    ''' Focus moves to the submitter box afterwards, whether or not an error occurred.
    ''' </summary>
    Private Sub btnSpellChecking_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnSpellChecking.Click
        Dim oldCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            SpellChecker1.Text = txtIngredients.Text
            SpellChecker1.SpellCheck()
        Catch
            Call errHandle()
        End Try
        Cursor.Current = oldCursor
        txtSubmitter.Focus()
        txtSubmitter.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' The method check is chained here and is skipped when the method box is empty.
    ''' </summary>
    Private Sub SpellChecker1_EndOfText(ByVal sender As Object, ByVal e As EventArgs) Handles SpellChecker1.EndOfText
        If txtMethod.Text <> "" Then
            SpellChecker2.Text = txtMethod.Text
            SpellChecker2.SpellCheck()
        End If
    End Sub

    Private Sub btnPrintRecipe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintRecipe.Click
        ' DefaultDesktopOnly shows the confirmation on the active desktop. The integer result is
        ' compared with DialogResult.OK.
        Dim dgResult As Integer = MessageBox.Show("A recipe will now be printed." & vbCrLf & _
                "Click 'OK' to continue, click 'Cancel' to cancel the print request.", "Recipe Printing", _
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        If dgResult = DialogResult.OK Then
            Dim oldCursor As Cursor = Cursor.Current
            Try
                ' BuildRecipe runs before the print dialog appears, so the recipe is built even if
                ' the user then cancels.
                Call BuildRecipe()
                Dim oPD As New PrintDocument
                ' The PrintDocument raises BeginPrint, then PrintPage once per page, then
                ' EndPrint. These are handled by PrepareRecipe, PrintRecipe and FinishedRecipe.
                AddHandler oPD.PrintPage, AddressOf PrintRecipe
                AddHandler oPD.BeginPrint, AddressOf PrepareRecipe
                AddHandler oPD.EndPrint, AddressOf FinishedRecipe

                Dim oPDialog As New PrintDialog
                oPDialog.Document = oPD

                Dim prDiaRes As DialogResult = oPDialog.ShowDialog()
                ' The recipe is printed only when the print dialog is confirmed.
                If prDiaRes = DialogResult.OK Then
                    oPD.Print()
                End If

            Catch
                Call errHandle()
            End Try
            Cursor.Current = oldCursor
        End If
    End Sub

End Class
