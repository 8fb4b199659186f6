' Stand-in for the ICSharpCode.TextEditor.Document types the program touches (document,
' highlighting manager, syntax mode provider, line viewer style). Highlighting is accepted and
' kept but nothing is coloured. Written from the calls in InputAttribute, frmAssData,
' frmBillExcelDataUnion and frmSqlConfig; only the members the program uses.

Namespace Document

    ''' <summary>How the caret line is marked.</summary>
    Public Enum LineViewerStyle
        None
        FullRow
    End Enum

    ''' <summary>A highlighting strategy (as returned by FindHighlighter).</summary>
    Public Interface IHighlightingStrategy
    End Interface

    ''' <summary>A source of syntax mode files.</summary>
    Public Interface ISyntaxModeFileProvider
    End Interface

    ''' <summary>The document behind a TextEditorControl.</summary>
    Public Interface IDocument
        Property HighlightingStrategy As IHighlightingStrategy
    End Interface

    Friend Class TextDocument
        Implements IDocument
        Public Property HighlightingStrategy As IHighlightingStrategy Implements IDocument.HighlightingStrategy
    End Class

    ''' <summary>A highlighting strategy known by name only; it colours nothing.</summary>
    Friend Class NamedHighlightingStrategy
        Implements IHighlightingStrategy
        Friend ReadOnly Name As String
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    ''' <summary>Syntax mode files of a folder. A folder that does not exist is accepted.</summary>
    Public Class FileSyntaxModeProvider
        Implements ISyntaxModeFileProvider

        Private ReadOnly mDirectory As String

        Public Sub New(ByVal syntaxModeDirectory As String)
            mDirectory = syntaxModeDirectory
        End Sub
    End Class

    ''' <summary>The shared registry of syntax mode providers.</summary>
    Public Class HighlightingManager

        Private Shared ReadOnly mManager As New HighlightingManager()
        Private ReadOnly mProviders As New List(Of ISyntaxModeFileProvider)

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Manager As HighlightingManager
            Get
                Return mManager
            End Get
        End Property

        Public Sub AddSyntaxModeFileProvider(ByVal syntaxModeFileProvider As ISyntaxModeFileProvider)
            mProviders.Add(syntaxModeFileProvider)
        End Sub

        ''' <summary>Returns a strategy for the named syntax mode (it colours nothing).</summary>
        Public Function FindHighlighter(ByVal name As String) As IHighlightingStrategy
            Return New NamedHighlightingStrategy(name)
        End Function

    End Class

End Namespace
