<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WADctlAlterStyles
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents dtgStyles As dramevel.bi.et.wad.ui.Forms.DataGrid
    Friend WithEvents dstStyles As dramevel.bi.et.wad.ui.Forms.DataGridTableStyle
    Friend WithEvents dcoProperty As dramevel.bi.et.wad.ui.Forms.DataGridTextBoxColumn
    Friend WithEvents dcoValue As dramevel.bi.et.wad.ui.Forms.DataGridTextBoxColumn
    Friend WithEvents txtPropertyName As dramevel.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents dtvStyles As System.Data.DataView
    Friend WithEvents txtCSSText As dramevel.bi.et.wad.ui.Controls.BExBCReadOnlyTextBox
    Friend WithEvents lblClass As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents btnSet As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel2 As dramevel.bi.et.wad.ui.Forms.Panel
    Friend WithEvents txtClassName As dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundTextedit
    Friend WithEvents lblStyle As dramevel.bi.et.wad.ui.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.dtgStyles = New dramevel.bi.et.wad.ui.Forms.DataGrid()
        Me.dtvStyles = New System.Data.DataView()
        Me.dstStyles = New dramevel.bi.et.wad.ui.Forms.DataGridTableStyle()
        Me.dcoProperty = New dramevel.bi.et.wad.ui.Forms.DataGridTextBoxColumn()
        Me.dcoValue = New dramevel.bi.et.wad.ui.Forms.DataGridTextBoxColumn()
        Me.txtPropertyName = New dramevel.bi.et.wad.ui.Forms.TextBox()
        Me.txtCSSText = New dramevel.bi.et.wad.ui.Controls.BExBCReadOnlyTextBox()
        Me.txtClassName = New dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundTextedit()
        Me.lblClass = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New dramevel.bi.et.wad.ui.Forms.Panel()
        Me.lblStyle = New dramevel.bi.et.wad.ui.Forms.Label()
        CType(Me.dtgStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtvStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtgStyles
        '
        Me.dtgStyles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dtgStyles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtgStyles.CaptionVisible = False
        Me.dtgStyles.DataMember = ""
        Me.dtgStyles.DataSource = Me.dtvStyles
        Me.dtgStyles.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgStyles.Location = New System.Drawing.Point(10, 60)
        Me.dtgStyles.Name = "dtgStyles"
        Me.dtgStyles.RowHeadersVisible = False
        Me.dtgStyles.RowHeaderWidth = 15
        Me.dtgStyles.Size = New System.Drawing.Size(642, 322)
        Me.dtgStyles.TabIndex = 40040
        Me.dtgStyles.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dstStyles})
        '
        'dtvStyles
        '
        Me.dtvStyles.AllowNew = False
        '
        'dstStyles
        '
        Me.dstStyles.AlternatingBackColor = System.Drawing.SystemColors.Info
        Me.dstStyles.DataGrid = Me.dtgStyles
        Me.dstStyles.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dcoProperty, Me.dcoValue})
        Me.dstStyles.HeaderFont = New System.Drawing.Font(dramevel.bi.et.wad.wadconst.GlobalConst.Fonts.EnhancedFontFamily, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dstStyles.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dstStyles.MappingName = "STYLE"
        Me.dstStyles.PreferredRowHeight = 12
        Me.dstStyles.RowHeadersVisible = False
        Me.dstStyles.RowHeaderWidth = 15
        '
        'dcoProperty
        '
        Me.dcoProperty.Format = ""
        Me.dcoProperty.FormatInfo = Nothing
        Me.dcoProperty.HeaderText = "Style Property"
        Me.dcoProperty.MappingName = "PROPERTYNAME"
        Me.dcoProperty.ReadOnly = True
        Me.dcoProperty.Width = 150
        '
        'dcoValue
        '
        Me.dcoValue.Format = ""
        Me.dcoValue.FormatInfo = Nothing
        Me.dcoValue.HeaderText = "Value"
        Me.dcoValue.MappingName = "VALUE"
        Me.dcoValue.Width = 150
        '
        'txtPropertyName
        '
        Me.txtPropertyName.BackColor = System.Drawing.SystemColors.Info
        Me.txtPropertyName.Location = New System.Drawing.Point(10, 24)
        Me.txtPropertyName.Name = "txtPropertyName"
        Me.txtPropertyName.Size = New System.Drawing.Size(152, 20)
        Me.txtPropertyName.TabIndex = 40030
        Me.txtPropertyName.Text = "*"
        '
        'txtCSSText
        '
        Me.txtCSSText.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.txtCSSText.Location = New System.Drawing.Point(10, 344)
        Me.txtCSSText.Multiline = True
        Me.txtCSSText.Name = "txtCSSText"
        Me.txtCSSText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCSSText.Size = New System.Drawing.Size(642, 40)
        Me.txtCSSText.TabIndex = 9
        Me.txtCSSText.Text = ""
        Me.txtCSSText.Visible = False
        '
        'txtClassName
        '
        Me.txtClassName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClassName.BackColor = System.Drawing.SystemColors.Window
        Me.txtClassName.Charlist = ""
        Me.txtClassName.InitReg = ""
        Me.txtClassName.Location = New System.Drawing.Point(530, 16)
        Me.txtClassName.Name = "txtClassName"
        Me.txtClassName.RegKeyAppKey = ""
        Me.txtClassName.RegKeyValueKey = ""
        Me.txtClassName.RegMode = Global.dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.NoRegistration
        Me.txtClassName.RestrictionMode = Global.dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.None
        Me.txtClassName.Size = New System.Drawing.Size(120, 20)
        Me.txtClassName.TabIndex = 10
        Me.txtClassName.Text = ""
        Me.txtClassName.UseNativeCasing = True
        Me.txtClassName.Visible = False
        '
        'lblClass
        '
        Me.lblClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClass.Location = New System.Drawing.Point(418, 16)
        Me.lblClass.Name = "lblClass"
        Me.lblClass.Size = New System.Drawing.Size(104, 16)
        Me.lblClass.TabIndex = 11
        Me.lblClass.Text = "CSS-Classname"
        Me.lblClass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblClass.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblStyle)
        Me.Panel2.Controls.Add(Me.txtPropertyName)
        Me.Panel2.Controls.Add(Me.lblClass)
        Me.Panel2.Controls.Add(Me.txtClassName)
        Me.Panel2.Location = New System.Drawing.Point(-1, -1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(664, 50)
        Me.Panel2.TabIndex = 40010
        '
        'lblStyle
        '
        Me.lblStyle.Location = New System.Drawing.Point(10, 8)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(638, 16)
        Me.lblStyle.TabIndex = 40020
        Me.lblStyle.Text = "Type style or select from list"
        Me.lblStyle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WADctlAlterStyles
        '
        Me.Controls.Add(Me.dtgStyles)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.txtCSSText)
        Me.Name = "WADctlAlterStyles"
        Me.Size = New System.Drawing.Size(662, 391)
        CType(Me.dtgStyles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtvStyles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
