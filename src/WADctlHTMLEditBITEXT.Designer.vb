<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WADctlHTMLEditBITEXT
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

    Friend WithEvents txtKeyText As WADHTMLDTSBoundLinkUrlPicker
    Friend WithEvents txtInnerText As WADHTMLDTSBoundTextedit
    Friend WithEvents lblTextKey As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents grpTextPreview As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents grpTextProperties As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents pnlTextContent As dramevel.bi.et.wad.ui.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtInnerText = New WADHTMLDTSBoundTextedit
        Me.txtKeyText = New WADHTMLDTSBoundLinkUrlPicker
        Me.lblTextKey = New dramevel.bi.et.wad.ui.Forms.Label
        Me.grpTextPreview = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.pnlTextContent = New dramevel.bi.et.wad.ui.Forms.Panel
        Me.grpTextProperties = New dramevel.bi.et.wad.ui.Forms.GroupBox
        Me.grpTextPreview.SuspendLayout()
        Me.pnlTextContent.SuspendLayout()
        Me.grpTextProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtInnerText
        '
        Me.txtInnerText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtInnerText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInnerText.Charlist = ""
        Me.txtInnerText.InitReg = ""
        Me.txtInnerText.Location = New System.Drawing.Point(0, 0)
        Me.txtInnerText.Multiline = True
        Me.txtInnerText.Name = "txtInnerText"
        Me.txtInnerText.RegKeyAppKey = ""
        Me.txtInnerText.RegKeyValueKey = ""
        Me.txtInnerText.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.nothing
        Me.txtInnerText.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.noCheck
        Me.txtInnerText.Size = New System.Drawing.Size(620, 283)
        Me.txtInnerText.TabIndex = 40010
        Me.txtInnerText.Text = ""
        Me.txtInnerText.UseNativeCasing = True
        '
        'txtKeyText
        '
        Me.txtKeyText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtKeyText.Location = New System.Drawing.Point(130, 20)
        Me.txtKeyText.Name = "txtKeyText"
        Me.txtKeyText.Size = New System.Drawing.Size(493, 20)
        Me.txtKeyText.TabIndex = 30020
        '
        'lblTextKey
        '
        Me.lblTextKey.Location = New System.Drawing.Point(10, 20)
        Me.lblTextKey.Name = "lblTextKey"
        Me.lblTextKey.Size = New System.Drawing.Size(120, 20)
        Me.lblTextKey.TabIndex = 30010
        Me.lblTextKey.Text = "Key:"
        Me.lblTextKey.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpTextPreview
        '
        Me.grpTextPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpTextPreview.Controls.Add(Me.pnlTextContent)
        Me.grpTextPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTextPreview.Location = New System.Drawing.Point(10, 70)
        Me.grpTextPreview.Name = "grpTextPreview"
        Me.grpTextPreview.Size = New System.Drawing.Size(642, 315)
        Me.grpTextPreview.TabIndex = 40000
        Me.grpTextPreview.TabStop = False
        Me.grpTextPreview.Text = "Text in Language EN"
        Me.grpTextPreview.Visible = False
        '
        'pnlTextContent
        '
        Me.pnlTextContent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlTextContent.AutoScroll = True
        Me.pnlTextContent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTextContent.Controls.Add(Me.txtInnerText)
        Me.pnlTextContent.Location = New System.Drawing.Point(10, 20)
        Me.pnlTextContent.Name = "pnlTextContent"
        Me.pnlTextContent.Size = New System.Drawing.Size(622, 285)
        Me.pnlTextContent.TabIndex = 40011
        '
        'grpTextProperties
        '
        Me.grpTextProperties.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpTextProperties.Controls.Add(Me.txtKeyText)
        Me.grpTextProperties.Controls.Add(Me.lblTextKey)
        Me.grpTextProperties.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTextProperties.Location = New System.Drawing.Point(10, 10)
        Me.grpTextProperties.Name = "grpTextProperties"
        Me.grpTextProperties.Size = New System.Drawing.Size(642, 50)
        Me.grpTextProperties.TabIndex = 30000
        Me.grpTextProperties.TabStop = False
        Me.grpTextProperties.Text = "Text Source"
        '
        'WADctlHTMLEditBITEXT
        '
        Me.Controls.Add(Me.grpTextProperties)
        Me.Controls.Add(Me.grpTextPreview)
        Me.Name = "WADctlHTMLEditBITEXT"
        Me.Size = New System.Drawing.Size(662, 391)
        Me.grpTextPreview.ResumeLayout(False)
        Me.pnlTextContent.ResumeLayout(False)
        Me.grpTextProperties.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
