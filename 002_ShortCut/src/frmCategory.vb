' A Windows form where the user picks a divider type and a recipe notes option, and maintains the
' lettered section titles kept in the CusCategory table. On load, showCategory reads the shared
' category code and selects the matching radio button. It then reads the notes flag through
' CheckNotes, locks controls once CusRecipes holds a row, and has loadDiv fill divDs through divDa
' so BindingDivider can bind it to the grid. Changing the divider type may empty CusRecipes and
' CusCategory, and seeds seven fixed sections for Rennovio Color. It stores the code in OPPINQ
' through insertCategory and reruns showCategory. The add, delete and move handlers edit divDs
' rows and relabel CategoryID letters so they stay a gapless run from A, then push the changes
' through divDa and reload.
Option Explicit On 

Imports System.Data.OleDb
Public Class frmCategory
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call 

    End Sub

    ''' <summary>
    ''' Holds the CusCategory rows shown in the grid and is replaced by loadDiv after every saved
    ''' section change. Right after a load, while letters run gaplessly from A, row index k holds
    ''' the section lettered Chr(65 + k).
    ''' </summary>
    Private divDs As DataSet
    ''' <summary>
    ''' Adapter that filled divDs; through its command builder, Update writes edited, added and
    ''' deleted section rows back to CusCategory.
    ''' </summary>
    Private divDa As OleDbDataAdapter
    ''' <summary>
    ''' Set by showCategory from whether CusRecipes has a row with a positive id, and read only
    ''' there to lock controls.
    ''' </summary>
    Private hasRecipe As Boolean = False
    ''' <summary>
    ''' Display name of the current divider type, kept so rbNote_CheckedChanged can rebuild the
    ''' setting label without re-deriving it from category.
    ''' </summary>
    Private cg As String
    
    ''' <summary>
    ''' The intro text set here can be replaced. When showCategory selects a Black/White or Custom
    ''' button, it raises rbDiv_CheckedChanged, which writes its own section-editing instructions
    ''' into lblDesc.
    ''' </summary>
    Private Sub frmCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDesc.Text = "Before you can begin typing your recipes, you must first determine divider settings and decide if you would like to include Recipe Notes options. " & vbCrLf & _
                       "Rennovio Color Divider set has pre-defined divider titles that cannot be changed. You can set up your own custom divider titles if you select Rennovio Black and White Divider, Custom Black and White Divider or Custom Color Divider. Recipe Notes option is not available for recipe format 3, 4 and 5, please refer to our catalog for more details." & vbCrLf & _
                       "Click Save Your Divider Settings button to save the changes or Back to Main Page button to go back to the Main Page."
        showCategory()
    End Sub

    ''' <summary>
    ''' Shows the stored state: it maps the shared category code to a display name and radio button,
    ''' adds the notes setting, locks controls when recipes exist and reloads the grid. Checking a
    ''' button here raises rbDiv_CheckedChanged only when its state actually changes. Because
    ''' category already matches, no prompt appears there, though for the Custom types that handler
    ''' stores the same code again and calls this method once more, where the button is already
    ''' checked and raises nothing.
    ''' </summary>
    Private Sub showCategory()
        'Set pointer to wait
        Dim hold As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try
            cg = ""
            If category = "FCD" Then
                cg = "Rennovio Color Dividers"
                rbFCD.Checked = True
                ' Rennovio Color titles are fixed, so the add/delete/move panel stays hidden for
                ' that type.
                plManul.Visible = False
                dgDivider.ReadOnly = False
            ElseIf category = "FBD" Then
                cg = "Rennovio Black/White Dividers"
                rbFBD.Checked = True
                plManul.Visible = True
            ElseIf category = "CCD" Then
                cg = "Custom Color Dividers"
                rbCCD.Checked = True
                plManul.Visible = True
            ElseIf category = "CBD" Then
                cg = "Custom Black/White Dividers"
                rbCBD.Checked = True
                plManul.Visible = True
            Else
                ' An empty or unrecognised code unchecks all four type buttons and hides the
                ' section panel, which is the state btnClear_Click leaves behind.
                cg = "UNKNOWN"
                rbFCD.Checked = False
                rbFBD.Checked = False
                rbCCD.Checked = False
                rbCBD.Checked = False
                plManul.Visible = False
            End If

            ' The label must be reset here before CheckNotes appends the notes phrase to it. cg
            ' must already be set too, because checking a notes button inside CheckNotes raises
            ' rbNote_CheckedChanged, which rebuilds this label from cg.
            lblSetting.Text = "Your current setting is: " & cg
            '---check notes setting
            CheckNotes()
            '----check if there is any recipe entered
            Dim cn As New OleDbConnection(strConn)
            Dim sql As String = "SELECT TOP 1 id FROM CusRecipes"
            Dim cmd As New OleDbCommand(sql, cn)
            Dim firstID As Integer
            cn.Open()
            ' firstID holds the id of whichever row comes first. With no rows
            ' ExecuteScalar returns Nothing, which IsDBNull does not catch but CInt turns into 0.
            ' A recipe is taken to exist when that id is above zero.
            firstID = CInt(IIf(IsDBNull(cmd.ExecuteScalar), 0, cmd.ExecuteScalar))
            cn.Close()

            If firstID > 0 Then
                hasRecipe = True
            Else
                hasRecipe = False
            End If
            ' Once any recipe exists, the delete box and the gbDivider and gbNotes groups are
            ' disabled; with no recipes all three are enabled again.
            If hasRecipe = True Then
                txtDelSection.Enabled = False
                gbDivider.Enabled = False
                gbNotes.Enabled = False
            Else
                txtDelSection.Enabled = True
                gbDivider.Enabled = True
                gbNotes.Enabled = True
            End If

            loadDiv()
        Catch
            errHandle()
        End Try
        Cursor.Current = hold
    End Sub
    ''' <summary>
    ''' Reads RecipeNotes into the shared recipeNotes, appends the matching phrase to lblSetting and
    ''' sets the notes buttons. Each Checked change raises rbNote_CheckedChanged, which writes the
    ''' value derived from the buttons back to OPPINQ and replaces lblSetting with cg plus the same
    ''' phrase, so the label ends up identical.
    ''' </summary>
    Private Sub CheckNotes()
        recipeNotes = ""
        Dim cn As New OleDbConnection(strConn)
        Dim sql As String = "SELECT RecipeNotes FROM OPPINQ"
        Dim cmd As New OleDbCommand(sql, cn)
        cn.Open()
        ' With no OPPINQ row ExecuteScalar returns Nothing and CStr gives "". A value other than Y
        ' or N, as after Clear, shows "Without Recipe Notes" and unchecks both buttons.
        recipeNotes = CStr(IIf(IsDBNull(cmd.ExecuteScalar), "", cmd.ExecuteScalar))
        cn.Close()

        If recipeNotes = "Y" Then
            lblSetting.Text &= " With Recipe Notes"
            rbNoteY.Checked = True
        Else
            lblSetting.Text &= " Without Recipe Notes"
            rbNoteN.Checked = (recipeNotes = "N")
            rbNoteY.Checked = False
        End If

    End Sub
    'Load Dividers available for selection
    Private Sub loadDiv()
        Try
            ' A new DataSet on every call replaces rows that are still marked as changed after a
            ' save, since the section handlers pass only the GetChanges copy to Update.
            divDs = New DataSet
            Dim cn As New OleDbConnection(strConn)
            ' Ordering by CategoryID puts row index k at letter Chr(65 + k), which the delete and
            ' move handlers rely on when they index Rows by letter.
            Dim sql As String = _
                "SELECT id,CategoryID,Category FROM CusCategory " & _
                "ORDER BY CategoryID"
            Dim cmd As New OleDbCommand(sql, cn)
            divDa = New OleDbDataAdapter(cmd)
            divDa.Fill(divDs, "CusCategory")
            ' The builder stays attached to divDa, so at Update time it also generates the INSERT
            ' and DELETE statements the add and delete handlers need. It can do so only if the
            ' selected columns include a key.
            Dim cb As New OleDbCommandBuilder(divDa)
            divDa.UpdateCommand = cb.GetUpdateCommand()

            BindingDivider(divDs)
        Catch
            errHandle()
        End Try
    End Sub
    ''' <summary>
    ''' Binds the table's default view to dgDivider with a narrow read-only letter column and an
    ''' editable title column. The grid allows no new or deleted rows; sections are added or removed
    ''' only through the text-box handlers. For Rennovio Black/White the add box is disabled at
    ''' exactly 10 rows, and because loadDiv calls this after each saved add, entering the tenth
    ''' section disables it at once.
    ''' </summary>
    Private Sub BindingDivider(ByVal ds As DataSet)
        If category = "FBD" Then
            '----check how many categories already set(10 is the max
            If ds.Tables(0).Rows.Count = 10 Then
                txtAddSection.Enabled = False
            Else
                txtAddSection.Enabled = True
            End If
        Else
            txtAddSection.Enabled = True
        End If

        Dim tsDiv As DataGridTableStyle
        Dim tbcIDDiv, tbcCate As DataGridTextBoxColumn
        Dim dv As DataView
        dv = ds.Tables(0).DefaultView
        dv.AllowDelete = False
        dv.AllowNew = False
        If category = "FCB" Then
            dv.AllowEdit = False
        Else
            dv.AllowEdit = True
        End If
        ' Sorting the view by letter keeps the grid in section order regardless of the order rows
        ' sit in the table.
        dv.Sort = _
        "CategoryID"
        dgDivider.DataSource = dv
        '-----------

        dgDivider.TableStyles.Clear()
        tsDiv = New DataGridTableStyle
        ' The style takes effect only when this name matches the bound table, CusCategory as named
        ' by Fill in loadDiv.
        tsDiv.MappingName = dv.Table.TableName
        tsDiv.RowHeadersVisible = False

        tbcIDDiv = New DataGridTextBoxColumn
        With tbcIDDiv
            .MappingName = "CategoryID"
            .Width = 20
            .ReadOnly = True
            .Alignment = _
            HorizontalAlignment.Center
        End With
        tbcCate = New Windows.Forms.DataGridTextBoxColumn
        With tbcCate
            .MappingName = "Category"
            .Width = 260
        End With
        tsDiv.GridColumnStyles.AddRange(New DataGridColumnStyle() _
        {tbcIDDiv, tbcCate})
        dgDivider.TableStyles.Add(tsDiv)
    End Sub
    ''' <summary>
    ''' Reads which button is now checked rather than the sender, so it can run more than once for a
    ''' single click. Once category has been updated, a later run finds it matching and does not
    ''' prompt. A declined change rechecks the button for the stored code and exits; that recheck
    ''' raises this handler again, now with category matching, so no second prompt appears.
    ''' </summary>
    Private Sub rbDiv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFCD.CheckedChanged, _
        rbFBD.CheckedChanged, rbCCD.CheckedChanged, rbCBD.CheckedChanged

        'Set pointer to wait
        Dim hold As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim result As Integer
            Dim sql As String
            If rbFCD.Checked Then
                ' Leaving another type for Rennovio Color asks first and also empties CusRecipes.
                ' Starting from no type skips the prompt and only reseeds the sections, leaving
                ' CusRecipes untouched.
                If category <> "FCD" AndAlso category <> "" Then
                    result = MessageBox.Show("You will lose all section name you entered if you change divider setting." & _
                                             vbCrLf & "Do you still want to change setting?", "Change Setting", _
                                             MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                             MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    If result = DialogResult.Yes Then
                        '#1=delete recipe tables
                        Dim cn As New OleDbConnection(strConn)
                        sql = "DELETE FROM CusRecipes"
                        Dim cmd As New OleDbCommand(sql, cn)
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        cn.Close()

                        ' '#2 delete then insert default values intoCusCategory table
                        sql = "DELETE FROM CusCategory"
                        ' Both tables are emptied before the fixed titles are inserted, so the new
                        ' set never mixes with old sections.
                        cmd = New OleDbCommand(sql, cn)
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        cn.Close()

                        ' category changes before seeding so that insertCategory stores FCD and
                        ' showCategory, which reads the shared code, displays it.
                        category = "FCD"
                        ' The seven fixed titles get letters A to G and ids 1 to 7. One connection
                        ' stays open for all seven inserts and is closed after the last.
                        Dim secName As String = "Appetizers, Relishes & Pickles"
                        sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                              "VALUES(1,'A','" & secName & "')"
                        cmd = New OleDbCommand(sql, cn)
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        secName = "Soups, Salads & Sauces"
                        sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                              "VALUES(2,'B','" & secName & "')"
                        cmd = New OleDbCommand(sql, cn)
                        cmd.ExecuteNonQuery()
                        secName = "Meats & Main Dishes"
                        sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                              "VALUES(3,'C','" & secName & "')"
                        cmd = New OleDbCommand(sql, cn)
                        cmd.ExecuteNonQuery()
                        secName = "Vegetables"
                        sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                              "VALUES(4,'D','" & secName & "')"
                        cmd = New OleDbCommand(sql, cn)
                        cmd.ExecuteNonQuery()
                        secName = "Breads, Rolls & Pastries"
                        sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                              "VALUES(5,'E','" & secName & "')"
                        cmd = New OleDbCommand(sql, cn)
                        cmd.ExecuteNonQuery()
                        secName = "Cakes, Cookies & Desserts"
                        sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                              "VALUES(6,'F','" & secName & "')"
                        cmd = New OleDbCommand(sql, cn)
                        cmd.ExecuteNonQuery()
                        secName = "Beverages, Microwave & Miscellaneous"
                        sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                              "VALUES(7,'G','" & secName & "')"
                        cmd = New OleDbCommand(sql, cn)
                        cmd.ExecuteNonQuery()
                        cn.Close()

                        '---insert FCD into OPPINQ Category=FCD
                        insertCategory(category)

                        lblDesc.Text = _
                          "Before you can begin typing your recipes, you must first determine divider setting and determine if you would like to include the Recipe Notes option. Rennovio Color Divider Set has pre-defined divider titles and cannot be changed. Rennovio Black/White Dividers have up to 8 custom section titles. Recipe Notes option is not available for recipe formats 3, 4 and 5." & vbCrLf & _
                          "Set/Change divider setting by selecting one of the section options. " & vbCrLf & _
                          "After finishing this process, Click 'Save Your Divider Setting' OR 'Back To Main Page' button."
                        ' showCategory finds rbFCD already checked, so no event is raised, then
                        ' reloads the grid with the seeded sections.
                        showCategory()
                    Else
                        ' Declining restores the button for the stored type; a code outside the
                        ' four matches no case and leaves rbFCD checked.
                        Select Case category
                            Case "FCD"
                                rbFCD.Checked = True
                            Case "FBD"
                                rbFBD.Checked = True
                            Case "CCD"
                                rbCCD.Checked = True
                            Case "CBD"
                                rbCBD.Checked = True
                        End Select
                        Exit Sub
                    End If
                ElseIf category = "" Then
                    '---insert FCD into OPPINQ Category=FCD
                    Dim cn As New OleDbConnection(strConn)
                    category = "FCD"
                    '----insert into CusCategory table
                    ' '#2 delete then insert default values intoCusCategory table
                    sql = "DELETE FROM CusCategory"
                    Dim cmd As New OleDbCommand(sql, cn)
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    cn.Close()

                    Dim secName As String = "Appetizers, Relishes & Pickles"
                    sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                          "VALUES(1,'A','" & secName & "')"
                    cmd = New OleDbCommand(sql, cn)
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    secName = "Soups, Salads & Sauces"
                    sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                          "VALUES(2,'B','" & secName & "')"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                    secName = "Meats & Main Dishes"
                    sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                          "VALUES(3,'C','" & secName & "')"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                    secName = "Vegetables"
                    sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                          "VALUES(4,'D','" & secName & "')"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                    secName = "Breads, Rolls & Pastries"
                    sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                          "VALUES(5,'E','" & secName & "')"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                    secName = "Cakes, Cookies & Desserts"
                    sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                          "VALUES(6,'F','" & secName & "')"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                    secName = "Beverages, Microwave & Miscellaneous"
                    sql = "INSERT INTO CusCategory(id,CategoryID,Category) " & _
                          "VALUES(7,'G','" & secName & "')"
                    cmd = New OleDbCommand(sql, cn)
                    cmd.ExecuteNonQuery()
                    cn.Close()

                    insertCategory(category)
                    lblDesc.Text = _
                      "Before you can begin typing your recipes, you must first determine divider setting and determine if you would like to include the Recipe Notes option. Rennovio Color Divider Set has pre-defined divider titles and cannot be changed. Rennovio Black/White Dividers have up to 8 custom section titles. Recipe Notes option is not available for recipe formats 3, 4 and 5." & vbCrLf & _
                      "Set/Change divider setting by selecting one of the section options. " & vbCrLf & _
                      "After finishing this process, Click 'Save Your Divider Setting' OR 'Back To Main Page' button."
                    showCategory()
                End If
                ' Reached after either seeding path and also when FCD was already stored. Fixed
                ' color titles are not editable, so the grid is disabled and the section panel
                ' hidden.
                dgDivider.Enabled = False
                plManul.Visible = False
            End If

            If rbFBD.Checked OrElse rbCCD.Checked OrElse rbCBD.Checked Then
                If rbFBD.Checked Then
                    ' Choosing Rennovio Black/White from any other type, including none, clears
                    ' recipes and sections and leaves the section list empty.
                    If category <> "FBD" Then
                        result = MessageBox.Show("You will lose all recipes you entered if you change divider setting." & _
                                                 vbCrLf & "Do you still want to change setting?", "Change Setting", _
                                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                                 MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        If result = DialogResult.Yes Then
                            '#1=delete recipe tables
                            category = "FBD"
                            Dim cn As New OleDbConnection(strConn)
                            sql = "DELETE FROM CusRecipes"
                            Dim cmd As New OleDbCommand(sql, cn)
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()

                            ' '#2 delete CusCategory table
                            sql = "DELETE FROM CusCategory"
                            cmd = New OleDbCommand(sql, cn)
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()

                            ' Black/White starts with an empty section list, and the user adds
                            ' titles one at a time up to the 10-row limit applied in
                            ' BindingDivider.
                            insertCategory(category)
                            showCategory()
                        Else
                            Select Case category
                                Case "FCD"
                                    rbFCD.Checked = True
                                Case "FBD"
                                    rbFBD.Checked = True
                                Case "CCD"
                                    rbCCD.Checked = True
                                Case "CBD"
                                    rbCBD.Checked = True
                            End Select
                            Exit Sub
                        End If
                    End If
                End If

                If rbCCD.Checked OrElse rbCBD.Checked Then
                    ' Recipes and sections are wiped only when leaving a Rennovio type. Between
                    ' Custom Color and Custom Black/White, or from no type, only the stored type
                    ' changes and the sections are kept.
                    If category = "FCD" OrElse category = "FBD" Then
                        result = MessageBox.Show("You will lose all recipes you entered if you change divider setting." & _
                                                 vbCrLf & "Do you still want to change setting?", "Change Setting", _
                                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                                 MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        If result = DialogResult.Yes Then
                            '#1=delete recipe tables
                            If rbCCD.Checked Then category = "CCD"
                            If rbCBD.Checked Then category = "CBD"
                            Dim cn As New OleDbConnection(strConn)
                            sql = "DELETE FROM CusRecipes"
                            Dim cmd As New OleDbCommand(sql, cn)
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()

                            ' '#2 delete CusCategory table
                            sql = "DELETE FROM CusCategory"
                            cmd = New OleDbCommand(sql, cn)
                            cn.Open()
                            cmd.ExecuteNonQuery()
                            cn.Close()

                            insertCategory(category)
                            showCategory()
                        Else
                            Select Case category
                                Case "FCD"
                                    rbFCD.Checked = True
                                Case "FBD"
                                    rbFBD.Checked = True
                                Case "CCD"
                                    rbCCD.Checked = True
                                Case "CBD"
                                    rbCBD.Checked = True
                            End Select
                            Exit Sub
                        End If
                    Else
                        If rbCCD.Checked Then category = "CCD"
                        If rbCBD.Checked Then category = "CBD"
                        '---update Category in OPPINQ
                        insertCategory(category)
                        ' showCategory rechecks the same button, which raises no further event,
                        ' and reloads the kept sections into the grid.
                        showCategory()
                    End If
                End If

                ' Every path that completes for the three editable types ends here: grid titles
                ' become editable, the section panel is shown and the intro text gives way to
                ' editing instructions.
                dgDivider.Enabled = True
                plManul.Visible = True
                lblDesc.Text = _
                "You can add/delete/move sections by entering information in the related Text Box and pressing the ENTER key." & vbCrLf & _
                "You can add/move a section anytime, but you CANNOT delete a section if you have added a recipe." & vbCrLf & _
                "If you want to change a section title, click the Section Title in 'Your Dividers' box or use the Tab key to highlight the section title, then change it to what you want. Click 'Save Your Divider Setting' Button after you have finished."

            End If
        Catch
            errHandle()
        End Try
        Cursor.Current = hold
    End Sub
    ''' <summary>
    ''' Runs an UPDATE, not an INSERT, on the Category column of the OPPINQ row whose id is 1; if no
    ''' such row exists nothing changes and no error is raised. OleDb binds ? placeholders by
    ''' position, so the parameter name is only a label.
    ''' </summary>
    Private Sub insertCategory(ByVal wc As String)
        Dim cn As New OleDbConnection(strConn)
        Dim sql As String = "UPDATE OPPINQ SET " & _
                            "Category=? " & _
                            "WHERE id=1"
        Dim cmd As New OleDbCommand(sql, cn)
        cmd.Parameters.AddWithValue("Category", wc)

        cn.Open()
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Stores Y, N or empty in OPPINQ row 1 according to which notes button is now checked, so the
    ''' uncheck and check events of one click both write the same value. With neither button
    ''' checked, the empty value is stored.
    ''' </summary>
    Private Sub rbNote_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNoteY.CheckedChanged, _
        rbNoteN.CheckedChanged
        'Set pointer to wait
        Dim hold As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim sNote As String = ""
            If rbNoteY.Checked Then sNote = "Y"
            If rbNoteN.Checked Then sNote = "N"
            Dim cn As New OleDbConnection(strConn)
            Dim sql As String = "UPDATE OPPINQ SET " & _
                                "RecipeNotes=? " & _
                                "WHERE id=1"
            Dim cmd As New OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("RecipeNotes", sNote)
            cn.Open()
            cmd.ExecuteNonQuery()
            cn.Close()

            ' For example, with cg Custom Color Dividers and Y checked the label reads "Your
            ' current setting is: Custom Color Dividers With Recipe Notes"; both N and empty show
            ' Without.
            lblSetting.Text = "Your current setting is: " & cg & IIf(sNote = "Y", " With Recipe Notes", " Without Recipe Notes")
        Catch
            errHandle()
        End Try
        Cursor.Current = hold
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim hold As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Commits a title still being typed in the grid so that GetChanges includes it. The
            ' grid is bound to the table's DefaultView, so its binding is looked up by that view.
            BindingContext(dgDivider.DataSource).EndCurrentEdit()
            Dim ldsChanges As DataSet
            ' GetChanges returns Nothing when no title was edited, so the message appears only
            ' when rows were written; either way the form moves on to frmStart.
            ldsChanges = divDs.GetChanges()
            If Not ldsChanges Is Nothing Then
                divDa.Update(ldsChanges.Tables(0))
                MessageBox.Show("All Settings Have Been Saved!")
            End If
            ' frmStart opens as a child of the same MDI parent, 8 pixels narrower and shorter than
            ' the parent's DisplayRectangle, before this form closes.
            Dim frmMain As Form = Me.ParentForm
            Dim frmsc As New frmStart
            frmsc.MdiParent = frmMain
            frmsc.Width = frmMain.DisplayRectangle.Width - 8
            frmsc.Height = frmMain.DisplayRectangle.Height - 8
            frmsc.Show()
            Me.Close()
        Catch
            errHandle()
        End Try
        Cursor.Current = hold
    End Sub

    ''' <summary>
    ''' Leaves without saving: title edits still pending in divDs are dropped with it. Section adds,
    ''' deletes and moves were already written by their own handlers.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim hold As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor

            '---dispose datasets
            divDs.Dispose()
            Dim frmMain As Form = Me.ParentForm
            Dim frmsc As New frmStart
            frmsc.MdiParent = frmMain
            frmsc.Width = frmMain.DisplayRectangle.Width - 8
            frmsc.Height = frmMain.DisplayRectangle.Height - 8
            frmsc.Show()
            Me.Close()
            Cursor.Current = hold
        Catch
            errHandle()
        End Try
    End Sub
    'add section
    Private Sub txtAddSection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddSection.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAddSection.Text = "" Then Exit Sub
            Dim hold As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor

            Try
                Dim cnt As Integer = divDs.Tables(0).Rows.Count
                ' With 3 rows lettered A to C, cnt is 3 and Chr(68) gives D. Columns 1 and 2 are
                ' CategoryID and Category by their position in loadDiv's SELECT.
                Dim c As String = CStr(Chr(cnt + 65))
                Dim drow As DataRow
                drow = divDs.Tables(0).NewRow
                drow(1) = c
                drow(2) = txtAddSection.Text.Trim
                divDs.Tables(0).Rows.Add(drow)
                ' Commits any title still being typed in the grid, so that edit is saved together
                ' with the new row.
                BindingContext(dgDivider.DataSource).EndCurrentEdit()

                Dim ldsChanges As DataSet
                ldsChanges = divDs.GetChanges()
                ' Update acts on the GetChanges copy, so loadDiv follows to replace divDs and
                ' rebind the stored rows.
                divDa.Update(ldsChanges.Tables(0))
                ldsChanges.Dispose()
                loadDiv()
                txtAddSection.Text = ""
                txtAddSection.Focus()

            Catch
                errHandle()
            End Try
            Cursor.Current = hold
        End If
    End Sub
    'delete section
    Private Sub txtDelSection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelSection.KeyDown
        ' On Enter, deletes the section whose letter was typed and moves each later section one
        ' letter earlier, keeping the letters gapless from A.
        If e.KeyCode = Keys.Enter Then
            If txtDelSection.Text = "" Then Exit Sub
            Dim hold As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Try
                Dim cnt As Integer = divDs.Tables(0).Rows.Count

                ' Asc reads only the first character, so "c2" counts as C. Input of only spaces
                ' trims to an empty string, on which Asc raises an error that the Catch passes to
                ' errHandle.
                Dim id As Integer = Asc(txtDelSection.Text.ToUpper().Trim)
                ' Valid letters run from A to the letter at offset cnt - 1, so A to E with 5 rows.
                If id < 65 OrElse id >= 65 + cnt Then
                    MessageBox.Show("You must enter a section between A-Z" & vbCrLf & _
                            txtDelSection.Text & " is an invalid section number.", _
                            "", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    txtDelSection.Text = ""
                    txtDelSection.Focus()
                    Exit Sub
                End If
                ' The row index equals the letter offset because loadDiv loaded rows in letter
                ' order. A deleted row that was loaded unchanged is only marked Deleted and stays
                ' in Rows, so later indices do not shift during the relabel loop.
                Dim r As DataRow = divDs.Tables(0).Rows(id - 65)
                r.BeginEdit()
                r.Delete()
                r.EndEdit()
                '---reorganize A-Z
                For i As Integer = id - 64 To cnt - 1
                    divDs.Tables(0).Rows(i)("CategoryID") = Chr(i + 64)
                Next
                '-------

                BindingContext(dgDivider.DataSource).EndCurrentEdit()
                Dim ldsChanges As DataSet
                ldsChanges = divDs.GetChanges()
                divDa.Update(ldsChanges.Tables(0))
                ldsChanges.Dispose()
                loadDiv()
                txtDelSection.Text = ""
                txtDelSection.Focus()

            Catch
                errHandle()
            End Try
            Cursor.Current = hold
        End If
    End Sub
    ''' <summary>
    ''' On Enter, only checks that the typed letter names an existing section and then moves focus
    ''' to the before box; nothing changes until Enter is pressed there.
    ''' </summary>
    Private Sub txtMoveSection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMoveSection.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtMoveSection.Text = "" Then Exit Sub
            Dim hold As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Try
                Dim cnt As Integer = divDs.Tables(0).Rows.Count
                Dim id As Integer = Asc(txtMoveSection.Text.ToUpper().Trim)
                If id < 65 OrElse id >= 65 + cnt Then
                    MessageBox.Show("You must enter a section between A-Z" & vbCrLf & _
                            txtMoveSection.Text & " is an invalid section number.", _
                            "", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    txtMoveSection.Text = ""
                    txtMoveSection.Focus()
                    Exit Sub
                End If

                txtBeforeSection.Focus()
            Catch
                errHandle()
            End Try
            Cursor.Current = hold
        End If
    End Sub
    ''' <summary>
    ''' Moves the section named in txtMoveSection to just before the one named here by rewriting
    ''' CategoryID letters only. Rows keep their positions in divDs, and loadDiv's ORDER BY brings
    ''' them into the new order on reload. Because the target must be an existing letter, a section
    ''' cannot be moved after the last one.
    ''' </summary>
    Private Sub txtBeforeSection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBeforeSection.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtMoveSection.Text = "" OrElse txtBeforeSection.Text = "" Then Exit Sub
            Dim hold As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Try
                Dim cnt As Integer = divDs.Tables(0).Rows.Count

                ' Fid is the letter being moved and Bid the letter it should land before, each
                ' taken from the first typed character.
                Dim Fid As Integer = Asc(txtMoveSection.Text.ToUpper().Trim)
                Dim Bid As Integer = Asc(txtBeforeSection.Text.ToUpper().Trim)
                If Fid < 65 OrElse Fid >= 65 + cnt Then
                    MessageBox.Show("You must enter a section between A-Z" & vbCrLf & _
                                   txtMoveSection.Text & " is an invalid section number.", _
                                   "", MessageBoxButtons.OK, _
                                   MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    txtMoveSection.Text = ""
                    txtMoveSection.Focus()
                    Exit Sub
                End If
                If Bid < 65 OrElse Bid >= 65 + cnt Then
                    MessageBox.Show("You must enter a section between A-Z" & vbCrLf & _
                                   txtBeforeSection.Text & " is an invalid section number.", _
                                   "", MessageBoxButtons.OK, _
                                   MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    txtBeforeSection.Text = ""
                    txtBeforeSection.Focus()
                    Exit Sub
                End If
                If Fid = Bid Then
                    MessageBox.Show("You CANNOT move section before itself", _
                                   "", MessageBoxButtons.OK, _
                                   MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    txtBeforeSection.Text = ""
                    txtBeforeSection.Focus()
                    Exit Sub
                End If

                Dim i As Integer

                ' Moving earlier: the moved row takes the target's letter and each row from the
                ' target up to the moved row takes the next letter. Example with A to E, moving D
                ' (68) before B (66): Rows(3) becomes B and i runs from 1 to 2, so Rows(1) becomes
                ' C and Rows(2) becomes D.
                If Bid < Fid Then
                    ' '--move previous value back
                    divDs.Tables(0).Rows(Fid - 65)(1) = Chr(Bid)
                    For i = Bid - 65 To Fid - 66
                        divDs.Tables(0).Rows(i)(1) = Chr(i + 66)
                    Next
                Else
                    '--move latter value down
                    divDs.Tables(0).Rows(Fid - 65)(1) = Chr(Bid - 1)
                    For i = Fid - 64 To Bid - 66
                        divDs.Tables(0).Rows(i)(1) = Chr(i + 64)
                    Next
                End If


                BindingContext(dgDivider.DataSource).EndCurrentEdit()
                Dim ldsChanges As DataSet
                ldsChanges = divDs.GetChanges()
                divDa.Update(ldsChanges.Tables(0))
                ldsChanges.Dispose()
                ' Reloading puts Rows back in letter order so the next delete or move can index
                ' them by letter again.
                loadDiv()
                txtBeforeSection.Text = ""
                txtMoveSection.Text = ""
                txtMoveSection.Focus()

            Catch
                errHandle()
            End Try
            Cursor.Current = hold
        End If
    End Sub

    ''' <summary>
    ''' This button and the three that follow only move focus to their text box; the work happens
    ''' when Enter is pressed there.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        txtAddSection.Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtDelSection.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        txtMoveSection.Focus()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        txtBeforeSection.Focus()
    End Sub

    ''' <summary>
    ''' After confirmation, empties CusRecipes, CusCategory and CusRecipeTemp on one open
    ''' connection, then blanks the category, notes, typist and proofreader fields of OPPINQ row 1
    ''' and sets Uploaded to N.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        'Set pointer to wait
        Dim hold As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            '-----delete CusRecipes
            Dim result As Integer = MessageBox.Show("This will delete all recipes you entered and book settings" & _
            vbCrLf & "Are you sure that you want to do that?", "Clear Recipe", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Error, _
            MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            If result = System.Windows.Forms.DialogResult.No Then Exit Sub
            Dim cn As New OleDbConnection(strConn)
            Dim sql As String = "DELETE FROM CusRecipes"
            Dim cmd As New OleDbCommand(sql, cn)
            cn.Open()
            cmd.ExecuteNonQuery()
            '------delete CusCategory
            sql = "DELETE FROM CusCategory"
            cmd = New OleDbCommand(sql, cn)
            cmd.ExecuteNonQuery()
            '---delete CusRecipeTemp
            sql = "DELETE FROM CusRecipeTemp"
            cmd = New OleDbCommand(sql, cn)
            cmd.ExecuteNonQuery()

            sql = "UPDATE OPPINQ SET " & _
                  "Category='',RecipeNotes='',Typist='',ProofReader=''," & _
                  "Uploaded='N' " & _
                  "WHERE id=1"
            cmd = New OleDbCommand(sql, cn)
            cmd.ExecuteNonQuery()
            cn.Close()

            ' An empty category makes showCategory uncheck every type button and hide the section
            ' panel, while loadDiv shows the now empty grid.
            category = ""
            showCategory()
            Cursor.Current = hold
        Catch
            errHandle()
        End Try
    End Sub
End Class
