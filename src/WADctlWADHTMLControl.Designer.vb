Imports dramevel.bi.et.wad.ui.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WADctlWADHTMLControl
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl

#Region " Windows Form Designer generated code "

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        Try
            MyBase.Dispose(disposing)
        Catch ex As Exception
            '  Catch COM Errors after .Net Framework Bug is solved this try-catch
            '  block can be removed
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend mnuHTMLTextBold As PseudoBar
    Friend mnuHTMLTextLeftAlign As PseudoBar
    Friend mnuHTMLTextRightAlign As PseudoBar
    Friend mnuHTMLDebugDesign As PseudoBar
    Friend mnuHTMLDebugContextMenu As PseudoBar
    Friend mnuHTMLDebugContextMenuAO As PseudoBar
    Friend WithEvents cmbArial As dramevel.bi.et.wad.ui.Forms.ComboBox
    Friend WithEvents cmbSize As dramevel.bi.et.wad.ui.Forms.ComboBox
    Friend mnuHTMLAbsPosABSPos As PseudoBar
    Friend mnuHTMLAbsPosRelPos As PseudoBar
    Private WithEvents mAxCWADMXBrowser21 As dramevel.bi.et.wad.AxSAPWADMXHTML.AxCWADMXBrowser2
    Friend mnuHTMLTextItalic As PseudoBar
    Friend mnuHTMLTextCenterAlign As PseudoBar
    Friend mnuHTMLDebugFullAl As PseudoBar
    Friend psbColor As PseudoSB
    Friend psbBGColor As PseudoSB
    Friend mnuHTMLViewLiveResize As PseudoBar
    Friend mnuHTMLAbsPos2DPos As PseudoBar
    Friend mnuHTMLViewShowAllTags As PseudoBar
    Friend mnuHTMLGridShowGrid As PseudoBar
    Friend mnuHTMLGridSnapToGrid As PseudoBar
    Friend mnuHTMLDebugAnnotator As PseudoBar
    Friend mnuHTMLViewRespectVisibility As PseudoBar
    Friend mnuHTMLDebugBrowseMode As PseudoBar
    Friend mnuHTMLDebugEditMode As PseudoBar
    Friend mnuHTMLViewZeroBorder As PseudoBar
    Friend mnuHTMLViewKeepSelection As PseudoBar
    Friend mnuHTMLDebugCustomGlyphsAll As PseudoBar
    Friend mnuHTMLDebugCustomGlyphsMain As PseudoBar
    Friend mnuHTMLTextColor As Syncfusion.Windows.Forms.Tools.XPMenus.DropDownBarItem
    Friend mnuHTMLTextFontSize As Syncfusion.Windows.Forms.Tools.XPMenus.ComboBoxBarItem
    Friend mnuHTMLTextFont As Syncfusion.Windows.Forms.Tools.XPMenus.ComboBoxBarItem
    Friend mnuHTMLTextBGColor As Syncfusion.Windows.Forms.Tools.XPMenus.DropDownBarItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend psbCurrentTagName As PseudoSB

#End Region


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WADctlWADHTMLControl))
        Me.mAxCWADMXBrowser21 = New dramevel.bi.et.wad.AxSAPWADMXHTML.AxCWADMXBrowser2
        Me.mnuHTMLTextColor = New Syncfusion.Windows.Forms.Tools.XPMenus.DropDownBarItem
        Me.mnuHTMLTextBGColor = New Syncfusion.Windows.Forms.Tools.XPMenus.DropDownBarItem
        Me.mnuHTMLTextFont = New Syncfusion.Windows.Forms.Tools.XPMenus.ComboBoxBarItem
        Me.mnuHTMLTextFontSize = New Syncfusion.Windows.Forms.Tools.XPMenus.ComboBoxBarItem
        CType(Me.mAxCWADMXBrowser21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mAxCWADMXBrowser21
        '
        Me.mAxCWADMXBrowser21.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.mAxCWADMXBrowser21.Enabled = True
        Me.mAxCWADMXBrowser21.Location = New System.Drawing.Point(0, 0)
        Me.mAxCWADMXBrowser21.Name = "mAxCWADMXBrowser21"
        Me.mAxCWADMXBrowser21.OcxState = CType(resources.GetObject("mAxCWADMXBrowser21.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mAxCWADMXBrowser21.Size = New System.Drawing.Size(633, 439)
        Me.mAxCWADMXBrowser21.TabIndex = 20615
        Me.mAxCWADMXBrowser21.TabStop = True
        '
        'mnuHTMLTextColor
        '
        Me.mnuHTMLTextColor.CategoryIndex = -1
        Me.mnuHTMLTextColor.ID = ""
        '
        'mnuHTMLTextBGColor
        '
        Me.mnuHTMLTextBGColor.CategoryIndex = -1
        Me.mnuHTMLTextBGColor.ID = ""
        '
        'mnuHTMLTextFont
        '
        Me.mnuHTMLTextFont.CategoryIndex = -1
        Me.mnuHTMLTextFont.ID = ""
        '
        'mnuHTMLTextFontSize
        '
        Me.mnuHTMLTextFontSize.CategoryIndex = -1
        Me.mnuHTMLTextFontSize.ID = ""
        '
        'ctlWADHTMLControl
        '
        Me.Controls.Add(Me.mAxCWADMXBrowser21)
        Me.Name = "ctlWADHTMLControl"
        Me.Size = New System.Drawing.Size(633, 439)
        CType(Me.mAxCWADMXBrowser21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
