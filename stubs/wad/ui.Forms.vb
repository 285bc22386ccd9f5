' Stand-in for the maker's WinForms control library dramevel.bi.et.wad.ui.Forms: thin
' subclasses of the WinForms controls, with the few designer properties the files set.
Imports System.ComponentModel

Namespace dramevel.bi.et.wad.ui.Forms

    Public Class UserControl
        Inherits System.Windows.Forms.UserControl
    End Class

    Public Class Form
        Inherits System.Windows.Forms.Form
    End Class

    Public Class Label
        Inherits System.Windows.Forms.Label
    End Class

    Public Class AccessibleLabel
        Inherits System.Windows.Forms.Label
    End Class

    Public Class GroupBox
        Inherits System.Windows.Forms.GroupBox
    End Class

    Public Class Button
        Inherits System.Windows.Forms.Button
        ''' <summary>
        ''' These four are only stored, and nothing in this stub draws or behaves by them, so
        ''' setting Appearance or UseVisualStyle still leaves a standard WinForms button.
        ''' </summary>
        Public Property Appearance As Syncfusion.Windows.Forms.ButtonAppearance
        Public Property ComboEditBackColor As System.Drawing.Color
        Public Property IsMouseDown As Boolean
        Public Property UseVisualStyle As Boolean
    End Class

    ''' <summary>An assigned Text counts as an edit, so Value follows it at once, as on .NET.</summary>
    Public Class NumericUpDown
        Inherits System.Windows.Forms.NumericUpDown

        Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
            UserEdit = True
            MyBase.OnTextChanged(e)
        End Sub
    End Class

    Public Class TextBox
        Inherits System.Windows.Forms.TextBox
    End Class

    Public Class TabPage
        Inherits System.Windows.Forms.TabPage
    End Class

    Public Class TabControl
        Inherits System.Windows.Forms.TabControl
    End Class

    Public Class Panel
        Inherits System.Windows.Forms.Panel
    End Class

    Public Class DataGrid
        Inherits System.Windows.Forms.DataGrid
    End Class

    Public Class DataGridTableStyle
        Inherits System.Windows.Forms.DataGridTableStyle
    End Class

    Public Class DataGridTextBoxColumn
        Inherits System.Windows.Forms.DataGridTextBoxColumn
    End Class

    Public Class ComboBox
        Inherits System.Windows.Forms.ComboBox
    End Class

    Public Class TrackBar
        Inherits System.Windows.Forms.TrackBar
    End Class

    Public Class Timer
        Inherits System.Windows.Forms.Timer
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class RadioButton
        Inherits System.Windows.Forms.RadioButton
    End Class

    Public Class PictureBox
        Inherits System.Windows.Forms.PictureBox
    End Class

    Public Class TreeView
        Inherits System.Windows.Forms.TreeView
    End Class

    Public Class CheckBox
        Inherits System.Windows.Forms.CheckBox
    End Class

    Public Class LinkLabel
        Inherits System.Windows.Forms.LinkLabel
    End Class

End Namespace
