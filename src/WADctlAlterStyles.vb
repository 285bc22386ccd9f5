' Shows and edits the CSS styles and class name of an HTML element held in a WADHTMLElementBuffer.
' ResetTag stores the buffer, points the style grid's view at the buffer's STYLE table and binds
' the class-name box to the element's className. The Load handler localizes the labels and refills
' the grid from mBuffer, so ResetTag must run before Load. Load then sets m_Initialized, and from
' that point typing in the property-name box filters the grid to names starting with the typed
' text.
Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.common.appl
Imports System.Windows.Forms
Imports dramevel.bi.et.wad.wADHTMLElements
Imports System.Data
''' <summary>
'''    <pre>
'''    class WADctlAlterStyles.
'''    </pre>
''' </summary>
Friend Class WADctlAlterStyles
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl
    Implements IWADHTMLElementManipulator

    ''' <summary>
    ''' Null until ResetTag assigns it, and FillAttributes dereferences it.
    ''' </summary>
    Private mBuffer As WADHTMLElementBuffer

    Private OrgTextPacked As String
    Private OrgTextUnpacked As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmAlterStyle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OrgTextPacked = ""
        OrgTextUnpacked = ""
        lblClass.Text = WADR3Text.WADText("H15", "CSS-classname")
        FillAttributes()
        dcoProperty.HeaderText = WADR3Text.WADText("H04", "Attribute name")
        dcoValue.HeaderText = WADR3Text.WADText("H06", "Value")
        ' Set only after setup, so text changes made before then never touch the row filter.
        m_Initialized = True
        lblStyle.Text = WADR3Text.WADText("H30", "Type style or select from list")
        ResumeLayout(True)
        dtgStyles_Resize(Nothing, Nothing)
    End Sub

    Private m_Initialized As Boolean = False


    ''' <summary>
    ''' Rebinds the view inside BeginInit/EndInit, then resizes the value column to fit the
    ''' refreshed grid.
    ''' </summary>
    Private Function FillAttributes() As Object
        dtgStyles.BeginInit()
        dtvStyles.Table = mBuffer.dtsPropertiesStyles.STYLE
        dtgStyles.EndInit()
        dtgStyles_Resize(Nothing, Nothing)
    End Function

    Private Sub dtgStyles_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgStyles.Resize
        ' The value column takes the remaining width less 22 pixels; for a 400-pixel grid and a
        ' 150-pixel property column it gets 228.
        dcoValue.Width = dtgStyles.Width - dcoProperty.Width - 22
    End Sub

    Private Sub dcoProperty_WidthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcoProperty.WidthChanged
        ' Keeps the filter box as wide as the property column it sits above.
        txtPropertyName.Width = dcoProperty.Width
    End Sub


    ''' <summary>
    ''' Trimmed text of the last filter that applied without error, used to restore after an
    ''' evaluation failure.
    ''' </summary>
    Private mLastValidFilter As String = ""
    Private Sub txtPropName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPropertyName.TextChanged
        Try
            If Not m_Initialized Then Exit Sub

            ' Leading and trailing asterisks are removed first, then whitespace; for example
            ' "*back*" becomes "back" and filters as "PROPERTYNAME LIKE 'back*'".
            Dim trimmedExpression As String = txtPropertyName.Text.Trim(New Char() {"*"c})
            trimmedExpression = trimmedExpression.Trim
            If trimmedExpression = String.Empty Then
                '不要设置RowFilter=nothing ,它会导致searchbox的style置红色
                dtvStyles.RowFilter = ""
                mLastValidFilter = ""
                Exit Sub
            End If

            Dim filterExpression As String = "PROPERTYNAME LIKE '" & trimmedExpression & "*'"

            Try 'to set the filter
                dtvStyles.RowFilter = filterExpression
                mLastValidFilter = trimmedExpression
            Catch ex As System.Data.SyntaxErrorException ' show message if syntax is invalid
                ' The filter and mLastValidFilter stay unchanged.
                Message.MsgBox(WADR3Text.WADText("929", "This filter expression has incorrect syntax."), MsgBoxStyle.OkOnly, Nothing)
            Catch ex As System.Data.EvaluateException
                'set the last valid filter
                If e Is Nothing Then
                    ' A null e marks the recursive retry below, so a second failure clears the
                    ' filter instead of recursing again.
                    txtPropertyName.Text = "*"
                    dtvStyles.RowFilter = ""  'default
                    Exit Sub
                End If
                ' Restores the last valid text and re-runs this handler with null arguments.
                txtPropertyName.Text = mLastValidFilter
                filterExpression = "PROPERTYNAME LIKE '" & mLastValidFilter & "*'"
                txtPropName_TextChanged(Nothing, Nothing)
            End Try
        Catch ex As Exception
            ' Any other error is logged and not rethrown.
            Log.Trace.Exception(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' commit changes to tag
    ''' </summary>
    ''' <param name="iShowWarnings">if to true show additional warning message</param>
    ''' <returns>false if any warning was displayed</returns>
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        ' Always reports success and never shows a warning, whatever iShowWarnings is.
        Return True
    End Function

    ''' <summary>
    ''' load tag details to control
    ''' </summary>
    ''' <param name="iBuffer">html element buffer</param>
    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        mBuffer = iBuffer
        FillAttributes()
        ' Binds the box to the className field of the buffer's Elements table.
        txtClassName.BindProperty("className", EnumWADDTSTableType.Elements, mBuffer)
    End Sub
End Class
