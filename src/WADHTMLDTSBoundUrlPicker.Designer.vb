Partial Friend Class WADHTMLDTSBoundUrlPicker
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'Control overrides dispose to clean up the component list.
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

    Friend WithEvents txtURL As WADHTMLDTSBoundURLTextedit
    Friend WithEvents btnPickURL As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtURL = New WADHTMLDTSBoundURLTextedit
        Me.btnPickURL = New dramevel.bi.et.wad.ui.Forms.Button
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        Me.txtURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.Charlist = ""
        Me.txtURL.InitReg = ""
        Me.txtURL.Location = New System.Drawing.Point(0, 0)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.RegKeyAppKey = ""
        Me.txtURL.RegKeyValueKey = ""
        Me.txtURL.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.Registry
        Me.txtURL.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.UseSystem
        Me.txtURL.Size = New System.Drawing.Size(424, 20)
        Me.txtURL.TabIndex = 0
        Me.txtURL.Text = ""
        Me.txtURL.UseNativeCasing = True
        Me.btnPickURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPickURL.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Classic
        Me.btnPickURL.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnPickURL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPickURL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPickURL.Location = New System.Drawing.Point(429, 0)
        Me.btnPickURL.Name = "btnPickURL"
        Me.btnPickURL.Size = New System.Drawing.Size(26, 20)
        Me.btnPickURL.TabIndex = 1
        Me.btnPickURL.Text = "..."
        Me.btnPickURL.UseVisualStyle = False
        Me.Controls.Add(Me.btnPickURL)
        Me.Controls.Add(Me.txtURL)
        Me.Name = "WADHTMLDTSBoundUrlPicker"
        Me.Size = New System.Drawing.Size(456, 21)
        Me.ResumeLayout(False)

    End Sub
End Class
