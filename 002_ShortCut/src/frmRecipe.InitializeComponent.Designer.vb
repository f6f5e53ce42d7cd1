Partial Public Class frmRecipe
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRecipe))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.btnTally = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtToSection = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEditRecipe = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.txtBeforeRecipe = New System.Windows.Forms.TextBox()
        Me.txtMoveRecipe = New System.Windows.Forms.TextBox()
        Me.txtDelRecipe = New System.Windows.Forms.TextBox()
        Me.btnAddRecipe = New System.Windows.Forms.Button()
        Me.listRecipe = New System.Windows.Forms.ListBox()
        Me.listSection = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Section = New System.Windows.Forms.ColumnHeader()
        Me.Recipes = New System.Windows.Forms.ColumnHeader()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.btnRecpad = New System.Windows.Forms.Button()
        Me.plNotes = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.btnNextRecipe = New System.Windows.Forms.Button()
        Me.btnPreRecipe = New System.Windows.Forms.Button()
        Me.btnPrintRecipe = New System.Windows.Forms.Button()
        Me.btnAbbrev = New System.Windows.Forms.Button()
        Me.btnSpellChecking = New System.Windows.Forms.Button()
        Me.plMultipart = New System.Windows.Forms.Panel()
        Me.btnNextpart = New System.Windows.Forms.Button()
        Me.btnPrepart = New System.Windows.Forms.Button()
        Me.lblMultiNum = New System.Windows.Forms.Label()
        Me.txtSubheading = New System.Windows.Forms.TextBox()
        Me.lblMultipart = New System.Windows.Forms.Label()
        Me.txtSubmitter = New System.Windows.Forms.TextBox()
        Me.txtMethod = New System.Windows.Forms.TextBox()
        Me.txtIngredients = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pbSymbol = New System.Windows.Forms.PictureBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.txtSubtitle = New System.Windows.Forms.TextBox()
        Me.lblRecipeNum = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ckMultiPart = New System.Windows.Forms.CheckBox()
        Me.SpellChecker1 = New NetSpell.SpellChecker.Spelling(Me.components)
        Me.WordDictionary = New NetSpell.SpellChecker.Dictionary.WordDictionary(Me.components)
        Me.SpellChecker2 = New NetSpell.SpellChecker.Spelling(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.plNotes.SuspendLayout()
        Me.plMultipart.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnExit, Me.Button5, Me.btnTally, Me.Button4, Me.txtToSection, Me.Label2, Me.txtEditRecipe, Me.Button3, Me.Button2, Me.Button1, Me.btnAdd, Me.txtBeforeRecipe, Me.txtMoveRecipe, Me.txtDelRecipe, Me.btnAddRecipe, Me.listRecipe, Me.listSection, Me.Label1, Me.Label6, Me.lblDesc})
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(728, 500)
        Me.Panel1.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.Location = New System.Drawing.Point(660, 468)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(60, 24)
        Me.btnExit.TabIndex = 15
        Me.btnExit.Text = "E&XIT"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(516, 424)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(88, 20)
        Me.Button5.TabIndex = 14
        Me.Button5.Text = "&Title Report"
        '
        'btnTally
        '
        Me.btnTally.BackColor = System.Drawing.SystemColors.Control
        Me.btnTally.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTally.Location = New System.Drawing.Point(424, 424)
        Me.btnTally.Name = "btnTally"
        Me.btnTally.Size = New System.Drawing.Size(88, 20)
        Me.btnTally.TabIndex = 13
        Me.btnTally.Text = "&Recipe Tally"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(460, 448)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(104, 20)
        Me.Button4.TabIndex = 11
        Me.Button4.Text = "To &Section"
        '
        'txtToSection
        '
        Me.txtToSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToSection.Location = New System.Drawing.Point(572, 448)
        Me.txtToSection.MaxLength = 1
        Me.txtToSection.Name = "txtToSection"
        Me.txtToSection.Size = New System.Drawing.Size(32, 21)
        Me.txtToSection.TabIndex = 12
        Me.txtToSection.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(424, 452)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 20)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Or"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtEditRecipe
        '
        Me.txtEditRecipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEditRecipe.Location = New System.Drawing.Point(236, 424)
        Me.txtEditRecipe.MaxLength = 0
        Me.txtEditRecipe.Name = "txtEditRecipe"
        Me.txtEditRecipe.Size = New System.Drawing.Size(32, 21)
        Me.txtEditRecipe.TabIndex = 4
        Me.txtEditRecipe.Text = ""
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(276, 448)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 20)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "&Before Recipe"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(128, 448)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 20)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "&Move Recipe"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(276, 424)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 20)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "&Delete Recipe"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(128, 424)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(104, 20)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "&Edit Recipe"
        '
        'txtBeforeRecipe
        '
        Me.txtBeforeRecipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeforeRecipe.Location = New System.Drawing.Point(384, 448)
        Me.txtBeforeRecipe.MaxLength = 0
        Me.txtBeforeRecipe.Name = "txtBeforeRecipe"
        Me.txtBeforeRecipe.Size = New System.Drawing.Size(32, 21)
        Me.txtBeforeRecipe.TabIndex = 10
        Me.txtBeforeRecipe.Text = ""
        '
        'txtMoveRecipe
        '
        Me.txtMoveRecipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoveRecipe.Location = New System.Drawing.Point(236, 448)
        Me.txtMoveRecipe.MaxLength = 0
        Me.txtMoveRecipe.Name = "txtMoveRecipe"
        Me.txtMoveRecipe.Size = New System.Drawing.Size(32, 21)
        Me.txtMoveRecipe.TabIndex = 8
        Me.txtMoveRecipe.Text = ""
        '
        'txtDelRecipe
        '
        Me.txtDelRecipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelRecipe.Location = New System.Drawing.Point(384, 424)
        Me.txtDelRecipe.MaxLength = 0
        Me.txtDelRecipe.Name = "txtDelRecipe"
        Me.txtDelRecipe.Size = New System.Drawing.Size(32, 21)
        Me.txtDelRecipe.TabIndex = 6
        Me.txtDelRecipe.Text = ""
        '
        'btnAddRecipe
        '
        Me.btnAddRecipe.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRecipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRecipe.Location = New System.Drawing.Point(124, 396)
        Me.btnAddRecipe.Name = "btnAddRecipe"
        Me.btnAddRecipe.Size = New System.Drawing.Size(484, 24)
        Me.btnAddRecipe.TabIndex = 2
        Me.btnAddRecipe.Text = "Add Recipe"
        '
        'listRecipe
        '
        Me.listRecipe.ItemHeight = 15
        Me.listRecipe.Location = New System.Drawing.Point(328, 128)
        Me.listRecipe.Name = "listRecipe"
        Me.listRecipe.Size = New System.Drawing.Size(384, 259)
        Me.listRecipe.TabIndex = 1
        '
        'listSection
        '
        Me.listSection.CausesValidation = False
        Me.listSection.ItemHeight = 15
        Me.listSection.Location = New System.Drawing.Point(16, 128)
        Me.listSection.Name = "listSection"
        Me.listSection.Size = New System.Drawing.Size(308, 259)
        Me.listSection.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(376, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(284, 20)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Recipes"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(284, 20)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Sections"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDesc
        '
        Me.lblDesc.BackColor = System.Drawing.Color.White
        Me.lblDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.Location = New System.Drawing.Point(4, 4)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(720, 92)
        Me.lblDesc.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button7, Me.Button6, Me.ListView1})
        Me.Panel2.Location = New System.Drawing.Point(4, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(728, 492)
        Me.Panel2.TabIndex = 1
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.Location = New System.Drawing.Point(308, 380)
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 17
        Me.Button7.Text = "&Print"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(664, 464)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(60, 24)
        Me.Button6.TabIndex = 16
        Me.Button6.Text = "E&XIT"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Section, Me.Recipes})
        Me.ListView1.GridLines = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(144, 12)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(416, 344)
        Me.ListView1.TabIndex = 1
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Section
        '
        Me.Section.Text = "Section"
        Me.Section.Width = 310
        '
        'Recipes
        '
        Me.Recipes.Text = "Recipe Num."
        Me.Recipes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Recipes.Width = 101
        '
        'Panel3
        '
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCategory, Me.Button11, Me.btnRecpad, Me.plNotes, Me.Button9, Me.btnNextRecipe, Me.btnPreRecipe, Me.btnPrintRecipe, Me.btnAbbrev, Me.btnSpellChecking, Me.plMultipart, Me.txtSubmitter, Me.txtMethod, Me.txtIngredients, Me.Label8, Me.Label7, Me.Label5, Me.pbSymbol, Me.Button8, Me.txtSubtitle, Me.lblRecipeNum, Me.txtTitle, Me.Label4, Me.Label3, Me.ckMultiPart})
        Me.Panel3.Location = New System.Drawing.Point(4, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(728, 500)
        Me.Panel3.TabIndex = 2
        '
        'lblCategory
        '
        Me.lblCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.Location = New System.Drawing.Point(76, 8)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(524, 23)
        Me.lblCategory.TabIndex = 27
        Me.lblCategory.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.SystemColors.Control
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.Location = New System.Drawing.Point(560, 372)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(128, 32)
        Me.Button11.TabIndex = 26
        Me.Button11.TabStop = False
        Me.Button11.Text = "Spec&ial Char"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnRecpad
        '
        Me.btnRecpad.BackColor = System.Drawing.SystemColors.Control
        Me.btnRecpad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRecpad.Image = CType(resources.GetObject("btnRecpad.Image"), System.Drawing.Image)
        Me.btnRecpad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRecpad.Location = New System.Drawing.Point(560, 412)
        Me.btnRecpad.Name = "btnRecpad"
        Me.btnRecpad.Size = New System.Drawing.Size(128, 32)
        Me.btnRecpad.TabIndex = 25
        Me.btnRecpad.TabStop = False
        Me.btnRecpad.Text = "Publisher's      &Choice Recipe"
        Me.btnRecpad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'plNotes
        '
        Me.plNotes.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label9, Me.txtNotes})
        Me.plNotes.Location = New System.Drawing.Point(8, 372)
        Me.plNotes.Name = "plNotes"
        Me.plNotes.Size = New System.Drawing.Size(520, 60)
        Me.plNotes.TabIndex = 8
        Me.plNotes.TabStop = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 23)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Recipe Notes:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNotes
        '
        Me.txtNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(136, 4)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(368, 52)
        Me.txtNotes.TabIndex = 9
        Me.txtNotes.Text = ""
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.SystemColors.Control
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.ForeColor = System.Drawing.Color.Black
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Location = New System.Drawing.Point(660, 468)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(60, 24)
        Me.Button9.TabIndex = 24
        Me.Button9.Text = "E&XIT"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNextRecipe
        '
        Me.btnNextRecipe.BackColor = System.Drawing.SystemColors.Control
        Me.btnNextRecipe.Image = CType(resources.GetObject("btnNextRecipe.Image"), System.Drawing.Image)
        Me.btnNextRecipe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNextRecipe.Location = New System.Drawing.Point(560, 332)
        Me.btnNextRecipe.Name = "btnNextRecipe"
        Me.btnNextRecipe.Size = New System.Drawing.Size(128, 32)
        Me.btnNextRecipe.TabIndex = 23
        Me.btnNextRecipe.TabStop = False
        Me.btnNextRecipe.Text = "N&ext Recipe"
        Me.btnNextRecipe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPreRecipe
        '
        Me.btnPreRecipe.BackColor = System.Drawing.SystemColors.Control
        Me.btnPreRecipe.Image = CType(resources.GetObject("btnPreRecipe.Image"), System.Drawing.Image)
        Me.btnPreRecipe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPreRecipe.Location = New System.Drawing.Point(560, 292)
        Me.btnPreRecipe.Name = "btnPreRecipe"
        Me.btnPreRecipe.Size = New System.Drawing.Size(128, 32)
        Me.btnPreRecipe.TabIndex = 22
        Me.btnPreRecipe.TabStop = False
        Me.btnPreRecipe.Text = "P&rev Recipe"
        Me.btnPreRecipe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPrintRecipe
        '
        Me.btnPrintRecipe.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintRecipe.Image = CType(resources.GetObject("btnPrintRecipe.Image"), System.Drawing.Image)
        Me.btnPrintRecipe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintRecipe.Location = New System.Drawing.Point(560, 252)
        Me.btnPrintRecipe.Name = "btnPrintRecipe"
        Me.btnPrintRecipe.Size = New System.Drawing.Size(128, 32)
        Me.btnPrintRecipe.TabIndex = 21
        Me.btnPrintRecipe.TabStop = False
        Me.btnPrintRecipe.Text = "&Print Recipe"
        Me.btnPrintRecipe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAbbrev
        '
        Me.btnAbbrev.BackColor = System.Drawing.SystemColors.Control
        Me.btnAbbrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbbrev.Image = CType(resources.GetObject("btnAbbrev.Image"), System.Drawing.Image)
        Me.btnAbbrev.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbbrev.Location = New System.Drawing.Point(560, 212)
        Me.btnAbbrev.Name = "btnAbbrev"
        Me.btnAbbrev.Size = New System.Drawing.Size(128, 32)
        Me.btnAbbrev.TabIndex = 20
        Me.btnAbbrev.TabStop = False
        Me.btnAbbrev.Text = "&Abbreviations"
        Me.btnAbbrev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSpellChecking
        '
        Me.btnSpellChecking.BackColor = System.Drawing.SystemColors.Control
        Me.btnSpellChecking.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpellChecking.Image = CType(resources.GetObject("btnSpellChecking.Image"), System.Drawing.Image)
        Me.btnSpellChecking.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSpellChecking.Location = New System.Drawing.Point(560, 172)
        Me.btnSpellChecking.Name = "btnSpellChecking"
        Me.btnSpellChecking.Size = New System.Drawing.Size(128, 32)
        Me.btnSpellChecking.TabIndex = 19
        Me.btnSpellChecking.TabStop = False
        Me.btnSpellChecking.Text = "Spell &Checking"
        Me.btnSpellChecking.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'plMultipart
        '
        Me.plMultipart.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnNextpart, Me.btnPrepart, Me.lblMultiNum, Me.txtSubheading, Me.lblMultipart})
        Me.plMultipart.Location = New System.Drawing.Point(4, 84)
        Me.plMultipart.Name = "plMultipart"
        Me.plMultipart.Size = New System.Drawing.Size(720, 36)
        Me.plMultipart.TabIndex = 4
        Me.plMultipart.TabStop = True
        Me.plMultipart.Visible = False
        '
        'btnNextpart
        '
        Me.btnNextpart.BackColor = System.Drawing.SystemColors.Control
        Me.btnNextpart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextpart.Image = CType(resources.GetObject("btnNextpart.Image"), System.Drawing.Image)
        Me.btnNextpart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNextpart.Location = New System.Drawing.Point(616, 4)
        Me.btnNextpart.Name = "btnNextpart"
        Me.btnNextpart.Size = New System.Drawing.Size(100, 28)
        Me.btnNextpart.TabIndex = 19
        Me.btnNextpart.TabStop = False
        Me.btnNextpart.Text = "&Next Part"
        Me.btnNextpart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPrepart
        '
        Me.btnPrepart.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrepart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrepart.Image = CType(resources.GetObject("btnPrepart.Image"), System.Drawing.Image)
        Me.btnPrepart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrepart.Location = New System.Drawing.Point(512, 4)
        Me.btnPrepart.Name = "btnPrepart"
        Me.btnPrepart.Size = New System.Drawing.Size(100, 28)
        Me.btnPrepart.TabIndex = 18
        Me.btnPrepart.TabStop = False
        Me.btnPrepart.Text = "Pre&v Part"
        Me.btnPrepart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMultiNum
        '
        Me.lblMultiNum.Location = New System.Drawing.Point(108, 8)
        Me.lblMultiNum.Name = "lblMultiNum"
        Me.lblMultiNum.Size = New System.Drawing.Size(32, 23)
        Me.lblMultiNum.TabIndex = 17
        Me.lblMultiNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSubheading
        '
        Me.txtSubheading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubheading.Location = New System.Drawing.Point(140, 8)
        Me.txtSubheading.MaxLength = 68
        Me.txtSubheading.Name = "txtSubheading"
        Me.txtSubheading.Size = New System.Drawing.Size(368, 21)
        Me.txtSubheading.TabIndex = 5
        Me.txtSubheading.Text = ""
        Me.txtSubheading.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSubheading.WordWrap = False
        '
        'lblMultipart
        '
        Me.lblMultipart.Location = New System.Drawing.Point(4, 8)
        Me.lblMultipart.Name = "lblMultipart"
        Me.lblMultipart.TabIndex = 15
        Me.lblMultipart.Text = "Subheading:"
        Me.lblMultipart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSubmitter
        '
        Me.txtSubmitter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubmitter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubmitter.Location = New System.Drawing.Point(144, 436)
        Me.txtSubmitter.MaxLength = 120
        Me.txtSubmitter.Multiline = True
        Me.txtSubmitter.Name = "txtSubmitter"
        Me.txtSubmitter.Size = New System.Drawing.Size(368, 48)
        Me.txtSubmitter.TabIndex = 10
        Me.txtSubmitter.Text = ""
        Me.txtSubmitter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSubmitter.WordWrap = False
        '
        'txtMethod
        '
        Me.txtMethod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMethod.Location = New System.Drawing.Point(144, 244)
        Me.txtMethod.Multiline = True
        Me.txtMethod.Name = "txtMethod"
        Me.txtMethod.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMethod.Size = New System.Drawing.Size(384, 124)
        Me.txtMethod.TabIndex = 7
        Me.txtMethod.Text = ""
        '
        'txtIngredients
        '
        Me.txtIngredients.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIngredients.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIngredients.Location = New System.Drawing.Point(144, 120)
        Me.txtIngredients.Multiline = True
        Me.txtIngredients.Name = "txtIngredients"
        Me.txtIngredients.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtIngredients.Size = New System.Drawing.Size(384, 120)
        Me.txtIngredients.TabIndex = 6
        Me.txtIngredients.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 444)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Submitted By:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 276)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Method:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Ingredients:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbSymbol
        '
        Me.pbSymbol.Location = New System.Drawing.Point(632, 32)
        Me.pbSymbol.Name = "pbSymbol"
        Me.pbSymbol.Size = New System.Drawing.Size(40, 40)
        Me.pbSymbol.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbSymbol.TabIndex = 10
        Me.pbSymbol.TabStop = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(532, 36)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(96, 32)
        Me.Button8.TabIndex = 2
        Me.Button8.Text = "&Symbol"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSubtitle
        '
        Me.txtSubtitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubtitle.Location = New System.Drawing.Point(144, 64)
        Me.txtSubtitle.MaxLength = 68
        Me.txtSubtitle.Name = "txtSubtitle"
        Me.txtSubtitle.Size = New System.Drawing.Size(368, 21)
        Me.txtSubtitle.TabIndex = 3
        Me.txtSubtitle.Text = ""
        Me.txtSubtitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSubtitle.WordWrap = False
        '
        'lblRecipeNum
        '
        Me.lblRecipeNum.Location = New System.Drawing.Point(108, 36)
        Me.lblRecipeNum.Name = "lblRecipeNum"
        Me.lblRecipeNum.Size = New System.Drawing.Size(36, 23)
        Me.lblRecipeNum.TabIndex = 5
        Me.lblRecipeNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitle
        '
        Me.txtTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTitle.Location = New System.Drawing.Point(144, 36)
        Me.txtTitle.MaxLength = 68
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(368, 21)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = ""
        Me.txtTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTitle.WordWrap = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Subtitle:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Title:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ckMultiPart
        '
        Me.ckMultiPart.BackColor = System.Drawing.SystemColors.Control
        Me.ckMultiPart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ckMultiPart.Location = New System.Drawing.Point(560, 136)
        Me.ckMultiPart.Name = "ckMultiPart"
        Me.ckMultiPart.Size = New System.Drawing.Size(128, 28)
        Me.ckMultiPart.TabIndex = 0
        Me.ckMultiPart.Text = "&Multi-Part"
        '
        'SpellChecker1
        '
        Me.SpellChecker1.Dictionary = Me.WordDictionary
        Me.SpellChecker1.MaxSuggestions = 10
        '
        'SpellChecker2
        '
        Me.SpellChecker2.Dictionary = Me.WordDictionary
        Me.SpellChecker2.MaxSuggestions = 10
        '
        'frmRecipe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.MediumTurquoise
        Me.ClientSize = New System.Drawing.Size(736, 517)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.Panel3, Me.Panel2})
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(1, 1)
        Me.Name = "frmRecipe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmRecipe"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.plNotes.ResumeLayout(False)
        Me.plMultipart.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
