Imports System.IO
Imports Xunit

<Collection("UI")>
Public Class SplitMergeTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own random temp folder, which Dispose deletes along with its contents.
    ''' </summary>
    Private ReadOnly m_dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly m_menu As frmMenu = Ui.StartTrial()

    Public Sub Dispose() Implements IDisposable.Dispose
        m_menu.Dispose()
        Ui.RemoveKeyFiles()
        Directory.Delete(m_dir, True)
    End Sub

    ''' <summary>
    ''' The source file is always five.pdf, so the part files are five_N.pdf in m_dir, which is the
    ''' path Part builds.
    ''' </summary>
    Private Function OpenSplit(ByVal pages As Integer) As Form1
        m_menu.mnuSplite.PerformClick()
        Dim frm As Form1 = CType(m_menu.ActiveMdiChild, Form1)
        frm.txtSplitFile.Text = Ui.MakePdf(Path.Combine(m_dir, "five.pdf"), pages)
        Return frm
    End Function

    Private Function Part(ByVal n As Integer) As String
        Return Path.Combine(m_dir, "five_" & n & ".pdf")
    End Function

    <Fact>
    Public Sub SplitEveryTwoPagesLeavesRestToLastFile()
        Dim frm As Form1 = OpenSplit(5)
        frm.rdoEveryN.Checked = True
        frm.txtEveryN.Text = "2"
        Ui.Click(frm.btnSplit)
        Assert.Equal({"3 files written to " & m_dir & "."}, Ui.Messages)
        ' Page widths 101 to 105 name the source pages: 5 pages at 2 per file give three files,
        ' and the last holds only page 5.
        Assert.Equal({101, 102}, Ui.PageWidths(Part(1)))
        Assert.Equal({103, 104}, Ui.PageWidths(Part(2)))
        Assert.Equal({105}, Ui.PageWidths(Part(3)))
        Assert.False(File.Exists(Part(4)))
    End Sub

    <Fact>
    Public Sub SplitByRangesWritesOneFilePerRange()
        Dim frm As Form1 = OpenSplit(5)
        ' Output numbering follows the typed order, so five_1 holds pages 4 and 5.
        frm.txtRanges.Text = "4-5, 1-2,3"
        Ui.Click(frm.btnSplit)
        Assert.Equal({104, 105}, Ui.PageWidths(Part(1)))
        Assert.Equal({101, 102}, Ui.PageWidths(Part(2)))
        Assert.Equal({103}, Ui.PageWidths(Part(3)))
    End Sub

    <Fact>
    Public Sub SplitRefusesRangePastLastPage()
        Dim frm As Form1 = OpenSplit(5)
        frm.txtRanges.Text = "1,4-6"
        Ui.Click(frm.btnSplit)
        Assert.Equal({"The page range ""4-6"" is not within pages 1 to 5."}, Ui.Messages)
        ' ParseRanges rejects "4-6" before any part is saved, so even the valid range "1" writes
        ' no file.
        Assert.False(File.Exists(Part(1)))
    End Sub

    <Fact>
    Public Sub SplitRefusesEveryZeroPagesAndUnreadableFile()
        Dim frm As Form1 = OpenSplit(5)
        frm.rdoEveryN.Checked = True
        frm.txtEveryN.Text = "0"
        ' The zero is refused after the file has been read; the file is then overwritten with
        ' text, so the second click fails in ReadSource. Both messages are checked in order.
        Ui.Click(frm.btnSplit)
        File.WriteAllText(frm.txtSplitFile.Text, "not a PDF")
        Ui.Click(frm.btnSplit)
        Assert.Equal({"The number of pages per file must be a whole number of at least 1.", "The file " & frm.txtSplitFile.Text & " is not a readable PDF file."}, Ui.Messages)
        Assert.False(File.Exists(Part(1)))
    End Sub

    Private Function OpenMerge() As Form1
        m_menu.mnumerge.PerformClick()
        Dim frm As Form1 = CType(m_menu.ActiveMdiChild, Form1)
        Assert.Same(frm.TabMerge, frm.TabControl.SelectedTab)
        frm.txtOutput.Text = Path.Combine(m_dir, "merged.pdf")
        Return frm
    End Function

    <Fact>
    Public Sub MergeJoinsEachFilesRangeInListOrder()
        Dim frm As Form1 = OpenMerge()
        ' a, b and c have 2, 4 and 1 pages; c is removed and b is set to pages 2 to 3, so the
        ' merge gives a's pages 1 and 2 and then b's pages 2 and 3, widths 101, 102, 102, 103.
        frm.AddFiles({Ui.MakePdf(Path.Combine(m_dir, "a.pdf"), 2), Ui.MakePdf(Path.Combine(m_dir, "b.pdf"), 4), Ui.MakePdf(Path.Combine(m_dir, "c.pdf"), 1)})
        frm.lstFiles.SelectedIndex = 2
        frm.btnRemove.PerformClick()
        frm.lstFiles.SelectedIndex = 1
        frm.txtFrom.Text = "2"
        frm.txtTo.Text = "3"
        frm.btnSetRange.PerformClick()
        Ui.Click(frm.btnMerge)
        Assert.Equal({"2 files merged into " & frm.txtOutput.Text & "."}, Ui.Messages)
        Assert.Equal({101, 102, 102, 103}, Ui.PageWidths(frm.txtOutput.Text))
    End Sub

    <Fact>
    Public Sub MergeRefusesEmptyListAndRangePastLastPage()
        Dim frm As Form1 = OpenMerge()
        ' The empty list is refused first; then To = 3 on a 2-page file is refused and the box is
        ' reset to 2. No output file is written.
        Ui.Click(frm.btnMerge)
        frm.AddFiles({Ui.MakePdf(Path.Combine(m_dir, "a.pdf"), 2)})
        frm.lstFiles.SelectedIndex = 0
        frm.txtTo.Text = "3"
        Ui.Click(frm.btnSetRange)
        Assert.Equal({"Please add the PDF files to merge.", "The page range must lie within pages 1 to 2."}, Ui.Messages)
        Assert.Equal("2", frm.txtTo.Text)
        Assert.False(File.Exists(frm.txtOutput.Text))
    End Sub
End Class
