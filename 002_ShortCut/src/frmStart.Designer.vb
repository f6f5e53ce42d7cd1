Partial Class frmStart
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents pdoc1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents btnRecipe As System.Windows.Forms.Button
    Friend WithEvents btnSetting As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnMove As System.Windows.Forms.Button
    Friend WithEvents pbRecipe As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetting As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbMove As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCategory As System.Windows.Forms.Button
    Friend WithEvents pbCategory As System.Windows.Forms.PictureBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnMerge As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStart))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pDialog1 = New System.Windows.Forms.PrintDialog
        Me.pdoc1 = New System.Drawing.Printing.PrintDocument
        Me.btnRecipe = New System.Windows.Forms.Button
        Me.btnSetting = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnMove = New System.Windows.Forms.Button
        Me.pbRecipe = New System.Windows.Forms.PictureBox
        Me.pbSetting = New System.Windows.Forms.PictureBox
        Me.pbPrint = New System.Windows.Forms.PictureBox
        Me.pbMove = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCategory = New System.Windows.Forms.Button
        Me.pbCategory = New System.Windows.Forms.PictureBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnMerge = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-4, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(228, 68)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'btnRecipe
        '
        Me.btnRecipe.BackColor = System.Drawing.SystemColors.Control
        Me.btnRecipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRecipe.Location = New System.Drawing.Point(248, 168)
        Me.btnRecipe.Name = "btnRecipe"
        Me.btnRecipe.Size = New System.Drawing.Size(280, 23)
        Me.btnRecipe.TabIndex = 2
        Me.btnRecipe.Text = "&Enter/Edit Recipes"
        '
        'btnSetting
        '
        Me.btnSetting.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetting.Location = New System.Drawing.Point(248, 216)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(280, 23)
        Me.btnSetting.TabIndex = 3
        Me.btnSetting.Text = "Check/Change Printer &Settings"
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(248, 264)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(280, 23)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "Print a Recipe Proof &Report"
        '
        'btnMove
        '
        Me.btnMove.BackColor = System.Drawing.SystemColors.Control
        Me.btnMove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMove.Location = New System.Drawing.Point(248, 312)
        Me.btnMove.Name = "btnMove"
        Me.btnMove.Size = New System.Drawing.Size(280, 23)
        Me.btnMove.TabIndex = 5
        Me.btnMove.Text = "Sub&mit Recipes"
        '
        'pbRecipe
        '
        Me.pbRecipe.Image = CType(resources.GetObject("pbRecipe.Image"), System.Drawing.Image)
        Me.pbRecipe.Location = New System.Drawing.Point(192, 160)
        Me.pbRecipe.Name = "pbRecipe"
        Me.pbRecipe.Size = New System.Drawing.Size(40, 32)
        Me.pbRecipe.TabIndex = 5
        Me.pbRecipe.TabStop = False
        '
        'pbSetting
        '
        Me.pbSetting.Image = CType(resources.GetObject("pbSetting.Image"), System.Drawing.Image)
        Me.pbSetting.Location = New System.Drawing.Point(192, 208)
        Me.pbSetting.Name = "pbSetting"
        Me.pbSetting.Size = New System.Drawing.Size(40, 32)
        Me.pbSetting.TabIndex = 6
        Me.pbSetting.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(192, 256)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(40, 32)
        Me.pbPrint.TabIndex = 7
        Me.pbPrint.TabStop = False
        '
        'pbMove
        '
        Me.pbMove.Image = CType(resources.GetObject("pbMove.Image"), System.Drawing.Image)
        Me.pbMove.Location = New System.Drawing.Point(192, 304)
        Me.pbMove.Name = "pbMove"
        Me.pbMove.Size = New System.Drawing.Size(40, 32)
        Me.pbMove.TabIndex = 8
        Me.pbMove.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(208, 396)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(320, 40)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Copyright 1995-2006, Rennovio Publishing, Inc. All  Rights  Reserved"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCategory
        '
        Me.btnCategory.BackColor = System.Drawing.SystemColors.Control
        Me.btnCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCategory.Location = New System.Drawing.Point(248, 120)
        Me.btnCategory.Name = "btnCategory"
        Me.btnCategory.Size = New System.Drawing.Size(280, 23)
        Me.btnCategory.TabIndex = 1
        Me.btnCategory.Text = "Setup &Book"
        '
        'pbCategory
        '
        Me.pbCategory.Image = CType(resources.GetObject("pbCategory.Image"), System.Drawing.Image)
        Me.pbCategory.Location = New System.Drawing.Point(192, 112)
        Me.pbCategory.Name = "pbCategory"
        Me.pbCategory.Size = New System.Drawing.Size(40, 32)
        Me.pbCategory.TabIndex = 12
        Me.pbCategory.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.Location = New System.Drawing.Point(664, 476)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(60, 24)
        Me.btnExit.TabIndex = 17
        Me.btnExit.Text = "E&XIT"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnMerge
        '
        Me.btnMerge.BackColor = System.Drawing.SystemColors.Control
        Me.btnMerge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMerge.Location = New System.Drawing.Point(248, 72)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Size = New System.Drawing.Size(280, 23)
        Me.btnMerge.TabIndex = 18
        Me.btnMerge.Text = "Mer&ge Recipes"
        Me.btnMerge.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(208, 372)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(320, 20)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Version 2.060815 Build 1319"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmStart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.MediumTurquoise
        Me.ClientSize = New System.Drawing.Size(736, 517)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnMerge)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.pbCategory)
        Me.Controls.Add(Me.btnCategory)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbMove)
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.pbSetting)
        Me.Controls.Add(Me.pbRecipe)
        Me.Controls.Add(Me.btnMove)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.btnRecipe)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(1, 1)
        Me.Name = "frmStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Start"
        Me.ResumeLayout(False)

    End Sub

End Class
