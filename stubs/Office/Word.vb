' Stand-in for Word's interop assembly, which no registry here serves: just the types and members
' that the program calls. Word itself is a host program that is not rebuilt, so nothing implements
' them.
Namespace Microsoft.Office.Interop.Word

    Public Interface Application
        Property Visible() As Boolean
        ReadOnly Property Documents() As Documents
        ReadOnly Property ActiveDocument() As Document
    End Interface

    Public Interface Documents
        Function Add() As Document
    End Interface

    Public Interface Document
        Function Range() As Range
    End Interface

    Public Interface Range
        ReadOnly Property InlineShapes() As InlineShapes
    End Interface

    Public Interface InlineShapes
        Function AddPicture(ByVal FileName As String) As Object
    End Interface
End Namespace
