<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WADctlHTMLEditHead
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpTitle As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents tabStyles As dramevel.bi.et.wad.ui.Forms.TabControl
    Friend WithEvents tpgStyles As dramevel.bi.et.wad.ui.Forms.TabPage
    Friend WithEvents tpgMetaTags As dramevel.bi.et.wad.ui.Forms.TabPage
    Friend WithEvents tpgScript As dramevel.bi.et.wad.ui.Forms.TabPage
    Friend WithEvents dtgScripts As dramevel.bi.et.wad.ui.Forms.DataGrid
    Friend WithEvents txtTitle As dramevel.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents dtgMeta As dramevel.bi.et.wad.ui.Forms.DataGrid
    Friend WithEvents dtgStyleSheets As dramevel.bi.et.wad.ui.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As dramevel.bi.et.wad.ui.Forms.DataGridTableStyle
    Friend WithEvents dcoHREF As dramevel.bi.et.wad.ui.Forms.DataGridTextBoxColumn
    Friend WithEvents dcoMedia As dramevel.bi.et.wad.ui.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grpStyleSheets As dramevel.bi.et.wad.ui.Forms.GroupBox

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpTitle = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.txtTitle = New dramevel.bi.et.wad.ui.Forms.TextBox()
        Me.tabStyles = New dramevel.bi.et.wad.ui.Forms.TabControl()
        Me.tpgStyles = New dramevel.bi.et.wad.ui.Forms.TabPage()
        Me.tpgMetaTags = New dramevel.bi.et.wad.ui.Forms.TabPage()
        Me.dtgMeta = New dramevel.bi.et.wad.ui.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.tpgScript = New dramevel.bi.et.wad.ui.Forms.TabPage()
        Me.dtgScripts = New dramevel.bi.et.wad.ui.Forms.DataGrid()
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle()
        Me.dtgStyleSheets = New dramevel.bi.et.wad.ui.Forms.DataGrid()
        Me.DataGridTableStyle1 = New dramevel.bi.et.wad.ui.Forms.DataGridTableStyle()
        Me.dcoHREF = New dramevel.bi.et.wad.ui.Forms.DataGridTextBoxColumn()
        Me.dcoMedia = New dramevel.bi.et.wad.ui.Forms.DataGridTextBoxColumn()
        Me.grpStyleSheets = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.grpTitle.SuspendLayout()
        Me.tabStyles.SuspendLayout()
        Me.tpgMetaTags.SuspendLayout()
        CType(Me.dtgMeta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgScript.SuspendLayout()
        CType(Me.dtgScripts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgStyleSheets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStyleSheets.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTitle
        '
        Me.grpTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTitle.Controls.Add(Me.txtTitle)
        Me.grpTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTitle.Location = New System.Drawing.Point(10, 10)
        Me.grpTitle.Name = "grpTitle"
        Me.grpTitle.Size = New System.Drawing.Size(642, 50)
        Me.grpTitle.TabIndex = 30000
        Me.grpTitle.Text = "Title"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(10, 20)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(622, 20)
        Me.txtTitle.TabIndex = 30010
        Me.txtTitle.Text = "TextBox1"
        '
        'tabStyles
        '
        Me.tabStyles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabStyles.Controls.Add(Me.tpgStyles)
        Me.tabStyles.Controls.Add(Me.tpgMetaTags)
        Me.tabStyles.Controls.Add(Me.tpgScript)
        Me.tabStyles.Location = New System.Drawing.Point(8, 320)
        Me.tabStyles.Name = "tabStyles"
        Me.tabStyles.SelectedIndex = 0
        Me.tabStyles.Size = New System.Drawing.Size(642, 311)
        Me.tabStyles.TabIndex = 11
        Me.tabStyles.Visible = False
        '
        'tpgStyles
        '
        Me.tpgStyles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgStyles.Location = New System.Drawing.Point(4, 22)
        Me.tpgStyles.Name = "tpgStyles"
        Me.tpgStyles.Size = New System.Drawing.Size(634, 285)
        Me.tpgStyles.TabIndex = 0
        Me.tpgStyles.Text = "Stylesheets"
        '
        'tpgMetaTags
        '
        Me.tpgMetaTags.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgMetaTags.Controls.Add(Me.dtgMeta)
        Me.tpgMetaTags.Location = New System.Drawing.Point(4, 22)
        Me.tpgMetaTags.Name = "tpgMetaTags"
        Me.tpgMetaTags.Size = New System.Drawing.Size(634, 285)
        Me.tpgMetaTags.TabIndex = 1
        Me.tpgMetaTags.Text = "Meta tags"
        '
        'dtgMeta
        '
        Me.dtgMeta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgMeta.DataMember = ""
        Me.dtgMeta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgMeta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgMeta.Location = New System.Drawing.Point(0, 0)
        Me.dtgMeta.Name = "dtgMeta"
        Me.dtgMeta.Size = New System.Drawing.Size(632, 283)
        Me.dtgMeta.TabIndex = 0
        Me.dtgMeta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.dtgMeta
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = ""
        '
        'tpgScript
        '
        Me.tpgScript.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgScript.Controls.Add(Me.dtgScripts)
        Me.tpgScript.Location = New System.Drawing.Point(4, 22)
        Me.tpgScript.Name = "tpgScript"
        Me.tpgScript.Size = New System.Drawing.Size(634, 285)
        Me.tpgScript.TabIndex = 2
        Me.tpgScript.Text = "Script References"
        '
        'dtgScripts
        '
        Me.dtgScripts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgScripts.DataMember = ""
        Me.dtgScripts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgScripts.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgScripts.Location = New System.Drawing.Point(0, 0)
        Me.dtgScripts.Name = "dtgScripts"
        Me.dtgScripts.Size = New System.Drawing.Size(632, 283)
        Me.dtgScripts.TabIndex = 0
        Me.dtgScripts.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.DataGrid = Me.dtgScripts
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = ""
        '
        'dtgStyleSheets
        '
        Me.dtgStyleSheets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgStyleSheets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtgStyleSheets.CaptionVisible = False
        Me.dtgStyleSheets.DataMember = ""
        Me.dtgStyleSheets.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgStyleSheets.Location = New System.Drawing.Point(10, 20)
        Me.dtgStyleSheets.Name = "dtgStyleSheets"
        Me.dtgStyleSheets.Size = New System.Drawing.Size(622, 281)
        Me.dtgStyleSheets.TabIndex = 40010
        Me.dtgStyleSheets.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.dtgStyleSheets
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dcoHREF, Me.dcoMedia})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "STYLESHEET"
        Me.DataGridTableStyle1.RowHeaderWidth = 20
        '
        'dcoHREF
        '
        Me.dcoHREF.Format = ""
        Me.dcoHREF.FormatInfo = Nothing
        Me.dcoHREF.HeaderText = "Stylesheetpath(href)"
        Me.dcoHREF.MappingName = "HREF"
        Me.dcoHREF.Width = 460
        '
        'dcoMedia
        '
        Me.dcoMedia.Format = ""
        Me.dcoMedia.FormatInfo = Nothing
        Me.dcoMedia.HeaderText = "Media"
        Me.dcoMedia.MappingName = "MEDIA"
        Me.dcoMedia.Width = 160
        '
        'grpStyleSheets
        '
        Me.grpStyleSheets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpStyleSheets.Controls.Add(Me.dtgStyleSheets)
        Me.grpStyleSheets.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpStyleSheets.Location = New System.Drawing.Point(10, 70)
        Me.grpStyleSheets.Name = "grpStyleSheets"
        Me.grpStyleSheets.Size = New System.Drawing.Size(642, 311)
        Me.grpStyleSheets.TabIndex = 40000
        Me.grpStyleSheets.Text = "Style Sheets"
        '
        'WADctlHTMLEditHead
        '
        Me.Controls.Add(Me.grpStyleSheets)
        Me.Controls.Add(Me.tabStyles)
        Me.Controls.Add(Me.grpTitle)
        Me.Name = "WADctlHTMLEditHead"
        Me.Size = New System.Drawing.Size(662, 391)
        Me.grpTitle.ResumeLayout(False)
        Me.tabStyles.ResumeLayout(False)
        Me.tpgMetaTags.ResumeLayout(False)
        CType(Me.dtgMeta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgScript.ResumeLayout(False)
        CType(Me.dtgScripts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgStyleSheets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStyleSheets.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
