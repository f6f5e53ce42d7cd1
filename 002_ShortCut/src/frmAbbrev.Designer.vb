Partial Class frmAbbrev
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

    Friend WithEvents lstAbbrev As System.Windows.Forms.ListBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstAbbrev = New System.Windows.Forms.ListBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstAbbrev
        '
        Me.lstAbbrev.Items.AddRange(New Object() {"tsp.      teaspoon", "Tbsp.     tablespoon", "c.        cup", "pt.       pint", "qt.       quart", "gal.      gallon", "oz.       ounce", "lb.       pound", "pkg.      package", "env.      envelope", "ctn.      carton", "doz.      dozen", "sm.       small", "med.      medium", "lg.       large", "sq.       square", "sec.      second", "min.      minute", "hr.       hour", "temp.     temperature", "°F        degrees Fahrenheit"})
        Me.lstAbbrev.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAbbrev.Location = New System.Drawing.Point(16, 16)
        Me.lstAbbrev.Name = "lstAbbrev"
        Me.lstAbbrev.Size = New System.Drawing.Size(256, 308)
        Me.lstAbbrev.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Location = New System.Drawing.Point(106, 336)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "&Close"
        '
        'frmAbbrev
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(288, 372)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lstAbbrev)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAbbrev"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Abbreviations"
        Me.ResumeLayout(False)

    End Sub
End Class
