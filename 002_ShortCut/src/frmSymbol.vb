''' <summary>
''' Offers the symbol pictures FCSYM&lt;id&gt;.bmp found in the program's folder, and "No Symbol".
''' After it closes the caller reads SelectedSymbol, and symbolID: the chosen id, or "" for none.
''' </summary>
Public Class frmSymbol

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public SelectedSymbol As Boolean = False
    Public symbolID As String = ""

    Private Sub frmSymbol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim noSymbol As New ListViewItem("No Symbol")
            noSymbol.Tag = ""
            lvSymbol.Items.Add(noSymbol)
            Dim files() As String = System.IO.Directory.GetFiles(Application.StartupPath, "FCSYM*.bmp")
            Array.Sort(files)
            For Each symbolFile As String In files
                ' The id is what follows FCSYM, so FCSYM3.bmp gives "3".
                Dim id As String = System.IO.Path.GetFileNameWithoutExtension(symbolFile).Substring(5)
                imgSymbol.Images.Add(Image.FromFile(symbolFile))
                Dim it As New ListViewItem("Symbol " & id, imgSymbol.Images.Count - 1)
                it.Tag = id
                lvSymbol.Items.Add(it)
            Next
        Catch
            errHandle()
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lvSymbol.DoubleClick
        If lvSymbol.SelectedItems.Count = 0 Then Exit Sub
        symbolID = CStr(lvSymbol.SelectedItems(0).Tag)
        SelectedSymbol = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        SelectedSymbol = False
        Me.Close()
    End Sub
End Class
