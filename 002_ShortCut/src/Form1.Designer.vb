Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuReport As System.Windows.Forms.MenuItem
    Friend WithEvents menuMainHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents menuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents help1 As System.Windows.Forms.HelpProvider
    Friend WithEvents menuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents menuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents menuFile As System.Windows.Forms.MenuItem
    Friend WithEvents menuMove As System.Windows.Forms.MenuItem
    Friend WithEvents menuExit As System.Windows.Forms.MenuItem

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.menuFile = New System.Windows.Forms.MenuItem
        Me.menuEdit = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.menuReport = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.menuMove = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.menuExit = New System.Windows.Forms.MenuItem
        Me.menuMainHelp = New System.Windows.Forms.MenuItem
        Me.menuHelp = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.menuAbout = New System.Windows.Forms.MenuItem
        Me.help1 = New System.Windows.Forms.HelpProvider
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuFile, Me.menuMainHelp})
        '
        'menuFile
        '
        Me.menuFile.Index = 0
        Me.menuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuEdit, Me.MenuItem6, Me.menuReport, Me.MenuItem8, Me.menuMove, Me.MenuItem11, Me.menuExit})
        Me.menuFile.Text = "&File"
        '
        'menuEdit
        '
        Me.menuEdit.Index = 0
        Me.menuEdit.ShowShortcut = False
        Me.menuEdit.Text = "Enter/Edit Recipes"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'menuReport
        '
        Me.menuReport.Index = 2
        Me.menuReport.ShowShortcut = False
        Me.menuReport.Text = "Print a Recipe Proof Report"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "-"
        '
        'menuMove
        '
        Me.menuMove.Index = 4
        Me.menuMove.ShowShortcut = False
        Me.menuMove.Text = "Submit Recipe"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 5
        Me.MenuItem11.Text = "-"
        '
        'menuExit
        '
        Me.menuExit.Index = 6
        Me.menuExit.ShowShortcut = False
        Me.menuExit.Text = "Exit"
        '
        'menuMainHelp
        '
        Me.menuMainHelp.Index = 1
        Me.menuMainHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuHelp, Me.MenuItem14, Me.menuAbout})
        Me.menuMainHelp.Text = "&Help"
        '
        'menuHelp
        '
        Me.menuHelp.Index = 0
        Me.menuHelp.Shortcut = System.Windows.Forms.Shortcut.CtrlH
        Me.menuHelp.Text = "&Help"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 1
        Me.MenuItem14.Text = "-"
        '
        'menuAbout
        '
        Me.menuAbout.Index = 2
        Me.menuAbout.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.menuAbout.Text = "&About"
        '
        'help1
        '
        Me.help1.HelpNamespace = "helpfile.chm"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(742, 523)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rennovio Self-Typing Cookbook Program"

    End Sub

End Class
