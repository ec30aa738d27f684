Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection
Imports PdfSharp.Pdf

''' <summary>
''' Starts the program as frmMenu.Main does, answers its modal dialogs from a WinForms Timer, makes
''' the test PDFs and removes the key files that a start wrote.
''' </summary>
Friend Module Ui
    Public ReadOnly TrialKeyFile As String = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\janhsn.xml"
    ''' <summary>The text of each message box that the answers closed, in order.</summary>
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Hands the newest modal dialog to the next answer, and closes it when none is left; a message
    ''' box is recorded in Messages and closed.
    ''' </summary>
    Public Function Answer(ByVal ParamArray answers() As Action(Of Form)) As Timer
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim handled As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                   If dialog Is Nothing OrElse Not handled.Add(dialog) Then Exit Sub
                                   Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   If text IsNot Nothing Then
                                       Messages.Add(CStr(text.GetValue(dialog)))
                                       dialog.Close()
                                   ElseIf pending.Count > 0 Then
                                       pending.Dequeue()(dialog)
                                   Else
                                       dialog.Close() ' a dialog that the test did not expect
                                   End If
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>Shows a new frmMenu, whose Load runs the licence check, while the answers run.</summary>
    Public Function Start(ByVal ParamArray answers() As Action(Of Form)) As frmMenu
        Dim menu As New frmMenu
        Application.DoEvents() ' takes the quit message that closing an earlier frmMenu left
        Messages.Clear()
        Using timer As Timer = Answer(answers)
            Try
                menu.Show()
            Catch ex As ObjectDisposedException
                ' Load closed the program.
            End Try
        End Using
        Return menu
    End Function

    ''' <summary>Clicks a button or menu item, recording and closing the message boxes it shows.</summary>
    Public Sub Click(ByVal item As Object)
        Using timer As Timer = Answer()
            item.PerformClick()
        End Using
    End Sub

    Public Sub PressTry(ByVal dialog As Form)
        CType(dialog, TrailDialog).btnOK.PerformClick()
    End Sub

    ''' <summary>A first start from no key files, whose trial dialog's Try writes the trial key.</summary>
    Public Function StartTrial() As frmMenu
        RemoveKeyFiles()
        Return Start(AddressOf PressTry)
    End Function

    Public Sub RemoveKeyFiles()
        File.Delete(TrialKeyFile)
        File.Delete(Directory.GetCurrentDirectory() & "\pdfsplitterandmergerlicense.xml")
    End Sub

    ''' <summary>Writes a PDF whose page i (from 1) is 100 + i points wide, so a page tells where it came from.</summary>
    Public Function MakePdf(ByVal path As String, ByVal pages As Integer) As String
        Using pdf As New PdfDocument()
            For i As Integer = 1 To pages
                pdf.AddPage().Width = PdfSharp.Drawing.XUnit.FromPoint(100 + i)
            Next
            pdf.Save(path)
        End Using
        Return path
    End Function

    ''' <summary>The widths of a PDF's pages, which MakePdf set to 100 + the source page number.</summary>
    Public Function PageWidths(ByVal path As String) As Integer()
        Using pdf As PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(path, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Dim widths(pdf.PageCount - 1) As Integer
            For i As Integer = 0 To pdf.PageCount - 1
                widths(i) = CInt(pdf.Pages(i).Width.Point)
            Next
            Return widths
        End Using
    End Function
End Module
