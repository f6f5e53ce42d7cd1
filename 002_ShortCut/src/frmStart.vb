''' <summary>
''' Start form of the program's MDI window. On load it reads the stored category from OPPINQ and
''' uses it to enable or disable the recipe, setting, print and move controls. The category, recipe
''' and print buttons each open a child MDI form sized to the parent, then close this form. The move
''' button runs the frmFinal dialog and copies deliver.bch to drive A: or to C:\Temp. It then calls
''' buildSum to write summary.txt from the database and prints that file through a PrintDocument.
''' The document's BeginPrint, PrintPage and EndPrint handlers share the srSummary reader, in that
''' order.
''' </summary>
Public Class frmStart

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private pageNum As Integer
    ''' <summary>
    ''' srSummary here is the reader shared by PrepareSummary, PrintSummary and FinishedSummary.
    ''' </summary>
    Private srSummary, srRecipe As IO.StreamReader
    ''' <summary>
    ''' Recipe total that buildSum fills through its ByRef parameter; btnMove_Click shows it in the
    ''' summary prompt.
    ''' </summary>
    Private tolRecipe As Integer = 0

    ''' <summary>
    ''' Sets the shared category value that buildSum later reads, and switches the feature controls
    ''' on or off to match it.
    ''' </summary>
    Private Sub frmStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The merge button shows only when cmdParam holds text.
            If Not cmdParam = "" Then
                btnMerge.Visible = True
            Else
                btnMerge.Visible = False
            End If
            category = ""
            Dim sqlComm As OleDb.OleDbCommand
            Dim cnDB As New OleDb.OleDbConnection(strConn)
            Dim sqlSelect As String = "SELECT Category FROM OPPINQ"
            sqlComm = New OleDb.OleDbCommand(sqlSelect, cnDB)

            cnDB.Open()
            ' Only the first row's Category is read. A null becomes an empty string, which takes
            ' the disabled branch below.
            category = IIf(IsDBNull(sqlComm.ExecuteScalar()), "", sqlComm.ExecuteScalar())
            cnDB.Close()
            ' With no category set, the recipe, setting, print and move buttons and their picture
            ' boxes are disabled together. btnCategory is not touched, so the category can still
            ' be chosen.
            If category = "" Then
                btnRecipe.Enabled = False
                pbRecipe.Enabled = False

                btnSetting.Enabled = False
                pbSetting.Enabled = False

                btnPrint.Enabled = False
                pbPrint.Enabled = False

                btnMove.Enabled = False
                pbMove.Enabled = False
            Else
                btnRecipe.Enabled = True
                pbRecipe.Enabled = True

                btnSetting.Enabled = True
                pbSetting.Enabled = True

                btnPrint.Enabled = True
                pbPrint.Enabled = True

                btnMove.Enabled = True
                pbMove.Enabled = True
            End If
        Catch
            ' Any failure in the query is passed to errHandle, and the controls keep their
            ' designer state.
            Call errHandle()
        End Try
    End Sub

    Private Sub Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Call exitApp()
    End Sub

    ''' <summary>
    ''' The result of the dialog is not used. The printer choice the user makes stays on pdoc1's
    ''' PrinterSettings for later printing.
    ''' </summary>
    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click, pbSetting.Click
        Dim pResult As DialogResult
        pDialog1.Document = Me.pdoc1
        pResult = Me.pDialog1.ShowDialog
    End Sub

    Private Sub btnCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCategory.Click
        Dim mycursor As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim myForm As Form = Me.ParentForm
            Dim frmChild As New frmCategory
            frmChild.MdiParent = myForm
            ' The child fills the parent's client area less 8 pixels each way. A 1000x700 display
            ' rectangle, for example, gives a 992x692 child.
            frmChild.Width = myForm.DisplayRectangle.Width - 8
            frmChild.Height = myForm.DisplayRectangle.Height - 8
            frmChild.Show()
            ' This form closes after the child is shown, so only the new child stays open in the
            ' parent.
            Me.Close()
            Cursor.Current = mycursor
        Catch
            Call errHandle()
        End Try

    End Sub

    Private Sub btnRecipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecipe.Click
        Dim mycursor As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim sqlComm As OleDb.OleDbCommand
            Dim cnDB As New OleDb.OleDbConnection(strConn)
            Dim dbReader As OleDb.OleDbDataReader
            ' The query is only used to test whether any CusCategory rows exist. No row data is
            ' read.
            Dim sqlSelect As String = "SELECT id,CategoryID,Category FROM CusCategory ORDER BY CategoryID"
            sqlComm = New OleDb.OleDbCommand(sqlSelect, cnDB)
            cnDB.Open()
            dbReader = sqlComm.ExecuteReader()
            ' frmRecipe opens only when at least one section row exists. Otherwise the user is
            ' told to create sections first, and this form stays open.
            If dbReader.HasRows Then
                Dim myForm As Form = Me.ParentForm
                Dim frmChild As New frmRecipe
                frmChild.MdiParent = myForm
                frmChild.Width = myForm.DisplayRectangle.Width - 8
                frmChild.Height = myForm.DisplayRectangle.Height - 8
                frmChild.Show()
                Me.Close()
            Else
                System.Windows.Forms.MessageBox.Show("You must set up your section titles before entering recipes!")
            End If
            ' The reader and connection are closed on both branches, after this form has already
            ' been asked to close.
            dbReader.Close()
            cnDB.Close()
            Cursor.Current = mycursor
        Catch
            Call errHandle()
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim mycursor As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim myForm As Form = Me.ParentForm
            ' Opens frmProof the same way the other navigation buttons open their forms, then
            ' closes this form.
            Dim frmChild As New frmProof
            frmChild.MdiParent = myForm
            frmChild.Width = myForm.DisplayRectangle.Width - 8
            frmChild.Height = myForm.DisplayRectangle.Height - 8
            frmChild.Show()
            Me.Close()
            Cursor.Current = mycursor
        Catch
            Call errHandle()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the delivery step. A confirming dialog, a file copy, building the summary and optional
    ''' printing happen in that order.
    ''' </summary>
    Private Sub btnMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMove.Click
        Dim tempForm As frmFinal
        Dim mycursor As Cursor = Cursor.Current
        Dim hasTypist As Boolean
        Try
            tempForm = New frmFinal()
            ' frmFinal is shown modally, so hasTypist is read only after the user has closed it.
            tempForm.ShowDialog()
            hasTypist = tempForm.hasTypist
            tempForm = Nothing
            ' If the dialog reports no typist, nothing else happens.
            If hasTypist Then
                Cursor.Current = Cursors.WaitCursor
                System.Windows.Forms.MessageBox.Show("Please insert a blank floppy disk into drive A:")
                ' deliver.bch is looked up by relative path, so it must be in the current working
                ' directory.
                If System.IO.File.Exists("deliver.bch") Then
                    Try
                        ' Copy without overwrite throws if A:\deliver.bch already exists or the
                        ' drive cannot be reached. In either case the Catch below copies the file
                        ' to C:\Temp instead, overwriting any earlier copy.
                        System.IO.File.Copy("deliver.bch", "A:\deliver.bch")
                        System.Windows.Forms.MessageBox.Show("A file named Deliver.bch has been copied to Drive A")
                    Catch
                        If Not System.IO.Directory.Exists("C:\Temp") Then
                            System.IO.Directory.CreateDirectory("C:\Temp")
                        End If
                        System.IO.File.Copy("deliver.bch", "C:\Temp\deliver.bch", True)
                        System.Windows.Forms.MessageBox.Show("A file named Deliver.bch has been copied to C:\Temp. Please copy this to a CD and send to Rennovio")
                    End Try
                    Try
                        ' buildSum must run before printing, because PrepareSummary opens the
                        ' summary.txt it writes.
                        Call buildSum(tolRecipe)
                        ' With no section rows no summary was written, so none is offered.
                        If Not System.IO.File.Exists("summary.txt") Then Exit Try
                        ' tolRecipe has just been set by buildSum to the COUNT of CusRecipes rows.
                        Dim result As Integer = System.Windows.Forms.MessageBox.Show(tolRecipe & " recipes were copied to the diskette." + ControlChars.CrLf _
                        + ControlChars.CrLf + "A one page summary will now be printed showing the total number of recipes, the names of" + ControlChars.CrLf _
                        + "the typist(s) and proofreader(s), and divider/section information. This summary should be" + ControlChars.CrLf _
                        + "placed on top of the proof report." + ControlChars.CrLf _
                        + ControlChars.CrLf + "Would you like to print this summary report out?", _
                        "Ready To Print Summary", System.Windows.Forms.MessageBoxButtons.OKCancel, _
                        System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, _
                        System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)

                        'if the user answers OK then print the summary report
                        If result = DialogResult.OK Then
                            ' A new PrintDocument is built for each run. BeginPrint opens
                            ' summary.txt, PrintPage draws it page by page, and EndPrint closes
                            ' it.
                            Dim doc As New System.Drawing.Printing.PrintDocument
                            Dim pdig As System.Windows.Forms.PrintDialog
                            Dim ev As System.Windows.Forms.DialogResult
                            AddHandler doc.PrintPage, AddressOf Me.PrintSummary
                            AddHandler doc.BeginPrint, AddressOf Me.PrepareSummary
                            AddHandler doc.EndPrint, AddressOf Me.FinishedSummary
                            pdig = New System.Windows.Forms.PrintDialog()
                            pdig.Document = doc
                            ' Printing starts only if the user confirms the print dialog;
                            ' cancelling leaves summary.txt on disk unprinted.
                            ev = pdig.ShowDialog()
                            If ev = DialogResult.OK Then
                                doc.Print()
                            End If
                        End If
                    Catch
                        Call errHandle()
                    End Try
                Else
                    ' Without deliver.bch, the routine leaves before any summary is built or
                    ' printed.
                    System.Windows.Forms.MessageBox.Show("File Not Fund!")
                    Exit Sub
                End If
                Cursor.Current = mycursor
            End If
        Catch
            Call errHandle()
        End Try
    End Sub

    ''' <summary>
    ''' Writes summary.txt: the recipe total, the typists and proofreaders, the divider count and
    ''' description, and one line per section with its recipe count. total is returned to the caller
    ''' even when no file is written.
    ''' </summary>
    Private Sub buildSum(ByRef total As Integer)
        Dim cnDB As OleDb.OleDbConnection = Nothing
        Dim dbReader As OleDb.OleDbDataReader = Nothing
        Dim swSummary As IO.StreamWriter = Nothing
        Try
            Dim sqlSelect As String
            Dim sqlComm As OleDb.OleDbCommand
            Dim strAll, strCat As String

            ' The old file is deleted first, so summary.txt exists after the call only if this run
            ' wrote it. The caller relies on that check.
            If System.IO.File.Exists("summary.txt") Then
                System.IO.File.Delete("summary.txt")
            End If
            Dim catCount As Integer
            Dim typist(), proofreader() As String

            cnDB = New OleDb.OleDbConnection(strConn)
            sqlSelect = "SELECT COUNT(id) FROM CusRecipes"
            sqlComm = New OleDb.OleDbCommand(sqlSelect, cnDB)
            sqlComm = New OleDb.OleDbCommand(sqlSelect, cnDB)
            cnDB.Open()
            total = sqlComm.ExecuteScalar
            cnDB.Close()

            ' The LEFT JOIN keeps sections that have no recipes, and Count(CusRecipes.id) gives
            ' them 0. Rows come out in CategoryID order.
            sqlSelect = "SELECT CusCategory.CategoryID, CusCategory.Category, Count(CusRecipes.id) AS CountOfid FROM CusCategory LEFT JOIN CusRecipes ON CusCategory.id = CusRecipes.Category GROUP BY CusCategory.CategoryID, CusCategory.Category ORDER BY CusCategory.CategoryID;"
            sqlComm = New OleDb.OleDbCommand(sqlSelect, cnDB)
            cnDB.Open()
            dbReader = sqlComm.ExecuteReader()
            ' With no section rows, no file is created at all.
            If dbReader.HasRows Then
                swSummary = System.IO.File.CreateText("summary.txt")
                swSummary.WriteLine("")
                swSummary.WriteLine("DELIVER  REPORT")
                swSummary.WriteLine("")
                swSummary.WriteLine(Date.Now.ToString)
                swSummary.WriteLine("")
                swSummary.WriteLine("=================================================================")
                swSummary.WriteLine("Include this page on top of your proof copy.")
                swSummary.WriteLine("")
                swSummary.WriteLine("Total Number of Recipes: " & total)
                swSummary.WriteLine("=================================================================")
                swSummary.WriteLine("")
                swSummary.WriteLine("")
                swSummary.WriteLine("-----------------------------------------------------------------")
                swSummary.WriteLine("These recipes have been typed and proofed by:")
                swSummary.WriteLine("")
                Dim cnStaff As OleDb.OleDbConnection = New OleDb.OleDbConnection(strConn)
                ' Staff names come from row id=1 of OPPINQ. If several rows matched, the last
                ' non-null values read would win.
                sqlSelect = "SELECT Typist,ProofReader FROM OPPINQ WHERE id=1"
                sqlComm = New OleDb.OleDbCommand(sqlSelect, cnStaff)
                Dim dbStaff As OleDb.OleDbDataReader
                Dim i As Integer
                cnStaff.Open()
                dbStaff = sqlComm.ExecuteReader()
                While dbStaff.Read()
                    If Not dbStaff.IsDBNull(0) Then
                        ' CChar keeps only the first character of CrLf, so the split happens on
                        ' carriage returns. "X" CrLf "Y" gives {"X", LF + "Y"}, and the Trim below
                        ' removes the leftover line feed.
                        typist = dbStaff.GetString(0).Split(CChar(ControlChars.CrLf))
                    End If
                    If Not dbStaff.IsDBNull(1) Then
                        proofreader = dbStaff.GetString(1).Split(CChar(ControlChars.CrLf))
                    End If
                End While
                dbStaff.Close()
                cnStaff.Close()
                ' This needs OPPINQ row 1 with a non-null Typist and ProofReader. Otherwise the
                ' array is Nothing, GetUpperBound throws, and the summary stops partly written.
                For i = 0 To typist.GetUpperBound(0)
                    ' Each name is written on its own line with its role appended, for example "X,
                    ' Typist".
                    strAll = typist(i).Trim + ", Typist"
                    swSummary.WriteLine(strAll)
                Next
                For i = 0 To proofreader.GetUpperBound(0)
                    strAll = proofreader(i).Trim + ", Proofreader"
                    swSummary.WriteLine(strAll)
                Next
                swSummary.WriteLine("")
                swSummary.WriteLine("-----------------------------------------------------------------")
                swSummary.WriteLine("")
                strCat = ""
                ' Converts the stored category code into the divider description. Any code not
                ' listed prints as UNKNOWN.
                Select Case category
                    Case "FCD"
                        strCat = "Rennovio Color Dividers"
                    Case "FBD"
                        strCat = "Rennovio Black/White Dividers"
                    Case "CCD"
                        strCat = "Custom Color Dividers"
                    Case "CBD"
                        strCat = "Custom Black/White Dividers"
                    Case Else
                        strCat = "UNKNOWN"
                End Select

                ' Counts the non-null CategoryID values in CusCategory. This is the number shown
                ' as the divider count.
                sqlSelect = "SELECT COUNT(CategoryID) FROM CusCategory"
                sqlComm = New OleDb.OleDbCommand(sqlSelect, cnStaff)
                cnStaff.Open()
                ' A null count is written as 0.
                catCount = IIf(IsDBNull(sqlComm.ExecuteScalar()), 0, sqlComm.ExecuteScalar())
                cnStaff.Close()
                swSummary.WriteLine("================================================================")
                swSummary.WriteLine("Dividers: " & catCount & " " + strCat)
                swSummary.WriteLine("================================================================")
                swSummary.WriteLine("                                                       Number of")
                swSummary.WriteLine("Section                                                 Recipes")
                swSummary.WriteLine("-----------------------------------------------------------------")
                swSummary.WriteLine("")
                While dbReader.Read()
                    ' Each row is written as "CategoryID - Category" padded to 50 columns,
                    ' followed by the count right-aligned in 10, so counts end at column 60. "1 -
                    ' Soups" with 3 recipes becomes that text, 41 spaces, then nine spaces and
                    ' "3". Longer section text is not cut, so it pushes its count to the right.
                    strAll = CStr(dbReader(0) & " - " & dbReader(1)).PadRight(50) + CStr(dbReader(2)).PadLeft(10)
                    swSummary.WriteLine(strAll)
                End While
                ' The reader and connection are closed before the closing lines and set to
                ' Nothing, so the Catch does not close them a second time.
                dbReader.Close()
                dbReader = Nothing
                cnDB.Close()
                cnDB = Nothing
                swSummary.WriteLine("")
                swSummary.WriteLine("-----------------------------------------------------------------")
                swSummary.WriteLine("")
                swSummary.WriteLine("")
                swSummary.WriteLine("******  END OF REPORT *****")
                swSummary.Close()
                ' Clearing the writer keeps the Catch from closing an already closed stream.
                swSummary = Nothing
            Else
                ' When there are no sections, the user gets a message and the caller finds no
                ' summary.txt.
                dbReader.Close()
                cnDB.Close()
                System.Windows.Forms.MessageBox.Show("No record fund!")
            End If

        Catch
            ' The file cut short, the reader and the connection are closed, and the error goes to
            ' the caller, which then offers no summary to print.
            If Not swSummary Is Nothing Then swSummary.Close()
            If Not dbReader Is Nothing Then dbReader.Close()
            If Not cnDB Is Nothing Then cnDB.Close()
            Throw
        End Try

    End Sub

    Private Sub PrepareSummary(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Runs on BeginPrint, so each print job reads the file from its first line. srSummary
        ' stays open across every PrintPage call until EndPrint.
        srSummary = IO.File.OpenText("summary.txt")
    End Sub

    Private Sub FinishedSummary(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Runs on EndPrint and releases the file that PrepareSummary opened.
        srSummary.Close()
    End Sub

    ''' <summary>
    ''' Called once per page. Each call continues reading srSummary where the previous page stopped.
    ''' </summary>
    Private Sub PrintSummary(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Print as many lines as will fit on the page.
        Dim lineCount As Integer = 51
        ' Each page holds at most 51 lines, drawn at x=100 starting at y=60. If lineHeight were
        ' 19, for example, the 51st line would start at 60 + 50*19 = 1010.
        Dim lineIndex As Integer = 0
        Dim yPos As Integer = 60
        Dim aryLine As String

        ' Create the Font and Brush objects.
        Dim printFont As System.Drawing.Font = New System.Drawing.Font("Arial", 12, _
            FontStyle.Regular)
        ' The line height is the font's height on the printer's Graphics, rounded to a whole
        ' number. Each line moves y down by this amount.
        Dim lineHeight As Integer = CInt(printFont.GetHeight(e.Graphics))


        ' Print using the default printer. Read lines from the file.
        While lineIndex < lineCount
            ' Peek returning -1 means the file is used up, so the page ends early.
            If srSummary.Peek = -1 Then Exit While
            aryLine = srSummary.ReadLine
            e.Graphics.DrawString(aryLine, printFont, System.Drawing.Brushes.Black, 100, yPos)
            ' Move the print Y coordinate down the lineHeight.
            yPos = yPos + lineHeight
            lineIndex = lineIndex + 1
        End While
        ' The font is created and disposed again for every page.
        printFont.Dispose()

        ' If the lineIndex reach the line count and lines are left, ask for another page,
        ' else indicate that no more pages are required.
        If lineIndex < lineCount OrElse srSummary.Peek = -1 Then
            ' Another page is requested only when all 51 lines were drawn and text remains. A
            ' 60-line summary prints 51 lines on page one and 9 on page two.
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If

    End Sub

End Class
