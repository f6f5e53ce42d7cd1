''' <summary>
''' Asks for the typists and proofreaders before the book is submitted. After it closes, the
''' caller reads hasTypist, which is True only when OK saved the names and wrote deliver.bch.
''' </summary>
Public Class frmFinal

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public hasTypist As Boolean = False

    Private Sub frmFinal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim cnDB As New OleDb.OleDbConnection(strConn)
            Dim sqlComm As New OleDb.OleDbCommand("SELECT Typist,ProofReader FROM OPPINQ WHERE id=1", cnDB)
            Dim dbStaff As OleDb.OleDbDataReader
            cnDB.Open()
            dbStaff = sqlComm.ExecuteReader()
            If dbStaff.Read() Then
                If Not dbStaff.IsDBNull(0) Then txtTypist.Text = dbStaff.GetString(0)
                If Not dbStaff.IsDBNull(1) Then txtProofReader.Text = dbStaff.GetString(1)
            End If
            dbStaff.Close()
            cnDB.Close()
        Catch
            errHandle()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the names one a line into OPPINQ row 1, removes repeated recipe parts, and copies the
    ''' database to deliver.bch in the working folder. Without a typist the form stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtTypist.Text.Trim = "" Then
            MessageBox.Show("Please enter the name of at least one typist.")
            txtTypist.Focus()
            Exit Sub
        End If
        Dim hold As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim cnDB As New OleDb.OleDbConnection(strConn)
            Dim sqlComm As New OleDb.OleDbCommand("UPDATE OPPINQ SET Typist=?,ProofReader=? WHERE id=1", cnDB)
            ' Each name ends with CrLf, as buildSum splits them, whatever line ending the box uses.
            sqlComm.Parameters.AddWithValue("Typist", String.Join(vbCrLf, txtTypist.Lines).Trim)
            sqlComm.Parameters.AddWithValue("ProofReader", String.Join(vbCrLf, txtProofReader.Lines).Trim)
            cnDB.Open()
            sqlComm.ExecuteNonQuery()
            cnDB.Close()
            ClearDuplicatePart()
            System.IO.File.Copy(cnDB.DataSource, "deliver.bch", True)
            hasTypist = True
            Me.Close()
        Catch
            errHandle()
        End Try
        Cursor.Current = hold
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        hasTypist = False
        Me.Close()
    End Sub
End Class
