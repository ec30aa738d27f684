Imports System.IO
Imports Xunit

<Collection("UI")>
Public Class StartTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.RemoveKeyFiles()
    End Sub

    <Fact>
    Public Sub FirstStartShowsTrialDialogThenOpensSplitWindow()
        Dim message As String = Nothing
        ' The key files are removed so this start counts as a first start.
        Ui.RemoveKeyFiles()
        Dim menu As frmMenu = Ui.Start(Sub(dialog)
                                           message = CType(dialog, TrailDialog).lblTrailMessage.Text
                                           Ui.PressTry(dialog)
                                       End Sub)
        Assert.Equal("This is a trial version.", message)
        Assert.True(File.Exists(Ui.TrialKeyFile))
        ' After Try writes the key file, the menu opens exactly one Form1, maximized and on the
        ' split tab.
        Dim child As Form1 = Assert.IsType(Of Form1)(Assert.Single(menu.MdiChildren))
        Assert.Same(child.TabSplit, child.TabControl.SelectedTab)
        Assert.Equal(FormWindowState.Maximized, child.WindowState)
        menu.Dispose()
    End Sub
End Class
