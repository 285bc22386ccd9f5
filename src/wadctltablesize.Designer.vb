Imports dramevel.bi.et.wad.ui.Forms

Partial Class WADctlTableSize
    Inherits UserControl

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing) Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            sTimer.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents trbCols As TrackBar
    Friend WithEvents trbRows As TrackBar
    Friend WithEvents pnlSizeContent As Panel
    Friend WithEvents nudRows As NumericUpDown
    Friend WithEvents lblRows As Label
    Friend WithEvents lblColumns As Label
    Friend WithEvents nudCOLs As NumericUpDown
    Friend WithEvents pnlColRows As Panel
    Friend WithEvents pnlCols As Panel
    Friend WithEvents pnlRows As Panel

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.trbCols = New TrackBar
        Me.trbRows = New TrackBar
        Me.pnlSizeContent = New Panel
        Me.nudRows = New NumericUpDown
        Me.nudCOLs = New NumericUpDown
        Me.lblRows = New Label
        Me.lblColumns = New Label
        Me.pnlColRows = New Panel
        Me.pnlCols = New Panel
        Me.pnlRows = New Panel

        CType(Me.trbCols, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCOLs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlColRows.SuspendLayout()
        Me.pnlCols.SuspendLayout()
        Me.pnlRows.SuspendLayout()
        Me.SuspendLayout()
        '
        'trbCols
        '
        Me.trbCols.BackColor = System.Drawing.SystemColors.Window
        Me.trbCols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trbCols.LargeChange = 1
        Me.trbCols.Location = New System.Drawing.Point(0, 0)
        Me.trbCols.Minimum = 1
        Me.trbCols.Name = "trbCols"
        Me.trbCols.Size = New System.Drawing.Size(423, 45)
        Me.trbCols.TabIndex = 30110
        Me.trbCols.Value = 3
        '
        'trbRows
        '
        Me.trbRows.BackColor = System.Drawing.SystemColors.Window
        Me.trbRows.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trbRows.LargeChange = 1
        Me.trbRows.Location = New System.Drawing.Point(0, 0)
        Me.trbRows.Maximum = 8
        Me.trbRows.Minimum = 1
        Me.trbRows.Name = "trbRows"
        Me.trbRows.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trbRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.trbRows.Size = New System.Drawing.Size(45, 237)
        Me.trbRows.TabIndex = 30120
        Me.trbRows.Value = 7
        '
        'pnlSizeContent
        '
        Me.pnlSizeContent.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right)
        Me.pnlSizeContent.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.pnlSizeContent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSizeContent.Location = New System.Drawing.Point(65, 65)
        Me.pnlSizeContent.Name = "pnlSizeContent"
        Me.pnlSizeContent.Size = New System.Drawing.Size(425, 239)
        Me.pnlSizeContent.TabIndex = 30210
        '
        'nudRows
        '
        Me.nudRows.Location = New System.Drawing.Point(110, 10)
        Me.nudRows.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRows.Name = "nudRows"
        Me.nudRows.Size = New System.Drawing.Size(60, 20)
        Me.nudRows.TabIndex = 30320
        Me.nudRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRows.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'nudCOLs
        '
        Me.nudCOLs.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.nudCOLs.Location = New System.Drawing.Point(350, 10)
        Me.nudCOLs.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCOLs.Name = "nudCOLs"
        Me.nudCOLs.Size = New System.Drawing.Size(60, 20)
        Me.nudCOLs.TabIndex = 30340
        Me.nudCOLs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCOLs.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'lblRows
        '
        Me.lblRows.Location = New System.Drawing.Point(10, 10)
        Me.lblRows.Name = "lblRows"
        Me.lblRows.Size = New System.Drawing.Size(100, 20)
        Me.lblRows.TabIndex = 30310
        Me.lblRows.Text = "Rows"
        Me.lblRows.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColumns
        '
        Me.lblColumns.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.lblColumns.Location = New System.Drawing.Point(254, 10)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 20)
        Me.lblColumns.TabIndex = 30330
        Me.lblColumns.Text = "Columns"
        Me.lblColumns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlColRows
        '
        Me.pnlColRows.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right)
        Me.pnlColRows.BackColor = System.Drawing.SystemColors.Window
        Me.pnlColRows.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColRows.Controls.Add(Me.nudCOLs)
        Me.pnlColRows.Controls.Add(Me.lblColumns)
        Me.pnlColRows.Controls.Add(Me.nudRows)
        Me.pnlColRows.Controls.Add(Me.lblRows)
        Me.pnlColRows.Location = New System.Drawing.Point(65, 312)
        Me.pnlColRows.Name = "pnlColRows"
        Me.pnlColRows.Size = New System.Drawing.Size(425, 40)
        Me.pnlColRows.TabIndex = 30300
        '
        'pnlCols
        '
        Me.pnlCols.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right)
        Me.pnlCols.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCols.Controls.Add(Me.trbCols)
        Me.pnlCols.Location = New System.Drawing.Point(65, 10)
        Me.pnlCols.Name = "pnlCols"
        Me.pnlCols.Size = New System.Drawing.Size(425, 47)
        Me.pnlCols.TabIndex = 14
        '
        'pnlRows
        '
        Me.pnlRows.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left)
        Me.pnlRows.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRows.Controls.Add(Me.trbRows)
        Me.pnlRows.Location = New System.Drawing.Point(10, 65)
        Me.pnlRows.Name = "pnlRows"
        Me.pnlRows.Size = New System.Drawing.Size(47, 239)
        Me.pnlRows.TabIndex = 15
        '
        'WADctlTableSize
        '
        Me.Controls.Add(Me.pnlCols)
        Me.Controls.Add(Me.pnlColRows)
        Me.Controls.Add(Me.pnlSizeContent)
        Me.Controls.Add(Me.pnlRows)
        Me.Name = "WADctlTableSize"
        Me.Size = New System.Drawing.Size(500, 360)
        CType(Me.trbCols, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCOLs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlColRows.ResumeLayout(False)
        Me.pnlCols.ResumeLayout(False)
        Me.pnlRows.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
