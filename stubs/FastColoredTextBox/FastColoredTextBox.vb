' Stand-in for the FastColoredTextBox control (namespace FastColoredTextBoxNS), which no package
' registry here serves. It holds only the members that FenreNo's designers and ucSQLiteAndroid
' use: it shows the text it is given read-only, line by line and scrollable, in the font set. It
' highlights nothing; the highlighting settings are kept and not used.

Public Enum Language
    CSharp
End Enum

Public Enum BracketsHighlightStrategy
    Strategy2
End Enum

''' <summary>
''' The colours the designer stores in the form's resources. No colour is read.
''' </summary>
<Serializable>
Public Class ServiceColors
End Class

Public Class FastColoredTextBox
    Inherits UserControl
    Implements System.ComponentModel.ISupportInitialize

    Private ReadOnly view As New TextBox With {
        .Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both,
        .BorderStyle = BorderStyle.None, .BackColor = Color.White, .Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(view)
    End Sub

    Public Overrides Property Text As String
        Get
            Return view.Text
        End Get
        Set(value As String)
            view.Text = value
        End Set
    End Property

    Public Property [ReadOnly] As Boolean = True
    Public Property Language As Language
    Public Property BracketsHighlightStrategy As BracketsHighlightStrategy
    Public Property ServiceColors As ServiceColors
    Public Property AutoCompleteBracketsList As Char()
    Public Property AutoIndentCharsPatterns As String
    Public Property BackBrush As Brush
    Public Property CharHeight As Integer
    Public Property CharWidth As Integer
    Public Property DisabledColor As Color
    Public Property IsReplaceMode As Boolean
    Public Property LeftBracket As Char
    Public Property LeftBracket2 As Char
    Public Property RightBracket As Char
    Public Property RightBracket2 As Char
    Public Property Paddings As Padding
    Public Property SelectionColor As Color
    Public Property Zoom As Integer

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        SuspendLayout()
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        ResumeLayout()
    End Sub
End Class
