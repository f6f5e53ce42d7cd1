Partial Public Class frmWebID
    Inherits System.Windows.Forms.Form

    'Fake Property just to string concept
    Public webid As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmWebID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the cursor in the ID box so the user can type straight away.
        txtWebid.Focus()
    End Sub

    ''' <summary>
    ''' After the form closes, the caller reads webid. It holds the upper-cased text after OK, and
    ''' "" after Cancel or any other close.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        webid = txtWebid.Text.ToUpper
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        webid = ""
        Me.Close()
    End Sub
End Class
