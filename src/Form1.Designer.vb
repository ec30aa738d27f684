Option Strict Off
Option Explicit On
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents TabControl As System.Windows.Forms.TabControl
	Friend WithEvents TabSplit As System.Windows.Forms.TabPage
	Friend WithEvents TabMerge As System.Windows.Forms.TabPage
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtSplitFile As System.Windows.Forms.TextBox
	Friend WithEvents btnSplitBrowse As System.Windows.Forms.Button
	Friend WithEvents lblPageCount As System.Windows.Forms.Label
	Friend WithEvents rdoRanges As System.Windows.Forms.RadioButton
	Friend WithEvents txtRanges As System.Windows.Forms.TextBox
	Friend WithEvents rdoEveryN As System.Windows.Forms.RadioButton
	Friend WithEvents txtEveryN As System.Windows.Forms.TextBox
	Friend WithEvents btnSplit As System.Windows.Forms.Button
	Friend WithEvents lstFiles As System.Windows.Forms.ListBox
	Friend WithEvents btnAdd As System.Windows.Forms.Button
	Friend WithEvents btnRemove As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtFrom As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtTo As System.Windows.Forms.TextBox
	Friend WithEvents btnSetRange As System.Windows.Forms.Button
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtOutput As System.Windows.Forms.TextBox
	Friend WithEvents btnOutputBrowse As System.Windows.Forms.Button
	Friend WithEvents btnMerge As System.Windows.Forms.Button
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabSplit = New System.Windows.Forms.TabPage
        Me.TabMerge = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSplitFile = New System.Windows.Forms.TextBox
        Me.btnSplitBrowse = New System.Windows.Forms.Button
        Me.lblPageCount = New System.Windows.Forms.Label
        Me.rdoRanges = New System.Windows.Forms.RadioButton
        Me.txtRanges = New System.Windows.Forms.TextBox
        Me.rdoEveryN = New System.Windows.Forms.RadioButton
        Me.txtEveryN = New System.Windows.Forms.TextBox
        Me.btnSplit = New System.Windows.Forms.Button
        Me.lstFiles = New System.Windows.Forms.ListBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFrom = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.btnSetRange = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtOutput = New System.Windows.Forms.TextBox
        Me.btnOutputBrowse = New System.Windows.Forms.Button
        Me.btnMerge = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TabControl.SuspendLayout()
        Me.TabSplit.SuspendLayout()
        Me.TabMerge.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabSplit)
        Me.TabControl.Controls.Add(Me.TabMerge)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.TabIndex = 0
        '
        'TabSplit
        '
        Me.TabSplit.Controls.Add(Me.Label1)
        Me.TabSplit.Controls.Add(Me.txtSplitFile)
        Me.TabSplit.Controls.Add(Me.btnSplitBrowse)
        Me.TabSplit.Controls.Add(Me.lblPageCount)
        Me.TabSplit.Controls.Add(Me.rdoRanges)
        Me.TabSplit.Controls.Add(Me.txtRanges)
        Me.TabSplit.Controls.Add(Me.rdoEveryN)
        Me.TabSplit.Controls.Add(Me.txtEveryN)
        Me.TabSplit.Controls.Add(Me.btnSplit)
        Me.TabSplit.Name = "TabSplit"
        Me.TabSplit.TabIndex = 0
        Me.TabSplit.Text = "Split"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PDF File:"
        '
        'txtSplitFile
        '
        Me.txtSplitFile.Location = New System.Drawing.Point(96, 16)
        Me.txtSplitFile.Name = "txtSplitFile"
        Me.txtSplitFile.Size = New System.Drawing.Size(296, 20)
        Me.txtSplitFile.TabIndex = 1
        Me.txtSplitFile.Text = ""
        '
        'btnSplitBrowse
        '
        Me.btnSplitBrowse.Location = New System.Drawing.Point(400, 14)
        Me.btnSplitBrowse.Name = "btnSplitBrowse"
        Me.btnSplitBrowse.TabIndex = 2
        Me.btnSplitBrowse.Text = "Browse..."
        '
        'lblPageCount
        '
        Me.lblPageCount.Location = New System.Drawing.Point(96, 44)
        Me.lblPageCount.Name = "lblPageCount"
        Me.lblPageCount.Size = New System.Drawing.Size(296, 20)
        Me.lblPageCount.TabIndex = 3
        '
        'rdoRanges
        '
        Me.rdoRanges.Checked = True
        Me.rdoRanges.Location = New System.Drawing.Point(8, 72)
        Me.rdoRanges.Name = "rdoRanges"
        Me.rdoRanges.Size = New System.Drawing.Size(240, 20)
        Me.rdoRanges.TabIndex = 4
        Me.rdoRanges.Text = "Split by page ranges (e.g. 1-3,5,7-9):"
        '
        'txtRanges
        '
        Me.txtRanges.Location = New System.Drawing.Point(256, 72)
        Me.txtRanges.Name = "txtRanges"
        Me.txtRanges.Size = New System.Drawing.Size(136, 20)
        Me.txtRanges.TabIndex = 5
        Me.txtRanges.Text = ""
        '
        'rdoEveryN
        '
        Me.rdoEveryN.Location = New System.Drawing.Point(8, 100)
        Me.rdoEveryN.Name = "rdoEveryN"
        Me.rdoEveryN.Size = New System.Drawing.Size(240, 20)
        Me.rdoEveryN.TabIndex = 6
        Me.rdoEveryN.Text = "Split every N pages, N:"
        '
        'txtEveryN
        '
        Me.txtEveryN.Location = New System.Drawing.Point(256, 100)
        Me.txtEveryN.Name = "txtEveryN"
        Me.txtEveryN.Size = New System.Drawing.Size(48, 20)
        Me.txtEveryN.TabIndex = 7
        Me.txtEveryN.Text = "1"
        '
        'btnSplit
        '
        Me.btnSplit.Location = New System.Drawing.Point(400, 136)
        Me.btnSplit.Name = "btnSplit"
        Me.btnSplit.TabIndex = 8
        Me.btnSplit.Text = "Split"
        '
        'TabMerge
        '
        Me.TabMerge.Controls.Add(Me.lstFiles)
        Me.TabMerge.Controls.Add(Me.btnAdd)
        Me.TabMerge.Controls.Add(Me.btnRemove)
        Me.TabMerge.Controls.Add(Me.Label2)
        Me.TabMerge.Controls.Add(Me.txtFrom)
        Me.TabMerge.Controls.Add(Me.Label3)
        Me.TabMerge.Controls.Add(Me.txtTo)
        Me.TabMerge.Controls.Add(Me.btnSetRange)
        Me.TabMerge.Controls.Add(Me.Label4)
        Me.TabMerge.Controls.Add(Me.txtOutput)
        Me.TabMerge.Controls.Add(Me.btnOutputBrowse)
        Me.TabMerge.Controls.Add(Me.btnMerge)
        Me.TabMerge.Name = "TabMerge"
        Me.TabMerge.TabIndex = 1
        Me.TabMerge.Text = "Merge"
        '
        'lstFiles
        '
        Me.lstFiles.Location = New System.Drawing.Point(8, 16)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(384, 134)
        Me.lstFiles.TabIndex = 0
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(400, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add..."
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(400, 48)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "Remove"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "From:"
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(48, 160)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(48, 20)
        Me.txtFrom.TabIndex = 4
        Me.txtFrom.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(112, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "To:"
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(144, 160)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(48, 20)
        Me.txtTo.TabIndex = 6
        Me.txtTo.Text = ""
        '
        'btnSetRange
        '
        Me.btnSetRange.Location = New System.Drawing.Point(200, 158)
        Me.btnSetRange.Name = "btnSetRange"
        Me.btnSetRange.TabIndex = 7
        Me.btnSetRange.Text = "Set Range"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Output File:"
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(96, 192)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(296, 20)
        Me.txtOutput.TabIndex = 9
        Me.txtOutput.Text = ""
        '
        'btnOutputBrowse
        '
        Me.btnOutputBrowse.Location = New System.Drawing.Point(400, 190)
        Me.btnOutputBrowse.Name = "btnOutputBrowse"
        Me.btnOutputBrowse.TabIndex = 10
        Me.btnOutputBrowse.Text = "Browse..."
        '
        'btnMerge
        '
        Me.btnMerge.Location = New System.Drawing.Point(400, 224)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.TabIndex = 11
        Me.btnMerge.Text = "Merge"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "pdf"
        Me.SaveFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(496, 288)
        Me.Controls.Add(Me.TabControl)
        Me.Name = "Form1"
        Me.Text = "PDF Splitter and Merger"
        Me.TabControl.ResumeLayout(False)
        Me.TabSplit.ResumeLayout(False)
        Me.TabMerge.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 

End Class
