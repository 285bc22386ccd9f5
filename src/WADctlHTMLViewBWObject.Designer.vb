Partial Class WADctlHTMLViewBWObject
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtLABEL As dramevel.bi.et.wad.ui.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtLABEL = New dramevel.bi.et.wad.ui.Forms.Label
        Me.SuspendLayout()
        '
        'txtLABEL
        '
        Me.txtLABEL.Font = New System.Drawing.Font(wadconst.GlobalConst.Fonts.StandardStrongFontFamily, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLABEL.Location = New System.Drawing.Point(24, 24)
        Me.txtLABEL.Name = "txtLABEL"
        Me.txtLABEL.Size = New System.Drawing.Size(384, 24)
        Me.txtLABEL.TabIndex = 1
        Me.txtLABEL.Text = "BI-Item"
        '
        'ctlViewBWObject
        '
        Me.Controls.Add(Me.txtLABEL)
        Me.Name = "ctlViewBWObject"
        Me.Size = New System.Drawing.Size(440, 184)
        Me.ResumeLayout(False)

    End Sub

End Class
