Option Strict On
Option Explicit On 

Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class frmExport
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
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
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtFileName As System.Windows.Forms.TextBox
	Public WithEvents btnBrowse As System.Windows.Forms.Button
	Friend WithEvents btnExport As System.Windows.Forms.Button
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents chkOpenFile As System.Windows.Forms.CheckBox
	Friend WithEvents cboExportFormat As System.Windows.Forms.ComboBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.cboExportFormat = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtFileName = New System.Windows.Forms.TextBox
		Me.btnBrowse = New System.Windows.Forms.Button
		Me.btnExport = New System.Windows.Forms.Button
		Me.btnClose = New System.Windows.Forms.Button
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
		Me.chkOpenFile = New System.Windows.Forms.CheckBox
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(24, 22)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(100, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Export format:"
		'
		'cboExportFormat
		'
		Me.cboExportFormat.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.cboExportFormat.Items.AddRange(New Object() {"CSV", "XML"})
		Me.cboExportFormat.Location = New System.Drawing.Point(122, 20)
		Me.cboExportFormat.Name = "cboExportFormat"
		Me.cboExportFormat.Size = New System.Drawing.Size(278, 21)
		Me.cboExportFormat.TabIndex = 1
		Me.cboExportFormat.Text = "XML"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(24, 58)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(88, 16)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "File Name:"
		'
		'txtFileName
		'
		Me.txtFileName.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.txtFileName.Location = New System.Drawing.Point(122, 56)
		Me.txtFileName.Name = "txtFileName"
		Me.txtFileName.Size = New System.Drawing.Size(278, 20)
		Me.txtFileName.TabIndex = 3
		Me.txtFileName.Text = ""
		'
		'btnBrowse
		'
		Me.btnBrowse.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.btnBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnBrowse.Location = New System.Drawing.Point(412, 54)
		Me.btnBrowse.Name = "btnBrowse"
		Me.btnBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnBrowse.Size = New System.Drawing.Size(64, 25)
		Me.btnBrowse.TabIndex = 4
		Me.btnBrowse.Text = "Browse..."
		'
		'btnExport
		'
		Me.btnExport.Location = New System.Drawing.Point(22, 123)
		Me.btnExport.Name = "btnExport"
		Me.btnExport.TabIndex = 5
		Me.btnExport.Text = "Export"
		'
		'btnClose
		'
		Me.btnClose.Location = New System.Drawing.Point(112, 123)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.TabIndex = 6
		Me.btnClose.Text = "Close"
		'
		'SaveFileDialog1
		'
		Me.SaveFileDialog1.Filter = "XML|*.xml|CSV|*.csv"
		Me.SaveFileDialog1.Title = "Export Search Results to File"
		'
		'chkOpenFile
		'
		Me.chkOpenFile.Location = New System.Drawing.Point(122, 80)
		Me.chkOpenFile.Name = "chkOpenFile"
		Me.chkOpenFile.Size = New System.Drawing.Size(232, 16)
		Me.chkOpenFile.TabIndex = 7
		Me.chkOpenFile.Text = "Open file when done exporting"
		'
		'frmExport
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(488, 158)
		Me.Controls.Add(Me.chkOpenFile)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.btnExport)
		Me.Controls.Add(Me.btnBrowse)
		Me.Controls.Add(Me.txtFileName)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.cboExportFormat)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Name = "frmExport"
		Me.Text = "Export Search Results"
		Me.ResumeLayout(False)

	End Sub

End Class
