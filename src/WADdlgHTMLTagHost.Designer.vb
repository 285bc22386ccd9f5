Imports dramevel.bi.et.wad.ui

Partial Public Class WADdlgHTMLTagHost
    Inherits Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents trvRelatedObjects As Forms.TreeView
    Friend WithEvents chkSiblings As Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnOK As Forms.Button
    Friend WithEvents btnExpandNavigator As Forms.Button
    Friend WithEvents btnCancel As Forms.Button
    Friend WithEvents pnlContent As Forms.Panel
    Friend WithEvents pnlBottom As Forms.Panel
    Friend WithEvents txtSelectedTag As Forms.TextBox
    Friend WithEvents ctlEditTag As WADctlAlterTagGeneric
    Friend WithEvents btnApply As Forms.Button
    Friend WithEvents pnlTree As Forms.Panel
    Friend WithEvents txtTag As Controls.BExBCReadOnlyTextBox
    Friend WithEvents btnHelp As Forms.Button
    Friend WithEvents pnlObjectInfo As Forms.Panel
    Friend WithEvents txtObjectInfo As Forms.AccessibleLabel
    Friend WithEvents pctObjectLogo As Forms.PictureBox
    Friend WithEvents pnlBottomLine As Forms.Panel
    Friend WithEvents txtObjectDocuLink As Forms.LinkLabel
    Friend WithEvents txtInfoForAccessibility As Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WADdlgHTMLTagHost))
        Me.trvRelatedObjects = New Forms.TreeView
        Me.txtSelectedTag = New Forms.TextBox
        Me.pnlContent = New Forms.Panel
        Me.pnlObjectInfo = New Forms.Panel
        Me.txtObjectInfo = New Forms.AccessibleLabel
        Me.txtObjectDocuLink = New Forms.LinkLabel
        Me.pctObjectLogo = New Forms.PictureBox
        Me.ctlEditTag = New WADctlAlterTagGeneric
        Me.txtInfoForAccessibility = New Forms.TextBox
        Me.pnlBottomLine = New Forms.Panel
        Me.pnlTree = New Forms.Panel
        Me.chkSiblings = New Forms.CheckBox
        Me.txtTag = New Controls.BExBCReadOnlyTextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnExpandNavigator = New Forms.Button
        Me.btnOK = New Forms.Button
        Me.btnCancel = New Forms.Button
        Me.pnlBottom = New Forms.Panel
        Me.btnHelp = New Forms.Button
        Me.btnApply = New Forms.Button
        Me.pnlContent.SuspendLayout()
        Me.pnlObjectInfo.SuspendLayout()
        Me.pnlTree.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'trvRelatedObjects
        '
        Me.trvRelatedObjects.ImageIndex = -1
        Me.trvRelatedObjects.Location = New System.Drawing.Point(10, 136)
        Me.trvRelatedObjects.Name = "trvRelatedObjects"
        Me.trvRelatedObjects.SelectedImageIndex = -1
        Me.trvRelatedObjects.Size = New System.Drawing.Size(264, 301)
        Me.trvRelatedObjects.TabIndex = 0
        Me.trvRelatedObjects.Visible = False
        '
        'txtSelectedTag
        '
        Me.txtSelectedTag.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtSelectedTag.Enabled = False
        Me.txtSelectedTag.Location = New System.Drawing.Point(10, 68)
        Me.txtSelectedTag.Multiline = True
        Me.txtSelectedTag.Name = "txtSelectedTag"
        Me.txtSelectedTag.Size = New System.Drawing.Size(264, 56)
        Me.txtSelectedTag.TabIndex = 1
        Me.txtSelectedTag.Text = "txtSelectedTag"
        Me.txtSelectedTag.WordWrap = False
        '
        'pnlContent
        '
        Me.pnlContent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlContent.Controls.Add(Me.pnlObjectInfo)
        Me.pnlContent.Controls.Add(Me.ctlEditTag)
        Me.pnlContent.Controls.Add(Me.txtInfoForAccessibility)
        Me.pnlContent.Location = New System.Drawing.Point(0, 0)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(692, 530)
        Me.pnlContent.TabIndex = 4
        '
        'pnlObjectInfo
        '
        Me.pnlObjectInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlObjectInfo.BackColor = System.Drawing.SystemColors.Window
        Me.pnlObjectInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlObjectInfo.Controls.Add(Me.txtObjectInfo)
        Me.pnlObjectInfo.Controls.Add(Me.txtObjectDocuLink)
        Me.pnlObjectInfo.Controls.Add(Me.pctObjectLogo)
        Me.pnlObjectInfo.Location = New System.Drawing.Point(12, 10)
        Me.pnlObjectInfo.Name = "pnlObjectInfo"
        Me.pnlObjectInfo.Size = New System.Drawing.Size(666, 50)
        Me.pnlObjectInfo.TabIndex = 20010
        '
        'txtObjectInfo
        '
        Me.txtObjectInfo.BackColor = System.Drawing.SystemColors.Window
        Me.txtObjectInfo.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtObjectInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObjectInfo.ImeMode = System.Windows.Forms.ImeMode.AlphaFull
        Me.txtObjectInfo.Location = New System.Drawing.Point(50, 10)
        Me.txtObjectInfo.Name = "txtObjectInfo"
        Me.txtObjectInfo.Size = New System.Drawing.Size(606, 20)
        Me.txtObjectInfo.TabIndex = 20020
        Me.txtObjectInfo.TabStop = True
        Me.txtObjectInfo.Text = "<Tag Name>"
        Me.txtObjectInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtObjectDocuLink
        '
        Me.txtObjectDocuLink.BackColor = System.Drawing.SystemColors.Window
        Me.txtObjectDocuLink.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtObjectDocuLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObjectDocuLink.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtObjectDocuLink.Location = New System.Drawing.Point(60, 30)
        Me.txtObjectDocuLink.Name = "txtObjectDocuLink"
        Me.txtObjectDocuLink.Size = New System.Drawing.Size(594, 13)
        Me.txtObjectDocuLink.TabIndex = 20030
        Me.txtObjectDocuLink.TabStop = True
        Me.txtObjectDocuLink.Text = "Open linked documentation..."
        Me.txtObjectDocuLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pctObjectLogo
        '
        Me.pctObjectLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pctObjectLogo.BackColor = System.Drawing.SystemColors.Window
        Me.pctObjectLogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pctObjectLogo.Location = New System.Drawing.Point(10, 10)
        Me.pctObjectLogo.Name = "pctObjectLogo"
        Me.pctObjectLogo.Size = New System.Drawing.Size(32, 32)
        Me.pctObjectLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctObjectLogo.TabIndex = 0
        Me.pctObjectLogo.TabStop = False
        '
        'ctlEditTag
        '
        Me.ctlEditTag.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlEditTag.Location = New System.Drawing.Point(8, 70)
        Me.ctlEditTag.Name = "ctlEditTag"
        Me.ctlEditTag.Size = New System.Drawing.Size(674, 450)
        Me.ctlEditTag.TabIndex = 30010
        '
        'txtInfoForAccessibility
        '
        Me.txtInfoForAccessibility.BackColor = System.Drawing.SystemColors.Control
        Me.txtInfoForAccessibility.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInfoForAccessibility.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtInfoForAccessibility.Location = New System.Drawing.Point(12, 10)
        Me.txtInfoForAccessibility.Name = "txtInfoForAccessibility"
        Me.txtInfoForAccessibility.ReadOnly = True
        Me.txtInfoForAccessibility.Size = New System.Drawing.Size(5, 13)
        Me.txtInfoForAccessibility.TabIndex = 20009
        Me.txtInfoForAccessibility.Text = ""
        '
        'pnlBottomLine
        '
        Me.pnlBottomLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottomLine.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.pnlBottomLine.Location = New System.Drawing.Point(0, 530)
        Me.pnlBottomLine.Name = "pnlBottomLine"
        Me.pnlBottomLine.Size = New System.Drawing.Size(692, 1)
        Me.pnlBottomLine.TabIndex = 0
        '
        'pnlTree
        '
        Me.pnlTree.Controls.Add(Me.chkSiblings)
        Me.pnlTree.Controls.Add(Me.trvRelatedObjects)
        Me.pnlTree.Controls.Add(Me.txtTag)
        Me.pnlTree.Controls.Add(Me.txtSelectedTag)
        Me.pnlTree.Location = New System.Drawing.Point(709, 0)
        Me.pnlTree.Name = "pnlTree"
        Me.pnlTree.Size = New System.Drawing.Size(450, 570)
        Me.pnlTree.TabIndex = 8
        Me.pnlTree.Visible = False
        '
        'chkSiblings
        '
        Me.chkSiblings.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSiblings.Location = New System.Drawing.Point(776, 27)
        Me.chkSiblings.Name = "chkSiblings"
        Me.chkSiblings.Size = New System.Drawing.Size(140, 20)
        Me.chkSiblings.TabIndex = 6
        Me.chkSiblings.Text = "Show Siblings"
        '
        'txtTag
        '
        Me.txtTag.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtTag.Location = New System.Drawing.Point(10, 10)
        Me.txtTag.Multiline = True
        Me.txtTag.Name = "txtTag"
        Me.txtTag.Size = New System.Drawing.Size(264, 45)
        Me.txtTag.TabIndex = 11
        Me.txtTag.Text = ""
        Me.txtTag.WordWrap = False
        '
        'btnExpandNavigator
        '
        Me.btnExpandNavigator.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Classic
        Me.btnExpandNavigator.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnExpandNavigator.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExpandNavigator.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExpandNavigator.IsMouseDown = False
        Me.btnExpandNavigator.Location = New System.Drawing.Point(295, 10)
        Me.btnExpandNavigator.Name = "btnExpandNavigator"
        Me.btnExpandNavigator.Size = New System.Drawing.Size(80, 22)
        Me.btnExpandNavigator.TabIndex = 90020
        Me.btnExpandNavigator.Text = ">>"
        Me.btnExpandNavigator.UseVisualStyle = False
        Me.btnExpandNavigator.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Classic
        Me.btnOK.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.IsMouseDown = False
        Me.btnOK.Location = New System.Drawing.Point(490, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 22)
        Me.btnOK.TabIndex = 90040
        Me.btnOK.Text = "Ok"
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
        Me.btnCancel.Location = New System.Drawing.Point(590, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 90050
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyle = False
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.Controls.Add(Me.btnHelp)
        Me.pnlBottom.Controls.Add(Me.btnApply)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnOK)
        Me.pnlBottom.Controls.Add(Me.btnExpandNavigator)
        Me.pnlBottom.Location = New System.Drawing.Point(0, 530)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(692, 40)
        Me.pnlBottom.TabIndex = 11
        '
        'btnHelp
        '
        Me.btnHelp.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Classic
        Me.btnHelp.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.IsMouseDown = False
        Me.btnHelp.Location = New System.Drawing.Point(10, 10)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(80, 22)
        Me.btnHelp.TabIndex = 90010
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyle = False
        Me.btnHelp.Visible = False
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Classic
        Me.btnApply.ComboEditBackColor = System.Drawing.Color.Empty
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnApply.IsMouseDown = False
        Me.btnApply.Location = New System.Drawing.Point(390, 10)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(90, 22)
        Me.btnApply.TabIndex = 90030
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyle = False
        '
        'WADdlgHTMLTagHost
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(692, 571)
        Me.Controls.Add(Me.pnlBottomLine)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlTree)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 605)
        Me.Name = "WADdlgHTMLTagHost"
        Me.Text = "Edit HTML Tag"
        Me.pnlContent.ResumeLayout(False)
        Me.pnlObjectInfo.ResumeLayout(False)
        Me.pnlTree.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
