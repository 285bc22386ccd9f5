Option Strict Off
Option Explicit On

Partial Class WADdlgHTMLSplitCell
#Region "Windows Form Designer generated code "
	Inherits dramevel.bi.et.wad.ui.Forms.Form
	
	Private components As System.ComponentModel.IContainer
	Friend WithEvents trbCols As dramevel.bi.et.wad.ui.Forms.TrackBar
	Friend WithEvents btnOK As dramevel.bi.et.wad.ui.Forms.Button
	Friend WithEvents trbRows As dramevel.bi.et.wad.ui.Forms.TrackBar
	Friend WithEvents Panel1 As dramevel.bi.et.wad.ui.Forms.Panel
    Friend WithEvents btnCancel As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents rbnFillAll As dramevel.bi.et.wad.ui.Forms.RadioButton
	Friend WithEvents rbnFillFirst As dramevel.bi.et.wad.ui.Forms.RadioButton
	
	
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
			sTimer.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	

	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.trbCols = New dramevel.bi.et.wad.ui.Forms.TrackBar
        Me.btnOK = New dramevel.bi.et.wad.ui.Forms.Button
        Me.trbRows = New dramevel.bi.et.wad.ui.Forms.TrackBar
        Me.Panel1 = New dramevel.bi.et.wad.ui.Forms.Panel
        Me.btnCancel = New dramevel.bi.et.wad.ui.Forms.Button
        Me.rbnFillAll = New dramevel.bi.et.wad.ui.Forms.RadioButton
        Me.rbnFillFirst = New dramevel.bi.et.wad.ui.Forms.RadioButton
        CType(Me.trbCols, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbRows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'trbCols
        '
        Me.trbCols.Location = New System.Drawing.Point(32, 0)
        Me.trbCols.Minimum = 1
        Me.trbCols.Name = "trbCols"
        Me.trbCols.Size = New System.Drawing.Size(200, 42)
        Me.trbCols.TabIndex = 1
        Me.trbCols.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.trbCols.Value = 3
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(0, 168)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 28)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&OK"
        '
        'trbRows
        '
        Me.trbRows.LargeChange = 2
        Me.trbRows.Location = New System.Drawing.Point(0, 24)
        Me.trbRows.Maximum = 8
        Me.trbRows.Minimum = 1
        Me.trbRows.Name = "trbRows"
        Me.trbRows.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trbRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.trbRows.Size = New System.Drawing.Size(42, 112)
        Me.trbRows.TabIndex = 5
        Me.trbRows.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.trbRows.Value = 7
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(40, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(184, 96)
        Me.Panel1.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(88, 168)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 28)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "&Cancel"
        '
        'rbnFillAll
        '
        Me.rbnFillAll.Location = New System.Drawing.Point(128, 136)
        Me.rbnFillAll.Name = "rbnFillAll"
        Me.rbnFillAll.TabIndex = 9
        Me.rbnFillAll.Text = "Fill All Cells"
        '
        'rbnFillFirst
        '
        Me.rbnFillFirst.Checked = True
        Me.rbnFillFirst.Location = New System.Drawing.Point(16, 136)
        Me.rbnFillFirst.Name = "rbnFillFirst"
        Me.rbnFillFirst.TabIndex = 10
        Me.rbnFillFirst.TabStop = True
        Me.rbnFillFirst.Text = "Fill Top Left Cell"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 197)
        Me.Controls.Add(Me.rbnFillFirst)
        Me.Controls.Add(Me.rbnFillAll)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.trbRows)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.trbCols)
        Me.Name = "Form1"
        Me.Text = "Split Cell"
        CType(Me.trbCols, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbRows, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
