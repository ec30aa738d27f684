' Shared helpers: module-level fixed-size arrays for page ranges and file names, a registry probe,
' and a text-file writer that reports failure through its return flag and an error string.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data.SqlClient
Imports System.IO
Imports ABCpdf

Module PdfHelpers
	Public Const MAXID As Integer = 30
	Public Const SPLITMAXID As Integer = 1000
	Public Const MAXSHOWPREVIEW As Integer = 10
    ''' <summary>
    ''' VB array bounds are inclusive, so each array sized by MAXID has 31 slots (0 to 30) and the
    ''' splitN arrays have 1001 (0 to 1000).
    ''' </summary>
    Public pageFrom(MAXID) As Integer
    Public pageTo(MAXID) As Integer
    Public totalPages(MAXID) As Integer
    Public filename(MAXID) As String
    Public splitFileNames(MAXID) As String 'this file name doesn't include directory
    Public splitFilePath(MAXID) As String
    Public splitNFileNames(SPLITMAXID) As String 'this file name doesn't include directory
    Public splitNFilePath(SPLITMAXID) As String
	Public showPreview As Boolean = True

	Public Function IsARInstalled() As Boolean
		'test if Acrobat Reader is installed by checking registry key
		Dim key As Microsoft.Win32.RegistryKey
		key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("AcroExch.Document")
		' Only whether the key exists matters; it is closed only when it was opened.
		If key Is Nothing Then
			IsARInstalled = False
		Else
			IsARInstalled = True
			key.Close()
		End If
	End Function

	Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False
		Dim objWriter As StreamWriter

        Try
            ' A StreamWriter given just a path overwrites any existing file; any exception leaves
            ' the result False and puts its message in ErrInfo rather than propagating.
            objWriter = New StreamWriter(FullPath)
            objWriter.Write(strData)
            objWriter.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try

        Return bAns

    End Function
End Module
