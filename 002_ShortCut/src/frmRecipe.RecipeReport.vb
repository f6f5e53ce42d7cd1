' Builds a plain-text recipe report from the form, prints it page by page, saves the form's fields
' back into the recipe tables, and records which text box was last left. BuildRecipe writes
' recipe.txt from the text boxes and, for multipart recipes, from the tbMultipart rows.
' PrepareRecipe then opens that file into the shared reader srRecipe, PrintRecipe draws up to 51
' lines per page from it, and FinishedRecipe closes it, so the file must be written before
' printing starts. BuildSingleRecipe copies the text boxes into the tbRecipe row at rowID and the
' tbMultipart row at multiID. The Leave handlers store a field name and pointer position in
' fieldName and CursorPoint, which LocateCursor reads back to restore focus and the pointer.
Partial Public Class frmRecipe
    Inherits System.Windows.Forms.Form

#Region " Handle printing "

    ''' <summary>
    ''' Opens recipe.txt, resolved against the process's current directory, into the form-level
    ''' reader srRecipe. The reader stays open across every PrintRecipe call of the job, so each
    ''' page continues where the last one stopped; OpenText throws if BuildRecipe has not written
    ''' the file.
    ''' </summary>
    Private Sub PrepareRecipe(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintEventArgs)


        srRecipe = System.IO.File.OpenText("recipe.txt")

    End Sub

    ''' <summary>
    ''' Closes the reader opened by PrepareRecipe; srRecipe is used without a Nothing check, so
    ''' PrepareRecipe must have run first.
    ''' </summary>
    Private Sub FinishedRecipe(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintEventArgs)

        srRecipe.Close()

    End Sub

    ''' <summary>
    ''' Draws one page: up to MaxCount lines from srRecipe in 12-point Arial, left edge at x=100,
    ''' first line at y=60, and each later line one font height lower. Lines are drawn as read, with
    ''' no wrapping, which is why BuildRecipe wraps long text at 68 characters.
    ''' </summary>
    Private Sub PrintRecipe(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim MaxCount As Integer = 51
        Dim Count As Integer
        Dim strLine As String
        Dim LinePosition As Integer = 60
        Dim LineFont As New Font("Arial", 12, FontStyle.Regular)
        ' GetHeight returns a Single, and assigning it to an Integer rounds it, so a height of
        ' 18.4 becomes 18 and 51 lines then span 918 units below y=60.
        Dim LineHeight As Integer = LineFont.GetHeight(e.Graphics)
        For Count = 0 To MaxCount - 1
            ' Peek returns -1 at the end of the stream, so reading stops before ReadLine would
            ' return Nothing.
            If srRecipe.Peek = -1 Then
                Exit For
            End If
            strLine = srRecipe.ReadLine()
            e.Graphics.DrawString(strLine, LineFont, _
            Brushes.Black, 100, LinePosition)
            LinePosition += LineHeight
        Next
        ' The font is created for each page, so it is disposed on each page.
        LineFont.Dispose()

        ' After a loop that runs to the end, VB leaves Count at MaxCount (51), so the job stops at
        ' an early Exit For at end of file, or when a full page has used up the file.
        If Count < MaxCount OrElse srRecipe.Peek = -1 Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If

    End Sub
#End Region
#Region " build Report "
    ''' <summary>
    ''' Writes the whole report to recipe.txt in this order: the header with the current time and
    ''' the selected section's name, the upper-cased title and subtitle, then either every part or
    ''' the single ingredients and method, then notes, up to two submitter lines and the footer.
    ''' Each text is split at Chr(13). Any piece longer than 68 characters goes through WordWrap,
    ''' and that result is split at Chr(13) again, so each wrapped piece becomes its own trimmed
    ''' line.
    ''' </summary>
    Private Sub BuildRecipe()
        Dim swRecipe As System.IO.StreamWriter = Nothing

        Try
            'build recipe file for printing
            'file written to build subfolder
            ' With no section selected SelectedIndex is -1, the lookup throws and the caller's
            ' errHandle runs before the file is touched.
            Dim lItem As myList = listSection.Items(listSection.SelectedIndex)
            'write the file (no other function in this app writes a txt file )
            If IO.File.Exists("recipe.txt") Then
                IO.File.Delete("recipe.txt")
            End If
            swRecipe = System.IO.File.CreateText("recipe.txt")

            Dim intA, intB, intC, intD, intE, intF, intG, intH, intI, intJ, intK, intL, intM As Integer
            Dim strIngredients() As String = Nothing
            With swRecipe
                .WriteLine("")
                .WriteLine("RECIPE  REPORT")
                .WriteLine("(Single Recipe Print)")
                .WriteLine("")
                ' The timestamp uses the current culture's default date and time format.
                .WriteLine(DateTime.Now.ToString)
                .WriteLine("Section: " + lItem.Name)
                .WriteLine("=================================================================")
                .WriteLine("")
                .WriteLine(txtTitle.Text.ToUpper())
                ' The subtitle is written in parentheses and is left out when empty.
                If txtSubtitle.Text <> "" Then .WriteLine("( " & txtSubtitle.Text & " )")
                .WriteLine("")
                '====================================================================================================================
                'multipart
                '====================================================================================================================
                If ckMultiPart.Checked = True Then

                    ' Parts are written in table order. The part at multiID is taken from the text
                    ' boxes, so unsaved edits to the part on screen appear in the report, while
                    ' every other part comes from its stored row.
                    For intA = 0 To tbMultipart.Rows.Count - 1
                        If intA = multiID Then
                            If txtSubheading.Text <> "" Then .WriteLine(txtSubheading.Text)
                            .WriteLine("")
                            'ingredients
                            If txtIngredients.Text <> "" Then
                                ' Splitting at CR leaves the LF of each CrLf at the start of the
                                ' next piece, and Trim removes it. Empty pieces are skipped only
                                ' in this section; a piece holding just the LF is not empty and
                                ' still prints as a blank line.
                                strIngredients = txtIngredients.Text.Split(Chr(13))
                                For intB = 0 To strIngredients.GetUpperBound(0)
                                    If strIngredients(intB) <> "" Then
                                        ' The length counts the leading LF, so a line of 68
                                        ' visible characters that follows a CrLf has length 69 and
                                        ' is wrapped.
                                        If strIngredients(intB).Length > 68 Then
                                            Dim ss As String
                                            ss = WordWrap(strIngredients(intB).Trim(), 68)
                                            Dim S() As String = ss.Split(Chr(13))
                                            For intC = 0 To S.GetUpperBound(0)
                                                .WriteLine(S(intC).Trim)
                                            Next
                                        Else
                                            .WriteLine(strIngredients(intB).Trim())
                                        End If
                                    End If
                                Next
                            End If

                            .WriteLine("")
                            If txtMethod.Text <> "" Then
                                Dim strlines() As String
                                strlines = txtMethod.Text.Split(Chr(13))
                                For intD = 0 To strlines.GetUpperBound(0)
                                    If strlines(intD).Length > 68 Then
                                        Dim ss As String
                                        ' Method lines get only TrimEnd before wrapping, so a
                                        ' leading LF goes into WordWrap; each piece that comes
                                        ' back is trimmed before it is written.
                                        ss = WordWrap(strlines(intD).TrimEnd(), 68)
                                        Dim S() As String = ss.Split(Chr(13))
                                        For intE = 0 To S.GetUpperBound(0)
                                            .WriteLine(S(intE).Trim)
                                        Next
                                    Else
                                        .WriteLine(strlines(intD).Trim())
                                    End If
                                Next
                                .WriteLine("")
                            End If

                            'read arrays

                        Else
                            ' AndAlso tests for DBNull first, so the string comparison never
                            ' receives a DBNull value.
                            If Not IsDBNull(tbMultipart.Rows(intA).Item("Subheading")) AndAlso tbMultipart.Rows(intA).Item("Subheading") <> "" Then
                                .WriteLine(tbMultipart.Rows(intA).Item("Subheading"))
                            End If
                            .WriteLine("")
                            If Not IsDBNull(tbMultipart.Rows(intA).Item("Ingredients")) Then
                                If tbMultipart.Rows(intA).Item("Ingredients") <> "" Then
                                    Dim strLines() As String
                                    ' Item returns Object, so the value is converted with CStr
                                    ' before Split.
                                    strLines = CStr(tbMultipart.Rows(intA).Item("Ingredients")).Split(Chr(13))
                                    For intF = 0 To strLines.GetUpperBound(0)
                                        If strLines(intF).Length > 68 Then
                                            Dim ss As String
                                            ss = WordWrap(strLines(intF).Trim(), 68)
                                            Dim S() As String = ss.Split(Chr(13))
                                            For intG = 0 To S.GetUpperBound(0)
                                                .WriteLine(S(intG).Trim)
                                            Next
                                        Else
                                            .WriteLine(strLines(intF).Trim())
                                        End If
                                    Next
                                End If
                            End If
                            .WriteLine("")
                            If Not IsDBNull(tbMultipart.Rows(intA).Item("Method")) Then
                                If tbMultipart.Rows(intA).Item("Method") <> "" Then
                                    Dim strLines() As String
                                    strLines = CStr(tbMultipart.Rows(intA).Item("Method")).Split(Chr(13))
                                    For intH = 0 To strLines.GetUpperBound(0)
                                        If strLines(intH).Length > 68 Then
                                            Dim ss As String
                                            ss = WordWrap(strLines(intH).TrimEnd(), 68)
                                            Dim S() As String = ss.Split(Chr(13))
                                            For intI = 0 To S.GetUpperBound(0)
                                                .WriteLine(S(intI).Trim)
                                            Next
                                        Else
                                            .WriteLine(strLines(intH).Trim())
                                        End If
                                    Next
                                    ' The trailing blank line is written only when the part has a
                                    ' method.
                                    .WriteLine("")
                                End If
                            End If
                        End If
                    Next
                Else
                    '====================================================================================================================
                    'not multipart
                    '====================================================================================================================
                    'ingredients
                    If txtIngredients.Text <> "" Then
                        Dim strLines() As String
                        ' This is the single-part layout: the same steps as for the part on
                        ' screen, except that empty pieces are not skipped and each becomes a
                        ' blank line.
                        strLines = txtIngredients.Text.Split(Chr(13))
                        For intJ = 0 To strLines.GetUpperBound(0)
                            If strLines(intJ).Length > 68 Then
                                Dim ss As String
                                ss = WordWrap(strLines(intJ).Trim(), 68)
                                Dim S() As String = ss.Split(Chr(13))
                                For intK = 0 To S.GetUpperBound(0)
                                    .WriteLine(S(intK).Trim)
                                Next
                            Else
                                .WriteLine(strLines(intJ).Trim())
                            End If
                        Next
                    End If
                    .WriteLine("")
                    If txtMethod.Text <> "" Then
                        Dim strLines() As String
                        strLines = txtMethod.Text.Split(Chr(13))
                        For intL = 0 To strLines.GetUpperBound(0)
                            If strLines(intL).Length > 68 Then
                                Dim ss As String
                                ss = WordWrap(strLines(intL).TrimEnd(), 68)
                                Dim S() As String = ss.Split(Chr(13))
                                For intM = 0 To S.GetUpperBound(0)
                                    .WriteLine(S(intM).Trim)
                                Next
                            Else
                                .WriteLine(strLines(intL).Trim())
                            End If
                        Next
                        .WriteLine("")
                    End If
                End If
                '====================================================================================================================
                'common for both
                '====================================================================================================================
                'notes
                If txtNotes.Text <> "" Then
                    Dim strLines() As String = txtNotes.Text.Split(Chr(13))
                    For intE = 0 To strLines.GetUpperBound(0)
                        If strLines(intE).Length > 68 Then
                            Dim ss As String
                            ' Long note lines go to WordWrap untrimmed, with any leading LF
                            ' included; only the wrapped pieces are trimmed.
                            ss = WordWrap(strLines(intE), 68)
                            Dim S() As String = ss.Split(Chr(13))
                            For intF = 0 To S.GetUpperBound(0)
                                .WriteLine(S(intF).Trim)
                            Next
                        Else
                            ' The line feed of a CrLf pair is dropped from the start of the piece.
                            .WriteLine(strLines(intE).TrimStart(Chr(10)).TrimEnd())
                        End If
                    Next
                    .WriteLine("")
                End If
                'submitter
                If txtSubmitter.Text <> "" Then

                    Dim strLines() As String = txtSubmitter.Text.Split(Chr(13))
                    For intF = 0 To strLines.GetUpperBound(0)
                        ' Stops after indices 0 and 1, so at most two submitter lines are printed.
                        ' They are written untrimmed, so the second keeps its leading LF.
                        If intF = 2 Then Exit For
                        .WriteLine(strLines(intF))
                    Next
                    .WriteLine("")
                End If
                .WriteLine("=================================================================")
                .WriteLine("******  END OF REPORT *****")
                ' The print handlers need the finished file.
                .Close()
            End With
        Catch
            ' The file cut short is closed, and the error goes to the caller, which then prints
            ' nothing.
            If Not swRecipe Is Nothing Then swRecipe.Close()
            Throw
        End Try
    End Sub
#End Region
#Region " Save Data  "
    ''' <summary>
    ''' Copies the form's fields into the recipe tables. Header fields (title, subtitle, notes,
    ''' submitter) always go to the tbRecipe row at rowID. Ingredients, method and subheading go to
    ''' the tbMultipart row at multiID when the recipe is multipart, and otherwise to the recipe row
    ''' itself.
    ''' </summary>
    Private Sub BuildSingleRecipe()
        'update data for single row
        Dim rr, rM As DataRow
        Try
            ' When all seven fields are empty, DeleteEmptyTitle runs and saving still continues.
            ' When any field is filled but the title is empty, a message is shown and the method
            ' returns without saving.
            If txtTitle.Text = "" AndAlso txtSubtitle.Text = "" AndAlso txtSubheading.Text = "" AndAlso _
            txtIngredients.Text = "" AndAlso txtMethod.Text = "" AndAlso txtNotes.Text = "" AndAlso txtSubmitter.Text = "" Then
                'nothing filled in
                DeleteEmptyTitle()
            Else ' test if a title
                If txtTitle.Text = "" Then
                    MessageBox.Show("Missed Title")
                    txtTitle.Focus()
                    Exit Sub
                End If
            End If


            'handle multipart 
            'first check if still  adding records
            If rowID = tbRecipe.Rows.Count - 1 Then

                ' Only this branch writes the MultiPart flag, "Y" or "N". The branch for earlier
                ' rows leaves that column as it is.
                If ckMultiPart.Checked Then

                    ' The title is stored upper-case in every branch.
                    tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                    tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                    tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                    tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                    tbRecipe.Rows(rowID)("MultiPart") = "Y"

                    'if adding a new row to the table
                    If multiID = tbMultipart.Rows.Count Then
                        If txtSubheading.Text <> "" OrElse txtIngredients.Text <> "" _
                        OrElse txtMethod.Text <> "" Then
                            rM = tbMultipart.NewRow
                            rM("Subheading") = txtSubheading.Text
                            rM("Ingredients") = txtIngredients.Text
                            rM("Method") = txtMethod.Text
                            rM("RecipeID") = tbRecipe.Rows(rowID).Item("id")
                            tbMultipart.Rows.Add(rM)
                        End If
                    Else

                        ' An existing part is overwritten in place, and its RecipeID is set again
                        ' from the recipe row.
                        tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                        tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                        tbMultipart.Rows(multiID)("Method") = txtMethod.Text
                        tbMultipart.Rows(multiID)("RecipeID") = tbRecipe.Rows(rowID).Item("id")
                        'above is for when data has been changed by the user, but this has no effect for a new row (empty)
                    End If

                Else
                    'not multipart, but but check if multipart required
                    tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                    tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                    ' In the single-part layout, ingredients and method are stored on the recipe
                    ' row; multipart recipes keep them in tbMultipart rows instead.
                    tbRecipe.Rows(rowID)("Ingredients") = txtIngredients.Text
                    tbRecipe.Rows(rowID)("Method") = txtMethod.Text
                    tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                    tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                    tbRecipe.Rows(rowID)("MultiPart") = "N"
                End If
            Else
                'updating becuase last row is alreay a multipart recipe
                If ckMultiPart.Checked Then

                    'if adding a new row to the table
                    If multiID = tbMultipart.Rows.Count Then
                        If txtSubheading.Text <> "" OrElse txtIngredients.Text <> "" _
                        OrElse txtMethod.Text <> "" Then
                            rr = tbMultipart.NewRow
                            rr("Subheading") = txtSubheading.Text
                            rr("Ingredients") = txtIngredients.Text
                            rr("Method") = txtMethod.Text
                            rr("RecipeID") = tbRecipe.Rows(rowID).Item("id")
                            tbMultipart.Rows.Add(rr)
                        End If
                    Else

                        tbMultipart.Rows(multiID)("Subheading") = txtSubheading.Text
                        tbMultipart.Rows(multiID)("Ingredients") = txtIngredients.Text
                        tbMultipart.Rows(multiID)("Method") = txtMethod.Text
                        ' Ends the pending edit on the current item of the tbMultipart binding, so
                        ' the values just written are committed.
                        BindingContext(tbMultipart).EndCurrentEdit()
                        'above is for when data has been changed by the user, but this has no effect for a new row (empty)
                    End If

                    'if multipare required
                    tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                    tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                    tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                    tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text

                Else
                    tbRecipe.Rows(rowID)("Title") = txtTitle.Text.ToUpper
                    tbRecipe.Rows(rowID)("Subtitle") = txtSubtitle.Text
                    tbRecipe.Rows(rowID)("Ingredients") = txtIngredients.Text
                    tbRecipe.Rows(rowID)("Method") = txtMethod.Text
                    tbRecipe.Rows(rowID)("RecipeNotes") = txtNotes.Text
                    tbRecipe.Rows(rowID)("Submitter") = txtSubmitter.Text
                End If

            End If

            ' Runs after every save, including when it was already called for an all-empty form.
            DeleteEmptyTitle()
        Catch
            ' Any exception is handed to errHandle and not passed on to the caller.
            errHandle()
        End Try
    End Sub
#End Region
#Region " Save cursor position "

    ''' <summary>
    ''' Cursor.Position is the mouse pointer in screen coordinates, not the text caret. It is saved
    ''' together with the name of the field being left.
    ''' </summary>
    Private Sub txtTitle_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.Leave
        fieldName = "txtTitle"
        CursorPoint = New Point(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub txtSubtitle_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubtitle.Leave
        fieldName = "txtSubtitle"
        CursorPoint = New Point(Cursor.Position.X, Cursor.Position.Y)
    End Sub
    Private Sub txtSubheading_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubheading.Leave
        fieldName = "txtSubheading"
        CursorPoint = New Point(Cursor.Position.X, Cursor.Position.Y)
    End Sub
    Private Sub txtIngredients_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIngredients.Leave
        CursorPoint = New Point(Cursor.Position.X, Cursor.Position.Y)
        fieldName = "txtIngredients"
    End Sub
    Private Sub txtMethod_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMethod.Leave
        CursorPoint = New Point(Cursor.Position.X, Cursor.Position.Y)
        fieldName = "txtMethod"
    End Sub
    ''' <summary>
    ''' Puts focus back in the field named by fieldName and clears its selection, so nothing is
    ''' highlighted. If fieldName matches none of the names, only the pointer is moved.
    ''' </summary>
    Private Sub LocateCursor()
        If fieldName = "txtIngredients" Then
            txtIngredients.Focus()
            txtIngredients.SelectionLength = 0
        ElseIf fieldName = "txtMethod" Then
            txtMethod.Focus()
            txtMethod.SelectionLength = 0
        ElseIf fieldName = "txtSubheading" Then
            txtSubheading.Focus()
            txtSubheading.SelectionLength = 0
        ElseIf fieldName = "txtSubtitle" Then
            txtSubtitle.Focus()
            txtSubtitle.SelectionLength = 0
        ElseIf fieldName = "txtTitle" Then
            txtTitle.Focus()
            txtTitle.SelectionLength = 0
        ElseIf fieldName = "txtSubmitter" Then
            txtSubmitter.Focus()
            txtSubmitter.SelectionLength = 0
        End If
        ' The pointer is moved last, after the focus change, back to the point saved by the
        ' matching Leave handler.
        Cursor.Position = CursorPoint
    End Sub

#End Region

End Class
