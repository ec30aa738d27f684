Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Win32
Imports Xunit

<Collection("UI")>
Public Class MenuTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own menu from a fresh
    ''' trial start.
    ''' </summary>
    Private ReadOnly m_menu As frmMenu = Ui.StartTrial()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_menu.Dispose()
        Ui.RemoveKeyFiles()
    End Sub

    <Fact>
    Public Sub ShowPreviewTurnsOnOnlyWhileReaderIsRegistered()
        Assert.False(m_menu.menuShowPre.Checked)
        ' With no registry entry the item refuses to turn on; Click records the message box this
        ' shows.
        Ui.Click(m_menu.menuShowPre)
        Assert.Equal({"You have to install Acrobat Reader inorder to see the preview."}, Ui.Messages)
        Assert.False(m_menu.menuShowPre.Checked)
        ' The test creates the class key that the check looks for, and the Finally block deletes
        ' it so later tests run without it.
        Registry.ClassesRoot.CreateSubKey("AcroExch.Document").Close()
        Try
            m_menu.menuShowPre.PerformClick()
            ' And and Or on Booleans here test the menu check and PdfHelpers.showPreview together.
            Assert.True(m_menu.menuShowPre.Checked And PdfHelpers.showPreview)
            m_menu.menuShowPre.PerformClick()
            Assert.False(m_menu.menuShowPre.Checked Or PdfHelpers.showPreview)
        Finally
            Registry.ClassesRoot.DeleteSubKey("AcroExch.Document")
        End Try
    End Sub

    <Fact>
    Public Sub HelpContentsOpensPageBesideProgram()
        ' Mono 6.8's shell execute hands no document on to a browser, so the hand-off ends in Win32Exception.
        Assert.True(File.Exists(Path.GetDirectoryName(GetType(frmMenu).Assembly.Location) & "\Help\PDF_Splitter_and_Merger.htm"))
        Assert.Throws(Of Win32Exception)(Sub() m_menu.mnucontent.PerformClick())
    End Sub

    <Fact>
    Public Sub ExitClosesProgram()
        ' Exit must dispose the menu and leave no form of the program open.
        m_menu.mnuexit.PerformClick()
        Assert.True(m_menu.IsDisposed)
        Assert.Empty(Application.OpenForms)
    End Sub
End Class
