Partial Class frmRecipe
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents listSection As System.Windows.Forms.ListBox
    Friend WithEvents listRecipe As System.Windows.Forms.ListBox
    Friend WithEvents btnAddRecipe As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents txtBeforeRecipe As System.Windows.Forms.TextBox
    Friend WithEvents txtMoveRecipe As System.Windows.Forms.TextBox
    Friend WithEvents txtDelRecipe As System.Windows.Forms.TextBox
    Friend WithEvents txtEditRecipe As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtToSection As System.Windows.Forms.TextBox
    Friend WithEvents btnTally As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Section As System.Windows.Forms.ColumnHeader
    Friend WithEvents Recipes As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ckMultiPart As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblRecipeNum As System.Windows.Forms.Label
    Friend WithEvents txtSubtitle As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents plMultipart As System.Windows.Forms.Panel
    Friend WithEvents txtMethod As System.Windows.Forms.TextBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents btnRecpad As System.Windows.Forms.Button
    Friend WithEvents txtIngredients As System.Windows.Forms.TextBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblMultipart As System.Windows.Forms.Label
    Friend WithEvents SpellChecker2 As NetSpell.SpellChecker.Spelling
    Friend WithEvents btnPrepart As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnNextpart As System.Windows.Forms.Button
    Friend WithEvents SpellChecker1 As NetSpell.SpellChecker.Spelling
    Friend WithEvents btnSpellChecking As System.Windows.Forms.Button
    Friend WithEvents btnAbbrev As System.Windows.Forms.Button
    Friend WithEvents btnPrintRecipe As System.Windows.Forms.Button
    Friend WithEvents btnPreRecipe As System.Windows.Forms.Button
    Friend WithEvents WordDictionary As NetSpell.SpellChecker.Dictionary.WordDictionary
    Friend WithEvents btnNextRecipe As System.Windows.Forms.Button
    Friend WithEvents txtSubheading As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents plNotes As System.Windows.Forms.Panel
    Friend WithEvents txtSubmitter As System.Windows.Forms.TextBox
    Friend WithEvents lblMultiNum As System.Windows.Forms.Label

    ' ID of category for which recipe details are being displayed
    Private categoryID As Integer
    Private recipeID As Integer
    ' Index of row displayed
    Private rowID As Integer
    ' Multipart index marker
    Private multiID As Integer
    Private pageNum As Integer
    Private srTitle As System.IO.StreamReader
    Private srTally As System.IO.StreamReader
    Private srRecipe As System.IO.StreamReader
    Private imgList As System.Windows.Forms.ImageList
    ' DataTables to access recipes and Multiparts
    Private tbRecipe As System.Data.DataTable
    Private tbMultipart As System.Data.DataTable
    Private viewRecipe As System.Data.DataView
    ' DataAdapters for table
    Private daRecipe As System.Data.OleDb.OleDbDataAdapter
    Private daMultipart As System.Data.OleDb.OleDbDataAdapter
    Private newRecipe As Boolean = False
    Private CursorPoint As System.Drawing.Point
    Private fieldName As String
End Class
