' Stand-in for Microsoft Word's automation object (ProgId "Word.Application"), which has no COM here: only the
' members the program calls (Visible, Documents.Open, Bookmarks.Exists, Bookmarks(name).Range.Text). A document is
' a text file in which each bookmark stands as its name; filling a bookmark puts the text in its place and writes
' the filled letter next to the document as <name>.brief.txt.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Word
    <ProgId("Word.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Documents As New Documents
    End Class

    Public Class Documents
        Public Function Open(ByVal FileName As Object) As Document
            Return New Document(CStr(FileName))
        End Function
    End Class

    Public Class Document
        Public ReadOnly Property FullName As String
        Public ReadOnly Property Bookmarks As Bookmarks
        Friend Property Text As String

        Friend Sub New(ByVal path As String)
            FullName = path
            Text = File.ReadAllText(path)
            Bookmarks = New Bookmarks(Me)
        End Sub

        ''' <summary>The file the filled letter is written to.</summary>
        Public ReadOnly Property LetterFile As String
            Get
                Return Path.ChangeExtension(FullName, ".brief.txt")
            End Get
        End Property

        Friend Sub Fill(ByVal bookmark As String, ByVal value As String)
            Dim i = Text.IndexOf(bookmark, StringComparison.Ordinal)
            If i >= 0 Then Text = Text.Substring(0, i) & value & Text.Substring(i + bookmark.Length)
            File.WriteAllText(LetterFile, Text)
        End Sub
    End Class

    Public Class Bookmarks
        Private ReadOnly doc As Document

        Friend Sub New(ByVal document As Document)
            doc = document
        End Sub

        Public Function Exists(ByVal Name As String) As Boolean
            Return Name <> "" AndAlso doc.Text.Contains(Name)
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Object) As Bookmark
            Get
                Return New Bookmark(doc, CStr(Index))
            End Get
        End Property
    End Class

    Public Class Bookmark
        Public ReadOnly Property Range As Range

        Friend Sub New(ByVal document As Document, ByVal name As String)
            Range = New Range(document, name)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly doc As Document
        Private ReadOnly name As String
        Private value As String = ""

        Friend Sub New(ByVal document As Document, ByVal bookmark As String)
            doc = document
            name = bookmark
        End Sub

        Public Property Text As String
            Get
                Return value
            End Get
            Set(ByVal v As String)
                value = v
                doc.Fill(name, v)
            End Set
        End Property
    End Class
End Namespace
