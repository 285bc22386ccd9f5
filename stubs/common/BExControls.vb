' Stand-in for the maker's control library (dramevel.bi.et.common.BExControls and
' dramevel.bi.et.wad.ui.Controls): text boxes, the data-bound combo box and the web colour
' box, with the designer options the files set.
Namespace dramevel.bi.et.common.BExControls

    Public Class BExControlsConst
        Public Enum EnumRegMode
            NONE = 0
            Registry
            ADS
            BasisConfig
            [False]
            NoRegistration
            [Nothing]
            Off
        End Enum
    End Class

    Public Interface IBExBCRestriction
        Enum BExBCRestrictionMode
            None = 0
            UseSystem
            Autocomplete
            EXPRESSION
            modeNone
            noCheck
            NORESTRICTION
            Off
        End Enum
    End Interface

    ''' <summary>Text box holding a web colour; ColorChanged follows every change of the text.</summary>
    Public Class BExWebColorTextBox
        Inherits System.Windows.Forms.TextBox

        Public Enum BExFileSelectMode
            Color
            ColorMode
        End Enum

        Public Event ColorChanged As EventHandler

        Public Property ColorString As String
        Public Property FileName As String
        Public Property InitReg As String
        Public Property Mode As BExFileSelectMode
        Public Property ZInitReg As String

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ColorChanged(Me, e)
        End Sub
    End Class

End Namespace

Namespace dramevel.bi.et.wad.ui.Controls

    Public Class BExBCTextBox
        Inherits System.Windows.Forms.TextBox

        Private mSilent As Boolean

        Public Property Charlist As String
        Public Property InitReg As String
        Public Property RegKeyAppKey As String
        Public Property RegKeyValueKey As String
        Public Property RegMode As common.BExControls.BExControlsConst.EnumRegMode
        Public Property RestrictionMode As common.BExControls.IBExBCRestriction.BExBCRestrictionMode
        Public Property UseNativeCasing As Boolean

        ''' <summary>Shows the text; without raiseEvents no TextChanged is raised.</summary>
        Public Sub SetTextForced(ByVal newText As String, ByVal raiseEvents As Boolean)
            mSilent = Not raiseEvents
            Try
                Text = newText
            Finally
                mSilent = False
            End Try
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            If Not mSilent Then MyBase.OnTextChanged(e)
        End Sub
    End Class

    Public Class BExBCReadOnlyTextBox
        Inherits System.Windows.Forms.TextBox
        Public Sub New()
            [ReadOnly] = True
        End Sub
    End Class

    ''' <summary>Combo box whose SelectedKey is the value of the selected item, or the text.</summary>
    Public Class BExBCDataBoundComboBox
        Inherits System.Windows.Forms.ComboBox

        Private mKey As String

        Public Property SelectedKey As String
            Get
                If SelectedIndex >= 0 AndAlso SelectedValue IsNot Nothing Then Return CStr(SelectedValue)
                Return Text
            End Get
            Set(ByVal value As String)
                mKey = value
                ApplyKey()
            End Set
        End Property

        Private Sub ApplyKey()
            For i As Integer = 0 To Items.Count - 1
                If CStr(FilterItemOnProperty(Items(i), ValueMember)) = mKey Then
                    If SelectedIndex <> i Then SelectedIndex = i
                    Return
                End If
            Next
            If SelectedIndex <> -1 Then SelectedIndex = -1
            Text = mKey
        End Sub

        Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            If mKey IsNot Nothing Then ApplyKey()
        End Sub
    End Class

    Public Class BExWebColorTextBox
        Inherits common.BExControls.BExWebColorTextBox
    End Class

End Namespace
