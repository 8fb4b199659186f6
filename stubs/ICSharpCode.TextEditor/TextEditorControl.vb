' Stand-in for ICSharpCode.TextEditor.TextEditorControl: an editable multi-line text box (no
' syntax colouring), written from the calls in DataConfig, InputAttribute, frmAssData,
' frmBillExcelDataUnion and frmSqlConfig; only the members the program uses.
Imports ICSharpCode.TextEditor.Document

Public Class TextEditorControl
    Inherits UserControl

    Private ReadOnly mBox As New TextBox()
    Private ReadOnly mArea As TextAreaControl
    Private ReadOnly mDocument As IDocument = New TextDocument()

    Public Sub New()
        MyBase.New()
        mBox.Multiline = True
        mBox.AcceptsReturn = True
        mBox.AcceptsTab = True
        mBox.WordWrap = False
        mBox.ScrollBars = ScrollBars.Both
        mBox.Dock = DockStyle.Fill
        Controls.Add(mBox)
        mArea = New TextAreaControl(mBox)
    End Sub

    ''' <summary>The whole text of the editor.</summary>
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overrides Property Text As String
        Get
            Return mBox.Text
        End Get
        Set(ByVal value As String)
            mBox.Text = value
        End Set
    End Property

    Public Property IsReadOnly As Boolean
        Get
            Return mBox.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            mBox.ReadOnly = value
        End Set
    End Property

    ''' <summary>The text area, which holds the selection.</summary>
    Public ReadOnly Property ActiveTextAreaControl As TextAreaControl
        Get
            Return mArea
        End Get
    End Property

    ''' <summary>The document; its highlighting strategy is kept but not drawn.</summary>
    Public ReadOnly Property Document As IDocument
        Get
            Return mDocument
        End Get
    End Property

    ' Display options of the real editor: accepted and kept, not drawn.
    Public Property ShowEOLMarkers As Boolean
    Public Property ShowSpaces As Boolean
    Public Property ShowTabs As Boolean
    Public Property ShowInvalidLines As Boolean
    Public Property ShowVRuler As Boolean
    Public Property ShowHRuler As Boolean
    Public Property IsIconBarVisible As Boolean
    Public Property ShowLineNumbers As Boolean
    Public Property LineViewerStyle As LineViewerStyle
    Public Property Encoding As System.Text.Encoding

End Class

''' <summary>The editing area of a TextEditorControl.</summary>
Public Class TextAreaControl
    Private ReadOnly mSelection As SelectionManager

    Friend Sub New(ByVal box As TextBox)
        mSelection = New SelectionManager(box)
    End Sub

    Public ReadOnly Property SelectionManager As SelectionManager
        Get
            Return mSelection
        End Get
    End Property
End Class

''' <summary>The selection of a text area.</summary>
Public Class SelectionManager
    Private ReadOnly mBox As TextBox

    Friend Sub New(ByVal box As TextBox)
        mBox = box
    End Sub

    ''' <summary>The selected text ("" when nothing is selected).</summary>
    Public ReadOnly Property SelectedText As String
        Get
            Return mBox.SelectedText
        End Get
    End Property
End Class
