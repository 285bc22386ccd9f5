Partial Friend Class WADHTMLDTSBoundLinkUrlPicker
#Region " Windows Form Designer generated code "

    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtURL As WADHTMLDTSBoundPackTextedit
    Friend WithEvents btnPickURL As dramevel.bi.et.wad.ui.Forms.Button

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtURL = New dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundPackTextedit
        Me.btnPickURL = New dramevel.bi.et.wad.ui.Forms.Button
        Me.SuspendLayout()
        '
        'txtURL
        '
        Me.txtURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.Charlist = ""
        Me.txtURL.InitReg = ""
        Me.txtURL.Location = New System.Drawing.Point(0, 0)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.RegKeyAppKey = ""
        Me.txtURL.RegKeyValueKey = ""
        Me.txtURL.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.NONE
        Me.txtURL.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.Autocomplete
        Me.txtURL.Size = New System.Drawing.Size(587, 20)
        Me.txtURL.TabIndex = 0
        Me.txtURL.Text = ""
        Me.txtURL.UseNativeCasing = True
        '
        'btnPickURL
        '
        Me.btnPickURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPickURL.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Classic
        Me.btnPickURL.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnPickURL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPickURL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPickURL.Location = New System.Drawing.Point(595, 0)
        Me.btnPickURL.Name = "btnPickURL"
        Me.btnPickURL.Size = New System.Drawing.Size(26, 20)
        Me.btnPickURL.TabIndex = 1
        Me.btnPickURL.UseVisualStyle = False
        '
        'WADHTMLDTSBoundLinkUrlPicker
        '
        Me.Controls.Add(Me.btnPickURL)
        Me.Controls.Add(Me.txtURL)
        Me.Name = "WADHTMLDTSBoundLinkUrlPicker"
        Me.Size = New System.Drawing.Size(622, 20)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
