Imports System.Windows.Forms

Partial Public Class frmEnterPassword
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents lblPrompt As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtPassword As System.Windows.Forms.TextBox
	Friend WithEvents btnTryPassword As System.Windows.Forms.Button
	Friend WithEvents btnSkipPackage As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblPrompt = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtPassword = New System.Windows.Forms.TextBox
		Me.btnTryPassword = New System.Windows.Forms.Button
		Me.btnSkipPackage = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'lblPrompt
		'
		Me.lblPrompt.Location = New System.Drawing.Point(8, 8)
		Me.lblPrompt.Name = "lblPrompt"
		Me.lblPrompt.Size = New System.Drawing.Size(384, 56)
		Me.lblPrompt.TabIndex = 0
		Me.lblPrompt.Text = "Package xxxxx is password protected and none of the passwords in your list will o" & _
		"pen it.  Specify package owner password below:"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 80)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(64, 16)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "Password:"
		'
		'txtPassword
		'
		Me.txtPassword.Location = New System.Drawing.Point(72, 78)
		Me.txtPassword.Name = "txtPassword"
		Me.txtPassword.PasswordChar = Microsoft.VisualBasic.ChrW(42)
		Me.txtPassword.Size = New System.Drawing.Size(224, 20)
		Me.txtPassword.TabIndex = 2
		Me.txtPassword.Text = ""
		'
		'btnTryPassword
		'
		Me.btnTryPassword.Location = New System.Drawing.Point(8, 120)
		Me.btnTryPassword.Name = "btnTryPassword"
		Me.btnTryPassword.Size = New System.Drawing.Size(96, 24)
		Me.btnTryPassword.TabIndex = 3
		Me.btnTryPassword.Text = "Try Password"
		'
		'btnSkipPackage
		'
		Me.btnSkipPackage.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSkipPackage.Location = New System.Drawing.Point(112, 120)
		Me.btnSkipPackage.Name = "btnSkipPackage"
		Me.btnSkipPackage.Size = New System.Drawing.Size(96, 24)
		Me.btnSkipPackage.TabIndex = 4
		Me.btnSkipPackage.Text = "Skip Package"
		'
		'frmEnterPassword
		'
		Me.AcceptButton = Me.btnTryPassword
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnSkipPackage
		Me.ClientSize = New System.Drawing.Size(408, 156)
		Me.Controls.Add(Me.btnSkipPackage)
		Me.Controls.Add(Me.btnTryPassword)
		Me.Controls.Add(Me.txtPassword)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblPrompt)
		Me.Name = "frmEnterPassword"
		Me.Text = "Enter Password"
		Me.ResumeLayout(False)

	End Sub

End Class
