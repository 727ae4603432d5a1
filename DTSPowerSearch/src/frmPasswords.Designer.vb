Partial Class frmPasswords
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtPasswords As System.Windows.Forms.TextBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents optSkipPackage As System.Windows.Forms.RadioButton
    Public WithEvents optPromptForPassword As System.Windows.Forms.RadioButton
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPasswords = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.optSkipPackage = New System.Windows.Forms.RadioButton()
        Me.optPromptForPassword = New System.Windows.Forms.RadioButton()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(385, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Passwords to try on password protected DTS packages, one per line:"
        '
        'txtPasswords
        '
        Me.txtPasswords.AcceptsReturn = True
        Me.txtPasswords.Location = New System.Drawing.Point(16, 40)
        Me.txtPasswords.Multiline = True
        Me.txtPasswords.Name = "txtPasswords"
        Me.txtPasswords.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPasswords.Size = New System.Drawing.Size(368, 136)
        Me.txtPasswords.TabIndex = 1
        Me.txtPasswords.Text = ""
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.optSkipPackage)
        Me.Frame1.Controls.Add(Me.optPromptForPassword)
        Me.Frame1.Location = New System.Drawing.Point(16, 184)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(368, 72)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "When none of these passwords opens a package"
        '
        'optSkipPackage
        '
        Me.optSkipPackage.Location = New System.Drawing.Point(24, 20)
        Me.optSkipPackage.Name = "optSkipPackage"
        Me.optSkipPackage.Size = New System.Drawing.Size(240, 17)
        Me.optSkipPackage.TabIndex = 3
        Me.optSkipPackage.TabStop = True
        Me.optSkipPackage.Text = "Skip package"
        '
        'optPromptForPassword
        '
        Me.optPromptForPassword.Location = New System.Drawing.Point(24, 44)
        Me.optPromptForPassword.Name = "optPromptForPassword"
        Me.optPromptForPassword.Size = New System.Drawing.Size(240, 17)
        Me.optPromptForPassword.TabIndex = 4
        Me.optPromptForPassword.TabStop = True
        Me.optPromptForPassword.Text = "Prompt for password"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(16, 272)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(73, 25)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(104, 272)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmPasswords
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(400, 313)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPasswords)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmPasswords"
        Me.Text = "Package Passwords"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
