Option Strict Off
Option Explicit On

Imports System.IO
Imports ABCpdf

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

#Region " Split "
	''' <summary>
	''' The file is read as soon as it is chosen only so ReadSource can show its page count; the Doc
	''' is disposed at once, and btnSplit_Click reads the file again when the split runs.
	''' </summary>
	Private Sub btnSplitBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSplitBrowse.Click
		OpenFileDialog1.Multiselect = False
		If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
			txtSplitFile.Text = OpenFileDialog1.FileName
			Dim src As Doc = ReadSource()
			If src IsNot Nothing Then src.Dispose()
		End If
	End Sub

	''' <summary>
	''' Reads the chosen file and shows its page count, kept in totalPages(0); Nothing, with a
	''' message, when no file is chosen or it isn't a readable PDF. The caller disposes the Doc.
	''' </summary>
	Private Function ReadSource() As Doc
		' The label is cleared first, so a failed read leaves no page count from an earlier file.
		lblPageCount.Text = ""
		If txtSplitFile.Text = "" Then
			MsgBox("Please choose the PDF file to split.")
			Return Nothing
		End If
		' Any exception from Read counts as an unreadable file; src is disposed in the Catch
		' because the caller gets Nothing back and has no Doc to dispose.
		Dim src As New Doc
		Try
			src.Read(txtSplitFile.Text)
		Catch ex As Exception
			src.Dispose()
			MsgBox("The file " & txtSplitFile.Text & " is not a readable PDF file.")
			Return Nothing
		End Try
		' btnSplit_Click uses totalPages(0) both for the every-N file count and as the upper bound
		' of typed ranges.
		totalPages(0) = src.PageCount
		lblPageCount.Text = "Pages: " & CStr(totalPages(0))
		Return src
	End Function

	''' <summary>
	''' Fills pageFrom and pageTo from ranges such as "1-3,5,7-9" and returns their number, or -1
	''' with a message when a range lies outside 1..nPages, runs backwards or there are too many.
	''' </summary>
	Private Function ParseRanges(ByVal sRanges As String, ByVal nPages As Integer) As Integer
		' Each comma-separated part becomes one output file, in typed order, held in slot i of
		' pageFrom and pageTo; "4-5, 1-2,3" gives three files, the first holding pages 4 and 5.
		Dim sParts() As String = sRanges.Split(","c)
		' Slots run from 0 to MAXID, so more parts than MAXID + 1 cannot be stored.
		If sParts.Length > MAXID + 1 Then
			MsgBox("At most " & CStr(MAXID + 1) & " page ranges can be split at a time.")
			Return -1
		End If
		For i As Integer = 0 To sParts.Length - 1
			' A single number such as "3" splits into one element, so sEnds(0) and the last
			' element are the same and the range is 3-3; "1-2-3" fails the length test, an empty
			' part fails TryParse, and Trim allows spaces after commas. Slots before a failing
			' part have already been written.
			Dim sEnds() As String = sParts(i).Split("-"c)
			If sEnds.Length > 2 OrElse Not Integer.TryParse(sEnds(0).Trim(), pageFrom(i)) OrElse Not Integer.TryParse(sEnds(sEnds.Length - 1).Trim(), pageTo(i)) _
			  OrElse pageFrom(i) < 1 OrElse pageTo(i) < pageFrom(i) OrElse pageTo(i) > nPages Then
				MsgBox("The page range """ & sParts(i).Trim() & """ is not within pages 1 to " & CStr(nPages) & ".")
				Return -1
			End If
		Next
		Return sParts.Length
	End Function

	''' <summary>
	''' sNames and sPaths start as the range arrays; the every-N branch points them at the splitN
	''' arrays, and the loop below writes into whichever arrays are chosen.
	''' </summary>
	Private Sub btnSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSplit.Click
		Dim nParts As Integer
		Dim nEvery As Integer
		Dim sNames() As String = splitFileNames
		Dim sPaths() As String = splitFilePath

		Using src As Doc = ReadSource()
			If src Is Nothing Then Exit Sub
			If rdoEveryN.Checked Then
				If Not Integer.TryParse(txtEveryN.Text, nEvery) OrElse nEvery < 1 Then
					MsgBox("The number of pages per file must be a whole number of at least 1.")
					Exit Sub
				End If
				' Ceiling division: with 5 pages and 2 per file, (5 + 2 - 1) \ 2 = 3 files.
				nParts = (totalPages(0) + nEvery - 1) \ nEvery
				If nParts > SPLITMAXID + 1 Then
					MsgBox("At most " & CStr(SPLITMAXID + 1) & " files can be split at a time.")
					Exit Sub
				End If
				sNames = splitNFileNames
				sPaths = splitNFilePath
			Else
				nParts = ParseRanges(txtRanges.Text, totalPages(0))
				If nParts < 0 Then Exit Sub
			End If

			For i As Integer = 0 To nParts - 1
				' Parts are named after the source with _1, _2 and so on, in the source's folder;
				' GetFullPath gives a relative source path a real directory. A source named
				' five.pdf gives five_1.pdf.
				sNames(i) = Path.GetFileNameWithoutExtension(txtSplitFile.Text) & "_" & CStr(i + 1) & ".pdf"
				sPaths(i) = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(txtSplitFile.Text)), sNames(i))
				' Each part is a fresh Doc that is saved and disposed before the next one, while
				' src stays open for the whole loop because AddPages takes its pages from src.
				Using part As New Doc
					If rdoEveryN.Checked Then
						' File i gets pages i*n+1 up to min((i+1)*n, total); with 5 pages and n =
						' 2, the last file (i = 2) gets pages 5 to min(6, 5) = 5, a single page.
						part.AddPages(src, i * nEvery + 1, Math.Min((i + 1) * nEvery, totalPages(0)))
					Else
						part.AddPages(src, pageFrom(i), pageTo(i))
					End If
					part.Save(sPaths(i))
				End Using
			Next
		End Using

		' Every part is written to the folder of sPaths(0).
		MsgBox(CStr(nParts) & " files written to " & Path.GetDirectoryName(sPaths(0)) & ".")
		If showPreview Then
			' At most MAXSHOWPREVIEW of the parts are handed to the shell to open.
			For i As Integer = 0 To Math.Min(nParts, MAXSHOWPREVIEW) - 1
				Process.Start(sPaths(i))
			Next
		End If
	End Sub
#End Region

#Region " Merge "
	Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		' The same dialog serves the split browse as well, so each handler sets Multiselect for
		' itself.
		OpenFileDialog1.Multiselect = True
		If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
			AddFiles(OpenFileDialog1.FileNames)
		End If
	End Sub

	''' <summary>
	''' Adds each readable PDF to lstFiles with its whole page range, up to MAXID + 1 files.
	''' </summary>
	Friend Sub AddFiles(ByVal sFiles() As String)
		' Files are appended in the order given; the current list count is the next free slot in
		' filename, totalPages, pageFrom and pageTo.
		For Each sFile As String In sFiles
			Dim n As Integer = lstFiles.Items.Count
			' When the list is full, adding stops and the files not yet added are dropped, while
			' those already added stay.
			If n > MAXID Then
				MsgBox("At most " & CStr(MAXID + 1) & " files can be merged at a time.")
				Exit Sub
			End If
			Try
				' The file is opened only to learn its page count; a failure skips that file and
				' goes on to the next one.
				Using src As New Doc
					src.Read(sFile)
					totalPages(n) = src.PageCount
				End Using
			Catch ex As Exception
				MsgBox("The file " & sFile & " is not a readable PDF file.")
				Continue For
			End Try
			' The slots are filled before the list item is added, so list index n and slot n
			' always describe the same file.
			filename(n) = sFile
			pageFrom(n) = 1
			pageTo(n) = totalPages(n)
			lstFiles.Items.Add(sFile)
		Next
	End Sub

	Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
		Dim n As Integer = lstFiles.SelectedIndex
		If n < 0 Then Exit Sub
		' Later slots are shifted down one place so the arrays stay aligned with the list indices
		' after RemoveAt; the last old slot is left as it was but now lies past the list count.
		For i As Integer = n To lstFiles.Items.Count - 2
			filename(i) = filename(i + 1)
			totalPages(i) = totalPages(i + 1)
			pageFrom(i) = pageFrom(i + 1)
			pageTo(i) = pageTo(i + 1)
		Next
		lstFiles.Items.RemoveAt(n)
	End Sub

	Private Sub lstFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFiles.SelectedIndexChanged
		Dim n As Integer = lstFiles.SelectedIndex
		If n < 0 Then
			txtFrom.Text = ""
			txtTo.Text = ""
		Else
			txtFrom.Text = CStr(pageFrom(n))
			txtTo.Text = CStr(pageTo(n))
		End If
	End Sub

	Private Sub btnSetRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetRange.Click
		Dim n As Integer = lstFiles.SelectedIndex
		Dim nFrom As Integer, nTo As Integer
		If n < 0 Then Exit Sub
		' The range is checked against the page count recorded when the file was added. For a
		' 2-page file with To = 3 the message says "1 to 2", and both boxes go back to the stored
		' range.
		If Integer.TryParse(txtFrom.Text, nFrom) AndAlso Integer.TryParse(txtTo.Text, nTo) AndAlso nFrom >= 1 AndAlso nFrom <= nTo AndAlso nTo <= totalPages(n) Then
			pageFrom(n) = nFrom
			pageTo(n) = nTo
		Else
			MsgBox("The page range must lie within pages 1 to " & CStr(totalPages(n)) & ".")
			txtFrom.Text = CStr(pageFrom(n))
			txtTo.Text = CStr(pageTo(n))
		End If
	End Sub

	Private Sub btnOutputBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutputBrowse.Click
		If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
			txtOutput.Text = SaveFileDialog1.FileName
		End If
	End Sub

	Private Sub btnMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMerge.Click
		Dim nFiles As Integer = lstFiles.Items.Count
		If nFiles = 0 Then
			MsgBox("Please add the PDF files to merge.")
			Exit Sub
		End If
		If txtOutput.Text = "" Then
			MsgBox("Please choose the output file.")
			Exit Sub
		End If

		Using result As New Doc
			For i As Integer = 0 To nFiles - 1
				Using src As New Doc
					Try
						src.Read(filename(i))
					Catch ex As Exception
						MsgBox("The file " & filename(i) & " is not a readable PDF file.")
						' Exit Sub leaves both Using blocks, which disposes src and result; Save
						' is never reached, so a failure writes no output file.
						Exit Sub
					End Try
					If pageFrom(i) < 1 OrElse pageTo(i) < pageFrom(i) OrElse pageTo(i) > src.PageCount Then
						MsgBox("The page range of " & filename(i) & " is not within pages 1 to " & CStr(src.PageCount) & ".")
						Exit Sub
					End If
					' Pages are appended in list order, each file contributing only its own range.
					result.AddPages(src, pageFrom(i), pageTo(i))
				End Using
			Next
			result.Save(txtOutput.Text)
		End Using

		MsgBox(CStr(nFiles) & " files merged into " & txtOutput.Text & ".")
		If showPreview Then
			Process.Start(txtOutput.Text)
		End If
	End Sub
#End Region

End Class
