Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports Xunit

''' <summary>
''' Every class in the "UI" collection runs one at a time, since the classes share Ui.Messages, the
''' key files and the application's open forms.
''' </summary>
<Collection("UI")>
Public Class LicenceTests
    Implements IDisposable

    ''' <summary>
    ''' Removing the key files after each test lets the next test start with no licence on disk.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.RemoveKeyFiles()
    End Sub

    <Fact>
    Public Sub SecondStartValidatesTrialKeyAndRunsAsTrial()
        ' The first start writes the trial key; the start below reads that key, so its dialog
        ' shows the days remaining instead of the first-start text.
        Ui.StartTrial().Dispose()
        Dim message As String = Nothing
        Dim menu As frmMenu = Ui.Start(Sub(dialog)
                                           message = CType(dialog, TrailDialog).lblTrailMessage.Text
                                           Ui.PressTry(dialog)
                                       End Sub)
        Assert.Equal("You have 9 days of trial remaining.", message)
        ' The about window opens as an MDI child of the menu, and its text and Buy button show the
        ' trial state.
        menu.mnuabout.PerformClick()
        Dim about As frmabout = Assert.Single(menu.MdiChildren.OfType(Of frmabout)())
        Assert.Equal("Trial License", about.lblLicenseInfo.Text)
        Assert.True(about.btnBuy.Visible)
        menu.Dispose()
    End Sub

    <Fact>
    Public Sub KeyFileThatFailsValidationEndsProgram()
        Ui.StartTrial().Dispose()
        Dim keyFile As New XmlDocument()
        keyFile.Load(Ui.TrialKeyFile)
        Dim key As XmlNode = keyFile.GetElementsByTagName("LicenseKey").Item(0)
        ' Changing the first hex digit of the stored key (to 1 if it was 0, otherwise to 0) makes
        ' the key fail validation.
        key.InnerText = If(key.InnerText.StartsWith("0"), "1", "0") & key.InnerText.Substring(1)
        keyFile.Save(Ui.TrialKeyFile)

        ' Start catches the ObjectDisposedException raised when Load closes the program, so the
        ' test can check that the menu is disposed.
        Dim menu As frmMenu = Ui.Start()
        Assert.True(menu.IsDisposed)
    End Sub

    <Fact>
    Public Sub ActivateWithKeyOfAnotherNameIsRefused()
        ' The trial key was made for the name used at the first start, so entering it under
        ' another name must fail the check.
        Ui.StartTrial().Dispose()
        Dim keyFile As New XmlDocument()
        keyFile.Load(Ui.TrialKeyFile)
        Dim dialog As TrailDialog = Nothing
        Ui.Start(Sub(form)
                     dialog = CType(form, TrailDialog)
                     dialog.txtName.Text = "Somebody Else"
                     dialog.txtLicenseKey.Text = keyFile.GetElementsByTagName("LicenseKey").Item(0).InnerText
                     Ui.Click(dialog.btnEnterKey)
                     Ui.PressTry(dialog)
                 End Sub).Dispose()
        ' Exactly one message is shown, and KeySet stays False after the refusal.
        Assert.Equal({"The license information entered is invalid"}, Ui.Messages)
        Assert.False(dialog.KeySet)
    End Sub

    <Fact>
    Public Sub BuyButtonsHandPurchaseAddressToShell()
        ' Mono 6.8's shell execute hands no URL on to a browser, so the hand-off ends in Win32Exception.
        Dim menu As frmMenu = Ui.StartTrial()
        menu.mnuabout.PerformClick()
        ' A Win32Exception shows the click reached the shell hand-off; this holds for both the
        ' about window's Buy button and the trial dialog's Buy button.
        Assert.Throws(Of Win32Exception)(Sub() menu.MdiChildren.OfType(Of frmabout)().Single().btnBuy.PerformClick())
        ' The dialog is shown modeless here, so no Answer timer is needed to close it.
        Using dialog As New TrailDialog
            dialog.Show()
            Assert.Throws(Of Win32Exception)(Sub() dialog.btnBuy.PerformClick())
        End Using
        menu.Dispose()
    End Sub
End Class
