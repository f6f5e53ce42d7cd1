' Browses recipes kept in the plain-text file recpad.txt, where a line starting ":1" names a
' section and a line starting ":2" names a recipe title, with the label text beginning at the
' fifth character. Loading fills the section list, choosing a section rescans the file for its
' titles, and choosing a title rescans again to show that recipe, each step passing a 1-based file
' line number stored in a myList item. The OK button copies the shown recipe's raw lines to
' recpadtemp.txt and sets SelRecipe before closing, so the caller can tell which button closed the
' form.
Imports System.IO
Public Class frmRecpad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' True only after Button1 has written recpadtemp.txt; Button2 sets it back to False.
    ''' </summary>
    Public SelRecipe As Boolean = False
    ''' <summary>
    ''' File line number of the recipe currently shown, set by LoadRecipe and reused by
    ''' Button1_Click to copy the same lines.
    ''' </summary>
    Private lineNum As Integer
    ''' <summary>
    ''' Set by LoadRecipe when the shown recipe holds a ":6" line or a ":3" line that follows a ":4"
    ''' line.
    ''' </summary>
    Public hasMultiPart As Boolean = False

    Private Sub frmRecpad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSection()
        ' Selecting a section raises SelectedIndexChanged, which fills the title list. With no file
        ' or no section line the list stays empty and nothing is selected.
        If lbSection.Items.Count > 0 Then lbSection.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Reads the whole file once and lists every ":1" line, keeping its line number so LoadTitle
    ''' can start scanning just below it.
    ''' </summary>
    Private Sub LoadSection()

        Dim oldCursor As Cursor = Cursor.Current
        Dim fname As StreamReader = Nothing

        Cursor.Current = Cursors.WaitCursor

        Try

            lbSection.Items.Clear()

            If Not System.IO.File.Exists("recpad.txt") Then
                MessageBox.Show("File not fund!")
                Exit Sub
            End If

            Dim finta As Object
            Dim finstr As String
            fname = File.OpenText("recpad.txt")

            finta = 0

            ' finta counts lines from 1, so it equals the line number of finstr after ReadLine.
            While fname.Peek <> -1
                finta = finta + 1
                finstr = fname.ReadLine()
                If finstr <> "" Then
                    If finstr.Substring(0, 2) = ":1" Then
                        ' Substring(4) drops the two-character tag and the next two characters,
                        ' e.g. ":1  Soups" is listed as "Soups" with its line number.
                        lbSection.Items.Add(New myList(finstr.Substring(4).TrimStart, finta))
                    End If
                End If

            End While

            fname.Close()

        Catch

            errHandle()
            If Not fname Is Nothing Then fname.Close()

        End Try

        Cursor.Current = oldCursor

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SelRecipe = False
        Me.Close()
    End Sub

    Private Sub lbSection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbSection.SelectedIndexChanged
        LoadTitle()
        ' This in turn loads the first recipe's text. A section with no titles selects nothing.
        If lbTitle.Items.Count > 0 Then lbTitle.SelectedIndex = 0
    End Sub

    Private Sub LoadTitle()

        Dim oldCursor As Cursor = Cursor.Current
        Dim fname As StreamReader = Nothing

        Cursor.Current = Cursors.WaitCursor

        Try

            lbTitle.Items.Clear()

            Dim finta As Integer
            Dim finstr As String

            Dim itm As myList = lbSection.Items.Item(lbSection.SelectedIndex)
            Dim j As Integer = itm.ItemData + 1

            If Not System.IO.File.Exists("recpad.txt") Then
                MessageBox.Show("File not fund!")
                Exit Sub
            End If

            fname = File.OpenText("recpad.txt")

            finta = 0

            While fname.Peek <> -1
                finta = finta + 1
                finstr = fname.ReadLine()
                If finta >= j Then
                    If finstr <> "" Then
                        ' The next section header ends this section's titles.
                        If finstr.Substring(0, 2) = ":1" Then
                            Exit While
                        Else
                            If finstr <> "" Then
                                If finstr.Substring(0, 2) = ":2" Then
                                    lbTitle.Items.Add(New myList(finstr.Substring(4).TrimStart, finta))
                                End If
                            End If
                        End If
                    End If
                End If
            End While

            fname.Close()

        Catch
            errHandle()
            If Not fname Is Nothing Then fname.Close()
        End Try

        Cursor.Current = oldCursor

    End Sub

    Private Sub lbTitle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbTitle.SelectedIndexChanged
        LoadRecipe()
    End Sub

    Private Sub LoadRecipe()

        Dim oldCursor As Cursor = Cursor.Current

        Cursor.Current = Cursors.WaitCursor

        Dim stPart, endPart As Integer
        Dim fname As StreamReader = Nothing

        Try

            txtRecipe.Text = ""
            hasMultiPart = False

            Dim finta As Integer
            Dim finstr As String

            Dim itm As myList = lbTitle.Items.Item(lbTitle.SelectedIndex)
            ' The title line itself is the first line of the recipe text.
            lineNum = itm.ItemData

            If Not System.IO.File.Exists("recpad.txt") Then
                MessageBox.Show("File not fund!")
                Exit Sub
            End If

            fname = File.OpenText("recpad.txt")

            finta = 0

            While fname.Peek <> -1
                finta = finta + 1
                finstr = fname.ReadLine()
                If finta >= lineNum Then
                    ' A blank or whitespace-only line ends the recipe.
                    If finstr.Trim = "" Then Exit While
                    ' A line starting with four spaces continues the previous line and is joined
                    ' with a space; any other line starts a new line, so the text box always
                    ' begins with a line break.
                    If finstr.Substring(0, 4) = "    " Then
                        txtRecipe.Text += " " & finstr.Substring(4).TrimEnd
                    Else
                        txtRecipe.Text += vbCrLf & finstr.Substring(4).TrimEnd
                    End If
                    If finstr.Substring(0, 2) = ":3" Then
                        stPart = finta
                    End If
                    If endPart > 0 Then
                        If stPart > endPart Then
                            hasMultiPart = True
                        End If
                    End If
                    If finstr.Substring(0, 2) = ":4" Then
                        endPart = finta
                    End If
                    If finstr.Substring(0, 2) = ":6" Then
                        hasMultiPart = True
                    End If
                End If
            End While

            fname.Close()

        Catch

            errHandle()
            If Not fname Is Nothing Then fname.Close()

        End Try

        Cursor.Current = oldCursor

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim oldCursor As Cursor = Cursor.Current

        Try

            Cursor.Current = Cursors.WaitCursor

            If Not System.IO.File.Exists("recpad.txt") Then
                MessageBox.Show("File not fund!")
                Exit Sub
            End If

            ' Removing any earlier copy makes the temp file hold only this recipe.
            If System.IO.File.Exists("recpadtemp.txt") Then
                File.Delete("recpadtemp.txt")
            End If

            Dim finta As Integer
            Dim finstr As String
            Dim fname As StreamReader = File.OpenText("recpad.txt")
            Dim fnametemp As StreamWriter = File.CreateText("recpadtemp.txt")

            finta = 0

            While fname.Peek <> -1
                finta = finta + 1
                finstr = fname.ReadLine()
                ' Lines are written unchanged, tags included, from the shown recipe's line up to
                ' the first blank line; with no recipe loaded lineNum is 0, so copying starts at
                ' the file's first line.
                If finta >= lineNum Then
                    If finstr.Trim = "" Then Exit While
                    fnametemp.WriteLine(finstr)
                End If
            End While

            fname.Close()
            fnametemp.Close()

            Cursor.Current = oldCursor

            ' Set only once both files are closed, so a failure while copying leaves it False.
            SelRecipe = True

            Me.Close()

        Catch
            errHandle()
        End Try

    End Sub

End Class
