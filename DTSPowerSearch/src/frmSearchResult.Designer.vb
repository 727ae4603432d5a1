<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSearchResult
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSearchResult))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtPropertyValue = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblPropertyName = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblObjectName = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblObjectType = New System.Windows.Forms.Label
        Me.lblDtsPackage = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblServerName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(8, 288)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(73, 25)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        '
        'txtPropertyValue
        '
        Me.txtPropertyValue.AcceptsReturn = True
        Me.txtPropertyValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtPropertyValue.AutoSize = False
        Me.txtPropertyValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtPropertyValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPropertyValue.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPropertyValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPropertyValue.Location = New System.Drawing.Point(120, 168)
        Me.txtPropertyValue.MaxLength = 0
        Me.txtPropertyValue.Multiline = True
        Me.txtPropertyValue.Name = "txtPropertyValue"
        Me.txtPropertyValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPropertyValue.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPropertyValue.Size = New System.Drawing.Size(401, 105)
        Me.txtPropertyValue.TabIndex = 11
        Me.txtPropertyValue.Text = ""
        Me.txtPropertyValue.WordWrap = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(89, 17)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Property Value:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 138)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(89, 17)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Property Name:"
        '
        'lblPropertyName
        '
        Me.lblPropertyName.BackColor = System.Drawing.SystemColors.Control
        Me.lblPropertyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPropertyName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPropertyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPropertyName.Location = New System.Drawing.Point(120, 138)
        Me.lblPropertyName.Name = "lblPropertyName"
        Me.lblPropertyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPropertyName.Size = New System.Drawing.Size(385, 17)
        Me.lblPropertyName.TabIndex = 8
        Me.lblPropertyName.Text = "Property Name"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(89, 17)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Object Name:"
        '
        'lblObjectName
        '
        Me.lblObjectName.BackColor = System.Drawing.SystemColors.Control
        Me.lblObjectName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblObjectName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObjectName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblObjectName.Location = New System.Drawing.Point(120, 108)
        Me.lblObjectName.Name = "lblObjectName"
        Me.lblObjectName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblObjectName.Size = New System.Drawing.Size(385, 17)
        Me.lblObjectName.TabIndex = 6
        Me.lblObjectName.Text = "Object Name"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(89, 17)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Object Type:"
        '
        'lblObjectType
        '
        Me.lblObjectType.BackColor = System.Drawing.SystemColors.Control
        Me.lblObjectType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblObjectType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObjectType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblObjectType.Location = New System.Drawing.Point(120, 77)
        Me.lblObjectType.Name = "lblObjectType"
        Me.lblObjectType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblObjectType.Size = New System.Drawing.Size(385, 17)
        Me.lblObjectType.TabIndex = 4
        Me.lblObjectType.Text = "Object Type"
        '
        'lblDtsPackage
        '
        Me.lblDtsPackage.BackColor = System.Drawing.SystemColors.Control
        Me.lblDtsPackage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDtsPackage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDtsPackage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDtsPackage.Location = New System.Drawing.Point(120, 47)
        Me.lblDtsPackage.Name = "lblDtsPackage"
        Me.lblDtsPackage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDtsPackage.Size = New System.Drawing.Size(385, 17)
        Me.lblDtsPackage.TabIndex = 3
        Me.lblDtsPackage.Text = "DTS Package Name"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(89, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "DTS Package:"
        '
        'lblServerName
        '
        Me.lblServerName.BackColor = System.Drawing.SystemColors.Control
        Me.lblServerName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblServerName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServerName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblServerName.Location = New System.Drawing.Point(120, 16)
        Me.lblServerName.Name = "lblServerName"
        Me.lblServerName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblServerName.Size = New System.Drawing.Size(385, 17)
        Me.lblServerName.TabIndex = 1
        Me.lblServerName.Text = "Server / File Path Name"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(97, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Server / File Path:"
        '
        'frmSearchResult
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(539, 329)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtPropertyValue)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblPropertyName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblObjectName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblObjectType)
        Me.Controls.Add(Me.lblDtsPackage)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblServerName)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(8, 28)
        Me.Name = "frmSearchResult"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Search Result"
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents btnClose As System.Windows.Forms.Button
	Public WithEvents txtPropertyValue As System.Windows.Forms.TextBox
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents lblPropertyName As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents lblObjectName As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents lblObjectType As System.Windows.Forms.Label
	Public WithEvents lblDtsPackage As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lblServerName As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Dim components As System.ComponentModel.IContainer
#End Region 
End Class
