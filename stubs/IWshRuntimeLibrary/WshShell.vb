' Stand-in for the Windows Script Host shell's COM types, which these machines lack. It holds only
' what CusAction calls; a shortcut is saved as a small text file that names its four values.
Public Class WshShellClass

    Public Function CreateShortcut(ByVal PathLink As String) As IWshShortcut
        Return New WshShortcut(PathLink)
    End Function
End Class

Public Interface IWshShortcut
    Property TargetPath As String
    Property WindowStyle As Integer
    Property Description As String
    Property WorkingDirectory As String
    Sub Save()
End Interface

Friend Class WshShortcut
    Implements IWshShortcut

    Private ReadOnly _pathLink As String

    Public Sub New(ByVal pathLink As String)
        _pathLink = pathLink
    End Sub

    Public Property TargetPath As String Implements IWshShortcut.TargetPath
    Public Property WindowStyle As Integer Implements IWshShortcut.WindowStyle
    Public Property Description As String Implements IWshShortcut.Description
    Public Property WorkingDirectory As String Implements IWshShortcut.WorkingDirectory

    Public Sub Save() Implements IWshShortcut.Save
        IO.File.WriteAllLines(_pathLink, New String() {
            "TargetPath=" & TargetPath,
            "WindowStyle=" & WindowStyle,
            "Description=" & Description,
            "WorkingDirectory=" & WorkingDirectory})
    End Sub
End Class
