''' <summary>
''' Holds the connection string to the Access database and the helpers shared around it: confirming
''' exit, reporting errors, numbering recipes in a category, wrapping text and pruning repeated
''' recipe detail rows. Every command runs on a connection of its own, opened from strConn and
''' closed after use. ClearDuplicatePart walks categories, then their recipes, then each multi-part
''' recipe's detail rows with nested readers, and hands each recipe's rows to RemoveDul, which
''' deletes the repeats.
''' </summary>
Friend Module Module1
    ''' <summary>
    ''' The Jet 4.0 provider opens shortcut.mdb in the folder the program started from; the path is
    ''' fixed when the module is first used.
    ''' </summary>
    Public strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\shortcut.mdb"
    Public category As String
    Public recipeNotes As String
    Public symbol As String
    Public cmdParam As String

    Public Sub exitApp()
        Dim x As Integer
        x = MessageBox.Show("Are you sure that you want to exit application?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        If x = DialogResult.Yes Then
            DeleteEmptyTitle()
            Application.Exit()
        Else
            Exit Sub
        End If
    End Sub

    Public Sub errHandle()
        ' Reads the VB Err object, which a Catch block fills with the exception just caught, as
        ' DeleteEmptyTitle relies on.
        MessageBox.Show("An error occurred. " & vbCrLf & " Description: " & Err.Description & vbCrLf & " Source: " & Err.Source, "Error Message", _
        MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Sub

    Public Function getSequency(ByVal cid As Integer) As Integer
        Dim conn As New OleDb.OleDbConnection(strConn)
        Dim sqlcmd As String = "SELECT MAX(Sequency) FROM CusRecipes WHERE Category=?"
        Dim cmd As New OleDb.OleDbCommand(sqlcmd, conn)
        cmd.Parameters.Add(New OleDb.OleDbParameter("@Category", cid))
        conn.Open()
        Dim Sequency As Integer
        ' With no recipes in the category MAX returns NULL, read as 0, so the first number handed
        ' out is 1; a current maximum of 4 gives 5.
        Sequency = IIf(IsDBNull(cmd.ExecuteScalar), 0, cmd.ExecuteScalar)
        conn.Close()
        Return Sequency + 1
    End Function

    Public Sub DeleteEmptyTitle()
        Try
            Dim conn As New OleDb.OleDbConnection(strConn)
            Dim sqlcmd As String = "DELETE FROM CusRecipes WHERE Title=''"
            Dim cmd As New OleDb.OleDbCommand(sqlcmd, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
        Catch
            errHandle()
        End Try
    End Sub

    Public Function WordWrap(ByVal st As String, ByVal length As Integer) As String
        Dim ds As Integer
        Dim buff As String
        Dim frstln As Boolean
        Dim p As Integer
        Dim temp As String

        ' Trimming here also drops the carriage return left before each line feed when the
        ' recursive call below handles a CRLF line.
        st = st.Trim()
        ' Each line that a line feed ends is wrapped on its own, and the line feed stays.
        If st.Contains(vbLf) Then Return String.Join(vbLf, Array.ConvertAll(st.Split(CChar(vbLf)), Function(line) WordWrap(line, length)))
        ' buff holds the current line's words, each with its trailing space, which the extra one
        ' allows for; temp collects finished lines. Width 5: "aa bb cc" fills buff with "aa bb "
        ' (3+2 is not over 6), then "cc" has 6+2 over 6, giving "aa bb ", CRLF, "cc".
        length = length + 1
        buff = ""
        frstln = False
        temp = ""
        Do
            p = buff.Length
            ' No space left means st is the last word: it joins the line if it fits, else starts a
            ' new one, and is never cut however long.
            ds = st.IndexOf(" ")
            If ds < 0 Then
                If p <> 0 Then
                    If p + st.Length > length Then
                        temp = temp & buff & vbCrLf & st
                        Return temp
                    Else
                        temp &= buff & st
                        Return temp
                    End If
                Else
                    temp &= st
                    Return temp
                End If
            End If
            ' ds is the next word's length; this tests whether it fits after the words already in
            ' buff.
            If p + ds <= length Then
                buff += st.Substring(0, ds + 1)
                st = st.Substring(ds + 1)
            Else
                ' A single word longer than the width is cut after length characters. The words
                ' waiting in buff are written first, and the cut piece then ends a line of its own.
                If ds > length Then
                    temp = temp & buff & vbCrLf
                    buff = st.Substring(0, length) & " "
                    st = st.Substring(length)
                Else
                    ' The word stays in st: the line is closed and the next pass retries it on an
                    ' empty buff, where it fits since ds is at most length.
                    temp = temp & buff & vbCrLf
                    buff = ""
                End If
            End If
        Loop
    End Function
    Public Sub ClearDuplicatePart()
        'Clear all duplicate data
        Dim conn As New OleDb.OleDbConnection(strConn)
        ' Each nested reader below runs on its own connection while the readers around it stay
        ' open.
        Dim sqlcmd As String = "SELECT id FROM CusCategory ORDER BY CategoryID"
        Dim cmd As New OleDb.OleDbCommand(sqlcmd, conn)
        conn.Open()
        Dim tabReader As OleDb.OleDbDataReader
        tabReader = cmd.ExecuteReader
        If tabReader.HasRows Then
            While tabReader.Read
                sqlcmd = "SELECT id,MultiPart FROM CusRecipes WHERE Category=?"
                Dim conn1 As New OleDb.OleDbConnection(strConn)
                Dim cmd1 As New OleDb.OleDbCommand(sqlcmd, conn1)
                cmd1.Parameters.Add(New OleDb.OleDbParameter("@Category", tabReader(0)))
                conn1.Open()
                Dim RecipesReader As OleDb.OleDbDataReader
                RecipesReader = cmd1.ExecuteReader
                If RecipesReader.HasRows Then
                    While RecipesReader.Read
                        If Not RecipesReader.IsDBNull(1) Then
                            If RecipesReader(1) = "Y" Then
                                ' Ordering by id makes array position follow id, which RemoveDul
                                ' uses to keep the earliest row of each repeat.
                                sqlcmd = "SELECT id,Subheading,Ingredients FROM CusRecipeTemp" & _
                                   " WHERE RecipeID=? ORDER BY id"

                                Dim conn2 As New OleDb.OleDbConnection(strConn)
                                Dim cmd2 As New OleDb.OleDbCommand(sqlcmd, conn2)
                                cmd2.Parameters.Add(New OleDb.OleDbParameter("@RecipeID", RecipesReader(0)))
                                Dim DetailReader As OleDb.OleDbDataReader
                                Dim idArr() As Integer
                                Dim ingArr(), headArr() As String
                                conn2.Open()
                                DetailReader = cmd2.ExecuteReader
                                Dim iCount As Integer
                                If DetailReader.HasRows Then
                                    iCount = 0
                                    While DetailReader.Read
                                        ReDim Preserve idArr(iCount)
                                        ReDim Preserve headArr(iCount)
                                        ReDim Preserve ingArr(iCount)
                                        ' A NULL column reads as blank.
                                        idArr(iCount) = DetailReader(0)
                                        headArr(iCount) = IIf(DetailReader.IsDBNull(1), "", DetailReader(1))
                                        ingArr(iCount) = IIf(DetailReader.IsDBNull(2), "", DetailReader(2))
                                        iCount = iCount + 1
                                    End While
                                    RemoveDul(idArr, headArr, ingArr)
                                End If
                                DetailReader.Close()
                                conn2.Close()
                            End If
                        End If
                    End While
                End If
                RecipesReader.Close()
                conn1.Close()
            End While
        End If
        tabReader.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Compares each row, from the last down to the second, with every earlier row and deletes the
    ''' later one from CusRecipeTemp when it repeats, so the earliest copy survives. The arrays stay
    ''' unchanged, so a row repeating several earlier ones is deleted once per match, later times
    ''' removing nothing.
    ''' </summary>
    Private Sub RemoveDul(ByVal id() As Integer, ByVal subheading() As String, ByVal ingredients() As String)
        Dim iCount, index As Integer
        For iCount = id.GetUpperBound(0) To 1 Step -1
            For index = 0 To iCount - 1
                If subheading(index) = subheading(iCount) Then
                    ' A blank subheading counts as a repeat only when the ingredients also match;
                    ' a shared non-blank subheading is a repeat whatever the ingredients. Example:
                    ' ids 10 "Sauce", 11 "", 12 "Sauce" deletes 12.
                    If subheading(index).Trim = "" Then
                        If ingredients(index) = ingredients(iCount) Then
                            Dim conn As New OleDb.OleDbConnection(strConn)
                            Dim sqlcmd As String = "DELETE FROM CusRecipeTemp WHERE id=?"
                            Dim cmd As New OleDb.OleDbCommand(sqlcmd, conn)
                            cmd.Parameters.Add(New OleDb.OleDbParameter("@id", id(iCount)))
                            conn.Open()
                            cmd.ExecuteNonQuery()
                            conn.Close()
                        End If
                    Else
                        Dim conn As New OleDb.OleDbConnection(strConn)
                        Dim sqlcmd As String = "DELETE FROM CusRecipeTemp WHERE id=?"
                        Dim cmd As New OleDb.OleDbCommand(sqlcmd, conn)
                        cmd.Parameters.Add(New OleDb.OleDbParameter("@id", id(iCount)))
                        conn.Open()
                        cmd.ExecuteNonQuery()
                        conn.Close()
                    End If
                End If
            Next
        Next
    End Sub
End Module
