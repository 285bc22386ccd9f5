Imports dramevel.bi.et.wad.wadhtmledithost
Imports dramevel.bi.et.wad.wadhtmlsnippets
Imports dramevel.bi.et.wad.wadconst

Partial Class WADctlHTMLEditBody
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpLayout As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents lblAlignment As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents GroupBox1 As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents Label4 As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents Label5 As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents cmbClassName As WADHTMLDTSBoundStyleSelectComboBox
    Friend WithEvents cmbAlignment As WADHTMLDTSBoundComboBox
    Friend WithEvents nudBorder As WADHTMLDTSBoundNumericUpDown
    Friend WithEvents txtHeight As WADHTMLDTSBoundTextedit
    Friend WithEvents txtWidth As WADHTMLDTSBoundTextedit
    Friend WithEvents txtBGColor As WADHTMLDTSBoundHTMLColorEdit
    Friend WithEvents txtfgColor As WADHTMLDTSBoundHTMLColorEdit
    Friend WithEvents GroupBox2 As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents lblColor As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents txtBorderColor As WADHTMLDTSBoundHTMLColorEdit
    Friend WithEvents lblBorderThickness As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents cmbStyle As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents lblBgColor As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblTextColor As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents txtBorderStyle As WADHTMLDTSBoundTextedit

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbAlignment = New WADHTMLDTSBoundComboBox()
        Me.grpLayout = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.txtfgColor = New WADHTMLDTSBoundHTMLColorEdit()
        Me.lblBgColor = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.lblTextColor = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.txtBGColor = New WADHTMLDTSBoundHTMLColorEdit()
        Me.nudBorder = New WADHTMLDTSBoundNumericUpDown()
        Me.lblAlignment = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.GroupBox1 = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.txtHeight = New WADHTMLDTSBoundTextedit()
        Me.Label4 = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.txtWidth = New WADHTMLDTSBoundTextedit()
        Me.Label5 = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.GroupBox2 = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.txtBorderColor = New WADHTMLDTSBoundHTMLColorEdit()
        Me.lblColor = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.lblBorderThickness = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.txtBorderStyle = New WADHTMLDTSBoundTextedit()
        Me.cmbClassName = New WADHTMLDTSBoundStyleSelectComboBox()
        Me.cmbStyle = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.grpLayout.SuspendLayout()
        CType(Me.nudBorder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.cmbStyle.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbAlignment
        '
        Me.cmbAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlignment.Items.AddRange(New Object() {"", "left", "right", "top", "texttop", "middle", "absmiddle", "baseline", "bottom", "absbottom", "center"})
        Me.cmbAlignment.Location = New System.Drawing.Point(168, 352)
        Me.cmbAlignment.Name = "cmbAlignment"
        Me.cmbAlignment.Size = New System.Drawing.Size(100, 21)
        Me.cmbAlignment.TabIndex = 8
        Me.cmbAlignment.Visible = False
        '
        'grpLayout
        '
        Me.grpLayout.Controls.Add(Me.txtfgColor)
        Me.grpLayout.Controls.Add(Me.lblBgColor)
        Me.grpLayout.Controls.Add(Me.lblTextColor)
        Me.grpLayout.Controls.Add(Me.txtBGColor)
        Me.grpLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLayout.Location = New System.Drawing.Point(10, 250)
        Me.grpLayout.Name = "grpLayout"
        Me.grpLayout.Size = New System.Drawing.Size(642, 80)
        Me.grpLayout.TabIndex = 60000
        Me.grpLayout.Text = "Color"
        '
        'txtfgColor
        '
        Me.txtfgColor.ColorString = ""
        Me.txtfgColor.FileName = ""
        Me.txtfgColor.InitReg = ""
        Me.txtfgColor.Location = New System.Drawing.Point(110, 20)
        Me.txtfgColor.Mode = dramevel.bi.et.common.BExControls.BExWebColorTextBox.BExFileSelectMode.Color
        Me.txtfgColor.Name = "txtfgColor"
        Me.txtfgColor.Size = New System.Drawing.Size(100, 20)
        Me.txtfgColor.TabIndex = 60020
        Me.txtfgColor.ZInitReg = ""
        '
        'lblBgColor
        '
        Me.lblBgColor.Location = New System.Drawing.Point(10, 50)
        Me.lblBgColor.Name = "lblBgColor"
        Me.lblBgColor.Size = New System.Drawing.Size(100, 20)
        Me.lblBgColor.TabIndex = 60030
        Me.lblBgColor.Text = "Background"
        Me.lblBgColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTextColor
        '
        Me.lblTextColor.Location = New System.Drawing.Point(10, 20)
        Me.lblTextColor.Name = "lblTextColor"
        Me.lblTextColor.Size = New System.Drawing.Size(100, 20)
        Me.lblTextColor.TabIndex = 60010
        Me.lblTextColor.Text = "Text"
        Me.lblTextColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBGColor
        '
        Me.txtBGColor.ColorString = ""
        Me.txtBGColor.FileName = ""
        Me.txtBGColor.InitReg = ""
        Me.txtBGColor.Location = New System.Drawing.Point(110, 50)
        Me.txtBGColor.Mode = dramevel.bi.et.common.BExControls.BExWebColorTextBox.BExFileSelectMode.Color
        Me.txtBGColor.Name = "txtBGColor"
        Me.txtBGColor.Size = New System.Drawing.Size(100, 20)
        Me.txtBGColor.TabIndex = 60040
        Me.txtBGColor.ZInitReg = ""
        '
        'nudBorder
        '
        Me.nudBorder.Location = New System.Drawing.Point(110, 20)
        Me.nudBorder.Name = "nudBorder"
        Me.nudBorder.Size = New System.Drawing.Size(60, 20)
        Me.nudBorder.TabIndex = 50020
        '
        'lblAlignment
        '
        Me.lblAlignment.Location = New System.Drawing.Point(56, 352)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.Size = New System.Drawing.Size(100, 21)
        Me.lblAlignment.TabIndex = 1
        Me.lblAlignment.Text = "Alignment"
        Me.lblAlignment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlignment.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtHeight)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtWidth)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(10, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(642, 80)
        Me.GroupBox1.TabIndex = 40000
        Me.GroupBox1.Text = "Size"
        '
        'txtHeight
        '
        Me.txtHeight.Charlist = ""
        Me.txtHeight.InitReg = ""
        Me.txtHeight.Location = New System.Drawing.Point(110, 50)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.RegKeyAppKey = ""
        Me.txtHeight.RegKeyValueKey = ""
        Me.txtHeight.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.none
        Me.txtHeight.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.none
        Me.txtHeight.Size = New System.Drawing.Size(60, 20)
        Me.txtHeight.TabIndex = 40040
        Me.txtHeight.Text = ""
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHeight.UseNativeCasing = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.TabIndex = 40030
        Me.Label4.Text = "vertical"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWidth
        '
        Me.txtWidth.Charlist = ""
        Me.txtWidth.InitReg = ""
        Me.txtWidth.Location = New System.Drawing.Point(110, 20)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.RegKeyAppKey = ""
        Me.txtWidth.RegKeyValueKey = ""
        Me.txtWidth.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.none
        Me.txtWidth.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.none
        Me.txtWidth.Size = New System.Drawing.Size(60, 20)
        Me.txtWidth.TabIndex = 40020
        Me.txtWidth.Text = ""
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWidth.UseNativeCasing = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 20)
        Me.Label5.TabIndex = 40010
        Me.Label5.Text = "horizontal"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtBorderColor)
        Me.GroupBox2.Controls.Add(Me.lblColor)
        Me.GroupBox2.Controls.Add(Me.nudBorder)
        Me.GroupBox2.Controls.Add(Me.lblBorderThickness)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(10, 160)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(642, 80)
        Me.GroupBox2.TabIndex = 50000
        Me.GroupBox2.Text = "Border"
        '
        'txtBorderColor
        '
        Me.txtBorderColor.ColorString = ""
        Me.txtBorderColor.FileName = ""
        Me.txtBorderColor.InitReg = ""
        Me.txtBorderColor.Location = New System.Drawing.Point(110, 50)
        Me.txtBorderColor.Mode = dramevel.bi.et.common.BExControls.BExWebColorTextBox.BExFileSelectMode.Color
        Me.txtBorderColor.Name = "txtBorderColor"
        Me.txtBorderColor.Size = New System.Drawing.Size(100, 20)
        Me.txtBorderColor.TabIndex = 50040
        Me.txtBorderColor.ZInitReg = ""
        '
        'lblColor
        '
        Me.lblColor.Location = New System.Drawing.Point(10, 50)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(88, 16)
        Me.lblColor.TabIndex = 50030
        Me.lblColor.Text = "Color"
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBorderThickness
        '
        Me.lblBorderThickness.Location = New System.Drawing.Point(10, 20)
        Me.lblBorderThickness.Name = "lblBorderThickness"
        Me.lblBorderThickness.Size = New System.Drawing.Size(100, 20)
        Me.lblBorderThickness.TabIndex = 50010
        Me.lblBorderThickness.Text = "Thickness"
        Me.lblBorderThickness.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBorderStyle
        '
        Me.txtBorderStyle.Charlist = ""
        Me.txtBorderStyle.InitReg = ""
        Me.txtBorderStyle.Location = New System.Drawing.Point(304, 352)
        Me.txtBorderStyle.Name = "txtBorderStyle"
        Me.txtBorderStyle.RegKeyAppKey = ""
        Me.txtBorderStyle.RegKeyValueKey = ""
        Me.txtBorderStyle.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.none
        Me.txtBorderStyle.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.none
        Me.txtBorderStyle.Size = New System.Drawing.Size(48, 20)
        Me.txtBorderStyle.TabIndex = 9
        Me.txtBorderStyle.Text = ""
        Me.txtBorderStyle.UseNativeCasing = True
        Me.txtBorderStyle.Visible = False
        '
        'cmbClassName
        '
        Me.cmbClassName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbClassName.Location = New System.Drawing.Point(10, 20)
        Me.cmbClassName.MaxDropDownItems = 30
        Me.cmbClassName.Name = "cmbClassName"
        Me.cmbClassName.SelectedKey = "cmbAttributes"
        Me.cmbClassName.Size = New System.Drawing.Size(626, 21)
        Me.cmbClassName.TabIndex = 4
        Me.cmbClassName.Text = "cmbAttributes"
        '
        'cmbStyle
        '
        Me.cmbStyle.Controls.Add(Me.cmbClassName)
        Me.cmbStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbStyle.Location = New System.Drawing.Point(10, 10)
        Me.cmbStyle.Name = "cmbStyle"
        Me.cmbStyle.Size = New System.Drawing.Size(642, 50)
        Me.cmbStyle.TabIndex = 30000
        Me.cmbStyle.Text = "CSS-Class Name"
        '
        'WADctlHTMLEditBody
        '
        Me.Controls.Add(Me.cmbStyle)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grpLayout)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblAlignment)
        Me.Controls.Add(Me.cmbAlignment)
        Me.Controls.Add(Me.txtBorderStyle)
        Me.Name = "WADctlHTMLEditBody"
        Me.Size = New System.Drawing.Size(662, 391)
        Me.grpLayout.ResumeLayout(False)
        CType(Me.nudBorder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.cmbStyle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
