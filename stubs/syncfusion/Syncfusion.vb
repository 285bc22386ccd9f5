' Stand-in for the Syncfusion Windows Forms tools (a commercial package no registry here
' serves): the button appearance enum and the XP menu bar items the files declare.
Imports System.Collections.Specialized

Namespace Syncfusion.Windows.Forms
    Public Enum ButtonAppearance
        Classic
    End Enum
End Namespace

Namespace Syncfusion.Windows.Forms.Tools.XPMenus

    Public Class BarItem
        Inherits System.ComponentModel.Component
        Public Property Checked As Boolean
        Public Property Tag As Object
        Public Property CategoryIndex As Integer
        Public Property ID As String
        Public Property Text As String
    End Class

    Public Class DropDownBarItem
        Inherits BarItem
    End Class

    Public Class ComboBoxBarItem
        Inherits BarItem
        Public Property TextBoxValue As String
        Public ReadOnly Property ChoiceList As New StringCollection
    End Class

    <Flags()> Public Enum BarStyle
        None = 0
    End Enum

    Public Class Bar
        Public Property BarStyle As BarStyle
    End Class

End Namespace
