Option Strict Off
Option Explicit On
Partial Class WADdlgHTMLMaintainTableStyles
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
	Friend WithEvents DtsTableStyles1 As DTSTableStyles
    Friend WithEvents btnOK As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents btnCancel As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents dtgTableStyles As dramevel.bi.et.wad.ui.Forms.DataGrid
    Friend WithEvents btnSaveNow As dramevel.bi.et.wad.ui.Forms.Button
'NOTE: The following procedure is required by the Windows Form Designer
'It can be modified using the Windows Form Designer.
'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resFileManager As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WADdlgHTMLMaintainTableStyles))
        Me.DtsTableStyles1 = New DTSTableStyles
        Me.dtgTableStyles = New dramevel.bi.et.wad.ui.Forms.DataGrid
        Me.btnOK = New dramevel.bi.et.wad.ui.Forms.Button
        Me.btnCancel = New dramevel.bi.et.wad.ui.Forms.Button
        Me.btnSaveNow = New dramevel.bi.et.wad.ui.Forms.Button
        CType(Me.DtsTableStyles1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgTableStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DtsTableStyles1
        '
        Me.DtsTableStyles1.DataSetName = "DTSTableStyles"
        Me.DtsTableStyles1.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'dtgTableStyles
        '
        Me.dtgTableStyles.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.dtgTableStyles.DataMember = ""
        Me.dtgTableStyles.DataSource = Me.DtsTableStyles1.TABLESTYLES
        Me.dtgTableStyles.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgTableStyles.Location = New System.Drawing.Point(0, 0)
        Me.dtgTableStyles.Name = "dtgTableStyles"
        Me.dtgTableStyles.Size = New System.Drawing.Size(576, 184)
        Me.dtgTableStyles.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(400, 193)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(488, 192)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnSaveNow
        '
        Me.btnSaveNow.AccessibleDescription = "Saves current Content to Disk"
        Me.btnSaveNow.Location = New System.Drawing.Point(16, 192)
        Me.btnSaveNow.Name = "btnSaveNow"
        Me.btnSaveNow.Size = New System.Drawing.Size(40, 24)
        Me.btnSaveNow.TabIndex = 3
        '
        'WADfrmHTMLMaintainTableStyles
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(576, 221)
        Me.Controls.Add(Me.btnSaveNow)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.dtgTableStyles)
        Me.Icon = CType(resFileManager.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "WADfrmHTMLMaintainTableStyles"
        Me.Text = "Maintain Table Styles"
        CType(Me.DtsTableStyles1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgTableStyles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
