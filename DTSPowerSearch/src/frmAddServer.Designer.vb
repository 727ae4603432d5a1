Partial Class frmAddServer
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
    Public WithEvents lblServer As System.Windows.Forms.Label
    Public WithEvents txtServer As System.Windows.Forms.TextBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents chkWindows As System.Windows.Forms.RadioButton
    Public WithEvents chkSqlServer As System.Windows.Forms.RadioButton
    Public WithEvents lblUserId As System.Windows.Forms.Label
    Public WithEvents txtUserId As System.Windows.Forms.TextBox
    Public WithEvents lblPassword As System.Windows.Forms.Label
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkWindows = New System.Windows.Forms.RadioButton()
        Me.chkSqlServer = New System.Windows.Forms.RadioButton()
        Me.lblUserId = New System.Windows.Forms.Label()
        Me.txtUserId = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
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
        Me.Label1.Text = "Add a SQL Server whose DTS packages are to be searched."
        '
        'lblServer
        '
        Me.lblServer.Location = New System.Drawing.Point(16, 52)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(72, 17)
        Me.lblServer.TabIndex = 1
        Me.lblServer.Text = "Server name:"
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(96, 48)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(224, 20)
        Me.txtServer.TabIndex = 2
        Me.txtServer.Text = ""
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkWindows)
        Me.Frame1.Controls.Add(Me.chkSqlServer)
        Me.Frame1.Controls.Add(Me.lblUserId)
        Me.Frame1.Controls.Add(Me.txtUserId)
        Me.Frame1.Controls.Add(Me.lblPassword)
        Me.Frame1.Controls.Add(Me.txtPassword)
        Me.Frame1.Location = New System.Drawing.Point(16, 80)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(304, 128)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Authentication"
        '
        'chkWindows
        '
        Me.chkWindows.Checked = True
        Me.chkWindows.Location = New System.Drawing.Point(24, 24)
        Me.chkWindows.Name = "chkWindows"
        Me.chkWindows.Size = New System.Drawing.Size(169, 17)
        Me.chkWindows.TabIndex = 4
        Me.chkWindows.TabStop = True
        Me.chkWindows.Text = "Windows"
        '
        'chkSqlServer
        '
        Me.chkSqlServer.Location = New System.Drawing.Point(24, 48)
        Me.chkSqlServer.Name = "chkSqlServer"
        Me.chkSqlServer.Size = New System.Drawing.Size(81, 17)
        Me.chkSqlServer.TabIndex = 5
        Me.chkSqlServer.TabStop = True
        Me.chkSqlServer.Text = "SQL Server"
        '
        'lblUserId
        '
        Me.lblUserId.Enabled = False
        Me.lblUserId.Location = New System.Drawing.Point(48, 73)
        Me.lblUserId.Name = "lblUserId"
        Me.lblUserId.Size = New System.Drawing.Size(57, 17)
        Me.lblUserId.TabIndex = 6
        Me.lblUserId.Text = "User Id:"
        '
        'txtUserId
        '
        Me.txtUserId.Enabled = False
        Me.txtUserId.Location = New System.Drawing.Point(112, 72)
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.Size = New System.Drawing.Size(176, 20)
        Me.txtUserId.TabIndex = 7
        Me.txtUserId.Text = ""
        '
        'lblPassword
        '
        Me.lblPassword.Enabled = False
        Me.lblPassword.Location = New System.Drawing.Point(48, 96)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(57, 17)
        Me.lblPassword.TabIndex = 8
        Me.lblPassword.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(112, 96)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(176, 20)
        Me.txtPassword.TabIndex = 9
        Me.txtPassword.Text = ""
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(16, 224)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(73, 25)
        Me.btnOk.TabIndex = 10
        Me.btnOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(104, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 25)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'frmAddServer
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(400, 265)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblServer)
        Me.Controls.Add(Me.txtServer)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAddServer"
        Me.Text = "Add Server"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
