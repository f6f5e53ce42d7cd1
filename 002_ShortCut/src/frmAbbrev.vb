''' <summary>
''' Shows the standard recipe abbreviations, to read while typing a recipe.
''' </summary>
Public Class frmAbbrev

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
