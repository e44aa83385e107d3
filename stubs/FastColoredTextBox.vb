' Stand-in for FastColoredTextBox (package FCTB, not served here): a plain multi-line text box
' with only the members that FQuery and its designer use. It does no highlighting.
Imports System.ComponentModel

Namespace FastColoredTextBoxNS

    Public Enum Language
        SQL
    End Enum

    ''' <summary>Colours of the editor's service lines; read from the resources, unused here.</summary>
    Public Class ServiceColors
    End Class

    Public Class FastColoredTextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Sub New()
            Multiline = True
            AcceptsReturn = True
            AcceptsTab = True
            WordWrap = False
            ScrollBars = ScrollBars.Both
        End Sub

        Public Property AutoCompleteBracketsList As Char()
        Public Property AutoIndentCharsPatterns As String
        Public Property AutoScrollMinSize As Size
        Public Property BackBrush As Brush
        Public Property CharHeight As Integer
        Public Property CharWidth As Integer
        Public Property CommentPrefix As String
        Public Property DisabledColor As Color
        Public Property IsReplaceMode As Boolean
        Public Property Language As Language
        Public Property LeftBracket As Char
        Public Property RightBracket As Char
        Public Property Paddings As Padding
        Public Property SelectionColor As Color
        Public Property ServiceColors As ServiceColors
        Public Property Zoom As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
