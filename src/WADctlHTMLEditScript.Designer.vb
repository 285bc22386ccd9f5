Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WADctlHTMLEditScript
    Inherits WAD.UI.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmbLanguage As WADHTMLDTSBoundComboBox
    Friend WithEvents txtScriptText As WADHTMLDTSBoundTextedit
    Friend WithEvents Label1 As WAD.UI.Forms.Label
    Friend WithEvents lblText As WAD.UI.Forms.Label
    Friend WithEvents btnCMDURL As WAD.UI.Forms.Button
    Friend WithEvents btnBWURL As WAD.UI.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmbLanguage = New WADHTMLDTSBoundComboBox
        Me.txtScriptText = New WADHTMLDTSBoundTextedit
        Me.Label1 = New WAD.UI.Forms.Label
        Me.lblText = New WAD.UI.Forms.Label
        Me.btnCMDURL = New WAD.UI.Forms.Button
        Me.btnBWURL = New WAD.UI.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'cmbLanguage
        '
        Me.cmbLanguage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbLanguage.Items.AddRange(New Object() {"JavaScript", "VBScript"})
        Me.cmbLanguage.Location = New System.Drawing.Point(120, 8)
        Me.cmbLanguage.MaxDropDownItems = 30
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(168, 21)
        Me.cmbLanguage.TabIndex = 4
        Me.cmbLanguage.Text = "cmbAttributes"
        '
        'txtScriptText
        '
        Me.txtScriptText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScriptText.Charlist = ""
        Me.txtScriptText.InitReg = "cmbAttributes"
        Me.txtScriptText.Location = New System.Drawing.Point(0, 56)
        Me.txtScriptText.Multiline = True
        Me.txtScriptText.Name = "txtScriptText"
        Me.txtScriptText.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.NORESTRICTION
        Me.txtScriptText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtScriptText.Size = New System.Drawing.Size(288, 224)
        Me.txtScriptText.TabIndex = 4
        Me.txtScriptText.Text = "cmbAttributes"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Script Language"
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(0, 40)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(72, 16)
        Me.lblText.TabIndex = 7
        Me.lblText.Text = "Script"
        '
        'btnCMDURL
        '
        Me.btnCMDURL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCMDURL.Location = New System.Drawing.Point(120, 32)
        Me.btnCMDURL.Name = "btnCMDURL"
        Me.btnCMDURL.Size = New System.Drawing.Size(80, 24)
        Me.btnCMDURL.TabIndex = 9
        Me.btnCMDURL.Text = "Cmd URL"
        Me.btnCMDURL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCMDURL, "Insert Command URL")
        '
        'btnBWURL
        '
        Me.btnBWURL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBWURL.Location = New System.Drawing.Point(208, 32)
        Me.btnBWURL.Name = "btnBWURL"
        Me.btnBWURL.Size = New System.Drawing.Size(80, 24)
        Me.btnBWURL.TabIndex = 10
        Me.btnBWURL.Text = "BW URL"
        Me.btnBWURL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnBWURL, "Insert BW Url")
        '
        'ctlEditScript
        '
        Me.Controls.Add(Me.btnBWURL)
        Me.Controls.Add(Me.btnCMDURL)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.cmbLanguage)
        Me.Controls.Add(Me.txtScriptText)
        Me.Name = "ctlEditScript"
        Me.Size = New System.Drawing.Size(288, 280)
        Me.ResumeLayout(False)

    End Sub


End Class
