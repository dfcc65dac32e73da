' Stand-in for the Xceed DocX library (namespaces Xceed.Document.NET and Xceed.Words.NET), which is
' not served here. It has only the members the label-printing code calls, and writes a real Word
' (OOXML) file through DocumentFormat.OpenXml when Save is called. Lengths are in points.
' This file: DocX.Create, the entry point.
Imports Xceed.Document.NET

Namespace Xceed.Words.NET

    ''' <summary>A new Word document, written to fileName when Save is called.</summary>
    Public Class DocX
        Inherits Xceed.Document.NET.Document

        Private Sub New(fileName As String)
            MyBase.New(fileName)
        End Sub

        Public Shared Function Create(fileName As String, Optional documentType As DocumentTypes = DocumentTypes.Document) As DocX
            Return New DocX(fileName)
        End Function
    End Class

End Namespace
