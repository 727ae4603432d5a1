Option Strict Off
Option Explicit On
Partial Friend Class frmLicense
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents btnDontAgree As System.Windows.Forms.Button
    Public WithEvents btnAgree As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLicense))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnDontAgree = New System.Windows.Forms.Button
        Me.btnAgree = New System.Windows.Forms.Button
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(8, 304)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(65, 25)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.Visible = False
        '
        'btnDontAgree
        '
        Me.btnDontAgree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDontAgree.BackColor = System.Drawing.SystemColors.Control
        Me.btnDontAgree.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDontAgree.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDontAgree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDontAgree.Location = New System.Drawing.Point(320, 304)
        Me.btnDontAgree.Name = "btnDontAgree"
        Me.btnDontAgree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDontAgree.Size = New System.Drawing.Size(89, 25)
        Me.btnDontAgree.TabIndex = 2
        Me.btnDontAgree.Text = "I Don't Agree"
        '
        'btnAgree
        '
        Me.btnAgree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgree.BackColor = System.Drawing.SystemColors.Control
        Me.btnAgree.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAgree.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAgree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAgree.Location = New System.Drawing.Point(8, 304)
        Me.btnAgree.Name = "btnAgree"
        Me.btnAgree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAgree.Size = New System.Drawing.Size(289, 25)
        Me.btnAgree.TabIndex = 1
        Me.btnAgree.Text = "I Have Read the License Agreement and Agree With It"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(587, 288)
        Me.RichTextBox1.TabIndex = 4
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'frmLicense
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(587, 350)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDontAgree)
        Me.Controls.Add(Me.btnAgree)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(8, 28)
        Me.Name = "frmLicense"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "License Agreement"
        Me.ResumeLayout(False)

    End Sub
End Class
