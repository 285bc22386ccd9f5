Partial Friend Class WADctlAlterAttributes
#Region " Windows Form Designer generated code "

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

    Friend WithEvents dtgAttributes As DrameVel.Bi.Et.WAD.UI.Forms.DataGrid
    Friend WithEvents dstAttributes As DrameVel.Bi.Et.WAD.UI.Forms.DataGridTableStyle
    Friend WithEvents dcoProperty As DrameVel.Bi.Et.WAD.UI.Forms.DataGridTextBoxColumn
    Friend WithEvents dcoValue As DrameVel.Bi.Et.WAD.UI.Forms.DataGridTextBoxColumn
    Friend WithEvents txtPropertyName As DrameVel.Bi.Et.WAD.UI.Forms.TextBox
    Friend WithEvents dtvAttributes As System.Data.DataView
    Friend WithEvents lblClass As DrameVel.Bi.Et.WAD.UI.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents dcoType As DrameVel.Bi.Et.WAD.UI.Forms.DataGridTextBoxColumn
    Friend WithEvents dcoInterfaceName As DrameVel.Bi.Et.WAD.UI.Forms.DataGridTextBoxColumn
    Friend WithEvents txtClassName As DrameVel.Bi.Et.WAD.WADHTMLEditing.WADHTMLDTSBoundTextedit
    Friend WithEvents lblAttribute As DrameVel.Bi.Et.WAD.UI.Forms.Label
    Friend WithEvents Panel2 As DrameVel.Bi.Et.WAD.UI.Forms.Panel
#End Region

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.dtgAttributes = New DrameVel.Bi.Et.WAD.UI.Forms.DataGrid()
        Me.dtvAttributes = New System.Data.DataView()
        Me.dstAttributes = New DrameVel.Bi.Et.WAD.UI.Forms.DataGridTableStyle()
        Me.dcoProperty = New DrameVel.Bi.Et.WAD.UI.Forms.DataGridTextBoxColumn()
        Me.dcoValue = New DrameVel.Bi.Et.WAD.UI.Forms.DataGridTextBoxColumn()
        Me.dcoType = New DrameVel.Bi.Et.WAD.UI.Forms.DataGridTextBoxColumn()
        Me.dcoInterfaceName = New DrameVel.Bi.Et.WAD.UI.Forms.DataGridTextBoxColumn()
        Me.txtPropertyName = New DrameVel.Bi.Et.WAD.UI.Forms.TextBox()
        Me.txtClassName = New DrameVel.Bi.Et.WAD.WADHTMLEditing.WADHTMLDTSBoundTextedit()
        Me.lblClass = New DrameVel.Bi.Et.WAD.UI.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAttribute = New DrameVel.Bi.Et.WAD.UI.Forms.Label()
        Me.Panel2 = New DrameVel.Bi.Et.WAD.UI.Forms.Panel()
        CType(Me.dtgAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtvAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtgAttributes
        '
        Me.dtgAttributes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dtgAttributes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtgAttributes.CaptionVisible = False
        Me.dtgAttributes.DataMember = ""
        Me.dtgAttributes.DataSource = Me.dtvAttributes
        Me.dtgAttributes.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgAttributes.Location = New System.Drawing.Point(10, 60)
        Me.dtgAttributes.Name = "dtgAttributes"
        Me.dtgAttributes.RowHeadersVisible = False
        Me.dtgAttributes.RowHeaderWidth = 15
        Me.dtgAttributes.Size = New System.Drawing.Size(642, 322)
        Me.dtgAttributes.TabIndex = 40040
        Me.dtgAttributes.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dstAttributes})
        '
        'dtvAttributes
        '
        Me.dtvAttributes.AllowNew = False
        '
        'dstAttributes
        '
        Me.dstAttributes.AlternatingBackColor = System.Drawing.SystemColors.Info
        Me.dstAttributes.DataGrid = Me.dtgAttributes
        Me.dstAttributes.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dcoProperty, Me.dcoValue, Me.dcoType, Me.dcoInterfaceName})
        Me.dstAttributes.HeaderFont = New System.Drawing.Font(DrameVel.Bi.Et.WAD.WADConst.GlobalConst.Fonts.EnhancedFontFamily, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dstAttributes.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dstAttributes.MappingName = "ELEMENT"
        Me.dstAttributes.PreferredRowHeight = 12
        Me.dstAttributes.RowHeadersVisible = False
        Me.dstAttributes.RowHeaderWidth = 15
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
        Me.dcoValue.Width = 30
        '
        'dcoType
        '
        Me.dcoType.Format = ""
        Me.dcoType.FormatInfo = Nothing
        Me.dcoType.MappingName = "TYPE"
        Me.dcoType.Width = 60
        '
        'dcoInterfaceName
        '
        Me.dcoInterfaceName.Format = ""
        Me.dcoInterfaceName.FormatInfo = Nothing
        Me.dcoInterfaceName.MappingName = "INTERFACENAME"
        Me.dcoInterfaceName.Width = 60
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
        'txtClassName
        '
        Me.txtClassName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClassName.BackColor = System.Drawing.SystemColors.Window
        Me.txtClassName.Charlist = ""
        Me.txtClassName.InitReg = ""
        Me.txtClassName.Location = New System.Drawing.Point(520, 8)
        Me.txtClassName.Name = "txtClassName"
        Me.txtClassName.RegKeyAppKey = ""
        Me.txtClassName.RegKeyValueKey = ""
        Me.txtClassName.RegMode = DrameVel.Bi.Et.Common.BExControls.BExControlsConst.EnumRegMode.Off
        Me.txtClassName.RestrictionMode = DrameVel.Bi.Et.Common.BExControls.IBExBCRestriction.BExBCRestrictionMode.Off
        Me.txtClassName.Size = New System.Drawing.Size(120, 20)
        Me.txtClassName.TabIndex = 10
        Me.txtClassName.Text = ""
        Me.txtClassName.UseNativeCasing = True
        Me.txtClassName.Visible = False
        '
        'lblClass
        '
        Me.lblClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClass.Location = New System.Drawing.Point(400, 8)
        Me.lblClass.Name = "lblClass"
        Me.lblClass.Size = New System.Drawing.Size(112, 16)
        Me.lblClass.TabIndex = 11
        Me.lblClass.Text = "CSS Classname"
        Me.lblClass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblClass.Visible = False
        '
        'lblAttribute
        '
        Me.lblAttribute.Location = New System.Drawing.Point(10, 8)
        Me.lblAttribute.Name = "lblAttribute"
        Me.lblAttribute.Size = New System.Drawing.Size(638, 16)
        Me.lblAttribute.TabIndex = 40020
        Me.lblAttribute.Text = "Type attribute name or select from list"
        Me.lblAttribute.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtPropertyName)
        Me.Panel2.Controls.Add(Me.lblAttribute)
        Me.Panel2.Controls.Add(Me.lblClass)
        Me.Panel2.Controls.Add(Me.txtClassName)
        Me.Panel2.Location = New System.Drawing.Point(-1, -1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(664, 50)
        Me.Panel2.TabIndex = 40010
        '
        'WADctlAlterAttributes
        '
        Me.Controls.Add(Me.dtgAttributes)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "WADctlAlterAttributes"
        Me.Size = New System.Drawing.Size(662, 391)
        CType(Me.dtgAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtvAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
