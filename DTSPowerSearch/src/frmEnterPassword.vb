Imports System.Windows.Forms

Public Class frmEnterPassword

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	''' <summary>
	''' Shared so the caller can read them after the form closes; only the two buttons set them, so
	''' other ways of closing keep earlier values.
	''' </summary>
	Public Shared TryPassword As Boolean
	Public Shared Password As String

	Public PackageName As String

#Region " Event Handlers "

	Private Sub btnTryPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTryPassword.Click
		' Tell caller to try password to get access to dts properties.
		TryPassword = True

		' Return password to caller.
		Password = txtPassword.Text.Trim

		Me.Close()
	End Sub

	Private Sub btnSkipPackage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkipPackage.Click
		' Tell caller to skip searching package since we lack access to all its
		' properties.
		TryPassword = False

		Me.Close()
	End Sub

	''' <summary>
	''' The designer prompt text must contain the xxxxx marker for the package name to appear.
	''' </summary>
	Private Sub frmEnterPassword_Load( _
		ByVal sender As System.Object, _
		ByVal e As System.EventArgs) Handles MyBase.Load


		' Update prompt to include package name.
		lblPrompt.Text = Replace(lblPrompt.Text, "xxxxx", PackageName)

	End Sub

#End Region


End Class
