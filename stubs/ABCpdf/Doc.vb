' Stand-in for the PDF library ABCpdf, which no registry serves: only the members that Form1
' calls, handing the PDF work on to the PDFsharp package.
Imports System
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Public Class Doc
    Implements IDisposable

    Private m_pdf As New PdfDocument()

    ''' <summary>Reads a PDF file; its pages can then be added to another Doc.</summary>
    Public Sub Read(ByVal path As String)
        m_pdf.Dispose()
        m_pdf = PdfReader.Open(path, PdfDocumentOpenMode.Import)
    End Sub

    Public ReadOnly Property PageCount() As Integer
        Get
            Return m_pdf.PageCount
        End Get
    End Property

    ''' <summary>Adds pages fromPage to toPage (1-based) of source at the end of this Doc.</summary>
    Public Sub AddPages(ByVal source As Doc, ByVal fromPage As Integer, ByVal toPage As Integer)
        For i As Integer = fromPage - 1 To toPage - 1
            m_pdf.AddPage(source.m_pdf.Pages(i))
        Next
    End Sub

    Public Sub Save(ByVal path As String)
        m_pdf.Save(path)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_pdf.Dispose()
    End Sub
End Class
