' Builds and prints a plain-text proof report of recipes stored in an OleDb database, grouped by
' section. On load the form fills listSection from CusCategory; picking a section stores its id in
' categoryID and fills listRecipe with that section's titles. Either print button resets pageNum,
' has CreateProofFile write recipe.txt for one section or for all of them, and then starts a
' PrintDocument job. In that job, PreparedData opens srRecipe over the file at BeginPrint,
' PrintProof draws one page per call from where the reader stopped, and PrintEnd closes the
' reader.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.OleDb
Partial Public Class frmProof

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' CusCategory id of the selected section, set by the selection handler and passed to
    ''' CreateProofFile by the print-section button; it stays 0 until a section is selected.
    ''' </summary>
    Private categoryID As Integer
    ''' <summary>
    ''' Page counter shared across PrintProof calls; each print button sets it to 0 before a job, so
    ''' every job starts at page 1.
    ''' </summary>
    Private pageNum As Integer
    Private pageLine As Integer
    ''' <summary>
    ''' Reader over recipe.txt that stays open for the whole print job, so each PrintProof call
    ''' carries on from the line where the previous page stopped.
    ''' </summary>
    Private srRecipe As StreamReader
    ''' <summary>
    ''' Grand total of recipes written by CreateProofFile across every section in the file; it is
    ''' reset at the start of each run.
    ''' </summary>
    Private totalRecipe As Integer

    'load section
    Private Sub frmProof_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load section
        loadSection()
        ' Setting the index raises SelectedIndexChanged, which sets categoryID and loads the first
        ' section's titles; when there are no sections, nothing is selected.
        If listSection.Items.Count > 0 Then listSection.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Rebuilds listSection from CusCategory in CategoryID order; any error goes to errHandle and
    ''' leaves the list as far as it got.
    ''' </summary>
    Private Sub loadSection()
        Dim cursorChange As Cursor
        cursorChange = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            listSection.Items.Clear()
            Dim conn As New OleDbConnection(strConn)
            Dim cmd As OleDbCommand
            Dim sql As String = "SELECT id,CategoryID,Category FROM CusCategory ORDER BY CategoryID"
            cmd = New OleDbCommand(sql, conn)
            Dim dtr As OleDbDataReader
            conn.Open()
            dtr = cmd.ExecuteReader()
            If dtr.HasRows Then
                While (dtr.Read())
                    ' The text shows "CategoryID - Category" (e.g. "3 - Soups"), while ItemData
                    ' carries the row's id column, which is the value the selection handler passes
                    ' to loadTitle and CreateProofFile.
                    listSection.Items.Add(New myList(CStr(dtr(1) & " - " & dtr(2)), CInt(dtr(0))))
                End While
            End If
            dtr.Close()
            conn.Close()
        Catch
            errHandle()
        End Try
        ' The catch does not rethrow, so the cursor is put back whether or not the query failed.
        Cursor.Current = cursorChange
    End Sub

    'load title
    Private Sub loadTitle(ByVal id As Integer)
        ' Fills listRecipe with the titles of one section; id is a CusCategory id, and the query
        ' matches it against the Category column of CusRecipes.
        Dim cursorChange As Cursor
        cursorChange = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            listRecipe.Items.Clear()
            Dim conn As New OleDbConnection(strConn)
            Dim cmd As OleDbCommand
            Dim sql As String = "SELECT id,Title FROM CusRecipes WHERE Category=" & id & " ORDER BY Sequency"
            cmd = New OleDbCommand(sql, conn)
            Dim dtr As OleDbDataReader
            conn.Open()
            dtr = cmd.ExecuteReader()
            If dtr.HasRows Then
                ' i is only the display position counting from 1 in Sequency order, e.g. the third
                ' row reads "3 - Title"; the recipe id goes into ItemData.
                Dim i As Integer = 1
                While (dtr.Read())
                    listRecipe.Items.Add(New myList(CStr(i & " - " & dtr(1)), CInt(dtr(0))))
                    i = i + 1
                End While
            End If
            dtr.Close()
            conn.Close()
        Catch
            errHandle()
        End Try
        Cursor.Current = cursorChange
    End Sub

    'section selected changed
    Private Sub listSection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listSection.SelectedIndexChanged
        Dim cursorChange As Cursor
        cursorChange = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            ' A SelectedIndex of -1 makes this lookup throw, which ends in errHandle and leaves
            ' categoryID unchanged.
            Dim list As myList = CType(listSection.Items.Item(listSection.SelectedIndex), myList)
            categoryID = list.ItemData
            ' Ampersands are doubled so the button shows them literally instead of turning the
            ' next letter into a mnemonic, e.g. "2 - Pies & Tarts" becomes "2 - Pies && Tarts".
            btnPrintSection.Text = "Print &Section: " & list.Name.Replace("&", "&&")
            loadTitle(categoryID)
        Catch
            errHandle()
        End Try
        Cursor.Current = cursorChange
    End Sub

    'when print section
    Private Sub btnPrintSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSection.Click
        Dim msg As Integer
        msg = MessageBox.Show("A report will now be printed showing all recipe within each section." & vbCrLf & "Click 'OK' to continue, click 'Cancel' to cancel the print request.", "Report Printing", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        ' Cancel skips the whole print.
        If msg = DialogResult.OK Then
            Dim cursorChange As Cursor
            cursorChange = Cursor.Current
            Try
                pageNum = 0
                ' recipe.txt is deleted first and only recreated when the section query returns a
                ' row, so File.Exists below tells whether anything was found.
                CreateProofFile(categoryID)
                If File.Exists("recipe.txt") Then
                    Dim printDoc As PrintDocument = New PrintDocument
                    ' The handlers run in the order BeginPrint (open the reader), PrintPage (once
                    ' per page), EndPrint (close it), so the file must be complete before Print is
                    ' called.
                    AddHandler printDoc.PrintPage, AddressOf PrintProof
                    AddHandler printDoc.BeginPrint, AddressOf PreparedData
                    AddHandler printDoc.EndPrint, AddressOf PrintEnd
                    Dim pDialog As PrintDialog = New PrintDialog
                    pDialog.Document = printDoc
                    Dim dlgChoice As DialogResult = pDialog.ShowDialog()

                    ' If the print dialog is cancelled, recipe.txt stays on disk unprinted until
                    ' the next CreateProofFile run deletes it.
                    If dlgChoice = DialogResult.OK Then
                        printDoc.Print()
                    End If
                Else
                    MessageBox.Show("No record fund!")
                End If
            Catch
                errHandle()
            End Try
            Cursor.Current = cursorChange
        End If
    End Sub

    'create proof file
    Private Sub CreateProofFile(ByVal id As Integer)
        Dim s As String
        Dim fileWriter As StreamWriter
        Try
            totalRecipe = 0
            ' Deleting up front means an earlier run's file can never be printed when this run
            ' finds no section rows.
            If File.Exists("recipe.txt") Then
                File.Delete("recipe.txt")
            End If

            Dim conn As New OleDbConnection(strConn)
            Dim cmd As OleDbCommand
            Dim sql As String
            ' A negative id (btnPrintAll passes -1) selects every section in CategoryID order; any
            ' other value selects only the section with that id.
            If id < 0 Then
                sql = "SELECT id,CategoryID,Category FROM CusCategory ORDER BY CategoryID"
            Else
                sql = "SELECT id, CategoryID, Category FROM CusCategory WHERE id=" & id
            End If
            cmd = New OleDbCommand(sql, conn)
            Dim dtr As OleDbDataReader
            conn.Open()
            dtr = cmd.ExecuteReader()
            If dtr.HasRows Then
                ' The file is created only when at least one section row exists; otherwise it
                ' stays deleted.
                fileWriter = File.CreateText("recipe.txt")
                While (dtr.Read())
                    'section
                    s = "Section: " & dtr(1) & " - " & dtr(2)
                    fileWriter.WriteLine(s)
                    fileWriter.WriteLine("------------------------------------------------------------")

                    'get recipe
                    Dim connRecipe As New OleDbConnection(strConn)
                    Dim cmdRecipe As OleDbCommand
                    ' The columns are read by position below: 1 Title, 2 Subtitle, 3 Ingredients,
                    ' 4 Method, 5 Submitter, 6 RecipeNotes, 7 Symbol, 8 MultiPart.
                    sql = "SELECT id,Title,Subtitle,Ingredients,Method,Submitter,RecipeNotes,Symbol,MultiPart FROM CusRecipes WHERE Category=" & dtr(0) & " ORDER BY Sequency"
                    cmdRecipe = New OleDbCommand(sql, connRecipe)
                    connRecipe.Open()

                    Dim dtrRecipe As OleDbDataReader
                    dtrRecipe = cmdRecipe.ExecuteReader()
                    ' i counts the recipes in this section only, for the section footer, while
                    ' totalRecipe keeps counting across sections.
                    Dim i As Integer = 0
                    Dim j As Integer
                    While (dtrRecipe.Read())
                        totalRecipe = totalRecipe + 1
                        i = i + 1
                        ' The title is centred in 68 columns by padding to (68 - len) / 2 + len,
                        ' floored: a 20-char title pads to 44, i.e. 24 leading spaces, and a
                        ' 21-char one to Int(44.5) = 44. A title longer than 68 gives a width
                        ' below its length, so PadLeft leaves it unchanged. ToUpper runs before
                        ' Replace, so "[c]" is converted as well. IIf evaluates both of its
                        ' branches before choosing one.
                        s = dtrRecipe.GetString(1).ToUpper.PadLeft(CType(Int((68 - dtrRecipe.GetString(1).Length) / 2 + dtrRecipe.GetString(1).Length), Integer)).Replace("[C]", "<C>").Replace("[R]", "<R>") & IIf(dtrRecipe.IsDBNull(7) OrElse dtrRecipe(7) = "", "", " <Symbol " & dtrRecipe(7) & ">")
                        fileWriter.WriteLine(s)

                        'subtitle
                        If Not dtrRecipe.IsDBNull(2) Then
                            If dtrRecipe(2) <> "" Then
                                Dim subtitle As String
                                ' Any NUL characters and parentheses at both ends are stripped and
                                ' a single pair is added back, so "(serves 4)" and "serves 4" both
                                ' print as "(serves 4)", centred with the same formula as the
                                ' title.
                                subtitle = "(" & dtrRecipe.GetString(2).Trim(Chr(0), "("c, ")"c).Replace("[C]", "<C>").Replace("[R]", "<R>") & ")"
                                s = subtitle.PadLeft(CType(Int((68 - subtitle.Length) / 2 + subtitle.Length), Integer))
                                fileWriter.WriteLine(s)
                            End If
                        End If

                        ' A MultiPart value that is null or anything but "Y" takes ingredients and
                        ' method from the recipe row itself; "Y" reads the parts from
                        ' CusRecipeTemp instead.
                        If dtrRecipe.IsDBNull(8) OrElse dtrRecipe(8) <> "Y" Then
                            If Not dtrRecipe.IsDBNull(3) Then
                                If dtrRecipe(3) <> "" Then
                                    ' The text is split on CR only; with CRLF endings each later
                                    ' piece starts with an LF, which the per-line Trim removes. A
                                    ' piece holding only that LF passes the empty check and prints
                                    ' as a blank line. Pieces over 68 characters go through
                                    ' WordWrap at width 68, and its result is split on CR again
                                    ' and trimmed piece by piece.
                                    Dim sIngre() As String = dtrRecipe.GetString(3).Trim.Replace("[C]", "<C>").Replace("[R]", "<R>").Split(ControlChars.Cr)
                                    For j = 0 To sIngre.GetUpperBound(0)
                                        If sIngre(j) <> "" Then
                                            If sIngre(j).Length > 68 Then
                                                Dim sIngre1() As String = WordWrap(sIngre(j).Trim, 68).Split(ControlChars.Cr)
                                                Dim k As Integer
                                                For k = 0 To sIngre1.GetUpperBound(0)
                                                    s = sIngre1(k).Trim
                                                    fileWriter.WriteLine(s)
                                                Next
                                            Else
                                                s = sIngre(j).Trim
                                                fileWriter.WriteLine(s)
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                            If Not dtrRecipe.IsDBNull(4) Then
                                If dtrRecipe(4) <> "" Then
                                    ' Only trailing whitespace is cut before splitting; leading
                                    ' spaces survive until each piece's own Trim.
                                    Dim sMethod() As String = dtrRecipe.GetString(4).TrimEnd().Replace("[C]", "<C>").Replace("[R]", "<R>").Split(ControlChars.Cr)
                                    For j = 0 To sMethod.GetUpperBound(0)
                                        If sMethod(j) <> "" Then
                                            If sMethod(j).Length > 68 Then
                                                Dim sMethod1() As String = WordWrap(sMethod(j).TrimEnd(), 68).Split(ControlChars.Cr)
                                                Dim k As Integer
                                                For k = 0 To sMethod1.GetUpperBound(0)
                                                    s = sMethod1(k).Trim
                                                    fileWriter.WriteLine(s)
                                                Next
                                            Else
                                                s = sMethod(j).Trim
                                                fileWriter.WriteLine(s)
                                            End If
                                        End If
                                    Next
                                End If
                            End If

                        Else
                            ' Each CusRecipeTemp row is one part: an optional subheading indented
                            ' four spaces, then its ingredient and method lines, handled the same
                            ' way as a single-part recipe. The query has no ORDER BY, so parts
                            ' print in whatever order the provider returns them.
                            Dim connStep As New OleDbConnection(strConn)
                            Dim cmdStep As OleDbCommand
                            sql = "SELECT Subheading,Ingredients,Method FROM CusRecipeTemp WHERE RecipeID=" & dtrRecipe.GetInt32(0)
                            cmdStep = New OleDbCommand(sql, connStep)
                            connStep.Open()

                            Dim dtrStep As OleDbDataReader
                            dtrStep = cmdStep.ExecuteReader()
                            If dtrStep.HasRows Then
                                Dim k As Integer
                                Dim step1 As String
                                Dim step2 As String
                                While dtrStep.Read()
                                    If Not dtrStep.IsDBNull(0) Then
                                        If dtrStep(0) <> "" Then
                                            fileWriter.WriteLine("    " & dtrStep.GetString(0).Trim.Replace("[C]", "<C>").Replace("[R]", "<R>"))
                                        End If
                                    End If
                                    If Not dtrStep.IsDBNull(1) Then
                                        If dtrStep(1) <> "" Then
                                            step1 = dtrStep.GetString(1).Trim.Replace("[C]", "<C>").Replace("[R]", "<R>")
                                            Dim sIngre() As String = step1.Split(ControlChars.Cr)
                                            For j = 0 To sIngre.GetUpperBound(0)
                                                If sIngre(j) <> "" Then
                                                    If sIngre(j).Length > 68 Then
                                                        Dim sIngre1() As String = WordWrap(sIngre(j), 68).Split(ControlChars.Cr)
                                                        For k = 0 To sIngre1.GetUpperBound(0)
                                                            s = sIngre1(k).Trim
                                                            fileWriter.WriteLine(s)
                                                        Next
                                                    Else
                                                        s = sIngre(j).Trim
                                                        fileWriter.WriteLine(s)
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                    If Not dtrStep.IsDBNull(2) Then
                                        If dtrStep(2) <> "" Then
                                            step2 = dtrStep.GetString(2).Trim.Replace("[C]", "<C>").Replace("[R]", "<R>")
                                            Dim sMethod() As String = step2.Split(ControlChars.Cr)
                                            For j = 0 To sMethod.GetUpperBound(0)
                                                If sMethod(j) <> "" Then
                                                    If sMethod(j).Length > 68 Then
                                                        Dim sMethod1() As String = WordWrap(sMethod(j), 68).Split(ControlChars.Cr)
                                                        For k = 0 To sMethod1.GetUpperBound(0)
                                                            s = sMethod1(k).Trim
                                                            fileWriter.WriteLine(s)
                                                        Next
                                                    Else
                                                        s = sMethod(j).Trim
                                                        fileWriter.WriteLine(s)
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End While
                            End If
                            ' Each multi-part recipe opens and closes its own connection while
                            ' connRecipe's reader is still open.
                            dtrStep.Close()
                            connStep.Close()
                        End If

                        'recipe note
                        If Not dtrRecipe.IsDBNull(6) Then
                            If dtrRecipe(6) <> "" Then
                                ' A blank line separates the notes from the recipe body above.
                                fileWriter.WriteLine("")
                                Dim sMethod() As String = dtrRecipe.GetString(6).TrimEnd().Replace("[C]", "<C>").Replace("[R]", "<R>").Split(ControlChars.Cr)
                                For j = 0 To sMethod.GetUpperBound(0)
                                    If sMethod(j) <> "" Then
                                        If sMethod(j).Length > 68 Then
                                            Dim sMethod1() As String = WordWrap(sMethod(j), 68).Split(ControlChars.Cr)
                                            Dim k As Integer
                                            For k = 0 To sMethod1.GetUpperBound(0)
                                                fileWriter.WriteLine(sMethod1(k).Trim)
                                            Next
                                        Else
                                            ' Short note lines drop only a leading LF and trailing
                                            ' whitespace, so their indentation is kept, unlike the
                                            ' other blocks, which trim both ends.
                                            fileWriter.WriteLine(sMethod(j).TrimStart(ControlChars.Lf).TrimEnd())
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        'submitter
                        If Not dtrRecipe.IsDBNull(5) Then
                            If dtrRecipe(5) <> "" Then
                                Dim sMethod() As String = dtrRecipe.GetString(5).TrimEnd().Replace("[C]", "<C>").Replace("[R]", "<R>").Split(ControlChars.Cr)
                                For j = 0 To sMethod.GetUpperBound(0)
                                    If sMethod(j) <> "" Then
                                        ' Submitter lines are right-aligned in 68 columns, e.g. a
                                        ' 10-char name gets 58 leading spaces; longer lines are
                                        ' left as they are.
                                        fileWriter.WriteLine(sMethod(j).Trim.PadLeft(68))
                                    End If
                                Next
                            End If
                        End If
                        ' A blank line follows every recipe, including the last one in a section.
                        fileWriter.WriteLine("")
                    End While
                    dtrRecipe.Close()
                    connRecipe.Close()

                    fileWriter.WriteLine("")
                    fileWriter.WriteLine("------------------------------------------------------------")
                    ' The per-section count comes from i, so a section with no recipes still
                    ' prints a footer with 0.
                    s = "Number of recipes in this section: " & i
                    fileWriter.WriteLine(s)
                    fileWriter.WriteLine("")
                    fileWriter.WriteLine("")
                End While
                ' The section reader is closed only after every section has been written, because
                ' the loop above reads from it.
                dtr.Close()
                conn.Close()
                fileWriter.WriteLine("")
                ' totalRecipe sums every section written in this run, e.g. 12 + 0 + 5 gives 17.
                s = "Total number of recipes: " & totalRecipe
                fileWriter.WriteLine(s)
                fileWriter.WriteLine("")
                fileWriter.WriteLine("-----------------------------------------------------------------")
                fileWriter.WriteLine("")
                fileWriter.WriteLine("")
                fileWriter.WriteLine("******  END OF REPORT *****")
                ' Closing flushes the writer and releases the file so PreparedData can open it for
                ' reading.
                fileWriter.Close()
            Else
                ' With no section rows no file was created, so the caller finds no recipe.txt and
                ' shows its message.
                dtr.Close()
                conn.Close()
            End If
        Catch
            ' A file cut short by an error is closed, and the error goes to the caller, which then
            ' prints nothing.
            If Not fileWriter Is Nothing Then
                fileWriter.Close()
            End If
            Throw
        End Try
    End Sub

    'prepare data before printing
    Private Sub PreparedData(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Opening the file at BeginPrint means every print job starts reading from its first line.
        srRecipe = File.OpenText("recipe.txt")
    End Sub

    'printing termination
    Private Sub PrintEnd(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Closing the reader releases recipe.txt so the next CreateProofFile run can delete it.
        srRecipe.Close()
    End Sub

    'printing
    Private Sub PrintProof(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The five header lines count toward the 51, leaving 46 file lines per page: a 100-line
        ' file prints 46, 46 and 8 lines on three pages, and a 92-line file prints exactly two
        ' full pages.
        Dim linesPerPage As Integer = 51
        Dim count As Integer = 0
        ' Lines start at y = 60 and step down by the font's height; every line is drawn at x =
        ' 100.
        Dim yPos As Integer = 60
        Dim printFont As New Font("Arial", 12, FontStyle.Regular)
        Dim fontHeight As Integer = CType(printFont.GetHeight(e.Graphics), Integer)
        Dim s As String
        ' pageNum is raised before it is drawn, so after the reset to 0 the first page reads
        ' "Page: 1".
        pageNum = pageNum + 1
        s = "RECIPE PROOF REPORT"
        e.Graphics.DrawString(s, printFont, Brushes.Black, 100, yPos)
        yPos = yPos + fontHeight
        count = count + 1
        s = "Page: " & pageNum
        e.Graphics.DrawString(s, printFont, Brushes.Black, 100, yPos)
        yPos = yPos + fontHeight
        count = count + 1
        ' The time is read again on each page, so pages of one job can show different times.
        s = Date.Now.ToString
        e.Graphics.DrawString(s, printFont, Brushes.Black, 100, yPos)
        yPos = yPos + fontHeight
        count = count + 1
        s = "============================================================"
        e.Graphics.DrawString(s, printFont, Brushes.Black, 100, yPos)
        yPos = yPos + fontHeight
        count = count + 1
        ' An empty string is drawn so that the gap below the rule still takes up a line in count
        ' and yPos.
        s = ""
        e.Graphics.DrawString(s, printFont, Brushes.Black, 100, yPos)
        yPos = yPos + fontHeight
        count = count + 1

        While count < linesPerPage
            ' Peek returns -1 at end of file, which ends the page early without reading past the
            ' end.
            If srRecipe.Peek = -1 Then Exit While
            s = srRecipe.ReadLine
            e.Graphics.DrawString(s, printFont, Brushes.Black, 100, yPos)
            yPos = yPos + fontHeight
            count = count + 1
        End While
        ' A new font is created and disposed on every page.
        printFont.Dispose()

        ' A page that stops short of 51 lines means the file ran out, and so does a full page
        ' that used up the file.
        If count < linesPerPage OrElse srRecipe.Peek = -1 Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If
    End Sub

    'exit
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Dim cursorChange As Cursor
        cursorChange = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Opens a new frmStart as a child of the same MDI parent, sized to the parent's
            ' display area less 8 pixels each way, and shows it before this form closes.
            Dim parentForm As Form = MyBase.ParentForm
            Dim frmNew As New frmStart
            frmNew.MdiParent = parentForm
            frmNew.Width = parentForm.DisplayRectangle.Width - 8
            frmNew.Height = parentForm.DisplayRectangle.Height - 8
            frmNew.Show()
            Me.Close()
            ' The cursor is put back only on the success path; the catch just calls errHandle.
            Cursor.Current = cursorChange
        Catch
            errHandle()
        End Try
    End Sub

    'print all
    Private Sub btnPrintAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintAll.Click
        Dim msg As Integer
        msg = MessageBox.Show("A report will now be printed showing all recipe within each section." & vbCrLf & "Click 'OK' to continue, click 'Cancel' to cancel the print request.", "Report Printing", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        ' Cancel skips the whole print.
        If msg = DialogResult.OK Then
            Dim cursorChange As Cursor
            cursorChange = Cursor.Current
            Try
                pageNum = 0
                ' Passing -1 makes CreateProofFile take every section, whatever is selected in
                ' listSection.
                CreateProofFile(-1)
                If File.Exists("recipe.txt") Then
                    Dim printDoc As PrintDocument = New PrintDocument
                    AddHandler printDoc.PrintPage, AddressOf PrintProof
                    AddHandler printDoc.BeginPrint, AddressOf PreparedData
                    AddHandler printDoc.EndPrint, AddressOf PrintEnd
                    Dim pDialog As PrintDialog = New PrintDialog
                    pDialog.Document = printDoc
                    Dim dlgChoice As DialogResult = pDialog.ShowDialog()

                    If dlgChoice = DialogResult.OK Then
                        printDoc.Print()
                    End If
                Else
                    ' This message is shown only when CusCategory returned no rows at all, since
                    ' that is the one case in which CreateProofFile leaves no file.
                    MessageBox.Show("No record fund!")
                End If
            Catch
                errHandle()
            End Try
            Cursor.Current = cursorChange
        End If
    End Sub

End Class
