Partial Class frmNagScreen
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
    Public WithEvents lblDays As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btnBuy As System.Windows.Forms.Button
    Public WithEvents btnUnlock As System.Windows.Forms.Button
    Public WithEvents btnContinue As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnBuy = New System.Windows.Forms.Button()
        Me.btnUnlock = New System.Windows.Forms.Button()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(360, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DTS Power Search - Trial Version"
        '
        'lblDays
        '
        Me.lblDays.Location = New System.Drawing.Point(16, 48)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(360, 33)
        Me.lblDays.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(360, 33)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "If you have bought the program, click Unlock and enter the registration code you " & _
            "received."
        '
        'btnBuy
        '
        Me.btnBuy.Location = New System.Drawing.Point(16, 136)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.Size = New System.Drawing.Size(73, 25)
        Me.btnBuy.TabIndex = 3
        Me.btnBuy.Text = "Buy"
        '
        'btnUnlock
        '
        Me.btnUnlock.Location = New System.Drawing.Point(104, 136)
        Me.btnUnlock.Name = "btnUnlock"
        Me.btnUnlock.Size = New System.Drawing.Size(73, 25)
        Me.btnUnlock.TabIndex = 4
        Me.btnUnlock.Text = "Unlock"
        '
        'btnContinue
        '
        Me.btnContinue.Location = New System.Drawing.Point(192, 136)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(73, 25)
        Me.btnContinue.TabIndex = 5
        Me.btnContinue.Text = "Continue"
        '
        'frmNagScreen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 177)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDays)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnBuy)
        Me.Controls.Add(Me.btnUnlock)
        Me.Controls.Add(Me.btnContinue)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNagScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DTS Power Search"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
