' Stand-in for NetSpell's word dictionary: Debian's hunspell-en-us dictionary, read through
' WeCantSpell.Hunspell the first time a word is checked.
Imports WeCantSpell.Hunspell

Namespace Dictionary
    Public Class WordDictionary
        Inherits Component

        Private Const DictionaryFiles As String = "/usr/share/hunspell/en_US"
        Private _words As WordList

        Public Sub New(ByVal container As IContainer)
            MyBase.New()
            container.Add(Me)
        End Sub

        Friend ReadOnly Property Words() As WordList
            Get
                If _words Is Nothing Then
                    _words = WordList.CreateFromFiles(DictionaryFiles & ".dic", DictionaryFiles & ".aff")
                End If
                Return _words
            End Get
        End Property
    End Class
End Namespace
