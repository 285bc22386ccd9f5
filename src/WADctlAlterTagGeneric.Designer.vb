Partial Class WADctlAlterTagGeneric
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

        Friend WithEvents tpgAttributes As dramevel.bi.et.wad.ui.Forms.TabPage
        Friend WithEvents tpgCustom As dramevel.bi.et.wad.ui.Forms.TabPage
        Friend WithEvents tpgStyle As dramevel.bi.et.wad.ui.Forms.TabPage
        Friend WithEvents tabTagEdit As dramevel.bi.et.wad.ui.Forms.TabControl
        Friend WithEvents ctlStyles As WADctlAlterStyles
        Friend WithEvents ctlAttributes As WADctlAlterAttributes

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tabTagEdit = New dramevel.bi.et.wad.ui.Forms.TabControl()
        Me.tpgCustom = New dramevel.bi.et.wad.ui.Forms.TabPage()
        Me.tpgAttributes = New dramevel.bi.et.wad.ui.Forms.TabPage()
        Me.ctlAttributes = New WADctlAlterAttributes()
        Me.tpgStyle = New dramevel.bi.et.wad.ui.Forms.TabPage()
        Me.ctlStyles = New WADctlAlterStyles()
        Me.tabTagEdit.SuspendLayout()
        Me.tpgAttributes.SuspendLayout()
        Me.tpgStyle.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabTagEdit
        '
        Me.tabTagEdit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabTagEdit.Controls.Add(Me.tpgCustom)
        Me.tabTagEdit.Controls.Add(Me.tpgAttributes)
        Me.tabTagEdit.Controls.Add(Me.tpgStyle)
        Me.tabTagEdit.Location = New System.Drawing.Point(0, 0)
        Me.tabTagEdit.Name = "tabTagEdit"
        Me.tabTagEdit.Padding = New System.Drawing.Point(0, 0)
        Me.tabTagEdit.SelectedIndex = 0
        Me.tabTagEdit.Size = New System.Drawing.Size(670, 420)
        Me.tabTagEdit.TabIndex = 7
        '
        'tpgCustom
        '
        Me.tpgCustom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgCustom.Location = New System.Drawing.Point(4, 25)
        Me.tpgCustom.Name = "tpgCustom"
        Me.tpgCustom.Size = New System.Drawing.Size(662, 391)
        Me.tpgCustom.TabIndex = 1
        Me.tpgCustom.Text = "Custom"
        '
        'tpgAttributes
        '
        Me.tpgAttributes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgAttributes.Controls.Add(Me.ctlAttributes)
        Me.tpgAttributes.Location = New System.Drawing.Point(4, 25)
        Me.tpgAttributes.Name = "tpgAttributes"
        Me.tpgAttributes.Size = New System.Drawing.Size(662, 391)
        Me.tpgAttributes.TabIndex = 0
        Me.tpgAttributes.Text = "Attributes"
        '
        'ctlAttributes
        '
        Me.ctlAttributes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlAttributes.Location = New System.Drawing.Point(0, 0)
        Me.ctlAttributes.Name = "ctlAttributes"
        Me.ctlAttributes.Size = New System.Drawing.Size(662, 391)
        Me.ctlAttributes.TabIndex = 1
        Me.ctlAttributes.TabStop = True
        '
        'tpgStyle
        '
        Me.tpgStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tpgStyle.Controls.Add(Me.ctlStyles)
        Me.tpgStyle.Location = New System.Drawing.Point(4, 25)
        Me.tpgStyle.Name = "tpgStyle"
        Me.tpgStyle.Size = New System.Drawing.Size(662, 391)
        Me.tpgStyle.TabIndex = 2
        Me.tpgStyle.Text = "Style"
        '
        'ctlStyles
        '
        Me.ctlStyles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlStyles.Location = New System.Drawing.Point(0, 0)
        Me.ctlStyles.Name = "ctlStyles"
        Me.ctlStyles.Size = New System.Drawing.Size(662, 391)
        Me.ctlStyles.TabIndex = 0
        Me.ctlStyles.TabStop = True
        '
        'WADctlAlterTagGeneric
        '
        Me.Controls.Add(Me.tabTagEdit)
        Me.Name = "WADctlAlterTagGeneric"
        Me.Size = New System.Drawing.Size(670, 420)
        Me.tabTagEdit.ResumeLayout(False)
        Me.tpgAttributes.ResumeLayout(False)
        Me.tpgStyle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
