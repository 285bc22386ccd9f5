Partial Class WADctlHTMLEditTable
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlSize As dramevel.bi.et.wad.wadhtmlediting.WADctlTableSize
    Friend WithEvents DtsTableStyles1 As DTSTableStyles
    Friend WithEvents lblWidth As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblHeight As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents cmbTableStyle As dramevel.bi.et.wad.ui.Forms.ComboBox
    Friend WithEvents txtSizeHeight As dramevel.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents txtSizeWidth As dramevel.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents nudNumHeaderRow As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents grpHeaderRows As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents lblHeader As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents dtvTableStyles As System.Data.DataView
    Friend WithEvents grpTableStylePattern As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents btnMaintainTableStyles As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents txtSummary As WADHTMLDTSBoundTextedit
    Friend WithEvents grpSummary As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents grpSize As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents grpTableContent As dramevel.bi.et.wad.ui.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.grpSummary = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.txtSummary = New WADHTMLDTSBoundTextedit
        Me.grpTableStylePattern = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.cmbTableStyle = New dramevel.bi.et.wad.ui.Forms.ComboBox
        Me.dtvTableStyles = New System.Data.DataView
        Me.DtsTableStyles1 = New DTSTableStyles
        Me.btnMaintainTableStyles = New dramevel.bi.et.wad.ui.Forms.Button
        Me.ctlSize = New WADctlTableSize
        Me.grpHeaderRows = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.lblHeader = New dramevel.bi.et.wad.ui.Forms.Label
        Me.nudNumHeaderRow = New dramevel.bi.et.wad.ui.Forms.NumericUpDown
        Me.grpSize = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.txtSizeHeight = New dramevel.bi.et.wad.ui.Forms.TextBox
        Me.txtSizeWidth = New dramevel.bi.et.wad.ui.Forms.TextBox
        Me.lblHeight = New dramevel.bi.et.wad.ui.Forms.Label
        Me.lblWidth = New dramevel.bi.et.wad.ui.Forms.Label
        Me.grpTableContent = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.grpSummary.SuspendLayout()
        Me.grpTableStylePattern.SuspendLayout()
        CType(Me.dtvTableStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtsTableStyles1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHeaderRows.SuspendLayout()
        CType(Me.nudNumHeaderRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSize.SuspendLayout()
        Me.grpTableContent.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.txtSummary)
        Me.grpSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSummary.Location = New System.Drawing.Point(0, 328)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(352, 48)
        Me.grpSummary.TabIndex = 17
        Me.grpSummary.Text = "Summary"
        Me.grpSummary.Visible = False
        '
        'txtSummary
        '
        Me.txtSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSummary.Charlist = ""
        Me.txtSummary.InitReg = ""
        Me.txtSummary.Location = New System.Drawing.Point(8, 18)
        Me.txtSummary.Name = "txtSummary"
        Me.txtSummary.RegKeyAppKey = ""
        Me.txtSummary.RegKeyValueKey = ""
        Me.txtSummary.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.BasisConfig
        Me.txtSummary.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.modeNone
        Me.txtSummary.Size = New System.Drawing.Size(336, 20)
        Me.txtSummary.TabIndex = 3
        Me.txtSummary.Text = ""
        Me.txtSummary.UseNativeCasing = True
        '
        'grpTableStylePattern
        '
        Me.grpTableStylePattern.Controls.Add(Me.cmbTableStyle)
        Me.grpTableStylePattern.Controls.Add(Me.btnMaintainTableStyles)
        Me.grpTableStylePattern.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTableStylePattern.Location = New System.Drawing.Point(0, 272)
        Me.grpTableStylePattern.Name = "grpTableStylePattern"
        Me.grpTableStylePattern.Size = New System.Drawing.Size(352, 48)
        Me.grpTableStylePattern.TabIndex = 9
        Me.grpTableStylePattern.Text = "Table Style Pattern"
        Me.grpTableStylePattern.Visible = False
        '
        'cmbTableStyle
        '
        Me.cmbTableStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTableStyle.DataSource = Me.dtvTableStyles
        Me.cmbTableStyle.DisplayMember = "STYLENAME"
        Me.cmbTableStyle.Location = New System.Drawing.Point(8, 18)
        Me.cmbTableStyle.Name = "cmbTableStyle"
        Me.cmbTableStyle.Size = New System.Drawing.Size(304, 21)
        Me.cmbTableStyle.TabIndex = 3
        Me.cmbTableStyle.ValueMember = "STYLENAME"
        '
        'dtvTableStyles
        '
        Me.dtvTableStyles.Sort = "STYLENAME"
        Me.dtvTableStyles.Table = Me.DtsTableStyles1.TABLESTYLES
        '
        'DtsTableStyles1
        '
        Me.DtsTableStyles1.DataSetName = "DTSTableStyles"
        Me.DtsTableStyles1.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'btnMaintainTableStyles
        '
        Me.btnMaintainTableStyles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaintainTableStyles.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Classic
        Me.btnMaintainTableStyles.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnMaintainTableStyles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMaintainTableStyles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMaintainTableStyles.Location = New System.Drawing.Point(320, 16)
        Me.btnMaintainTableStyles.Name = "btnMaintainTableStyles"
        Me.btnMaintainTableStyles.Size = New System.Drawing.Size(24, 24)
        Me.btnMaintainTableStyles.TabIndex = 29
        Me.btnMaintainTableStyles.UseVisualStyle = False
        '
        'ctlSize
        '
        Me.ctlSize.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlSize.HeaderRows = 0
        Me.ctlSize.Location = New System.Drawing.Point(10, 20)
        Me.ctlSize.Name = "ctlSize"
        Me.ctlSize.Size = New System.Drawing.Size(430, 341)
        Me.ctlSize.TabIndex = 30010
        '
        'grpHeaderRows
        '
        Me.grpHeaderRows.AccessibleName = "Group Header Rows"
        Me.grpHeaderRows.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHeaderRows.Controls.Add(Me.lblHeader)
        Me.grpHeaderRows.Controls.Add(Me.nudNumHeaderRow)
        Me.grpHeaderRows.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpHeaderRows.Location = New System.Drawing.Point(470, 10)
        Me.grpHeaderRows.Name = "grpHeaderRows"
        Me.grpHeaderRows.Size = New System.Drawing.Size(180, 50)
        Me.grpHeaderRows.TabIndex = 40000
        Me.grpHeaderRows.Text = "# of Header Rows"
        '
        'lblHeader
        '
        Me.lblHeader.Location = New System.Drawing.Point(10, 20)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(100, 20)
        Me.lblHeader.TabIndex = 40010
        Me.lblHeader.Text = "Header"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudNumHeaderRow
        '
        Me.nudNumHeaderRow.Location = New System.Drawing.Point(110, 20)
        Me.nudNumHeaderRow.Name = "nudNumHeaderRow"
        Me.nudNumHeaderRow.Size = New System.Drawing.Size(60, 20)
        Me.nudNumHeaderRow.TabIndex = 40020
        Me.nudNumHeaderRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudNumHeaderRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'grpSize
        '
        Me.grpSize.AccessibleName = "Group Size"
        Me.grpSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSize.Controls.Add(Me.txtSizeHeight)
        Me.grpSize.Controls.Add(Me.txtSizeWidth)
        Me.grpSize.Controls.Add(Me.lblHeight)
        Me.grpSize.Controls.Add(Me.lblWidth)
        Me.grpSize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSize.Location = New System.Drawing.Point(470, 70)
        Me.grpSize.Name = "grpSize"
        Me.grpSize.Size = New System.Drawing.Size(180, 90)
        Me.grpSize.TabIndex = 50000
        Me.grpSize.Text = "Size"
        '
        'txtSizeHeight
        '
        Me.txtSizeHeight.Location = New System.Drawing.Point(110, 50)
        Me.txtSizeHeight.Name = "txtSizeHeight"
        Me.txtSizeHeight.Size = New System.Drawing.Size(60, 20)
        Me.txtSizeHeight.TabIndex = 50040
        Me.txtSizeHeight.Text = "0"
        Me.txtSizeHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSizeWidth
        '
        Me.txtSizeWidth.Location = New System.Drawing.Point(110, 20)
        Me.txtSizeWidth.Name = "txtSizeWidth"
        Me.txtSizeWidth.Size = New System.Drawing.Size(60, 20)
        Me.txtSizeWidth.TabIndex = 50020
        Me.txtSizeWidth.Text = "100%"
        Me.txtSizeWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHeight
        '
        Me.lblHeight.Location = New System.Drawing.Point(10, 50)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(100, 20)
        Me.lblHeight.TabIndex = 50030
        Me.lblHeight.Text = "Height"
        Me.lblHeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWidth
        '
        Me.lblWidth.Location = New System.Drawing.Point(10, 20)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(100, 20)
        Me.lblWidth.TabIndex = 50010
        Me.lblWidth.Text = "Width"
        Me.lblWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpTableContent
        '
        Me.grpTableContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTableContent.Controls.Add(Me.ctlSize)
        Me.grpTableContent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTableContent.Location = New System.Drawing.Point(10, 10)
        Me.grpTableContent.Name = "grpTableContent"
        Me.grpTableContent.Size = New System.Drawing.Size(450, 371)
        Me.grpTableContent.TabIndex = 30000
        Me.grpTableContent.Text = "Table Content"
        '
        'WADctlHTMLEditTable
        '
        Me.Controls.Add(Me.grpTableContent)
        Me.Controls.Add(Me.grpHeaderRows)
        Me.Controls.Add(Me.grpSize)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.grpTableStylePattern)
        Me.Name = "WADctlHTMLEditTable"
        Me.Size = New System.Drawing.Size(662, 391)
        Me.grpSummary.ResumeLayout(False)
        Me.grpTableStylePattern.ResumeLayout(False)
        CType(Me.dtvTableStyles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtsTableStyles1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHeaderRows.ResumeLayout(False)
        CType(Me.nudNumHeaderRow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSize.ResumeLayout(False)
        Me.grpTableContent.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
