<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTestColEdit
    Inherits dramevel.bi.et.wad.ui.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents cmbEntries As dramevel.bi.et.wad.ui.Forms.ComboBox
    Friend WithEvents txtError As dramevel.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents Timer1 As dramevel.bi.et.wad.ui.Forms.Timer
    Friend WithEvents txtNiceString As dramevel.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents btnValidate As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents btnColGroup As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents TextBox2 As dramevel.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents txtTableWidth As dramevel.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents txtNoCols As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmbEntries = New dramevel.bi.et.wad.ui.Forms.ComboBox
        Me.txtError = New dramevel.bi.et.wad.ui.Forms.TextBox
        Me.Timer1 = New dramevel.bi.et.wad.ui.Forms.Timer(Me.components)
        Me.btnValidate = New dramevel.bi.et.wad.ui.Forms.Button
        Me.txtNiceString = New dramevel.bi.et.wad.ui.Forms.TextBox
        Me.btnColGroup = New dramevel.bi.et.wad.ui.Forms.Button
        Me.TextBox2 = New dramevel.bi.et.wad.ui.Forms.TextBox
        Me.txtTableWidth = New dramevel.bi.et.wad.ui.Forms.TextBox
        Me.txtNoCols = New dramevel.bi.et.wad.ui.Forms.NumericUpDown
        CType(Me.txtNoCols, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbEntries
        '
        Me.cmbEntries.Location = New System.Drawing.Point(29, 19)
        Me.cmbEntries.Name = "cmbEntries"
        Me.cmbEntries.Size = New System.Drawing.Size(348, 21)
        Me.cmbEntries.TabIndex = 0
        Me.cmbEntries.Text = "ComboBox1"
        '
        'txtError
        '
        Me.txtError.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.txtError.Location = New System.Drawing.Point(33, 61)
        Me.txtError.Multiline = True
        Me.txtError.Name = "txtError"
        Me.txtError.Size = New System.Drawing.Size(332, 64)
        Me.txtError.TabIndex = 1
        Me.txtError.Text = "TextBox1"
        '
        'btnValidate
        '
        Me.btnValidate.Location = New System.Drawing.Point(321, 212)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(75, 53)
        Me.btnValidate.TabIndex = 3
        Me.btnValidate.Text = "Validate"
        '
        'txtNiceString
        '
        Me.txtNiceString.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.txtNiceString.Location = New System.Drawing.Point(31, 139)
        Me.txtNiceString.Multiline = True
        Me.txtNiceString.Name = "txtNiceString"
        Me.txtNiceString.Size = New System.Drawing.Size(332, 64)
        Me.txtNiceString.TabIndex = 4
        Me.txtNiceString.Text = "TextBox1"
        '
        'btnColGroup
        '
        Me.btnColGroup.Location = New System.Drawing.Point(175, 210)
        Me.btnColGroup.Name = "btnColGroup"
        Me.btnColGroup.Size = New System.Drawing.Size(107, 24)
        Me.btnColGroup.TabIndex = 5
        Me.btnColGroup.Text = "ShowColgroup"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(10, 242)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(151, 20)
        Me.TextBox2.TabIndex = 2
        Me.TextBox2.Text = "TextBox2"
        '
        'txtTableWidth
        '
        Me.txtTableWidth.Location = New System.Drawing.Point(11, 208)
        Me.txtTableWidth.Name = "txtTableWidth"
        Me.txtTableWidth.Size = New System.Drawing.Size(78, 20)
        Me.txtTableWidth.TabIndex = 6
        Me.txtTableWidth.Text = "TextBox1"
        '
        'txtNoCols
        '
        Me.txtNoCols.Location = New System.Drawing.Point(114, 207)
        Me.txtNoCols.Name = "txtNoCols"
        Me.txtNoCols.Size = New System.Drawing.Size(40, 20)
        Me.txtNoCols.TabIndex = 7
        '
        'frmTestColEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(403, 273)
        Me.Controls.Add(Me.txtNoCols)
        Me.Controls.Add(Me.txtTableWidth)
        Me.Controls.Add(Me.btnColGroup)
        Me.Controls.Add(Me.txtNiceString)
        Me.Controls.Add(Me.btnValidate)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.txtError)
        Me.Controls.Add(Me.cmbEntries)
        Me.Name = "frmTestColEdit"
        Me.Text = "frmTestColEdit"
        CType(Me.txtNoCols, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
