' Trial-license dialog: the Load handler words its message from a days-left value the caller sets,
' and each button writes a small XML key file into the system folder, either a fresh ten-day trial
' key or a user-entered key that passed validation. Both handlers configure a FileOnLicenseKeyGen
' with the same seven AddSwapBits calls, product ID and number 5001 before creating or validating
' a key. KeySet then tells the caller whether an entered key was accepted.
Option Strict Off
Option Explicit On

Imports FileOnLicenseLib
Imports System.IO
Imports System.Text
Imports System.IO.IsolatedStorage
Imports ABCpdf

Partial Public Class TrailDialog
    Inherits System.Windows.Forms.Form

    Dim m_iDaysLeft As Integer
	Dim m_bSetKey As Boolean

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Public WriteOnly Property DaysLeft() As Object
		Set(ByVal Value As Object)
			m_iDaysLeft = Value
		End Set
	End Property

	Public ReadOnly Property KeySet() As Boolean
		Get
			KeySet = m_bSetKey
		End Get
	End Property

	Private Sub TrailDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Negative means expired and the button becomes Close, positive shows the count, and zero,
		' which is also the value when DaysLeft was never set, shows a plain trial notice.
		If m_iDaysLeft < 0 Then
            btnOK.Text = "Close"
			Me.Text = "PDF Splitter And Merger Trial License Expired"
            lblTrailMessage.Text = "The trial license has expired."
        Else
            If m_iDaysLeft > 0 Then
                lblTrailMessage.Text = "You have " & CStr(m_iDaysLeft) & " days of trial remaining."
            Else
                lblTrailMessage.Text = "This is a trial version."
            End If

        End If
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim pdfText As String
        Dim sKeyFileName As String
		Dim keyFileInfo As System.IO.FileInfo
		Dim sKey As String

		Dim sXML As String
		Dim bytData() As Byte
		Dim dtExpires As DateTime
		Dim fileOnLicenseKeyGen1 As FileOnLicenseLib.FileOnLicenseKeyGen
        Dim asciiEnc As System.Text.ASCIIEncoding

        'Here we determine if the trial key file is there. If it is then we don't have to let them 
        'get the trial again

        sKeyFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\janhsn.xml"
        keyFileInfo = New System.IO.FileInfo(sKeyFileName)

        ' An existing key file means a trial was already granted, so the dialog just closes and no
        ' new ten-day key is issued.
        If keyFileInfo.Exists = True Then
            Me.Close()
            Exit Sub
        End If

		' The AddSwapBits calls below match those in btnEnterKey_Click, so both handlers configure
		' the generator the same way.
		fileOnLicenseKeyGen1 = New FileOnLicenseLib.FileOnLicenseKeyGen
		asciiEnc = New System.Text.ASCIIEncoding

		Dim sErr As String

		sErr = ""

		' add crosses
		fileOnLicenseKeyGen1.AddSwapBits(0, 0, 1, 0)
		fileOnLicenseKeyGen1.AddSwapBits(0, 2, 1, 1)
		fileOnLicenseKeyGen1.AddSwapBits(0, 4, 2, 0)
		fileOnLicenseKeyGen1.AddSwapBits(0, 5, 2, 1)
		fileOnLicenseKeyGen1.AddSwapBits(2, 0, 3, 0)
		fileOnLicenseKeyGen1.AddSwapBits(2, 6, 3, 1)
		fileOnLicenseKeyGen1.AddSwapBits(2, 7, 1, 3)

		Dim sProductID As String

		sProductID = "PdfSplitterAndMerger"

		' LCase makes the check ignore case, so "Free 2Try" also gets a key expiring ten days from
		' now; an empty name is first replaced with "free 2try" so the stored name matches the one
		' the key was made for.
		If LCase(Me.txtName.Text) = "free 2try" Then
			dtExpires = DateTime.Now.AddDays(10)

			' MakeWord(1, 1) is 1 * 256 + 1 = 257.
			sKey = fileOnLicenseKeyGen1.CreateKey(sProductID, Me.txtName.Text, 5001, dtExpires, MakeWord(CByte("1"), CByte("1")))
		End If
		If LCase(Me.txtName.Text) = "" Then
			dtExpires = DateTime.Now.AddDays(10)

			Me.txtName.Text = "free 2try"
			sKey = fileOnLicenseKeyGen1.CreateKey(sProductID, Me.txtName.Text, 5001, dtExpires, MakeWord(CByte("1"), CByte("1")))
		End If
		' The name is ASCII-encoded before Base64, so any non-ASCII character is stored as '?'.
		bytData = asciiEnc.GetBytes(Me.txtName.Text)

		sXML = "<xml><LicenseKey>" & sKey & "</LicenseKey>" & "<MachineKey>" & System.Convert.ToBase64String(bytData) & "</MachineKey></xml>"
		pdfText = PdfHelpers.SaveTextToFile(sXML, sKeyFileName)

		' False tells the caller through KeySet that only a trial key was written.
		m_bSetKey = False
		Me.Close()
	End Sub

    Private Function MakeWord(ByVal LoByte As Byte, ByVal HiByte As Byte) As Integer
        ' Builds a 16-bit word and sign-extends it: LoByte 0, HiByte 128 has the high bit set, so
        ' 32768 Or &HFFFF0000 gives -32768.
        If HiByte And 128 Then
            MakeWord = HiByte * 256 + LoByte Or &HFFFF0000
        Else
            MakeWord = HiByte * 256 + LoByte
        End If
    End Function

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        Process.Start("http://www.pdf-tools.example")
    End Sub

    Private Sub btnEnterKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterKey.Click
        Dim pdfText As String

		Dim sKeyFileName As String
        Dim keyFileInfo As FileInfo
        Dim fileOnLicenseKeyGen1 As FileOnLicenseLib.FileOnLicenseKeyGen
        Dim asciiEnc As System.Text.ASCIIEncoding
        Dim lDaysLeft As Long = 0
        Dim sXML As String
        Dim bytData() As Byte
		Dim trailDlg1 As TrailDialog
		Dim dtExpires As DateTime, keyText As String

		Dim sCurFileDir As String, sCurKeyFile As String

        sCurFileDir = System.IO.Directory.GetCurrentDirectory()
        sCurKeyFile = sCurFileDir & "\pdfsplitterandmergerlicense.xml"

		sKeyFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.System) & "\janhsn.xml"

		'below is the code for if the user types in a license

		keyFileInfo = New System.IO.FileInfo(sKeyFileName)

		Dim fileInfoCur2 As FileInfo

		fileInfoCur2 = New FileInfo(sCurKeyFile)

		fileOnLicenseKeyGen1 = New FileOnLicenseLib.FileOnLicenseKeyGen
		asciiEnc = New System.Text.ASCIIEncoding

		' add crosses
		fileOnLicenseKeyGen1.AddSwapBits(0, 0, 1, 0)
		fileOnLicenseKeyGen1.AddSwapBits(0, 2, 1, 1)
		fileOnLicenseKeyGen1.AddSwapBits(0, 4, 2, 0)
		fileOnLicenseKeyGen1.AddSwapBits(0, 5, 2, 1)
		fileOnLicenseKeyGen1.AddSwapBits(2, 0, 3, 0)
		fileOnLicenseKeyGen1.AddSwapBits(2, 6, 3, 1)
		fileOnLicenseKeyGen1.AddSwapBits(2, 7, 1, 3)

		Dim iValidity As Integer
		Dim errCheck As e_CheckLicenseValidity

		keyText = "PdfSplitterAndMerger"
		' With iValidity at its default 0 the last argument is MakeWord(0, 0) = 0; result codes
		' other than the three handled below fall through and leave the dialog open.
		errCheck = fileOnLicenseKeyGen1.ValidateKey(txtLicenseKey.Text, keyText, Me.txtName.Text, 5001, dtExpires, Me.MakeWord(iValidity, iValidity))
        Select Case errCheck
			Case e_CheckLicenseValidity.CheckLicenseValidity_FailedKey
				MessageBox.Show("The license information entered is invalid")
				fileOnLicenseKeyGen1.Destroy()
				fileOnLicenseKeyGen1 = Nothing

			Case e_CheckLicenseValidity.CheckLicenseValidity_LicenseIsExpired
				MessageBox.Show("The license key expired")

			Case e_CheckLicenseValidity.CheckLicenseValidity_IsOK
				Dim tsDaysLeft As TimeSpan
				tsDaysLeft = dtExpires.Subtract(DateTime.Now)

				' TimeSpan.Days truncates toward zero, so 9 days 23 hours left gives 9, and half a
				' day overdue gives 0, which passes the negative check below.
				lDaysLeft = tsDaysLeft.Days
				trailDlg1 = New TrailDialog
				trailDlg1.DaysLeft = lDaysLeft

				If lDaysLeft < 0 Then
					MessageBox.Show("The trial license has expired.", "PDF Splitter And Merger License", MessageBoxButtons.OK, MessageBoxIcon.Error) 'can not use this string anymore as the date is already expired.
					Me.Close()
					Exit Sub
				End If
				'Here we handle the case when the trial period is still valid.  Need to make sure that the key is a valid key
				'Then if the key is valid, then get rid of the trail key. 

				If fileInfoCur2.Exists = True Then 'we have to delete this keyfile
					' The license file in the current directory and the trial file in the system
					' folder are both removed before the new key file is written at the
					' system-folder path.
					fileInfoCur2.Delete()
				End If
				If keyFileInfo.Exists = True Then
					keyFileInfo.Delete()
				End If

				'Now save the text to the keyfile
				bytData = asciiEnc.GetBytes(Me.txtName.Text)

				sXML = "<xml><LicenseKey>" & Me.txtLicenseKey.Text & "</LicenseKey>" & "<MachineKey>" & System.Convert.ToBase64String(bytData) & "</MachineKey></xml>"

				pdfText = PdfHelpers.SaveTextToFile(sXML, sKeyFileName, pdfText)

				' True lets the caller read through KeySet that a validated key was stored.
				m_bSetKey = True
				Me.Close()
				Exit Sub

		End Select
	End Sub

End Class
