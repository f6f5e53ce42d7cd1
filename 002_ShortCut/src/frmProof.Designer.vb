Partial Public Class frmProof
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
    Friend WithEvents btnPrintSection As System.Windows.Forms.Button
    Friend WithEvents listRecipe As System.Windows.Forms.ListBox
    Friend WithEvents listSection As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnPrintAll As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmProof))
        Me.btnPrintSection = New System.Windows.Forms.Button
        Me.listRecipe = New System.Windows.Forms.ListBox
        Me.listSection = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnPrintAll = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnPrintSection
        '
        Me.btnPrintSection.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintSection.Location = New System.Drawing.Point(120, 412)
        Me.btnPrintSection.Name = "btnPrintSection"
        Me.btnPrintSection.Size = New System.Drawing.Size(484, 24)
        Me.btnPrintSection.TabIndex = 13
        Me.btnPrintSection.Text = "Print Section"
        '
        'listRecipe
        '
        Me.listRecipe.Enabled = False
        Me.listRecipe.ItemHeight = 15
        Me.listRecipe.Location = New System.Drawing.Point(328, 52)
        Me.listRecipe.Name = "listRecipe"
        Me.listRecipe.Size = New System.Drawing.Size(384, 334)
        Me.listRecipe.TabIndex = 12
        '
        'listSection
        '
        Me.listSection.ItemHeight = 15
        Me.listSection.Location = New System.Drawing.Point(16, 52)
        Me.listSection.Name = "listSection"
        Me.listSection.Size = New System.Drawing.Size(308, 334)
        Me.listSection.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(376, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(284, 20)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Recipes"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(284, 20)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Sections"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnPrintAll
        '
        Me.btnPrintAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrintAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAll.Location = New System.Drawing.Point(120, 444)
        Me.btnPrintAll.Name = "btnPrintAll"
        Me.btnPrintAll.Size = New System.Drawing.Size(484, 24)
        Me.btnPrintAll.TabIndex = 16
        Me.btnPrintAll.Text = "Print &All Sections"
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.Location = New System.Drawing.Point(668, 480)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(60, 24)
        Me.btnExit.TabIndex = 17
        Me.btnExit.Text = "E&XIT"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmProof
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.MediumTurquoise
        Me.ClientSize = New System.Drawing.Size(736, 517)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPrintAll)
        Me.Controls.Add(Me.btnPrintSection)
        Me.Controls.Add(Me.listRecipe)
        Me.Controls.Add(Me.listSection)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(1, 1)
        Me.Name = "frmProof"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Print Recipe Book"
        Me.ResumeLayout(False)

    End Sub

End Class
