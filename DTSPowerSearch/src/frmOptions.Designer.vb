Partial Class frmOptions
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
    Public WithEvents lblMaxSearchResults As System.Windows.Forms.Label
    Public WithEvents txtMaxSearchResults As System.Windows.Forms.TextBox
    Public WithEvents chkCaseSensitive As System.Windows.Forms.CheckBox
    Public WithEvents chkScanForServers As System.Windows.Forms.CheckBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents chkCompiled As System.Windows.Forms.CheckBox
    Public WithEvents chkCultureInvariant As System.Windows.Forms.CheckBox
    Public WithEvents chkEcmaScript As System.Windows.Forms.CheckBox
    Public WithEvents chkExplicitCapture As System.Windows.Forms.CheckBox
    Public WithEvents chkIgnorePatternWhitespace As System.Windows.Forms.CheckBox
    Public WithEvents chkMultiline As System.Windows.Forms.CheckBox
    Public WithEvents chkRightToLeft As System.Windows.Forms.CheckBox
    Public WithEvents chkSingleLine As System.Windows.Forms.CheckBox
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMaxSearchResults = New System.Windows.Forms.Label()
        Me.txtMaxSearchResults = New System.Windows.Forms.TextBox()
        Me.chkCaseSensitive = New System.Windows.Forms.CheckBox()
        Me.chkScanForServers = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkCompiled = New System.Windows.Forms.CheckBox()
        Me.chkCultureInvariant = New System.Windows.Forms.CheckBox()
        Me.chkEcmaScript = New System.Windows.Forms.CheckBox()
        Me.chkExplicitCapture = New System.Windows.Forms.CheckBox()
        Me.chkIgnorePatternWhitespace = New System.Windows.Forms.CheckBox()
        Me.chkMultiline = New System.Windows.Forms.CheckBox()
        Me.chkRightToLeft = New System.Windows.Forms.CheckBox()
        Me.chkSingleLine = New System.Windows.Forms.CheckBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMaxSearchResults
        '
        Me.lblMaxSearchResults.Location = New System.Drawing.Point(16, 20)
        Me.lblMaxSearchResults.Name = "lblMaxSearchResults"
        Me.lblMaxSearchResults.Size = New System.Drawing.Size(128, 17)
        Me.lblMaxSearchResults.TabIndex = 0
        Me.lblMaxSearchResults.Text = "Maximum search results:"
        '
        'txtMaxSearchResults
        '
        Me.txtMaxSearchResults.Location = New System.Drawing.Point(152, 16)
        Me.txtMaxSearchResults.Name = "txtMaxSearchResults"
        Me.txtMaxSearchResults.Size = New System.Drawing.Size(80, 20)
        Me.txtMaxSearchResults.TabIndex = 1
        Me.txtMaxSearchResults.Text = ""
        '
        'chkCaseSensitive
        '
        Me.chkCaseSensitive.Location = New System.Drawing.Point(16, 48)
        Me.chkCaseSensitive.Name = "chkCaseSensitive"
        Me.chkCaseSensitive.Size = New System.Drawing.Size(240, 17)
        Me.chkCaseSensitive.TabIndex = 2
        Me.chkCaseSensitive.Text = "Case sensitive search"
        '
        'chkScanForServers
        '
        Me.chkScanForServers.Location = New System.Drawing.Point(16, 72)
        Me.chkScanForServers.Name = "chkScanForServers"
        Me.chkScanForServers.Size = New System.Drawing.Size(240, 17)
        Me.chkScanForServers.TabIndex = 3
        Me.chkScanForServers.Text = "Scan for new SQL Servers on start"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkCompiled)
        Me.Frame1.Controls.Add(Me.chkCultureInvariant)
        Me.Frame1.Controls.Add(Me.chkEcmaScript)
        Me.Frame1.Controls.Add(Me.chkExplicitCapture)
        Me.Frame1.Controls.Add(Me.chkIgnorePatternWhitespace)
        Me.Frame1.Controls.Add(Me.chkMultiline)
        Me.Frame1.Controls.Add(Me.chkRightToLeft)
        Me.Frame1.Controls.Add(Me.chkSingleLine)
        Me.Frame1.Location = New System.Drawing.Point(16, 104)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(368, 128)
        Me.Frame1.TabIndex = 4
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Regular expression options"
        '
        'chkCompiled
        '
        Me.chkCompiled.Location = New System.Drawing.Point(16, 24)
        Me.chkCompiled.Name = "chkCompiled"
        Me.chkCompiled.Size = New System.Drawing.Size(168, 17)
        Me.chkCompiled.TabIndex = 5
        Me.chkCompiled.Text = "Compiled"
        '
        'chkCultureInvariant
        '
        Me.chkCultureInvariant.Location = New System.Drawing.Point(16, 48)
        Me.chkCultureInvariant.Name = "chkCultureInvariant"
        Me.chkCultureInvariant.Size = New System.Drawing.Size(168, 17)
        Me.chkCultureInvariant.TabIndex = 6
        Me.chkCultureInvariant.Text = "Culture invariant"
        '
        'chkEcmaScript
        '
        Me.chkEcmaScript.Location = New System.Drawing.Point(16, 72)
        Me.chkEcmaScript.Name = "chkEcmaScript"
        Me.chkEcmaScript.Size = New System.Drawing.Size(168, 17)
        Me.chkEcmaScript.TabIndex = 7
        Me.chkEcmaScript.Text = "ECMAScript"
        '
        'chkExplicitCapture
        '
        Me.chkExplicitCapture.Location = New System.Drawing.Point(16, 96)
        Me.chkExplicitCapture.Name = "chkExplicitCapture"
        Me.chkExplicitCapture.Size = New System.Drawing.Size(168, 17)
        Me.chkExplicitCapture.TabIndex = 8
        Me.chkExplicitCapture.Text = "Explicit capture"
        '
        'chkIgnorePatternWhitespace
        '
        Me.chkIgnorePatternWhitespace.Location = New System.Drawing.Point(192, 24)
        Me.chkIgnorePatternWhitespace.Name = "chkIgnorePatternWhitespace"
        Me.chkIgnorePatternWhitespace.Size = New System.Drawing.Size(168, 17)
        Me.chkIgnorePatternWhitespace.TabIndex = 9
        Me.chkIgnorePatternWhitespace.Text = "Ignore pattern whitespace"
        '
        'chkMultiline
        '
        Me.chkMultiline.Location = New System.Drawing.Point(192, 48)
        Me.chkMultiline.Name = "chkMultiline"
        Me.chkMultiline.Size = New System.Drawing.Size(168, 17)
        Me.chkMultiline.TabIndex = 10
        Me.chkMultiline.Text = "Multiline"
        '
        'chkRightToLeft
        '
        Me.chkRightToLeft.Location = New System.Drawing.Point(192, 72)
        Me.chkRightToLeft.Name = "chkRightToLeft"
        Me.chkRightToLeft.Size = New System.Drawing.Size(168, 17)
        Me.chkRightToLeft.TabIndex = 11
        Me.chkRightToLeft.Text = "Right to left"
        '
        'chkSingleLine
        '
        Me.chkSingleLine.Location = New System.Drawing.Point(192, 96)
        Me.chkSingleLine.Name = "chkSingleLine"
        Me.chkSingleLine.Size = New System.Drawing.Size(168, 17)
        Me.chkSingleLine.TabIndex = 12
        Me.chkSingleLine.Text = "Single line"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(16, 248)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(73, 25)
        Me.btnOk.TabIndex = 13
        Me.btnOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(104, 248)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 25)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(400, 289)
        Me.Controls.Add(Me.lblMaxSearchResults)
        Me.Controls.Add(Me.txtMaxSearchResults)
        Me.Controls.Add(Me.chkCaseSensitive)
        Me.Controls.Add(Me.chkScanForServers)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmOptions"
        Me.Text = "Options"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
