Partial Class WADctlHTMLEditTD
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbClassName As dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundStyleSelectComboBox
    Friend WithEvents cmbAlignment As dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundComboBox
    Friend WithEvents cmbStyle As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents lblHAlign As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents txtWidth As dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundTextedit
    Friend WithEvents lblWidth As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents cmbValign As dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundComboBox
    Friend WithEvents lblValign As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents grpAlignment As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents grpSize As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents txtHeight As dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundTextedit
    Friend WithEvents lblHeight As dramevel.bi.et.wad.ui.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbAlignment = New dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundComboBox()
        Me.lblHAlign = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.txtWidth = New dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundTextedit()
        Me.lblWidth = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.cmbClassName = New dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundStyleSelectComboBox()
        Me.cmbStyle = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.cmbValign = New dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundComboBox()
        Me.lblValign = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.grpAlignment = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.grpSize = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.txtHeight = New dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundTextedit()
        Me.lblHeight = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.cmbStyle.SuspendLayout()
        Me.grpAlignment.SuspendLayout()
        Me.grpSize.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbAlignment
        '
        Me.cmbAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlignment.Items.AddRange(New Object() {"", "left", "right", "top", "texttop", "middle", "absmiddle", "baseline", "bottom", "absbottom", "center"})
        Me.cmbAlignment.Location = New System.Drawing.Point(110, 20)
        Me.cmbAlignment.Name = "cmbAlignment"
        Me.cmbAlignment.Size = New System.Drawing.Size(120, 21)
        Me.cmbAlignment.TabIndex = 30020
        '
        'lblHAlign
        '
        Me.lblHAlign.Location = New System.Drawing.Point(10, 20)
        Me.lblHAlign.Name = "lblHAlign"
        Me.lblHAlign.Size = New System.Drawing.Size(100, 20)
        Me.lblHAlign.TabIndex = 300010
        Me.lblHAlign.Text = "horizontal"
        Me.lblHAlign.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWidth
        '
        Me.txtWidth.Charlist = ""
        Me.txtWidth.InitReg = ""
        Me.txtWidth.Location = New System.Drawing.Point(110, 20)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.RegKeyAppKey = ""
        Me.txtWidth.RegKeyValueKey = ""
        Me.txtWidth.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.None
        Me.txtWidth.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.EXPRESSION
        Me.txtWidth.Size = New System.Drawing.Size(60, 20)
        Me.txtWidth.TabIndex = 40020
        Me.txtWidth.Text = ""
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWidth.UseNativeCasing = True
        '
        'lblWidth
        '
        Me.lblWidth.Location = New System.Drawing.Point(10, 20)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(100, 20)
        Me.lblWidth.TabIndex = 40010
        Me.lblWidth.Text = "Width"
        Me.lblWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.cmbClassName.TabIndex = 20010
        Me.cmbClassName.Text = "cmbAttributes"
        '
        'cmbStyle
        '
        Me.cmbStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStyle.Controls.Add(Me.cmbClassName)
        Me.cmbStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbStyle.Location = New System.Drawing.Point(10, 10)
        Me.cmbStyle.Name = "cmbStyle"
        Me.cmbStyle.Size = New System.Drawing.Size(642, 50)
        Me.cmbStyle.TabIndex = 20000
        Me.cmbStyle.Text = "CSS-Class Name"
        '
        'cmbValign
        '
        Me.cmbValign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbValign.Items.AddRange(New Object() {"", "left", "right", "top", "texttop", "middle", "absmiddle", "baseline", "bottom", "absbottom", "center"})
        Me.cmbValign.Location = New System.Drawing.Point(110, 50)
        Me.cmbValign.Name = "cmbValign"
        Me.cmbValign.Size = New System.Drawing.Size(120, 21)
        Me.cmbValign.TabIndex = 30040
        '
        'lblValign
        '
        Me.lblValign.Location = New System.Drawing.Point(10, 50)
        Me.lblValign.Name = "lblValign"
        Me.lblValign.Size = New System.Drawing.Size(100, 20)
        Me.lblValign.TabIndex = 30030
        Me.lblValign.Text = "vertical"
        Me.lblValign.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpAlignment
        '
        Me.grpAlignment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAlignment.Controls.Add(Me.cmbAlignment)
        Me.grpAlignment.Controls.Add(Me.cmbValign)
        Me.grpAlignment.Controls.Add(Me.lblHAlign)
        Me.grpAlignment.Controls.Add(Me.lblValign)
        Me.grpAlignment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAlignment.Location = New System.Drawing.Point(10, 70)
        Me.grpAlignment.Name = "grpAlignment"
        Me.grpAlignment.Size = New System.Drawing.Size(642, 80)
        Me.grpAlignment.TabIndex = 30000
        Me.grpAlignment.Text = "Alignment"
        '
        'grpSize
        '
        Me.grpSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSize.Controls.Add(Me.txtWidth)
        Me.grpSize.Controls.Add(Me.lblWidth)
        Me.grpSize.Controls.Add(Me.txtHeight)
        Me.grpSize.Controls.Add(Me.lblHeight)
        Me.grpSize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSize.Location = New System.Drawing.Point(10, 160)
        Me.grpSize.Name = "grpSize"
        Me.grpSize.Size = New System.Drawing.Size(642, 80)
        Me.grpSize.TabIndex = 40000
        Me.grpSize.Text = "Size"
        '
        'txtHeight
        '
        Me.txtHeight.Charlist = ""
        Me.txtHeight.InitReg = ""
        Me.txtHeight.Location = New System.Drawing.Point(110, 50)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.RegKeyAppKey = ""
        Me.txtHeight.RegKeyValueKey = ""
        Me.txtHeight.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.None
        Me.txtHeight.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.EXPRESSION
        Me.txtHeight.Size = New System.Drawing.Size(60, 20)
        Me.txtHeight.TabIndex = 40040
        Me.txtHeight.Text = ""
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHeight.UseNativeCasing = True
        '
        'lblHeight
        '
        Me.lblHeight.Location = New System.Drawing.Point(10, 50)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(100, 20)
        Me.lblHeight.TabIndex = 40030
        Me.lblHeight.Text = "Height"
        Me.lblHeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WADctlHTMLEditTD
        '
        Me.Controls.Add(Me.grpSize)
        Me.Controls.Add(Me.cmbStyle)
        Me.Controls.Add(Me.grpAlignment)
        Me.Name = "WADctlHTMLEditTD"
        Me.Size = New System.Drawing.Size(662, 391)
        Me.cmbStyle.ResumeLayout(False)
        Me.grpAlignment.ResumeLayout(False)
        Me.grpSize.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
