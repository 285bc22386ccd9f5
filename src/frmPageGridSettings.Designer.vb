<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPageGridSettings
    Inherits dramevel.bi.et.wad.ui.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents btnCancel As dramevel.bi.et.wad.ui.Forms.Button
    Friend WithEvents GroupBox1 As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents GroupBox2 As dramevel.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents dtvPage As System.Data.DataView
    Friend WithEvents DtsSize As DTSTableStyles
    Friend WithEvents cmbPageSizes As dramevel.bi.et.wad.ui.Forms.ComboBox
    Friend WithEvents txtPageOffsetX As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents txtPageOffsetY As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents txtPageSizeY As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents txtPageSizeX As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents txtGridSizeY As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents txtGridOffsetY As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents txtGridOffsetX As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents txtGridSizeX As dramevel.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents Panel1 As dramevel.bi.et.wad.ui.Forms.Panel
    Friend WithEvents pnlTop As dramevel.bi.et.wad.ui.Forms.Panel
    Friend WithEvents txtTopName As dramevel.bi.et.wad.ui.Forms.AccessibleLabel
    Friend WithEvents txtTopDescription As dramevel.bi.et.wad.ui.Forms.AccessibleLabel
    Friend WithEvents pctTopLogo As dramevel.bi.et.wad.ui.Forms.PictureBox
    Friend WithEvents lblPageSizeX As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblPageOffsetX As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblPageOffsetY As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblPageSizeY As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblGridOffsetY As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblGridSizeY As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblGridOffsetX As dramevel.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblGridSizeX As dramevel.bi.et.wad.ui.Forms.Label

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPageGridSettings))
        Me.txtPageOffsetX = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.txtPageOffsetY = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.txtPageSizeY = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.txtPageSizeX = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.btnOK = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.btnCancel = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.lblPageSizeX = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.GroupBox1 = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.cmbPageSizes = New dramevel.bi.et.wad.ui.Forms.ComboBox()
        Me.lblPageOffsetY = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.lblPageSizeY = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.lblPageOffsetX = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.dtvPage = New System.Data.DataView()
        Me.GroupBox2 = New dramevel.bi.et.wad.ui.Forms.GroupBox()
        Me.lblGridOffsetY = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.txtGridSizeY = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.txtGridOffsetY = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.txtGridOffsetX = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.txtGridSizeX = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.lblGridSizeY = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.lblGridOffsetX = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.lblGridSizeX = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.Panel1 = New dramevel.bi.et.wad.ui.Forms.Panel()
        Me.pnlTop = New dramevel.bi.et.wad.ui.Forms.Panel()
        Me.txtTopName = New dramevel.bi.et.wad.ui.Forms.AccessibleLabel()
        Me.txtTopDescription = New dramevel.bi.et.wad.ui.Forms.AccessibleLabel()
        Me.pctTopLogo = New dramevel.bi.et.wad.ui.Forms.PictureBox()
        CType(Me.txtPageOffsetX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageOffsetY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageSizeY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageSizeX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dtvPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtGridSizeY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGridOffsetY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGridOffsetX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGridSizeX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPageOffsetX
        '
        Me.txtPageOffsetX.Location = New System.Drawing.Point(90, 115)
        Me.txtPageOffsetX.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.txtPageOffsetX.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.txtPageOffsetX.Name = "txtPageOffsetX"
        Me.txtPageOffsetX.Size = New System.Drawing.Size(65, 20)
        Me.txtPageOffsetX.TabIndex = 10070
        '
        'txtPageOffsetY
        '
        Me.txtPageOffsetY.Location = New System.Drawing.Point(90, 145)
        Me.txtPageOffsetY.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.txtPageOffsetY.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.txtPageOffsetY.Name = "txtPageOffsetY"
        Me.txtPageOffsetY.Size = New System.Drawing.Size(65, 20)
        Me.txtPageOffsetY.TabIndex = 10090
        '
        'txtPageSizeY
        '
        Me.txtPageSizeY.Location = New System.Drawing.Point(90, 85)
        Me.txtPageSizeY.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.txtPageSizeY.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtPageSizeY.Name = "txtPageSizeY"
        Me.txtPageSizeY.Size = New System.Drawing.Size(65, 20)
        Me.txtPageSizeY.TabIndex = 10050
        Me.txtPageSizeY.Value = New Decimal(New Integer() {600, 0, 0, 0})
        '
        'txtPageSizeX
        '
        Me.txtPageSizeX.Location = New System.Drawing.Point(90, 55)
        Me.txtPageSizeX.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.txtPageSizeX.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtPageSizeX.Name = "txtPageSizeX"
        Me.txtPageSizeX.Size = New System.Drawing.Size(65, 20)
        Me.txtPageSizeX.TabIndex = 10030
        Me.txtPageSizeX.Value = New Decimal(New Integer() {800, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Classic
        Me.btnOK.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.IsMouseDown = False
        Me.btnOK.Location = New System.Drawing.Point(315, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 22)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyle = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Classic
        Me.btnCancel.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.IsMouseDown = False
        Me.btnCancel.Location = New System.Drawing.Point(420, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyle = False
        '
        'lblPageSizeX
        '
        Me.lblPageSizeX.Location = New System.Drawing.Point(10, 55)
        Me.lblPageSizeX.Name = "lblPageSizeX"
        Me.lblPageSizeX.Size = New System.Drawing.Size(75, 20)
        Me.lblPageSizeX.TabIndex = 10020
        Me.lblPageSizeX.Text = "X"
        Me.lblPageSizeX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbPageSizes)
        Me.GroupBox1.Controls.Add(Me.lblPageOffsetY)
        Me.GroupBox1.Controls.Add(Me.txtPageSizeY)
        Me.GroupBox1.Controls.Add(Me.txtPageOffsetY)
        Me.GroupBox1.Controls.Add(Me.txtPageOffsetX)
        Me.GroupBox1.Controls.Add(Me.txtPageSizeX)
        Me.GroupBox1.Controls.Add(Me.lblPageSizeY)
        Me.GroupBox1.Controls.Add(Me.lblPageOffsetX)
        Me.GroupBox1.Controls.Add(Me.lblPageSizeX)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(10, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(325, 175)
        Me.GroupBox1.TabIndex = 10000
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Page"
        '
        'cmbPageSizes
        '
        Me.cmbPageSizes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPageSizes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPageSizes.Location = New System.Drawing.Point(10, 20)
        Me.cmbPageSizes.Name = "cmbPageSizes"
        Me.cmbPageSizes.Size = New System.Drawing.Size(310, 21)
        Me.cmbPageSizes.TabIndex = 10010
        '
        'lblPageOffsetY
        '
        Me.lblPageOffsetY.Location = New System.Drawing.Point(10, 145)
        Me.lblPageOffsetY.Name = "lblPageOffsetY"
        Me.lblPageOffsetY.Size = New System.Drawing.Size(75, 20)
        Me.lblPageOffsetY.TabIndex = 10080
        Me.lblPageOffsetY.Text = "Offset Y"
        Me.lblPageOffsetY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPageSizeY
        '
        Me.lblPageSizeY.Location = New System.Drawing.Point(10, 85)
        Me.lblPageSizeY.Name = "lblPageSizeY"
        Me.lblPageSizeY.Size = New System.Drawing.Size(75, 20)
        Me.lblPageSizeY.TabIndex = 10040
        Me.lblPageSizeY.Text = "Y"
        Me.lblPageSizeY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPageOffsetX
        '
        Me.lblPageOffsetX.Location = New System.Drawing.Point(10, 115)
        Me.lblPageOffsetX.Name = "lblPageOffsetX"
        Me.lblPageOffsetX.Size = New System.Drawing.Size(75, 20)
        Me.lblPageOffsetX.TabIndex = 10060
        Me.lblPageOffsetX.Text = "Offset X"
        Me.lblPageOffsetX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtvPage
        '
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblGridOffsetY)
        Me.GroupBox2.Controls.Add(Me.txtGridSizeY)
        Me.GroupBox2.Controls.Add(Me.txtGridOffsetY)
        Me.GroupBox2.Controls.Add(Me.txtGridOffsetX)
        Me.GroupBox2.Controls.Add(Me.txtGridSizeX)
        Me.GroupBox2.Controls.Add(Me.lblGridSizeY)
        Me.GroupBox2.Controls.Add(Me.lblGridOffsetX)
        Me.GroupBox2.Controls.Add(Me.lblGridSizeX)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(345, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(165, 175)
        Me.GroupBox2.TabIndex = 20000
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Grid"
        '
        'lblGridOffsetY
        '
        Me.lblGridOffsetY.Location = New System.Drawing.Point(10, 110)
        Me.lblGridOffsetY.Name = "lblGridOffsetY"
        Me.lblGridOffsetY.Size = New System.Drawing.Size(75, 20)
        Me.lblGridOffsetY.TabIndex = 20070
        Me.lblGridOffsetY.Text = "Offset Y"
        Me.lblGridOffsetY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGridSizeY
        '
        Me.txtGridSizeY.Location = New System.Drawing.Point(90, 50)
        Me.txtGridSizeY.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.txtGridSizeY.Name = "txtGridSizeY"
        Me.txtGridSizeY.Size = New System.Drawing.Size(65, 20)
        Me.txtGridSizeY.TabIndex = 20040
        '
        'txtGridOffsetY
        '
        Me.txtGridOffsetY.Location = New System.Drawing.Point(90, 110)
        Me.txtGridOffsetY.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.txtGridOffsetY.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.txtGridOffsetY.Name = "txtGridOffsetY"
        Me.txtGridOffsetY.Size = New System.Drawing.Size(65, 20)
        Me.txtGridOffsetY.TabIndex = 20080
        '
        'txtGridOffsetX
        '
        Me.txtGridOffsetX.Location = New System.Drawing.Point(90, 80)
        Me.txtGridOffsetX.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.txtGridOffsetX.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.txtGridOffsetX.Name = "txtGridOffsetX"
        Me.txtGridOffsetX.Size = New System.Drawing.Size(65, 20)
        Me.txtGridOffsetX.TabIndex = 20060
        '
        'txtGridSizeX
        '
        Me.txtGridSizeX.Location = New System.Drawing.Point(90, 20)
        Me.txtGridSizeX.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.txtGridSizeX.Name = "txtGridSizeX"
        Me.txtGridSizeX.Size = New System.Drawing.Size(65, 20)
        Me.txtGridSizeX.TabIndex = 20020
        '
        'lblGridSizeY
        '
        Me.lblGridSizeY.Location = New System.Drawing.Point(10, 50)
        Me.lblGridSizeY.Name = "lblGridSizeY"
        Me.lblGridSizeY.Size = New System.Drawing.Size(75, 20)
        Me.lblGridSizeY.TabIndex = 20030
        Me.lblGridSizeY.Text = "Y"
        Me.lblGridSizeY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGridOffsetX
        '
        Me.lblGridOffsetX.Location = New System.Drawing.Point(10, 80)
        Me.lblGridOffsetX.Name = "lblGridOffsetX"
        Me.lblGridOffsetX.Size = New System.Drawing.Size(75, 20)
        Me.lblGridOffsetX.TabIndex = 20050
        Me.lblGridOffsetX.Text = "Offset X"
        Me.lblGridOffsetX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGridSizeX
        '
        Me.lblGridSizeX.Location = New System.Drawing.Point(10, 20)
        Me.lblGridSizeX.Name = "lblGridSizeX"
        Me.lblGridSizeX.Size = New System.Drawing.Size(75, 20)
        Me.lblGridSizeX.TabIndex = 20010
        Me.lblGridSizeX.Text = "X"
        Me.lblGridSizeX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Location = New System.Drawing.Point(-1, 265)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(536, 50)
        Me.Panel1.TabIndex = 20001
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.txtTopName)
        Me.pnlTop.Controls.Add(Me.txtTopDescription)
        Me.pnlTop.Controls.Add(Me.pctTopLogo)
        Me.pnlTop.Location = New System.Drawing.Point(-1, -1)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(519, 70)
        Me.pnlTop.TabIndex = 0
        '
        'txtTopName
        '
        Me.txtTopName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTopName.BackColor = System.Drawing.SystemColors.Window
        Me.txtTopName.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTopName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopName.Location = New System.Drawing.Point(20, 5)
        Me.txtTopName.Name = "txtTopName"
        Me.txtTopName.Size = New System.Drawing.Size(437, 20)
        Me.txtTopName.TabIndex = 10010
        Me.txtTopName.TabStop = True
        Me.txtTopName.Text = "Page and Grid"
        '
        'txtTopDescription
        '
        Me.txtTopDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTopDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtTopDescription.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTopDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopDescription.Location = New System.Drawing.Point(40, 25)
        Me.txtTopDescription.Name = "txtTopDescription"
        Me.txtTopDescription.Size = New System.Drawing.Size(420, 45)
        Me.txtTopDescription.TabIndex = 10020
        Me.txtTopDescription.TabStop = True
        Me.txtTopDescription.Text = "Define the page and grid settings"
        '
        'pctTopLogo
        '
        Me.pctTopLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctTopLogo.BackColor = System.Drawing.Color.Transparent
        Me.pctTopLogo.Image = CType(resources.GetObject("pctTopLogo.Image"), System.Drawing.Image)
        Me.pctTopLogo.Location = New System.Drawing.Point(466, 14)
        Me.pctTopLogo.Name = "pctTopLogo"
        Me.pctTopLogo.Size = New System.Drawing.Size(32, 32)
        Me.pctTopLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctTopLogo.TabIndex = 0
        Me.pctTopLogo.TabStop = False
        '
        'frmPageGridSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(517, 306)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPageGridSettings"
        Me.Text = "frmPageGridSettings"
        CType(Me.txtPageOffsetX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageOffsetY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageSizeY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageSizeX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dtvPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.txtGridSizeY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGridOffsetY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGridOffsetX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGridSizeX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
