Imports dramevel.bi.et.wad.ui.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEditHyperlink
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpHyperlink As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents txtURL As WADHTMLDTSBoundLinkUrlPicker
    Friend WithEvents lblURL As dramevel.bi.et.wad.ui.Forms.Label


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtURL = New WADHTMLDTSBoundLinkUrlPicker()
        Me.grpHyperlink = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.lblURL = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.grpHyperlink.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtURL
        '
        Me.txtURL.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtURL.Location = New System.Drawing.Point(130, 20)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(500, 20)
        Me.txtURL.TabIndex = 30020
        '
        'grpHyperlink
        '
        Me.grpHyperlink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHyperlink.Controls.Add(Me.lblURL)
        Me.grpHyperlink.Controls.Add(Me.txtURL)
        Me.grpHyperlink.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpHyperlink.Location = New System.Drawing.Point(10, 10)
        Me.grpHyperlink.Name = "grpHyperlink"
        Me.grpHyperlink.Size = New System.Drawing.Size(642, 50)
        Me.grpHyperlink.TabIndex = 30000
        Me.grpHyperlink.TabStop = False
        Me.grpHyperlink.Text = "Hyperlink Source"
        '
        'lblURL
        '
        Me.lblURL.Location = New System.Drawing.Point(10, 20)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(120, 20)
        Me.lblURL.TabIndex = 30010
        Me.lblURL.Text = "&href"
        Me.lblURL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlEditHyperlink
        '
        Me.Controls.Add(Me.grpHyperlink)
        Me.Name = "ctlEditHyperlink"
        Me.Size = New System.Drawing.Size(662, 391)
        Me.grpHyperlink.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
