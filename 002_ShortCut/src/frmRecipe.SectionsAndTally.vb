' Runs a recipe maintenance form with three panels: panel 1 lists the sections and the recipes of
' the selected section, and panel 2 shows a recipe tally per section. Selecting a section stores
' its id in categoryID. Each delete, reorder or move to another section writes to CusRecipes over
' a new OleDb connection, then calls loadTitle so the 1-based numbers on screen match the stored
' Sequency order. Numbers the user types are positions in listRecipe, which each item's ItemData
' maps to a database id. The tally goes to ListView1, or to tally.txt, which the PrintDocument
' events print page by page through the shared srTally reader.
Option Explicit On 
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class frmRecipe
    Inherits System.Windows.Forms.Form


    Private Sub frmRecipe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only panel 1 starts visible, and the section letter keys in listSection_KeyDown act only
        ' while it is shown.
        Panel1.Visible = True
        Panel2.Visible = False
        Panel3.Visible = False
        lblDesc.Text = "Highlight the desired section name below by clicking with the mouse, using the up and down arrows, or hitting the corresponding letter." _
        & vbCrLf + "To add a recipe, click on the 'Add' button below. To delete a recipe, enter the recipe number next to the 'Delete Recipe' button and press the Enter key. To move a recipe, use the 'Move Recipe' section below." + _
                      vbCrLf + "To edit a recipe, click on the title or enter the recipe number next to the 'Edit Recipe' button and press the Enter key."
        ' Sections load first so that the index 0 selection below has an item to select. Setting
        ' SelectedIndex raises listSection_SelectedIndexChanged, which fills the recipe list for
        ' the first section. With no sections the selection is skipped and the recipe list stays
        ' empty.
        loadSection()
        If listSection.Items.Count > 0 Then listSection.SelectedIndex = 0
        ' Fills recipeNotes once per opening of the form.
        CheckNotes()

    End Sub

    '----------------------------------------------------------------------------------------
    'Page 1 section
    Private Sub loadSection()
        ' Each item shows "CategoryID - Category" and carries the row id as ItemData. Rows come in
        ' CategoryID order, so the letter keys go by list position: position 0 is A, 1 is B, and
        ' so on.
        Dim sOld As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try
            Me.listSection.Enabled = True
            ' Clearing first keeps a reload from adding the sections a second time.
            Me.listSection.Items.Clear()
            Dim Cmd As OleDbCommand
            Dim Conn As OleDbConnection = New OleDbConnection(strConn)
            Dim rs As OleDbDataReader
            Dim SQL As String
            SQL = "SELECT id,CategoryID,Category FROM CusCategory ORDER BY CategoryID"
            Cmd = New OleDbCommand(SQL, Conn)
            Conn.Open()
            rs = Cmd.ExecuteReader
            If rs.HasRows Then
                While rs.Read
                    Me.listSection.Items.Add(New myList(rs(1) & " - " & rs(2), CInt(rs(0))))
                End While
            End If
            rs.Close()
            rs = Nothing
            Conn.Close()
            Conn = Nothing
        Catch
            errHandle()
        End Try
        ' The cursor is restored after the Try, so it is reset whether or not errHandle ran.
        Cursor.Current = sOld
    End Sub

    Private Sub loadTitle(ByVal id As Integer)
        ' Lists the recipes of the section with the given id in Sequency order and numbers the
        ' texts from 1 in that order. With three rows the texts are "1 - Title", "2 - Title" and
        ' "3 - Title". These display numbers are what the delete and move boxes accept, and
        ' ItemData keeps each recipe's database id.
        Dim sOld As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try
            ' The list is cleared before the query, so an empty section shows no recipes instead
            ' of the previous section's.
            listRecipe.Items.Clear()
            Dim Cmd As OleDbCommand
            Dim Conn As OleDbConnection = New OleDbConnection(strConn)
            Dim rs As OleDbDataReader
            Dim SQL As String
            SQL = "SELECT id,Title FROM CusRecipes WHERE Category=" & id & " ORDER BY Sequency"
            Cmd = New OleDbCommand(SQL, Conn)
            Conn.Open()
            rs = Cmd.ExecuteReader
            If rs.HasRows Then
                Dim n As Integer = 1
                While rs.Read
                    Me.listRecipe.Items.Add(New myList(n & " - " & rs(1), CInt(rs(0))))
                    n = n + 1
                End While
            End If
            rs.Close()
            rs = Nothing
            Conn.Close()
            Conn = Nothing
        Catch
            errHandle()
        End Try
        Cursor.Current = sOld
    End Sub

    Private Sub deleteRecipe(ByVal id As Integer)
        ' Deletes by database id, not by list position, then reloads the current section. The
        ' remaining rows keep their stored Sequency values, and only the display numbers close up.
        Dim sOld As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim Cmd As OleDbCommand
            Dim Conn As OleDbConnection = New OleDbConnection(strConn)
            Dim SQL As String
            SQL = "DELETE FROM CusRecipes WHERE id=" & id
            Cmd = New OleDbCommand(SQL, Conn)
            Conn.Open()
            Cmd.ExecuteNonQuery()
            Conn.Close()
            Conn = Nothing
            loadTitle(categoryID)
        Catch
            errHandle()
        End Try
        Cursor.Current = sOld
    End Sub

    ''' <summary>
    ''' Runs on every change of selection, including the one set in frmRecipe_Load and those made by
    ''' the letter keys. The section id it stores in categoryID is used by every later delete, move
    ''' and reload.
    ''' </summary>
    Private Sub listSection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listSection.SelectedIndexChanged
        Dim sOld As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim myL As myList
            myL = CType(Me.listSection.Items(listSection.SelectedIndex), myList)
            categoryID = myL.ItemData
            ' An ampersand in button text marks a mnemonic, so each "&" in the section name is
            ' doubled to show literally. The leading "&A" makes Alt+A the button's access key.
            btnAddRecipe.Text = "&Add A Recipe To: " + myL.Name.Replace("&", "&&")
            loadTitle(categoryID)

        Catch
            ' When the selection is cleared, SelectedIndex is -1 and Items(-1) throws, so that
            ' case is reported as no selection instead of going to errHandle.
            If (listSection.SelectedIndex = -1) Then
                MessageBox.Show("You did NOT select an item.", "Error", _
        MessageBoxButtons.OK, MessageBoxIcon.Error, _
        MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
            Else
                errHandle()
            End If
        End Try
        Cursor.Current = sOld
    End Sub

    Private Sub listRecipe_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listRecipe.SelectedIndexChanged

    End Sub

    Private Sub listSection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles listSection.KeyDown
        Dim sOld As Cursor
        ' Letters select sections by position, with KeyValue 65 standing for A. With four
        ' sections, keys 65 to 68 (A to D) are accepted, and D selects index 3. Keys pressed with
        ' Alt are left for the buttons' mnemonics.
        If Panel1.Visible AndAlso Not e.Alt AndAlso e.KeyValue >= 65 AndAlso e.KeyValue <= listSection.Items.Count + 64 Then
            sOld = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Try
                listSection.SelectedIndex = e.KeyValue - 65
            Catch
                errHandle()
            End Try
            Cursor.Current = sOld
        End If
    End Sub
    '----------------------------------------------------------------------------------------

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' These buttons only move focus to their text boxes; the work happens when Enter is
        ' pressed in each box.
        txtEditRecipe.Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtDelRecipe.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        txtMoveRecipe.Focus()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        txtBeforeRecipe.Focus()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        txtToSection.Focus()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Opens a new frmStart in the same MDI parent, sized 8 pixels smaller than the parent's
        ' client area in each direction, and then closes this form.
        Dim sOld As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim parentx As Form
            parentx = Me.ParentForm
            Dim newstart As New frmStart()
            newstart.MdiParent = parentx
            newstart.Width = parentx.DisplayRectangle.Width - 8
            newstart.Height = parentx.DisplayRectangle.Height - 8
            newstart.Show()
            Me.Close()
            Cursor.Current = sOld
        Catch
            errHandle()
        End Try
    End Sub


    Private Sub txtDelRecipe_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelRecipe.TextChanged
        ' Empty text is let through so the box can be cleared, including by the reset below, which
        ' raises TextChanged again.
        If txtDelRecipe.Text <> "" AndAlso Not IsNumeric(txtDelRecipe.Text) Then
            MessageBox.Show("You have to enter a number here.", "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
            txtDelRecipe.Text = ""
            txtDelRecipe.Focus()
        End If
    End Sub

    Private Sub txtDelRecipe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelRecipe.KeyDown
        ' Nothing happens until Enter is pressed with text in the box.
        If txtDelRecipe.Text <> "" AndAlso e.KeyCode = Keys.Enter Then
            Dim RecipeNum As Integer
            ' Numbers are 1-based positions in the recipe list currently shown. A decimal passes
            ' the IsNumeric check but is no position.
            If Not Integer.TryParse(txtDelRecipe.Text, RecipeNum) OrElse RecipeNum <= 0 OrElse RecipeNum > listRecipe.Items.Count Then
                MessageBox.Show(txtDelRecipe.Text & " is a invalid number!")
            Else
                Dim sOld As Cursor = Cursor.Current
                Cursor.Current = Cursors.WaitCursor
                Try
                    Dim myL As myList
                    ' Position N is list index N-1, so entering 2 deletes the recipe shown as "2 -
                    ' Title".
                    myL = CType(Me.listRecipe.Items(RecipeNum - 1), myList)
                    deleteRecipe(myL.ItemData)
                Catch
                    errHandle()
                End Try
                Cursor.Current = sOld
            End If
            ' The box is cleared whether the number was valid or not.
            txtDelRecipe.Text = ""
            txtDelRecipe.Focus()
        End If
    End Sub

    Private Sub txtMoveRecipe_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMoveRecipe.TextChanged
        Try
            If txtMoveRecipe.Text <> "" AndAlso Not IsNumeric(txtMoveRecipe.Text) Then
                MessageBox.Show("You have to enter a number here.", "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                txtMoveRecipe.Text = ""
                txtMoveRecipe.Focus()
            End If
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub txtMoveRecipe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMoveRecipe.KeyDown
        Try
            If txtMoveRecipe.Text <> "" AndAlso e.KeyCode = Keys.Enter Then
                ' Text that IsNumeric accepts but Integer.Parse rejects, such as "1.5", raises an
                ' error that goes to errHandle.
                Dim RecipeNum As Integer = Integer.Parse(txtMoveRecipe.Text)
                If RecipeNum <= 0 OrElse RecipeNum > listRecipe.Items.Count Then
                    MessageBox.Show(RecipeNum & " is a invalid number!")
                    txtMoveRecipe.Text = ""
                    txtMoveRecipe.Focus()
                Else
                    ' A valid number moves focus to the before box, the second step of a reorder.
                    ' The number stays in txtMoveRecipe, where txtToSection_KeyDown also reads it.
                    txtBeforeRecipe.Focus()
                End If
            End If
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub txtBeforeRecipe_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBeforeRecipe.TextChanged
        Try
            If txtBeforeRecipe.Text <> "" AndAlso Not IsNumeric(txtBeforeRecipe.Text) Then
                MessageBox.Show("You have to enter a number here.", "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
                txtBeforeRecipe.Text = ""
                txtBeforeRecipe.Focus()
            End If
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub txtBeforeRecipe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBeforeRecipe.KeyDown
        Try
            ' The test is on txtMoveRecipe, so Enter here does nothing until a recipe to move has
            ' been entered.
            If txtMoveRecipe.Text <> "" AndAlso e.KeyCode = Keys.Enter Then
                Dim mSeq, bSeq As Integer
                Dim cmd As OleDbCommand
                ' Both numbers become 0-based list indexes.
                mSeq = Integer.Parse(txtMoveRecipe.Text) - 1
                bSeq = Integer.Parse(txtBeforeRecipe.Text) - 1

                ' The move number is checked again, since it may have been left without Enter.
                If mSeq < 0 OrElse mSeq >= listRecipe.Items.Count Then
                    MessageBox.Show(mSeq + 1 & " is a invalid number!")
                    txtMoveRecipe.Text = ""
                    txtMoveRecipe.Focus()
                    Exit Sub
                End If
                If bSeq < 0 OrElse bSeq >= listRecipe.Items.Count Then
                    MessageBox.Show(bSeq + 1 & " is a invalid number!")
                    txtBeforeRecipe.Text = ""
                    txtBeforeRecipe.Focus()
                    Exit Sub
                Else
                    ' When both numbers are the same nothing moves, and both boxes keep their
                    ' text.
                    If mSeq = bSeq Then Exit Sub

                    ' BeginUpdate holds off redrawing while the moved item is briefly listed
                    ' twice.
                    listRecipe.BeginUpdate()
                    ' When the recipe moves up, the insert pushes the original entry down one
                    ' place, so the copy to remove sits at mSeq+1. With A,B,C,D, moving 4 before 2
                    ' gives mSeq=3 and bSeq=1: the insert gives A,D,B,C,D, and RemoveAt(4) leaves
                    ' A,D,B,C.
                    If mSeq > bSeq Then
                        listRecipe.Items.Insert(bSeq, listRecipe.Items(mSeq))
                        listRecipe.Items.RemoveAt(mSeq + 1)

                    Else
                        ' When the recipe moves down, the original entry keeps its index. With
                        ' A,B,C,D, moving 1 before 3 gives mSeq=0 and bSeq=2: the insert gives
                        ' A,B,A,C,D, and RemoveAt(0) leaves B,A,C,D, with A just before C.
                        listRecipe.Items.Insert(bSeq, listRecipe.Items(mSeq))
                        listRecipe.Items.RemoveAt(mSeq)
                    End If
                    listRecipe.EndUpdate()
                    Dim Conn As New OleDbConnection(strConn)
                    Conn.Open()
                    Dim SQL As String
                    Dim i As Integer = 0
                    With listRecipe
                        ' Every recipe in the section gets a Sequency equal to its new 1-based
                        ' position, so the stored order matches the list. There is one UPDATE per
                        ' row over the single open connection.
                        For i = 0 To .Items.Count - 1
                            Dim myL As myList
                            myL = CType(.Items(i), myList)
                            SQL = "UPDATE CusRecipes SET Sequency=" & i + 1 & " WHERE id=" & myL.ItemData
                            cmd = New OleDbCommand(SQL, Conn)
                            cmd.ExecuteNonQuery()
                        Next
                    End With
                    Conn.Close()
                    Conn = Nothing

                    ' The reload rebuilds the "n - Title" texts, which the moved items still carry
                    ' with their old numbers.
                    loadTitle(categoryID)

                End If
                ' Clearing both boxes and focusing the move box prepares for the next reorder. The
                ' early Exit Sub paths above skip this step.
                txtBeforeRecipe.Text = ""
                txtMoveRecipe.Text = ""
                txtMoveRecipe.Focus()
            End If
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub txtToSection_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtToSection.TextChanged
        Try
            If txtToSection.Text = "" Then Exit Sub
            ' Asc returns the code of the first character only, so "b" and "bx" both give 66.
            ' Valid letters run from A to the letter of the last section.
            Dim Sec As Integer = Asc(txtToSection.Text.ToUpper.Trim)
            If Sec < 65 OrElse Sec > (listSection.Items.Count + 64) Then

                MessageBox.Show("Invalid section letter.")
                txtToSection.Text = ""
                txtToSection.Focus()
            End If
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub txtToSection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToSection.KeyDown
        Try
            If txtToSection.Text = "" Then Exit Sub
            ' Moves the recipe numbered in txtMoveRecipe to the end of the section named by the
            ' letter. recipeSeq is the recipe's list index, and Sec - 65 is the section's list
            ' index.
            If e.KeyCode = Keys.Enter Then
                Dim cmd As OleDbCommand
                ' This needs txtMoveRecipe to hold a recipe number; if the box is empty,
                ' Integer.Parse throws and errHandle reports it.
                Dim recipeSeq As Integer = Integer.Parse(txtMoveRecipe.Text) - 1
                Dim Sec As Integer = Asc(txtToSection.Text.ToUpper.Trim)
                Dim myL, myS As myList
                myL = CType(listRecipe.Items(recipeSeq), myList)
                myS = CType(listSection.Items(Sec - 65), myList)
                Dim MaxSeq As Integer
                Dim Conn As New OleDbConnection(strConn)
                Dim SQL As String
                SQL = "SELECT MAX(Sequency) FROM CusRecipes WHERE Category=" & myS.ItemData
                cmd = New OleDbCommand(SQL, Conn)
                Conn.Open()
                ' MAX over an empty section is NULL, which becomes 0, so the moved recipe gets
                ' Sequency 1. If the target already holds Sequency 1 to 5, the recipe gets 6. The
                ' query runs twice, because IIf evaluates both of its arguments.
                MaxSeq = CInt(IIf(IsDBNull(cmd.ExecuteScalar), 0, cmd.ExecuteScalar))
                SQL = "UPDATE CusRecipes SET Category=" & myS.ItemData & ",Sequency=" & MaxSeq + 1 _
                 & " WHERE id=" & myL.ItemData
                cmd = New OleDbCommand(SQL, Conn)
                cmd.ExecuteNonQuery()
                Conn.Close()
                Conn = Nothing

                ' Reloading the current section removes the moved recipe from the list and
                ' renumbers the rest. Their stored Sequency values are left as they were.
                loadTitle(categoryID)
                txtMoveRecipe.Text = ""
                txtToSection.Text = ""

            End If
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub CheckNotes()
        ' recipeNotes is reset first, so a failed read leaves it empty. ExecuteScalar returns the
        ' first column of the first row, and a NULL becomes an empty string.
        recipeNotes = ""
        Try
            Dim Conn As New OleDbConnection(strConn)
            Dim SQL As String
            Dim cmd As OleDbCommand
            SQL = "SELECT RecipeNotes FROM OPPINQ"
            cmd = New OleDbCommand(SQL, Conn)
            Conn.Open()
            recipeNotes = CStr(IIf(IsDBNull(cmd.ExecuteScalar), "", cmd.ExecuteScalar))
            Conn.Close()
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Returns to the section and recipe panel.
        Panel2.Visible = False
        Panel3.Visible = False
        Panel1.Visible = True
    End Sub

    Private Sub btnTally_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTally.Click
        ' The tally is queried again each time the panel is opened, so it reflects changes made on
        ' panel 1.
        Panel1.Visible = False
        Panel2.Visible = True
        Panel3.Visible = False
        loadTally()
    End Sub

    Private Sub loadTally()
        Dim sOld As Cursor = Cursor.Current
        Try

            ListView1.Items.Clear()
            Dim cmd As OleDbCommand
            Dim Conn As New OleDbConnection(strConn)
            Dim it As ListViewItem
            Dim rs As OleDbDataReader

            Dim SQL As String
            ' The LEFT JOIN keeps sections that have no recipes. Count(CusRecipes.id) skips NULLs,
            ' so such a section counts 0. Grouping by CategoryID and Category gives one row per
            ' section.
            SQL = "SELECT CusCategory.CategoryID, CusCategory.Category, Count(CusRecipes.id) AS CountOfid" _
                 & " FROM CusCategory LEFT JOIN CusRecipes ON CusCategory.id = CusRecipes.Category" _
                 & " GROUP BY CusCategory.CategoryID, CusCategory.Category" _
                 & " ORDER BY CusCategory.CategoryID;"
            cmd = New OleDbCommand(SQL, Conn)
            Conn.Open()
            rs = cmd.ExecuteReader
            While rs.Read
                it = New ListViewItem
                it.Text = rs(0) & " - " & rs(1)
                it.SubItems.Add(rs(2))
                ListView1.Items.Add(it)
            End While

            rs.Close()
            rs = Nothing
            ' A blank row separates the section rows from the total.
            it = New ListViewItem
            it.Text = ""
            it.SubItems.Add("")
            ListView1.Items.Add(it)

            ' The total counts every recipe, including any whose Category matches no section, so
            ' it can be larger than the sum of the rows above.
            SQL = "SELECT COUNT(id) FROM CusRecipes"
            cmd = New OleDbCommand(SQL, Conn)
            Dim Total As Integer = CInt(cmd.ExecuteScalar)
            it = New ListViewItem
            it.Text = "TOTAL"
            it.SubItems.Add(CStr(Total))
            ListView1.Items.Add(it)

            Conn.Close()
            Conn = Nothing

        Catch
            errHandle()
        End Try
        Cursor.Current = sOld
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim res As Integer
        Dim sOld As Cursor

        res = MessageBox.Show("A report will now be printed showing the total number of recipes by category." & vbCrLf & _
         "Click 'OK' to continue, click 'Cancel' to cancel the print request.", "Report Printing", _
        MessageBoxButtons.OKCancel, MessageBoxIcon.Question, _
        MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
        ' Any answer but OK cancels the print.
        If res <> DialogResult.OK Then Exit Sub

        sOld = Cursor.Current
        Try

            buildTally()
            ' With no section rows buildTally wrote no file, so there is nothing to print.
            If Not File.Exists("tally.txt") Then Exit Try
            ' this code is calling on the printing statements
            Dim doc As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument
            ' PrintDocument raises BeginPrint before the first page and EndPrint after the last.
            ' Preparetally opens srTally, Printtally reads from it page by page, and Finishedtally
            ' closes it.
            AddHandler doc.PrintPage, AddressOf Me.Printtally
            AddHandler doc.BeginPrint, AddressOf Me.Preparetally
            AddHandler doc.EndPrint, AddressOf Me.Finishedtally
            Dim dlg As PrintDialog = New PrintDialog
            dlg.Document = doc
            Dim result As DialogResult = dlg.ShowDialog
            If result = DialogResult.OK Then
                ' Cancelling the print dialog leaves tally.txt on disk without printing it.
                doc.Print()
            End If
        Catch
            errHandle()
        End Try
        Cursor.Current = sOld
    End Sub

    Private Sub buildTally()
        'Create a file to write to.
        Dim str As String
        Dim sw As StreamWriter
        Try
            ' Deleting the old file first means a run with no section rows leaves no file, which
            ' Button7_Click checks for.
            If File.Exists("tally.txt") = True Then File.Delete("tally.txt")
            Dim cmd As OleDbCommand
            Dim Conn As New OleDbConnection(strConn)
            Dim rs As OleDbDataReader

            Dim SQL As String
            SQL = "SELECT CusCategory.CategoryID, CusCategory.Category, Count(CusRecipes.id) AS CountOfid" _
                 & " FROM CusCategory LEFT JOIN CusRecipes ON CusCategory.id = CusRecipes.Category" _
                 & " GROUP BY CusCategory.CategoryID, CusCategory.Category" _
                 & " ORDER BY CusCategory.CategoryID;"
            cmd = New OleDbCommand(SQL, Conn)
            Conn.Open()
            rs = cmd.ExecuteReader
            If rs.HasRows Then
                ' The file is created only once rows are known to exist, so the no-rows path
                ' writes nothing.
                sw = File.CreateText("tally.txt")
                sw.WriteLine("")
                sw.WriteLine("TALLY  REPORT")
                sw.WriteLine("")
                sw.WriteLine(Date.Now.ToString)
                sw.WriteLine("")
                sw.WriteLine("                                                       Number of")
                sw.WriteLine("Section                                                 Recipes")
                sw.WriteLine("=================================================================")
                sw.WriteLine("")
                While rs.Read
                    ' A section name longer than 50 characters is not cut, so its count shifts
                    ' right.
                    str = (rs(0) & " - " & rs(1)).PadRight(50) + CStr(rs(2)).PadLeft(10)
                    sw.WriteLine(str)
                End While
                rs.Close()
                rs = Nothing

                SQL = "SELECT COUNT(id) FROM CusRecipes"
                cmd = New OleDbCommand(SQL, Conn)
                Dim Total As Integer = CInt(cmd.ExecuteScalar)
                Conn.Close()
                Conn = Nothing

                sw.WriteLine("")
                str = "TOTAL".PadRight(50) & Total.ToString.PadLeft(10)
                sw.WriteLine(str)
                sw.WriteLine("")
                sw.WriteLine("-----------------------------------------------------------------")
                sw.WriteLine("")
                sw.WriteLine("")
                sw.WriteLine("******  END OF REPORT *****")

                sw.Close()
                sw = Nothing
            Else
                rs.Close()
                Conn.Close()
                ' With no rows, the reader and connection are closed, the user is told, and no
                ' file exists for printing.
                MessageBox.Show("No record fund!")
            End If
        Catch
            ' The file cut short is closed, and the error goes to the caller, which then prints
            ' nothing.
            If Not sw Is Nothing Then sw.Close()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The reader is opened once per print job, so each page continues from the line where the
    ''' previous page stopped.
    ''' </summary>
    Private Sub Preparetally(ByVal sender As Object, ByVal e As PrintEventArgs)
        srTally = File.OpenText("tally.txt")
    End Sub

    Private Sub Finishedtally(ByVal sender As Object, ByVal e As PrintEventArgs)
        srTally.Close()
    End Sub

    ''' <summary>
    ''' Prints up to 51 lines per page in 12-point Arial. Lines start 60 units down and 100 across,
    ''' each one font height below the last. A new font is created for each page and disposed after
    ''' drawing.
    ''' </summary>
    Private Sub Printtally(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim Limit As Integer = 51
        Dim count As Integer = 0
        Dim yPos As Integer = 60
        Dim Str As String
        Dim printFont As Font = New Font("Arial", 12, FontStyle.Regular)
        Dim lineHeight As Integer = CInt(printFont.GetHeight(e.Graphics))

        While count < Limit
            ' Peek returns -1 at the end of the file, which ends the page early.
            If srTally.Peek = -1 Then Exit While
            Str = srTally.ReadLine
            e.Graphics.DrawString(Str, printFont, Brushes.Black, 100, yPos)
            yPos = yPos + lineHeight
            count = count + 1
        End While
        printFont.Dispose()

        ' A page that used all 51 lines asks for another page while the file has lines left; a
        ' shorter one means the file has ended.
        If count < Limit OrElse srTally.Peek = -1 Then
            ' No More Pages
            e.HasMorePages = False
        Else
            'More Page
            e.HasMorePages = True
        End If

    End Sub

End Class
