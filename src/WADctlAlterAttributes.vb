' A user control lists an HTML element buffer's attributes in a grid and narrows the list as the
' user types a name prefix. ResetTag stores the buffer, points the grid's view at the buffer's
' ELEMENT table and binds the class-name box. It must run before Load, because FillAttributes
' reads mBuffer. Load then refills the grid, sets localized headers and sets the initialized flag,
' which the filter handler checks first. CommitTagChanges writes nothing back.
#Region "Namespace imports"

Imports DrameVel.Bi.Et.Common
Imports DrameVel.Bi.Et.Common.BExControls
Imports DrameVel.Bi.Et.Common.Appl
Imports DrameVel.Bi.Et.Common.Files
Imports DrameVel.Bi.Et.Common.XML
Imports DrameVel.Bi.Et.Common.WEL
Imports DrameVel.Bi.Et.Common.UDC

Imports DrameVel.Bi.Et.WAD.WADConst
Imports DrameVel.Bi.Et.WAD.WADHTMLEditHost
Imports DrameVel.Bi.Et.WAD.WADStyleSheetServices
Imports DrameVel.Bi.Et.WAD.UI.Forms

#End Region

Friend Class WADctlAlterAttributes
    Inherits DrameVel.Bi.Et.WAD.UI.Forms.UserControl

    Implements IWADHTMLElementManipulator


#Region "Member variables"

    Private mBuffer As WADHTMLElementBuffer

    Private OrgTextPacked, OrgTextUnpacked As String

    ''' <summary>
    ''' Stays False until Load finishes, so text changes before then never touch the row filter.
    ''' </summary>
    Private m_Initialized As Boolean = False

    ''' <summary>
    ''' Holds the last prefix whose filter applied without error, and is cleared along with the
    ''' filter when the box is emptied.
    ''' </summary>
    Private mLastValidFilter As String = ""


#End Region

#Region "New/Init"

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " IWADHTMLElementManipulator Region "

    Private Sub frmAlterStyle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        OrgTextPacked = ""
        OrgTextUnpacked = ""

        FillAttributes()

        dcoProperty.HeaderText = WADR3Text.WADText("H05", "Attribute name")
        dcoValue.HeaderText = WADR3Text.WADText("H06", "Value")
        lblAttribute.Text = WADR3Text.WADText("H31", "Type attribute name or select from list")

        m_Initialized = True

        Me.ResumeLayout(True)

        ' Runs after layout resumes so the Value column is sized against the final grid width.
        dtgAttributes_Resize(Nothing, Nothing)

    End Sub

    Private Function FillAttributes()

        dtgAttributes.BeginInit()

        dtvAttributes.Table = mBuffer.dtsPropertiesStyles.ELEMENT

        dtgAttributes.EndInit()


        dtgAttributes_Resize(Nothing, Nothing)

    End Function

    Private Sub dtgAttributes_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgAttributes.Resize

        ' Value takes the width left over, e.g. grid 500, property 150, type 100, interface 80
        ' gives 148.
        dcoValue.Width = dtgAttributes.Width - dcoProperty.Width - dcoType.Width - dcoInterfaceName.Width - 22

    End Sub

    Private Sub dcoProperty_WidthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcoProperty.WidthChanged

        ' Keeps the filter box as wide as the column it filters.
        txtPropertyName.Width = dcoProperty.Width

    End Sub

    Private Sub txtPropName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPropertyName.TextChanged

        Dim lText As String

        Dim lFilter As String

        Try
            If m_Initialized = True Then
                ' Strips asterisks from the ends, since one trailing wildcard is added below, e.g.
                ' "*back*" becomes "back" and the filter becomes PROPERTYNAME LIKE 'back*'.
                lText = txtPropertyName.Text.Trim("*"c)

                lText = lText.Trim
                If lText = String.Empty Then
                    dtvAttributes.RowFilter = ""
                    mLastValidFilter = ""
                    Exit Sub
                End If
                lFilter = "PROPERTYNAME LIKE '" & lText & "*'"

                Try
                    dtvAttributes.RowFilter = lFilter
                    mLastValidFilter = lText
                Catch SyntaxError As System.Data.SyntaxErrorException

                    ' The filter and mLastValidFilter stay as they were.
                    Message.MsgBox(WADR3Text.WADText("929", "This filter expression has incorrect syntax."), MsgBoxStyle.OkOnly, Nothing)

                Catch EvaluateError As System.Data.EvaluateException

                    'Avoid another dialog and reset the filter to match any value
                    If e Is Nothing Then

                        ' A nested call that failed again ends here, which stops the recursion.
                        ' Setting the text to "*" raises this handler, which trims it to empty and
                        ' clears the filter.
                        txtPropertyName.Text = "*"
                        dtvAttributes.RowFilter = ""
                        Exit Sub

                    Else
                        ' Restores the last working prefix, then reruns with e set to Nothing so a
                        ' second failure takes the reset branch above.
                        txtPropertyName.Text = mLastValidFilter
                        lFilter = "PROPERTYNAME LIKE '" & mLastValidFilter & "*'"

                        txtPropName_TextChanged(Nothing, Nothing)

                    End If

                End Try


            End If

        Catch exc As Exception
            ' Other exceptions are only logged, with no dialog.
            Log.Trace.Exception(exc, Nothing)
        End Try

    End Sub

    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges

        ' Always reports success.
        Return True

    End Function

    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        mBuffer = iBuffer
        FillAttributes()
        txtClassName.BindProperty("className", EnumWADDTSTableType.Elements, mBuffer)

    End Sub

#End Region

End Class
