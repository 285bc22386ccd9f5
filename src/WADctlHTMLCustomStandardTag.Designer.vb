Partial Class WADctlHTMLCustomStandardTag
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

    Friend WithEvents lblCSSClass As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents cmbStyle As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents cmbClassName As WADHTMLDTSBoundStyleSelectComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmbClassName = New WADHTMLDTSBoundStyleSelectComboBox()
        Me.cmbStyle = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.cmbStyle.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbClassName
        '
        Me.cmbClassName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbClassName.Location = New System.Drawing.Point(10, 20)
        Me.cmbClassName.MaxDropDownItems = 30
        Me.cmbClassName.Name = "cmbClassName"
        Me.cmbClassName.SelectedKey = "cmbAttributes"
        Me.cmbClassName.Size = New System.Drawing.Size(621, 21)
        Me.cmbClassName.TabIndex = 30010
        Me.cmbClassName.Text = "cmbAttributes"
        '
        'cmbStyle
        '
        Me.cmbStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStyle.Controls.Add(Me.cmbClassName)
        Me.cmbStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmbStyle.Location = New System.Drawing.Point(10, 10)
        Me.cmbStyle.Name = "cmbStyle"
        Me.cmbStyle.Size = New System.Drawing.Size(642, 50)
        Me.cmbStyle.TabIndex = 30000
        Me.cmbStyle.Text = "CSS-Class Name"
        '
        'WADctlHTMLCustomStandardTag
        '
        Me.Controls.Add(Me.cmbStyle)
        Me.Name = "WADctlHTMLCustomStandardTag"
        Me.Size = New System.Drawing.Size(662, 391)
        Me.cmbStyle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
