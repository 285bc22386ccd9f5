<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WADctlHTMLEditSpan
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

    Friend WithEvents cmbClassName As WADHTMLDTSBoundStyleSelectComboBox
    Friend WithEvents grpStyle As WAD.UI.Forms.GroupBox
    Friend WithEvents txtID As WADHTMLDTSBoundTextedit
    Friend WithEvents lblID As WAD.UI.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtID = New WADHTMLDTSBoundTextedit
        Me.lblID = New WAD.UI.Forms.Label
        Me.cmbClassName = New WADHTMLDTSBoundStyleSelectComboBox
        Me.grpStyle = New WAD.UI.Forms.GroupBox
        Me.grpStyle.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtID
        '
        Me.txtID.Charlist = ""
        Me.txtID.InitReg = ""
        Me.txtID.Location = New System.Drawing.Point(104, 80)
        Me.txtID.Name = "txtID"
        Me.txtID.RegKeyAppKey = ""
        Me.txtID.RegKeyValueKey = ""
        Me.txtID.RegMode = dramevel.bi.et.common.BExControls.BExControlsConst.EnumRegMode.none
        Me.txtID.RestrictionMode = dramevel.bi.et.common.BExControls.IBExBCRestriction.BExBCRestrictionMode.NORESTRICTION
        Me.txtID.Size = New System.Drawing.Size(80, 20)
        Me.txtID.TabIndex = 4
        Me.txtID.Text = ""
        Me.txtID.UseNativeCasing = True
        Me.txtID.Visible = False
        '
        'lblID
        '
        Me.lblID.Location = New System.Drawing.Point(16, 80)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(88, 16)
        Me.lblID.TabIndex = 2
        Me.lblID.Text = "ID"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblID.Visible = False
        '
        'cmbClassName
        '
        Me.cmbClassName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbClassName.Location = New System.Drawing.Point(10, 20)
        Me.cmbClassName.MaxDropDownItems = 30
        Me.cmbClassName.Name = "cmbClassName"
        Me.cmbClassName.SelectedKey = "cmbAttributes"
        Me.cmbClassName.Size = New System.Drawing.Size(622, 21)
        Me.cmbClassName.TabIndex = 30010
        Me.cmbClassName.Text = "cmbAttributes"
        '
        'grpStyle
        '
        Me.grpStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpStyle.Controls.Add(Me.cmbClassName)
        Me.grpStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpStyle.Location = New System.Drawing.Point(10, 10)
        Me.grpStyle.Name = "grpStyle"
        Me.grpStyle.Size = New System.Drawing.Size(642, 50)
        Me.grpStyle.TabIndex = 30000
        Me.grpStyle.Text = "CSS-Class Name"
        '
        'WADctlHTMLEditSpan
        '
        Me.Controls.Add(Me.grpStyle)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblID)
        Me.Name = "WADctlHTMLEditSpan"
        Me.Size = New System.Drawing.Size(662, 391)
        Me.grpStyle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
