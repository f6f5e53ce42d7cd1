' The plain dialog of the NetSpell stand-in: the unknown word, its suggestions, and Replace
' (DialogResult.Yes), Delete (No) or Ignore.
Friend Class SpellingDialog
    Inherits Form

    Friend WithEvents lstSuggestions As New ListBox()
    Friend WithEvents btnReplace As New Button()
    Friend WithEvents btnDelete As New Button()
    Friend WithEvents btnIgnore As New Button()

    Public Sub New(ByVal word As String, ByVal suggestions As IEnumerable(Of String))
        Text = "Spelling"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Drawing.Size(320, 200)
        Dim lblWord As New Label()
        lblWord.Text = "Not in dictionary: " & word
        lblWord.SetBounds(8, 8, 300, 20)
        lstSuggestions.Name = "lstSuggestions"
        lstSuggestions.SetBounds(8, 32, 200, 160)
        lstSuggestions.Items.AddRange(suggestions.ToArray())
        If lstSuggestions.Items.Count > 0 Then lstSuggestions.SelectedIndex = 0
        btnReplace.Name = "btnReplace"
        btnReplace.Text = "&Replace"
        btnReplace.Enabled = lstSuggestions.Items.Count > 0
        btnReplace.SetBounds(216, 32, 96, 24)
        btnReplace.DialogResult = DialogResult.Yes
        btnDelete.Name = "btnDelete"
        btnDelete.Text = "&Delete"
        btnDelete.SetBounds(216, 64, 96, 24)
        btnDelete.DialogResult = DialogResult.No
        btnIgnore.Name = "btnIgnore"
        btnIgnore.Text = "&Ignore"
        btnIgnore.SetBounds(216, 96, 96, 24)
        btnIgnore.DialogResult = DialogResult.Ignore
        Controls.AddRange(New Control() {lblWord, lstSuggestions, btnReplace, btnDelete, btnIgnore})
        AcceptButton = btnReplace
        CancelButton = btnIgnore
    End Sub

    Public ReadOnly Property Replacement() As String
        Get
            Return CStr(lstSuggestions.SelectedItem)
        End Get
    End Property
End Class
