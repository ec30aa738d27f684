' Main MDI window and program entry point: on load it decides between a trial and a full license
' by reading up to two XML key files and checking them with the FileOnLicenseLib key generator,
' and closes itself if a key fails. The result is kept in m_bEval, which the About handler reads
' later. Menu handlers open Form1 children on the split or merge tab, switch PDF preview through
' PdfHelpers, and open the help page. Closing this form ends the whole application.
Imports System.IO


Public Class frmMenu

    ''' <summary>
    ''' Stays False (full license) unless the load logic marks the session as an evaluation.
    ''' </summary>
    Dim m_bEval As Boolean = False
    Dim m_sSerialNumber As String = ""
    Dim m_sLicensee As String = ""

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for its message loop and COM-based controls.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmMenu())
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Menu Handlers "
    ''' <summary>
    ''' Each click opens a new Form1 child. The tab is chosen after Show, and the file list is
    ''' cleared so the child starts empty.
    ''' </summary>
    Private Sub mnuSplite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSplite.Click

        Dim frm As New Form1
        frm.MdiParent = Me
        frm.Show()
        frm.TabControl.SelectedTab = frm.TabSplit
        frm.lstFiles.Items.Clear()

    End Sub

    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        Me.Close()
    End Sub

    Private Sub mnumerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnumerge.Click
        Dim frm As New Form1
        frm.MdiParent = Me
        frm.Show()
        frm.TabControl.SelectedTab = frm.TabMerge
        frm.lstFiles.Items.Clear()
    End Sub

    Private Sub mnuabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuabout.Click
        Dim frm As New frmabout
        ' Uses the license state that frmMenu_Load settled on; the buy button appears only for a
        ' trial.
        If (Not m_bEval) Then
            frm.lblLicenseInfo.Text = "Full License"
            frm.btnBuy.Visible = False
        Else
            frm.lblLicenseInfo.Text = "Trial License"
            frm.btnBuy.Visible = True
        End If
        frm.MdiParent = Me
        frm.Show()
        frm.WindowState = FormWindowState.Normal
    End Sub

    Private Sub menuShowPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuShowPre.Click
        ' A checked item is always turned off. Turning it on needs PdfHelpers.IsARInstalled,
        ' otherwise the item stays unchecked.
        If Me.menuShowPre.Checked Then
            Me.menuShowPre.Checked = False
            PdfHelpers.showPreview = False
            Exit Sub
        End If
        If PdfHelpers.IsARInstalled Then
            Me.menuShowPre.Checked = True
            PdfHelpers.showPreview = True
        Else
            MsgBox("You have to install Acrobat Reader inorder to see the preview.")
        End If
    End Sub

    ''' <summary>
    ''' Checks the trial key file in the system folder first, then the license file in the working
    ''' directory. A valid file in the working directory overrides the trial state, and either
    ''' failing key closes the form, which exits the program.
    ''' </summary>
    Private Sub frmMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bKeyOK As Boolean
        Dim sPath As String
        Dim sUserPath As String
        Dim xmlDocEval As Xml.XmlDocument
        Dim xmlDoc As Xml.XmlDocument
        Dim fiUser As FileInfo
        Dim fi As FileInfo
        Dim oKeyGen As New FileOnLicenseLib.FileOnLicenseKeyGen
        Dim AE As New System.Text.ASCIIEncoding()
        Dim sKeyword As String
        Dim dtExpiryDate As Date
        Dim nErrorCode As Integer
        Dim sLicenseKey As String = ""
        Dim sMachineKey As String = ""
        Dim sGeneratedMachineKey As String = ""
        Dim dtlapsed As TimeSpan
        Dim lTimeleft As Long


        Dim evaluationDLG As New TrailDialog


        'gets full path to license file
        sPath = Directory.GetCurrentDirectory()
        sPath = sPath & "\pdfsplitterandmergerlicense.xml"

        sUserPath = Environment.GetFolderPath(Environment.SpecialFolder.System)
        sUserPath = sUserPath & "\" & "janhsn.xml"

        fiUser = New FileInfo(sUserPath)
        fi = New FileInfo(sPath)

        If fiUser.Exists Then

            ' check for the trail version
            xmlDocEval = New Xml.XmlDocument()
            ' Load errors are ignored; then the tag lookups below fail and are caught too, leaving
            ' the keys as empty strings.
            Try
                xmlDocEval.Load(sUserPath)
            Catch ex As Exception
                ' catch here
            End Try

            Try
                sLicenseKey = xmlDocEval.GetElementsByTagName("LicenseKey").Item(0).InnerText
                sMachineKey = xmlDocEval.GetElementsByTagName("MachineKey").Item(0).InnerText
            Catch ex As Exception
                ' catch here
            End Try

            ' The stored machine key is Base64 text, decoded as ASCII before it is validated.
            sGeneratedMachineKey = AE.GetString(Convert.FromBase64String(sMachineKey))

            ' The same swap-bit setup is repeated for the second file so that both files are
            ' checked with one configuration.
            oKeyGen.AddSwapBits(0, 0, 1, 0)
            oKeyGen.AddSwapBits(0, 2, 1, 1)
            oKeyGen.AddSwapBits(0, 4, 2, 0)
            oKeyGen.AddSwapBits(0, 5, 2, 1)
            oKeyGen.AddSwapBits(2, 0, 3, 0)
            oKeyGen.AddSwapBits(2, 6, 3, 1)
            oKeyGen.AddSwapBits(2, 7, 1, 3)

            sKeyword = "PdfSplitterAndMerger"
            bKeyOK = oKeyGen.ValidateKey(sLicenseKey, sKeyword, sGeneratedMachineKey, 5001, dtExpiryDate, nErrorCode)

            If Not bKeyOK Then

                ' The key generator is released before closing; closing triggers frmMenu_Closed,
                ' which calls Application.Exit.
                oKeyGen.Destroy()
                oKeyGen = Nothing
                Me.Close()
                Exit Sub
            End If
            dtlapsed = dtExpiryDate.Subtract(Date.Now)
            ' Days truncates toward zero: 9.7 days left gives 9, and -0.5 gives 0, so the final
            ' partial day does not yet count as expired.
            lTimeleft = dtlapsed.Days

            evaluationDLG.DaysLeft = lTimeleft
            If lTimeleft < 0 Then
                ' An expired trial goes on only if the dialog reports a key was set; evaluationDLG
                ' is never Nothing here because it is created above.
                evaluationDLG.ShowDialog()
                If Not evaluationDLG Is Nothing Then
                    If Not evaluationDLG.KeySet Then
                        Me.Close()
                        Exit Sub
                    End If
                End If

            End If

            ' This also catches expired trials that got past the check above, so with -2 days and
            ' a key set the dialog is shown twice.
            If lTimeleft < 10 Then
                evaluationDLG.ShowDialog()
                m_bEval = True
            End If
        End If

        If fi.Exists Then


            xmlDoc = New Xml.XmlDocument()
            Try
                xmlDoc.Load(sPath)
            Catch ex As Exception
                ' catch here
            End Try

            Try
                sLicenseKey = xmlDoc.GetElementsByTagName("LicenseKey").Item(0).InnerText
                sMachineKey = xmlDoc.GetElementsByTagName("MachineKey").Item(0).InnerText
            Catch ex As Exception
                ' catch here
            End Try

            sGeneratedMachineKey = AE.GetString(Convert.FromBase64String(sMachineKey))

            oKeyGen.AddSwapBits(0, 0, 1, 0)
            oKeyGen.AddSwapBits(0, 2, 1, 1)
            oKeyGen.AddSwapBits(0, 4, 2, 0)
            oKeyGen.AddSwapBits(0, 5, 2, 1)
            oKeyGen.AddSwapBits(2, 0, 3, 0)
            oKeyGen.AddSwapBits(2, 6, 3, 1)
            oKeyGen.AddSwapBits(2, 7, 1, 3)

            sKeyword = "PdfSplitterAndMerger"
            bKeyOK = oKeyGen.ValidateKey(sLicenseKey, sKeyword, sGeneratedMachineKey, 5001, dtExpiryDate, nErrorCode)

            If Not bKeyOK Then

                oKeyGen.Destroy()
                oKeyGen = Nothing
                Me.Close()
                Exit Sub
            End If
            ' Replaces any trial state set by the system-folder file.
            m_bEval = False

        ElseIf (Not fiUser.Exists) Then
            m_bEval = True
            evaluationDLG.ShowDialog()

            'File on license does not exist. Evaluation license!
        End If

        Dim frm As New Form1
        frm.MdiParent = Me
        frm.Show()
        frm.TabControl.SelectedTab = frm.TabSplit
        frm.WindowState = FormWindowState.Maximized

        ' Preview is forced off when the reader is missing, whatever the menu's initial checked
        ' state.
        If Not PdfHelpers.IsARInstalled() Then
            Me.menuShowPre.Checked = False
            PdfHelpers.showPreview = False
        End If
    End Sub

    Private Sub CheckSerialNumber(ByVal sSerialNumber As String, ByVal sLicensee As String)

        m_sSerialNumber = sSerialNumber
        m_sLicensee = sLicensee

    End Sub

    ''' <summary>
    ''' Joins two bytes into a 16-bit value and sign-extends it when bit 15 is set. For example,
    ''' Lo=&amp;H34 and Hi=&amp;H92 give 37428; Or with Not 65535 sets the upper bits, giving
    ''' -28108.
    ''' </summary>
    Private Function MakeWord(ByVal LoByte As Byte, ByVal HiByte As Byte) As Integer
        If (HiByte And &H80) <> 0 Then
            Return HiByte * 256 + LoByte Or Not 65535
        End If
        Return HiByte * 256 + LoByte
    End Function

    Private Sub frmMenu_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Application.Exit ends every message loop, so closing this parent, including from the
        ' load failures, ends the program.
        Me.Dispose(True)
        Application.Exit()
    End Sub
#End Region

    Private Sub mnucontent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucontent.Click
        ' Opened through the shell's file association, relative to the executable's folder.
        System.Diagnostics.Process.Start(Application.StartupPath + "\Help\PDF_Splitter_and_Merger.htm")
    End Sub

End Class
