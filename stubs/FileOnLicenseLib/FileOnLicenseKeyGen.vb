' Stand-in for the licence-key library FileOnLicenseLib, which no registry serves. Written from
' the calls of frmMenu and TrailDialog: a key holds its expiry and word behind a check value made
' from product id, name and number, with the listed bits swapped, written as hex text.
Imports System
Imports System.Collections.Generic
Imports System.Security.Cryptography
Imports System.Text

Public Enum e_CheckLicenseValidity
    CheckLicenseValidity_FailedKey = 0
    CheckLicenseValidity_IsOK = 1
    CheckLicenseValidity_LicenseIsExpired = 2
End Enum

Public Class FileOnLicenseKeyGen
    ' Key bytes: 0-3 expiry in seconds since 2000-01-01, 4-5 word, 6-9 check value.
    Private Const KeyLength As Integer = 10
    Private ReadOnly m_epoch As New DateTime(2000, 1, 1)
    Private m_swaps As New List(Of Integer())

    ''' <summary>Lists a swap of bit bit1 of byte byte1 with bit bit2 of byte byte2; a swap
    ''' already listed is not listed twice.</summary>
    Public Sub AddSwapBits(ByVal byte1 As Byte, ByVal bit1 As Byte, ByVal byte2 As Byte, ByVal bit2 As Byte)
        Dim swap As Integer() = {byte1, bit1, byte2, bit2}
        If Not m_swaps.Exists(Function(s) s(0) = swap(0) AndAlso s(1) = swap(1) AndAlso s(2) = swap(2) AndAlso s(3) = swap(3)) Then m_swaps.Add(swap)
    End Sub

    Public Function CreateKey(ByVal productId As String, ByVal name As String, ByVal number As Integer, ByVal expires As DateTime, ByVal word As Integer) As String
        Dim data(KeyLength - 1) As Byte
        BitConverter.GetBytes(CUInt(Math.Floor(expires.Subtract(m_epoch).TotalSeconds))).CopyTo(data, 0)
        BitConverter.GetBytes(CUShort(word And &HFFFF)).CopyTo(data, 4)
        Array.Copy(CheckValue(productId, name, number, data), 0, data, 6, 4)
        For i As Integer = 0 To m_swaps.Count - 1
            SwapBits(data, m_swaps(i))
        Next
        Return BitConverter.ToString(data).Replace("-", "")
    End Function

    Public Function ValidateKey(ByVal key As String, ByVal productId As String, ByVal name As String, ByVal number As Integer, ByRef expires As DateTime, ByRef word As Integer) As e_CheckLicenseValidity
        Dim data(KeyLength - 1) As Byte
        If key Is Nothing OrElse key.Length <> KeyLength * 2 Then Return e_CheckLicenseValidity.CheckLicenseValidity_FailedKey
        For i As Integer = 0 To KeyLength - 1
            If Not Byte.TryParse(key.Substring(i * 2, 2), Globalization.NumberStyles.HexNumber, Nothing, data(i)) Then Return e_CheckLicenseValidity.CheckLicenseValidity_FailedKey
        Next
        For i As Integer = m_swaps.Count - 1 To 0 Step -1
            SwapBits(data, m_swaps(i))
        Next
        Dim check As Byte() = CheckValue(productId, name, number, data)
        For i As Integer = 0 To 3
            If data(6 + i) <> check(i) Then Return e_CheckLicenseValidity.CheckLicenseValidity_FailedKey
        Next
        expires = m_epoch.AddSeconds(BitConverter.ToUInt32(data, 0))
        word = BitConverter.ToInt16(data, 4)
        If expires < DateTime.Now Then Return e_CheckLicenseValidity.CheckLicenseValidity_LicenseIsExpired
        Return e_CheckLicenseValidity.CheckLicenseValidity_IsOK
    End Function

    Public Sub Destroy()
        m_swaps.Clear()
    End Sub

    ' The first four bytes of a SHA-256 over product id, name, number, expiry and word.
    Private Function CheckValue(ByVal productId As String, ByVal name As String, ByVal number As Integer, ByVal data As Byte()) As Byte()
        Dim text As Byte() = Encoding.UTF8.GetBytes(productId & ChrW(0) & name & ChrW(0) & number.ToString() & ChrW(0) & BitConverter.ToString(data, 0, 6))
        Using sha As SHA256 = SHA256.Create()
            Return sha.ComputeHash(text)
        End Using
    End Function

    Private Shared Sub SwapBits(ByVal data As Byte(), ByVal swap As Integer())
        Dim bitA As Integer = (data(swap(0)) >> swap(1)) And 1
        Dim bitB As Integer = (data(swap(2)) >> swap(3)) And 1
        If bitA <> bitB Then
            data(swap(0)) = data(swap(0)) Xor CByte(1 << swap(1))
            data(swap(2)) = data(swap(2)) Xor CByte(1 << swap(3))
        End If
    End Sub
End Class
