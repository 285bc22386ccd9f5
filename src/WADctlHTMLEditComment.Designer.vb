<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WADctlHTMLEditComment
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtScriptText As WADHTMLDTSBoundTextedit
    Friend WithEvents Panel2 As dramevel.bi.et.wad.ui.Forms.Panel
    Friend WithEvents lblVHNotAvailable As dramevel.bi.et.wad.ui.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtScriptText = New dramevel.bi.et.wad.wadhtmlediting.WADHTMLDTSBoundTextedit()
        Me.Panel2 = New dramevel.bi.et.wad.ui.Forms.Panel()
        Me.lblVHNotAvailable = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtScriptText
        '
        Me.txtScriptText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScriptText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtScriptText.Charlist = ""
        Me.txtScriptText.InitReg = "cmbAttributes"
        Me.txtScriptText.Location = New System.Drawing.Point(5, 5)
        Me.txtScriptText.Multiline = True
        Me.txtScriptText.Name = "txtScriptText"
        Me.txtScriptText.RegKeyAppKey = ""
        Me.txtScriptText.RegKeyValueKey = ""
        Me.txtScriptText.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.ADS
        Me.txtScriptText.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.None
        Me.txtScriptText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtScriptText.Size = New System.Drawing.Size(585, 270)
        Me.txtScriptText.TabIndex = 4
        Me.txtScriptText.Text = "cmbAttributes"
        Me.txtScriptText.UseNativeCasing = True
        Me.txtScriptText.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblVHNotAvailable)
        Me.Panel2.Location = New System.Drawing.Point(5, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(585, 35)
        Me.Panel2.TabIndex = 30000
        '
        'lblVHNotAvailable
        '
        Me.lblVHNotAvailable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVHNotAvailable.BackColor = System.Drawing.Color.Transparent
        Me.lblVHNotAvailable.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVHNotAvailable.Location = New System.Drawing.Point(5, 5)
        Me.lblVHNotAvailable.Name = "lblVHNotAvailable"
        Me.lblVHNotAvailable.Size = New System.Drawing.Size(573, 24)
        Me.lblVHNotAvailable.TabIndex = 30010
        Me.lblVHNotAvailable.Text = "This tag cannot be edited"
        Me.lblVHNotAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WADctlHTMLEditComment
        '
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.txtScriptText)
        Me.Name = "WADctlHTMLEditComment"
        Me.Size = New System.Drawing.Size(595, 280)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
