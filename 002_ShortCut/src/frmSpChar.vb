''' <summary>
''' A grid of the special characters a recipe needs. Clicking one sets intSpChr to its character
''' code, which the caller turns back with Chr, and closes; closing without a choice leaves 0.
''' </summary>
Public Class frmSpChar

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public intSpChr As Integer = 0
    Private Const SpecialChars As String = "½¼¾°éèêëàâäçñüûùöôîïÉ"

    Private Sub frmSpChar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each c As Char In SpecialChars
            Dim btnChar As New Button
            btnChar.BackColor = System.Drawing.SystemColors.Control
            btnChar.Size = New System.Drawing.Size(40, 32)
            btnChar.Text = c
            AddHandler btnChar.Click, AddressOf SpChar_Click
            plChars.Controls.Add(btnChar)
        Next
    End Sub

    Private Sub SpChar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        intSpChr = Asc(CType(sender, Button).Text)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        intSpChr = 0
        Me.Close()
    End Sub
End Class
