''' <summary>
''' Keeps the close box of a form from closing it, so that the program ends only through Exit,
''' which asks first and removes untitled recipes. Closing through Application.Exit still goes
''' ahead. Only the framework's own FormClosing event is used, so it works without user32.
''' </summary>
Friend NotInheritable Class CloseButton

    Public Shared Sub Disable(ByVal frm As Form)
        AddHandler frm.FormClosing, AddressOf KeepOpen
    End Sub

    Private Shared Sub KeepOpen(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
    End Sub
End Class
