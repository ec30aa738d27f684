Option Strict Off
Option Explicit On

Partial Public Class frmabout
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        Process.Start("http://www.pdf-tools.example")
    End Sub

End Class
