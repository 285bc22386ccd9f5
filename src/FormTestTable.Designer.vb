Option Strict On
Option Explicit On

Partial Class FormTestTable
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

    Friend WithEvents AxCWADMXBrowser21 As dramevel.bi.et.wad.AxSAPWADMXHTML.AxCWADMXBrowser2
    Friend WithEvents Button1 As ui.Forms.Button
    Friend WithEvents TextBox1 As ui.Forms.TextBox
    Friend WithEvents TextBox2 As ui.Forms.TextBox
    Friend WithEvents Label1 As ui.Forms.Label
    Friend WithEvents btnGetObjectAt As ui.Forms.Button
    Friend WithEvents nudX As ui.Forms.NumericUpDown
    Friend WithEvents nudY As ui.Forms.NumericUpDown
    Friend WithEvents btnInsertRowAt As ui.Forms.Button
    Friend WithEvents btnInsertcolAt As ui.Forms.Button
    Friend WithEvents btnDeleteColAt As ui.Forms.Button
    Friend WithEvents btnDeleteRowAt As ui.Forms.Button
    Friend WithEvents btnLoad As ui.Forms.Button
    Friend WithEvents btnMerge As ui.Forms.Button
    Friend WithEvents nudXE As ui.Forms.NumericUpDown
    Friend WithEvents nudYE As ui.Forms.NumericUpDown
    Friend WithEvents btnUnMerge As ui.Forms.Button
    Friend WithEvents btnMergeSelection As ui.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormTestTable))
        Me.AxCWADMXBrowser21 = New dramevel.bi.et.wad.AxSAPWADMXHTML.AxCWADMXBrowser2()
        Me.Button1 = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.TextBox1 = New dramevel.bi.et.wad.ui.Forms.TextBox()
        Me.TextBox2 = New dramevel.bi.et.wad.ui.Forms.TextBox()
        Me.Label1 = New dramevel.bi.et.wad.ui.Forms.Label()
        Me.btnGetObjectAt = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.nudX = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.nudY = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.btnInsertRowAt = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.btnInsertcolAt = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.btnDeleteColAt = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.btnDeleteRowAt = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.btnMerge = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.btnUnMerge = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.btnLoad = New dramevel.bi.et.wad.ui.Forms.Button()
        Me.nudXE = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.nudYE = New dramevel.bi.et.wad.ui.Forms.NumericUpDown()
        Me.btnMergeSelection = New dramevel.bi.et.wad.ui.Forms.Button()
        CType(Me.AxCWADMXBrowser21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudXE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudYE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxCWADMXBrowser21
        '
        Me.AxCWADMXBrowser21.Enabled = True
        Me.AxCWADMXBrowser21.Location = New System.Drawing.Point(24, 176)
        Me.AxCWADMXBrowser21.Name = "AxCWADMXBrowser21"
        Me.AxCWADMXBrowser21.OcxState = CType(resources.GetObject("AxCWADMXBrowser21.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxCWADMXBrowser21.Size = New System.Drawing.Size(456, 208)
        Me.AxCWADMXBrowser21.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(376, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 24)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Button1"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(376, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = ""
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(264, 8)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(184, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(296, 72)
        Me.Label1.TabIndex = 4
        '
        'btnGetObjectAt
        '
        Me.btnGetObjectAt.Location = New System.Drawing.Point(160, 0)
        Me.btnGetObjectAt.Name = "btnGetObjectAt"
        Me.btnGetObjectAt.TabIndex = 5
        Me.btnGetObjectAt.Text = "GetObject"
        '
        'nudX
        '
        Me.nudX.Location = New System.Drawing.Point(16, 64)
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(72, 20)
        Me.nudX.TabIndex = 6
        '
        'nudY
        '
        Me.nudY.Location = New System.Drawing.Point(104, 64)
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(56, 20)
        Me.nudY.TabIndex = 7
        '
        'btnInsertRowAt
        '
        Me.btnInsertRowAt.Location = New System.Drawing.Point(152, 64)
        Me.btnInsertRowAt.Name = "btnInsertRowAt"
        Me.btnInsertRowAt.TabIndex = 8
        Me.btnInsertRowAt.Text = "InsertRow"
        '
        'btnInsertcolAt
        '
        Me.btnInsertcolAt.Location = New System.Drawing.Point(152, 32)
        Me.btnInsertcolAt.Name = "btnInsertcolAt"
        Me.btnInsertcolAt.TabIndex = 9
        Me.btnInsertcolAt.Text = "InsertCol"
        '
        'btnDeleteColAt
        '
        Me.btnDeleteColAt.Location = New System.Drawing.Point(240, 32)
        Me.btnDeleteColAt.Name = "btnDeleteColAt"
        Me.btnDeleteColAt.TabIndex = 10
        Me.btnDeleteColAt.Text = "DeleteColAt"
        '
        'btnDeleteRowAt
        '
        Me.btnDeleteRowAt.Location = New System.Drawing.Point(239, 64)
        Me.btnDeleteRowAt.Name = "btnDeleteRowAt"
        Me.btnDeleteRowAt.TabIndex = 11
        Me.btnDeleteRowAt.Text = "DeleteRow"
        '
        'btnMerge
        '
        Me.btnMerge.Location = New System.Drawing.Point(16, 128)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.TabIndex = 12
        Me.btnMerge.Text = "Merge"
        '
        'btnUnMerge
        '
        Me.btnUnMerge.Location = New System.Drawing.Point(112, 128)
        Me.btnUnMerge.Name = "btnUnMerge"
        Me.btnUnMerge.TabIndex = 13
        Me.btnUnMerge.Text = "UnMerge"
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(376, 64)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(96, 24)
        Me.btnLoad.TabIndex = 14
        Me.btnLoad.Text = "Load"
        '
        'nudXE
        '
        Me.nudXE.Location = New System.Drawing.Point(16, 96)
        Me.nudXE.Name = "nudXE"
        Me.nudXE.Size = New System.Drawing.Size(72, 20)
        Me.nudXE.TabIndex = 15
        '
        'nudYE
        '
        Me.nudYE.Location = New System.Drawing.Point(104, 96)
        Me.nudYE.Name = "nudYE"
        Me.nudYE.Size = New System.Drawing.Size(56, 20)
        Me.nudYE.TabIndex = 16
        '
        'btnMergeSelection
        '
        Me.btnMergeSelection.Location = New System.Drawing.Point(24, 152)
        Me.btnMergeSelection.Name = "btnMergeSelection"
        Me.btnMergeSelection.TabIndex = 17
        Me.btnMergeSelection.Text = "MergeSel"
        '
        'FormTestTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(496, 573)
        Me.Controls.Add(Me.btnMergeSelection)
        Me.Controls.Add(Me.nudXE)
        Me.Controls.Add(Me.nudYE)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.AxCWADMXBrowser21)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnGetObjectAt)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.btnInsertRowAt)
        Me.Controls.Add(Me.btnInsertcolAt)
        Me.Controls.Add(Me.btnDeleteColAt)
        Me.Controls.Add(Me.btnDeleteRowAt)
        Me.Controls.Add(Me.btnMerge)
        Me.Controls.Add(Me.btnUnMerge)
        Me.KeyPreview = True
        Me.Name = "FormTestTable"
        Me.Text = "FormTestTable"
        CType(Me.AxCWADMXBrowser21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudXE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudYE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
