Imports dramevel.bi.et.wad.ui.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class WADdlgHTMLAlterPackedString
    Inherits dramevel.bi.et.wad.ui.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'HINWEIS: Die folgende Prozedur ist für den Windows Form Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents txtHTML As TextBox
    Friend WithEvents txtPacked As TextBox
    Friend WithEvents btnQuit As Button
    Friend WithEvents btnUpdate As Button
    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Me.btnQuit = New dramevel.bi.et.wad.ui.Forms.Button
        Me.btnUpdate = New dramevel.bi.et.wad.ui.Forms.Button
        Me.txtPacked = New dramevel.bi.et.wad.ui.Forms.TextBox
        Me.txtHTML = New dramevel.bi.et.wad.ui.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Location = New System.Drawing.Point(304, 296)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(104, 24)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "Quit"
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Location = New System.Drawing.Point(48, 296)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(112, 24)
        Me.btnUpdate.TabIndex = 1
        Me.btnUpdate.Text = "Try to Update"
        '
        'txtPacked
        '
        Me.txtPacked.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPacked.Location = New System.Drawing.Point(0, 40)
        Me.txtPacked.Multiline = True
        Me.txtPacked.Name = "txtPacked"
        Me.txtPacked.Size = New System.Drawing.Size(408, 248)
        Me.txtPacked.TabIndex = 2
        Me.txtPacked.Text = "Packed"
        '
        'txtHTML
        '
        Me.txtHTML.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHTML.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtHTML.Location = New System.Drawing.Point(0, 8)
        Me.txtHTML.Multiline = True
        Me.txtHTML.Name = "txtHTML"
        Me.txtHTML.Size = New System.Drawing.Size(408, 32)
        Me.txtHTML.TabIndex = 3
        Me.txtHTML.Text = "HTML"
        '
        'frmAlterPacked
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 325)
        Me.Controls.Add(Me.txtHTML)
        Me.Controls.Add(Me.txtPacked)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnQuit)
        Me.Name = "frmAlterPacked"
        Me.Text = "frmAlterPacked"
        Me.ResumeLayout(False)

    End Sub

End Class
