' Adds one picture box field, with bindable events, to this partial form.
Imports NetSpell.SpellChecker


Partial Public Class frmRecipe
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets methods bind this box's events with Handles clauses.
    ''' </summary>
    Public WithEvents pbSymbol As System.Windows.Forms.PictureBox
#End Region


End Class
