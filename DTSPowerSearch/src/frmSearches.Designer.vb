Partial Class frmSearches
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
    Public WithEvents lvSearches As System.Windows.Forms.ListView
    Public WithEvents colName As System.Windows.Forms.ColumnHeader
    Public WithEvents colText As System.Windows.Forms.ColumnHeader
    Public WithEvents colType As System.Windows.Forms.ColumnHeader
    Public WithEvents colModified As System.Windows.Forms.ColumnHeader
    Public WithEvents btnOpen As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvSearches = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colText = New System.Windows.Forms.ColumnHeader()
        Me.colType = New System.Windows.Forms.ColumnHeader()
        Me.colModified = New System.Windows.Forms.ColumnHeader()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvSearches
        '
        Me.lvSearches.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvSearches.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colText, Me.colType, Me.colModified})
        Me.lvSearches.FullRowSelect = True
        Me.lvSearches.GridLines = True
        Me.lvSearches.HideSelection = False
        Me.lvSearches.Location = New System.Drawing.Point(8, 8)
        Me.lvSearches.MultiSelect = False
        Me.lvSearches.Name = "lvSearches"
        Me.lvSearches.Size = New System.Drawing.Size(512, 232)
        Me.lvSearches.TabIndex = 0
        Me.lvSearches.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 140
        '
        'colText
        '
        Me.colText.Text = "Search Text"
        Me.colText.Width = 140
        '
        'colType
        '
        Me.colType.Text = "Search Type"
        Me.colType.Width = 100
        '
        'colModified
        '
        Me.colModified.Text = "Modified"
        Me.colModified.Width = 120
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Location = New System.Drawing.Point(8, 252)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(73, 25)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(96, 252)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'frmSearches
        '
        Me.AcceptButton = Me.btnOpen
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(528, 289)
        Me.Controls.Add(Me.lvSearches)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmSearches"
        Me.Text = "Open Search"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
