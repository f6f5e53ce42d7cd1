' Stand-in for the NetSpell spell checker, which no registry serves. It holds only the members
' ShortCut's frmRecipe uses and hands the checking to WeCantSpell.Hunspell (see WordDictionary).
Imports System.Text.RegularExpressions

Public Class SpellingEventArgs
    Inherits EventArgs

    Private _word As String
    Private _textIndex As Integer

    Public Sub New(ByVal word As String, ByVal textIndex As Integer)
        _word = word
        _textIndex = textIndex
    End Sub

    ''' <summary>
    ''' Where the word starts in Text, counted as the text stood before this event changed it.
    ''' </summary>
    Public ReadOnly Property TextIndex() As Integer
        Get
            Return _textIndex
        End Get
    End Property

    Public ReadOnly Property Word() As String
        Get
            Return _word
        End Get
    End Property
End Class

Public Class ReplaceWordEventArgs
    Inherits SpellingEventArgs

    Private _replacementWord As String

    Public Sub New(ByVal replacementWord As String, ByVal word As String, ByVal textIndex As Integer)
        MyBase.New(word, textIndex)
        _replacementWord = replacementWord
    End Sub

    Public ReadOnly Property ReplacementWord() As String
        Get
            Return _replacementWord
        End Get
    End Property
End Class

Public Class Spelling
    Inherits Component

    Private Shared ReadOnly WordPattern As New Regex("\p{L}+(?:'\p{L}+)*")

    Public Event DeletedWord(ByVal sender As Object, ByVal e As SpellingEventArgs)
    Public Event ReplacedWord(ByVal sender As Object, ByVal e As ReplaceWordEventArgs)
    Public Event EndOfText(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Dictionary As Global.NetSpell.SpellChecker.Dictionary.WordDictionary
    Public Property MaxSuggestions As Integer = 25
    Public Property Text As String = ""

    Public Sub New(ByVal container As IContainer)
        MyBase.New()
        container.Add(Me)
    End Sub

    ''' <summary>
    ''' Walks the words of Text. Each word the dictionary does not know is shown with its
    ''' suggestions; Replace and Delete change Text and raise their events, Ignore goes on.
    ''' EndOfText is raised once the last word has been passed.
    ''' </summary>
    Public Sub SpellCheck()
        Dim found As Match = WordPattern.Match(Text)
        While found.Success
            Dim word As String = found.Value
            Dim nextIndex As Integer = found.Index + word.Length
            If Not Dictionary.Words.Check(word) Then
                Using box As New SpellingDialog(word, Dictionary.Words.Suggest(word).Take(MaxSuggestions))
                    Select Case box.ShowDialog()
                        Case DialogResult.Yes
                            Text = Text.Remove(found.Index, word.Length).Insert(found.Index, box.Replacement)
                            nextIndex = found.Index + box.Replacement.Length
                            RaiseEvent ReplacedWord(Me, New ReplaceWordEventArgs(box.Replacement, word, found.Index))
                        Case DialogResult.No
                            Text = Text.Remove(found.Index, word.Length)
                            nextIndex = found.Index
                            RaiseEvent DeletedWord(Me, New SpellingEventArgs(word, found.Index))
                    End Select
                End Using
            End If
            found = WordPattern.Match(Text, nextIndex)
        End While
        RaiseEvent EndOfText(Me, EventArgs.Empty)
    End Sub
End Class
