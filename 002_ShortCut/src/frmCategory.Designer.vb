Partial Class frmCategory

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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbFCD As System.Windows.Forms.RadioButton
    Friend WithEvents rbFBD As System.Windows.Forms.RadioButton
    Friend WithEvents rbCCD As System.Windows.Forms.RadioButton
    Friend WithEvents rbCBD As System.Windows.Forms.RadioButton
    Friend WithEvents lblSetting As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rbNoteN As System.Windows.Forms.RadioButton
    Friend WithEvents rbNoteY As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents dgDivider As System.Windows.Forms.DataGrid
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents plManul As System.Windows.Forms.Panel
    Friend WithEvents txtAddSection As System.Windows.Forms.TextBox
    Friend WithEvents txtDelSection As System.Windows.Forms.TextBox
    Friend WithEvents txtMoveSection As System.Windows.Forms.TextBox
    Friend WithEvents txtBeforeSection As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents gbDivider As System.Windows.Forms.GroupBox
    Friend WithEvents gbNotes As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblDesc = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblSetting = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.gbDivider = New System.Windows.Forms.GroupBox
        Me.rbCBD = New System.Windows.Forms.RadioButton
        Me.rbCCD = New System.Windows.Forms.RadioButton
        Me.rbFBD = New System.Windows.Forms.RadioButton
        Me.rbFCD = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.gbNotes = New System.Windows.Forms.GroupBox
        Me.rbNoteN = New System.Windows.Forms.RadioButton
        Me.rbNoteY = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.dgDivider = New System.Windows.Forms.DataGrid
        Me.plManul = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.txtBeforeSection = New System.Windows.Forms.TextBox
        Me.txtMoveSection = New System.Windows.Forms.TextBox
        Me.txtDelSection = New System.Windows.Forms.TextBox
        Me.txtAddSection = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.gbDivider.SuspendLayout()
        Me.gbNotes.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgDivider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.plManul.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDesc
        '
        Me.lblDesc.BackColor = System.Drawing.Color.White
        Me.lblDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.Location = New System.Drawing.Point(4, 0)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(720, 92)
        Me.lblDesc.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblDesc)
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(728, 96)
        Me.Panel1.TabIndex = 1
        '
        'lblSetting
        '
        Me.lblSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetting.Location = New System.Drawing.Point(8, 104)
        Me.lblSetting.Name = "lblSetting"
        Me.lblSetting.Size = New System.Drawing.Size(716, 23)
        Me.lblSetting.TabIndex = 2
        Me.lblSetting.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(284, 32)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "If you want to set/change the section, select one of following options:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gbDivider
        '
        Me.gbDivider.Controls.Add(Me.rbCBD)
        Me.gbDivider.Controls.Add(Me.rbCCD)
        Me.gbDivider.Controls.Add(Me.rbFBD)
        Me.gbDivider.Controls.Add(Me.rbFCD)
        Me.gbDivider.Location = New System.Drawing.Point(12, 36)
        Me.gbDivider.Name = "gbDivider"
        Me.gbDivider.Size = New System.Drawing.Size(284, 132)
        Me.gbDivider.TabIndex = 4
        Me.gbDivider.TabStop = False
        '
        'rbCBD
        '
        Me.rbCBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCBD.Location = New System.Drawing.Point(16, 76)
        Me.rbCBD.Name = "rbCBD"
        Me.rbCBD.Size = New System.Drawing.Size(264, 24)
        Me.rbCBD.TabIndex = 2
        Me.rbCBD.Text = "Custom Black/&White Divider"
        '
        'rbCCD
        '
        Me.rbCCD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCCD.Location = New System.Drawing.Point(16, 104)
        Me.rbCCD.Name = "rbCCD"
        Me.rbCCD.Size = New System.Drawing.Size(264, 24)
        Me.rbCCD.TabIndex = 3
        Me.rbCCD.Text = "&Custom Color Divider"
        '
        'rbFBD
        '
        Me.rbFBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFBD.Location = New System.Drawing.Point(16, 20)
        Me.rbFBD.Name = "rbFBD"
        Me.rbFBD.Size = New System.Drawing.Size(264, 24)
        Me.rbFBD.TabIndex = 0
        Me.rbFBD.Text = "Rennovio &Black/White Divider"
        '
        'rbFCD
        '
        Me.rbFCD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFCD.Location = New System.Drawing.Point(16, 48)
        Me.rbFCD.Name = "rbFCD"
        Me.rbFCD.Size = New System.Drawing.Size(264, 24)
        Me.rbFCD.TabIndex = 1
        Me.rbFCD.Text = "&Rennovio Color Divider"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 180)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(284, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Recipe Notes ($0.20 per book)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gbNotes
        '
        Me.gbNotes.Controls.Add(Me.rbNoteN)
        Me.gbNotes.Controls.Add(Me.rbNoteY)
        Me.gbNotes.Location = New System.Drawing.Point(84, 200)
        Me.gbNotes.Name = "gbNotes"
        Me.gbNotes.Size = New System.Drawing.Size(144, 44)
        Me.gbNotes.TabIndex = 6
        Me.gbNotes.TabStop = False
        '
        'rbNoteN
        '
        Me.rbNoteN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNoteN.Location = New System.Drawing.Point(84, 12)
        Me.rbNoteN.Name = "rbNoteN"
        Me.rbNoteN.Size = New System.Drawing.Size(52, 24)
        Me.rbNoteN.TabIndex = 5
        Me.rbNoteN.TabStop = True
        Me.rbNoteN.Text = "&No"
        '
        'rbNoteY
        '
        Me.rbNoteY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNoteY.Location = New System.Drawing.Point(12, 12)
        Me.rbNoteY.Name = "rbNoteY"
        Me.rbNoteY.Size = New System.Drawing.Size(56, 24)
        Me.rbNoteY.TabIndex = 4
        Me.rbNoteY.TabStop = True
        Me.rbNoteY.Text = "&Yes"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.gbDivider)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.gbNotes)
        Me.Panel2.Location = New System.Drawing.Point(40, 132)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(312, 252)
        Me.Panel2.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(284, 20)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Your Dividers"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.dgDivider)
        Me.Panel3.Location = New System.Drawing.Point(388, 132)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(320, 336)
        Me.Panel3.TabIndex = 9
        '
        'dgDivider
        '
        Me.dgDivider.AllowNavigation = False
        Me.dgDivider.AllowSorting = False
        Me.dgDivider.BackgroundColor = System.Drawing.Color.White
        Me.dgDivider.CaptionVisible = False
        Me.dgDivider.ColumnHeadersVisible = False
        Me.dgDivider.DataMember = ""
        Me.dgDivider.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgDivider.ForeColor = System.Drawing.Color.Black
        Me.dgDivider.GridLineColor = System.Drawing.Color.White
        Me.dgDivider.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.dgDivider.HeaderBackColor = System.Drawing.Color.White
        Me.dgDivider.HeaderForeColor = System.Drawing.Color.White
        Me.dgDivider.LinkColor = System.Drawing.Color.White
        Me.dgDivider.Location = New System.Drawing.Point(16, 32)
        Me.dgDivider.Name = "dgDivider"
        Me.dgDivider.ParentRowsBackColor = System.Drawing.Color.White
        Me.dgDivider.ParentRowsForeColor = System.Drawing.Color.White
        Me.dgDivider.ParentRowsVisible = False
        Me.dgDivider.RowHeadersVisible = False
        Me.dgDivider.Size = New System.Drawing.Size(288, 288)
        Me.dgDivider.TabIndex = 6
        '
        'plManul
        '
        Me.plManul.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plManul.Controls.Add(Me.Button3)
        Me.plManul.Controls.Add(Me.Button2)
        Me.plManul.Controls.Add(Me.Button1)
        Me.plManul.Controls.Add(Me.btnAdd)
        Me.plManul.Controls.Add(Me.txtBeforeSection)
        Me.plManul.Controls.Add(Me.txtMoveSection)
        Me.plManul.Controls.Add(Me.txtDelSection)
        Me.plManul.Controls.Add(Me.txtAddSection)
        Me.plManul.Location = New System.Drawing.Point(40, 388)
        Me.plManul.Name = "plManul"
        Me.plManul.Size = New System.Drawing.Size(312, 80)
        Me.plManul.TabIndex = 10
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(152, 56)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 20)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "Befo&re Section"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(4, 56)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 20)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "&Move Section"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(4, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 20)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "&Delete Section"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(4, 8)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(104, 20)
        Me.btnAdd.TabIndex = 13
        Me.btnAdd.Text = "&Add Section"
        '
        'txtBeforeSection
        '
        Me.txtBeforeSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeforeSection.Location = New System.Drawing.Point(260, 56)
        Me.txtBeforeSection.MaxLength = 1
        Me.txtBeforeSection.Name = "txtBeforeSection"
        Me.txtBeforeSection.Size = New System.Drawing.Size(32, 21)
        Me.txtBeforeSection.TabIndex = 10
        Me.txtBeforeSection.Text = ""
        '
        'txtMoveSection
        '
        Me.txtMoveSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoveSection.Location = New System.Drawing.Point(112, 56)
        Me.txtMoveSection.MaxLength = 1
        Me.txtMoveSection.Name = "txtMoveSection"
        Me.txtMoveSection.Size = New System.Drawing.Size(32, 21)
        Me.txtMoveSection.TabIndex = 9
        Me.txtMoveSection.Text = ""
        '
        'txtDelSection
        '
        Me.txtDelSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelSection.Location = New System.Drawing.Point(112, 32)
        Me.txtDelSection.MaxLength = 1
        Me.txtDelSection.Name = "txtDelSection"
        Me.txtDelSection.Size = New System.Drawing.Size(32, 21)
        Me.txtDelSection.TabIndex = 8
        Me.txtDelSection.Text = ""
        '
        'txtAddSection
        '
        Me.txtAddSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddSection.Location = New System.Drawing.Point(112, 8)
        Me.txtAddSection.MaxLength = 65
        Me.txtAddSection.Name = "txtAddSection"
        Me.txtAddSection.Size = New System.Drawing.Size(192, 21)
        Me.txtAddSection.TabIndex = 7
        Me.txtAddSection.Text = ""
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(108, 480)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(184, 24)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "&Save Your Divider Settings"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Location = New System.Drawing.Point(300, 480)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(176, 24)
        Me.btnBack.TabIndex = 13
        Me.btnBack.Text = "Back To Main &Page"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(484, 480)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(184, 24)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Text = "C&lear Current Settings"
        '
        'frmCategory
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.MediumTurquoise
        Me.ClientSize = New System.Drawing.Size(736, 517)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.plManul)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lblSetting)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(1, 1)
        Me.Name = "frmCategory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmCategory"
        Me.Panel1.ResumeLayout(False)
        Me.gbDivider.ResumeLayout(False)
        Me.gbNotes.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.dgDivider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.plManul.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
