<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEditPicture
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtURL = New WADHTMLDTSBoundUrlPicker
        Me.grpSourceInformation = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.lblSRC = New dramevel.bi.et.wad.ui.Forms.Label
        Me.cmbAlignment = New WADHTMLDTSBoundComboBox
        Me.grpLayout = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.nudBorder = New WADHTMLDTSBoundNumericUpDown
        Me.lblBorderThickness = New dramevel.bi.et.wad.ui.Forms.Label
        Me.lblAlignment = New dramevel.bi.et.wad.ui.Forms.Label
        Me.grpSpacing = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.txtSpacingVert = New WADHTMLDTSBoundNumericUpDown
        Me.lblVertical = New dramevel.bi.et.wad.ui.Forms.Label
        Me.lblHorizontal = New dramevel.bi.et.wad.ui.Forms.Label
        Me.txtSpacingHoriz = New WADHTMLDTSBoundNumericUpDown
        Me.grpAlternateText = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.lblText = New dramevel.bi.et.wad.ui.Forms.Label
        Me.txtAlternate = New WADHTMLDTSBoundTextedit
        Me.grpSourceInformation.SuspendLayout()
        Me.grpLayout.SuspendLayout()
        CType(Me.nudBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSpacing.SuspendLayout()
        CType(Me.txtSpacingVert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpacingHoriz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAlternateText.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtURL
        '
        Me.txtURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.Location = New System.Drawing.Point(110, 20)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(522, 20)
        Me.txtURL.TabIndex = 30020
        '
        'grpSourceInformation
        '
        Me.grpSourceInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSourceInformation.Controls.Add(Me.lblSRC)
        Me.grpSourceInformation.Controls.Add(Me.txtURL)
        Me.grpSourceInformation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSourceInformation.Location = New System.Drawing.Point(10, 10)
        Me.grpSourceInformation.Name = "grpSourceInformation"
        Me.grpSourceInformation.Size = New System.Drawing.Size(642, 50)
        Me.grpSourceInformation.TabIndex = 30000
        Me.grpSourceInformation.TabStop = False
        Me.grpSourceInformation.Text = "Image Source Information"
        '
        'lblSRC
        '
        Me.lblSRC.Location = New System.Drawing.Point(10, 20)
        Me.lblSRC.Name = "lblSRC"
        Me.lblSRC.Size = New System.Drawing.Size(100, 20)
        Me.lblSRC.TabIndex = 30010
        Me.lblSRC.Text = "Source"
        Me.lblSRC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbAlignment
        '
        Me.cmbAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlignment.Items.AddRange(New Object() {"", "Left", "Right", "Top", "Texttop", "Middle", "Absmiddle", "Baseline", "Bottom", "Absbottom", "Center"})
        Me.cmbAlignment.Location = New System.Drawing.Point(110, 20)
        Me.cmbAlignment.Name = "cmbAlignment"
        Me.cmbAlignment.Size = New System.Drawing.Size(120, 21)
        Me.cmbAlignment.TabIndex = 50020
        '
        'grpLayout
        '
        Me.grpLayout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLayout.Controls.Add(Me.nudBorder)
        Me.grpLayout.Controls.Add(Me.lblBorderThickness)
        Me.grpLayout.Controls.Add(Me.lblAlignment)
        Me.grpLayout.Controls.Add(Me.cmbAlignment)
        Me.grpLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLayout.Location = New System.Drawing.Point(10, 130)
        Me.grpLayout.Name = "grpLayout"
        Me.grpLayout.Size = New System.Drawing.Size(642, 80)
        Me.grpLayout.TabIndex = 50000
        Me.grpLayout.TabStop = False
        Me.grpLayout.Text = "Layout"
        '
        'nudBorder
        '
        Me.nudBorder.Location = New System.Drawing.Point(110, 50)
        Me.nudBorder.Name = "nudBorder"
        Me.nudBorder.Size = New System.Drawing.Size(60, 20)
        Me.nudBorder.TabIndex = 50040
        '
        'lblBorderThickness
        '
        Me.lblBorderThickness.Location = New System.Drawing.Point(10, 50)
        Me.lblBorderThickness.Name = "lblBorderThickness"
        Me.lblBorderThickness.Size = New System.Drawing.Size(100, 20)
        Me.lblBorderThickness.TabIndex = 50030
        Me.lblBorderThickness.Text = "Border Thickness"
        Me.lblBorderThickness.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAlignment
        '
        Me.lblAlignment.Location = New System.Drawing.Point(10, 20)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.Size = New System.Drawing.Size(100, 20)
        Me.lblAlignment.TabIndex = 50010
        Me.lblAlignment.Text = "Alignment"
        Me.lblAlignment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpSpacing
        '
        Me.grpSpacing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSpacing.Controls.Add(Me.txtSpacingVert)
        Me.grpSpacing.Controls.Add(Me.lblVertical)
        Me.grpSpacing.Controls.Add(Me.lblHorizontal)
        Me.grpSpacing.Controls.Add(Me.txtSpacingHoriz)
        Me.grpSpacing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSpacing.Location = New System.Drawing.Point(10, 220)
        Me.grpSpacing.Name = "grpSpacing"
        Me.grpSpacing.Size = New System.Drawing.Size(642, 80)
        Me.grpSpacing.TabIndex = 60000
        Me.grpSpacing.TabStop = False
        Me.grpSpacing.Text = "Spacing"
        '
        'txtSpacingVert
        '
        Me.txtSpacingVert.Location = New System.Drawing.Point(110, 50)
        Me.txtSpacingVert.Name = "txtSpacingVert"
        Me.txtSpacingVert.Size = New System.Drawing.Size(60, 20)
        Me.txtSpacingVert.TabIndex = 60040
        '
        'lblVertical
        '
        Me.lblVertical.Location = New System.Drawing.Point(10, 50)
        Me.lblVertical.Name = "lblVertical"
        Me.lblVertical.Size = New System.Drawing.Size(100, 20)
        Me.lblVertical.TabIndex = 60030
        Me.lblVertical.Text = "vertical"
        Me.lblVertical.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHorizontal
        '
        Me.lblHorizontal.Location = New System.Drawing.Point(10, 20)
        Me.lblHorizontal.Name = "lblHorizontal"
        Me.lblHorizontal.Size = New System.Drawing.Size(100, 20)
        Me.lblHorizontal.TabIndex = 60010
        Me.lblHorizontal.Text = "horizontal"
        Me.lblHorizontal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSpacingHoriz
        '
        Me.txtSpacingHoriz.Location = New System.Drawing.Point(110, 20)
        Me.txtSpacingHoriz.Name = "txtSpacingHoriz"
        Me.txtSpacingHoriz.Size = New System.Drawing.Size(60, 20)
        Me.txtSpacingHoriz.TabIndex = 60020
        '
        'grpAlternateText
        '
        Me.grpAlternateText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAlternateText.Controls.Add(Me.lblText)
        Me.grpAlternateText.Controls.Add(Me.txtAlternate)
        Me.grpAlternateText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAlternateText.Location = New System.Drawing.Point(10, 70)
        Me.grpAlternateText.Name = "grpAlternateText"
        Me.grpAlternateText.Size = New System.Drawing.Size(642, 50)
        Me.grpAlternateText.TabIndex = 40000
        Me.grpAlternateText.TabStop = False
        Me.grpAlternateText.Text = "Alternate Text"
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(10, 20)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(100, 20)
        Me.lblText.TabIndex = 40010
        Me.lblText.Text = "Text"
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAlternate
        '
        Me.txtAlternate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlternate.Charlist = ""
        Me.txtAlternate.InitReg = ""
        Me.txtAlternate.Location = New System.Drawing.Point(110, 20)
        Me.txtAlternate.Name = "txtAlternate"
        Me.txtAlternate.RegKeyAppKey = ""
        Me.txtAlternate.RegKeyValueKey = ""
        Me.txtAlternate.RegMode = CType(0, dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode)
        Me.txtAlternate.RestrictionMode = CType(0, dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode)
        Me.txtAlternate.Size = New System.Drawing.Size(522, 20)
        Me.txtAlternate.TabIndex = 40020
        Me.txtAlternate.Text = ""
        Me.txtAlternate.UseNativeCasing = True
        '
        'ctlEditPicture
        '
        Me.Controls.Add(Me.grpAlternateText)
        Me.Controls.Add(Me.grpSourceInformation)
        Me.Controls.Add(Me.grpLayout)
        Me.Controls.Add(Me.grpSpacing)
        Me.Name = "ctlEditPicture"
        Me.Size = New System.Drawing.Size(662, 391)
        Me.grpSourceInformation.ResumeLayout(False)
        Me.grpLayout.ResumeLayout(False)
        CType(Me.nudBorder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSpacing.ResumeLayout(False)
        CType(Me.txtSpacingVert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpacingHoriz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAlternateText.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpLayout As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents lblAlignment As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents txtSpacingHoriz As WADHTMLDTSBoundNumericUpDown
    Friend WithEvents txtSpacingVert As WADHTMLDTSBoundNumericUpDown
    Friend WithEvents txtAlternate As WADHTMLDTSBoundTextedit
    Friend WithEvents txtURL As WADHTMLDTSBoundUrlPicker
    Friend WithEvents cmbAlignment As WADHTMLDTSBoundComboBox
    Friend WithEvents nudBorder As WADHTMLDTSBoundNumericUpDown
    Friend WithEvents grpSourceInformation As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents lblBorderThickness As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents grpSpacing As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents lblVertical As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblHorizontal As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents grpAlternateText As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents lblText As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblSRC As dramevel.bi.et.wad.ui.Forms.Label

End Class
