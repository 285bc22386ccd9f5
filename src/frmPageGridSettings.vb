' Edits the page and grid geometry of a browser control: page size, page offset, grid size and
' grid offset, each with an X and a Y value. The WebBrowser setter must run before the dialog is
' used. It stores the control, binds the page-size combo to a table of presets, copies the eight
' current values into the fields, and preselects a preset whose values match. Choosing a preset
' overwrites the four page fields. Each field clamps its own value when it loses focus, and OK
' parses all eight fields and writes them back to the control, collecting any failures into one
' message.
Imports dramevel.bi.et.wad.ui.Forms
Imports System.Exception
Imports WadR3 = dramevel.bi.et.wad.wadconst.WADR3Text
Imports dramevel.bi.et.wad.wadconst

Public Class frmPageGridSettings

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Stays False until InitializeComponent has finished, so that SelectedIndexChanged raised
    ''' while the designer code builds the combo does not touch fields or rows that are not ready
    ''' yet.
    ''' </summary>
    Private mInitialized As Boolean = False

    Public Sub New()

        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

        ' From here on, any selection change in cmbPageSizes, including one caused by data
        ' binding, copies the preset's values into the page fields.
        mInitialized = True
    End Sub

    ''' <summary>
    ''' Writes the eight values back to the browser control. Each field has its own Try, so one bad
    ''' field does not stop the others. A field that parses is written to mWebBrowser at once, even
    ''' when other fields fail, so a failed OK can leave some values applied. No range check happens
    ''' here; the LostFocus handlers are the only place values are clamped.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Stays empty unless a parse fails, and its emptiness decides whether any message is shown
        ' below.
        Dim sErrorMessage As String = ""
        Try
            ' Any parse failure lands in the Catch, including empty or non-numeric text as well as
            ' overflow. Every case gets the same message text.
            mWebBrowser.GridSizeX = Integer.Parse(Me.txtGridSizeX.Text)
        Catch ex As Exception
            ' The first failure assigns the text, and each later one adds a new line before its
            ' own text. For example, if GridSizeY and PageSizeX both fail, the message has exactly
            ' two lines, in field order. The label is built from the group box caption and the
            ' field label, so GroupBox2 marks the grid fields.
            sErrorMessage = WADR3Text.WADText("???", "Value of '&1' is exceeding integer limits", GroupBox2.Text & ":" & lblGridSizeX.Text) & "." & WADR3Text.WADText("???", "Please Enter a value of less than (&1) digits", "10")
        End Try

        Try
            mWebBrowser.GridSizeY = Integer.Parse(Me.txtGridSizeY.Text)
        Catch ex As Exception
            sErrorMessage &= ControlChars.NewLine & WADR3Text.WADText("???", "Value of '&1' is exceeding integer limits", GroupBox2.Text & ":" & lblGridSizeY.Text) & "." & WADR3Text.WADText("???", "Please Enter a value of less than (&1) digits", "10")
        End Try

        Try
            mWebBrowser.GridOffsetX = Integer.Parse(Me.txtGridOffsetX.Text)
        Catch ex As Exception
            sErrorMessage &= ControlChars.NewLine & WADR3Text.WADText("???", "Value of '&1' is exceeding integer limits", GroupBox2.Text & ":" & lblGridOffsetX.Text) & "." & WADR3Text.WADText("???", "Please Enter a value of less than (&1) digits", "10")
        End Try

        Try
            mWebBrowser.GridOffsetY = Integer.Parse(Me.txtGridOffsetY.Text)
        Catch ex As Exception
            sErrorMessage &= ControlChars.NewLine & WADR3Text.WADText("???", "Value of '&1' is exceeding integer limits", GroupBox2.Text & ":" & lblGridOffsetY.Text) & "." & WADR3Text.WADText("???", "Please Enter a value of less than (&1) digits", "10")
        End Try

        Try
            ' The page fields take their group caption from GroupBox1, matching the Load handler,
            ' which gives GroupBox1 the page-size caption.
            mWebBrowser.PageSizeX = Integer.Parse(Me.txtPageSizeX.Text)
        Catch ex As Exception
            sErrorMessage &= ControlChars.NewLine & WADR3Text.WADText("???", "Value of '&1' is exceeding integer limits", GroupBox1.Text & ":" & lblPageSizeX.Text) & "." & WADR3Text.WADText("???", "Please Enter a value of less than (&1) digits", "10")
        End Try

        Try
            mWebBrowser.PageSizeY = Integer.Parse(Me.txtPageSizeY.Text)
        Catch ex As Exception
            sErrorMessage &= ControlChars.NewLine & WADR3Text.WADText("???", "Value of '&1' is exceeding integer limits", GroupBox1.Text & ":" & lblPageSizeY.Text) & "." & WADR3Text.WADText("???", "Please Enter a value of less than (&1) digits", "10")
        End Try

        Try
            mWebBrowser.PageOffsetX = Integer.Parse(Me.txtPageOffsetX.Text)
        Catch ex As Exception
            sErrorMessage &= ControlChars.NewLine & WADR3Text.WADText("???", "Value of '&1' is exceeding integer limits", GroupBox1.Text & ":" & lblPageOffsetX.Text) & "." & WADR3Text.WADText("???", "Please Enter a value of less than (&1) digits", "10")
        End Try

        Try
            mWebBrowser.PageOffsetY = Integer.Parse(Me.txtPageOffsetY.Text)
        Catch ex As Exception
            sErrorMessage &= ControlChars.NewLine & WADR3Text.WADText("???", "Value of '&1' is exceeding integer limits", GroupBox1.Text & ":" & lblPageOffsetY.Text) & "." & WADR3Text.WADText("???", "Please Enter a value of less than (&1) digits", "10")
        End Try

        ' A single dialog lists every failed field, instead of one dialog per field.
        If sErrorMessage <> "" Then
            Message.Error(WadR3.WADText("???", "Value Entry Errors"), sErrorMessage)
        End If
    End Sub


    ''' <summary>
    ''' Stays Nothing until the WebBrowser property is set. The OK handler and every LostFocus
    ''' handler dereference it, so the property must be assigned before the dialog is shown.
    ''' </summary>
    Private mWebBrowser As AxSAPWADMXHTML.AxCWADMXBrowser2
    WriteOnly Property WebBrowser() As AxSAPWADMXHTML.AxCWADMXBrowser2
        Set(ByVal Value As AxSAPWADMXHTML.AxCWADMXBrowser2)
            mWebBrowser = Value
            ' The presets come from the PAGESIZES table of the shared configuration instance,
            ' viewed through dtvPage. The combo and the selection handler both index into that
            ' same view.
            dtvPage.Table = WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.PAGESIZES
            cmbPageSizes.DataSource = dtvPage
            ' Both the displayed text and the value are the NAME column. The preset's numbers are
            ' read from the row itself, not from SelectedValue.
            cmbPageSizes.DisplayMember = "NAME"
            cmbPageSizes.ValueMember = "NAME"

            'Load values from current selected object
            Me.txtGridSizeX.Text = mWebBrowser.GridSizeX.ToString()
            ' The current values are loaded after the combo is bound. If binding selects a preset
            ' and copies its values into the page fields, these lines put the browser's own values
            ' back.
            Me.txtGridSizeY.Text = mWebBrowser.GridSizeY.ToString()
            Me.txtGridOffsetX.Text = mWebBrowser.GridOffsetX.ToString()
            Me.txtGridOffsetY.Text = mWebBrowser.GridOffsetY.ToString()

            Me.txtPageSizeX.Text = mWebBrowser.PageSizeX.ToString()
            Me.txtPageSizeY.Text = mWebBrowser.PageSizeY.ToString()
            Me.txtPageOffsetX.Text = mWebBrowser.PageOffsetX.ToString()
            Me.txtPageOffsetY.Text = mWebBrowser.PageOffsetY.ToString()

            ' Set when some preset matches the browser's current page size and offset. It decides
            ' the combo's colour below.
            Dim bFoundSelectedDataroweView As Boolean = False
            Dim TableStyleRow As DTSTableStyles.PAGESIZESRow

            ' Looks for a preset whose width, height, offset X and offset Y are all non-null and
            ' equal to the values just loaded. A preset with any null column can never be
            ' preselected.
            For Each TableStyleDataRowView As DataRowView In dtvPage
                TableStyleRow = TableStyleDataRowView.Row
                If (Not TableStyleRow.IsOFFSETXNull) AndAlso (Me.txtPageOffsetX.Value = TableStyleRow.OFFSETX) AndAlso (Not TableStyleRow.IsOFFSETYNull) AndAlso (Me.txtPageOffsetY.Value = TableStyleRow.OFFSETY) AndAlso (Not TableStyleRow.IsWIDTHNull) AndAlso (Me.txtPageSizeX.Value = TableStyleRow.WIDTH) AndAlso (Not TableStyleRow.IsHEIGHTNull) AndAlso (Me.txtPageSizeY.Value = TableStyleRow.HEIGHT) Then

                    ' Finds the combo position of a matching item by comparing values, not row
                    ' references. If two presets share the same four numbers, the first such item
                    ' is selected. Exit For leaves only this inner loop, so the outer scan
                    ' continues, and a later matching row repeats the search.
                    Dim index As Integer = 0
                    Dim TrueFalseDataRowView As DataRowView
                    For Each o As Object In Me.cmbPageSizes.Items
                        TrueFalseDataRowView = o
                        ' Read untyped, so an item with a null column differs instead of throwing.
                        If TrueFalseDataRowView("WIDTH").Equals(TableStyleRow.WIDTH) AndAlso _
                           TrueFalseDataRowView("HEIGHT").Equals(TableStyleRow.HEIGHT) AndAlso _
                           TrueFalseDataRowView("OFFSETX").Equals(TableStyleRow.OFFSETX) AndAlso _
                           TrueFalseDataRowView("OFFSETY").Equals(TableStyleRow.OFFSETY) Then
                            ' Selecting the item raises SelectedIndexChanged once it changes the
                            ' index. The handler then copies the same four values back, which
                            ' leaves the fields as they are.
                            Me.cmbPageSizes.SelectedIndex = index
                            bFoundSelectedDataroweView = True
                            Exit For
                        End If

                        index = index + 1
                    Next
                End If
            Next

            ' Black means the shown preset matches the page values. Gray means the combo entry
            ' does not describe the current page geometry.
            If bFoundSelectedDataroweView Then
                'Set color to black for selected cell
                Me.cmbPageSizes.ForeColor = Color.Black
            Else
                'Set color to gray for unselected values
                Me.cmbPageSizes.ForeColor = Color.Gray
            End If
        End Set
    End Property

    ''' <summary>
    ''' Copies the chosen preset into the four page fields. The grid fields are never touched.
    ''' </summary>
    Private Sub cmbPageSizes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPageSizes.SelectedIndexChanged
        If Not mInitialized Then Exit Sub
        ' The row is taken from dtvPage at the combo's index, which relies on the combo listing
        ' dtvPage in the same order.
        Dim PageSizeDataRowview As DataRowView = dtvPage.Item(cmbPageSizes.SelectedIndex)
        If PageSizeDataRowview Is Nothing Then Exit Sub
        Dim PageSizeRow As DTSTableStyles.PAGESIZESRow = PageSizeDataRowview.Row
        ' Picking a preset makes the combo match the page values, so the gray "no match" hint is
        ' cleared.
        cmbPageSizes.ForeColor = Color.Black
        ' A null column leaves its field unchanged, so a partly filled preset updates only the
        ' fields it defines. The values are converted to Decimal to assign the fields' Value.
        If Not PageSizeRow.IsOFFSETXNull Then Me.txtPageOffsetX.Value = CDec(PageSizeRow.OFFSETX)
        If Not PageSizeRow.IsOFFSETYNull Then Me.txtPageOffsetY.Value = CDec(PageSizeRow.OFFSETY)
        If Not PageSizeRow.IsWIDTHNull Then Me.txtPageSizeX.Value = CDec(PageSizeRow.WIDTH)
        If Not PageSizeRow.IsHEIGHTNull Then Me.txtPageSizeY.Value = CDec(PageSizeRow.HEIGHT)
    End Sub

    ''' <summary>
    ''' Sets the localized captions. The two group box captions also serve as prefixes in every
    ''' error and warning message, so they must be set before the user can edit a field.
    ''' </summary>
    Private Sub frmPageGridSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set lables
        Me.Text = WADR3Text.WADText("P50", "Page grid settings")


        ' GroupBox1 holds the page fields and GroupBox2 holds the grid fields, and the message
        ' prefixes in the handlers depend on this pairing.
        Me.GroupBox1.Text = WADR3Text.WADText("P52", "Page size (pixel)")
        Me.GroupBox2.Text = WADR3Text.WADText("P51", "Grid size (pixel)")

        ' Lokalization R3 Meta-LangUI-IDs
        Me.btnCancel.Text = WADR3Text.cCANCEL
        Me.btnOK.Text = WADR3Text.cOK
    End Sub

    ''' <summary>
    ''' Checks the page X offset when the field loses focus. Text that does not parse is replaced by
    ''' the browser's current value, and the handler stops. Otherwise the value is clamped to the
    ''' range -10000 to 50000 and a warning is shown. For example, 60000 becomes "50000". Only the
    ''' field text changes; the browser is updated only by OK.
    ''' </summary>
    Private Sub txtPageOffsetX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPageOffsetX.LostFocus
        Dim sTemp As String = Me.txtPageOffsetX.Text
        Dim i As Integer
        Try
            i = Integer.Parse(sTemp)
        Catch ex As Exception
            Message.Error("Value Entry Error", WADR3Text.WADText("???", "Please enter a value which is less than '&1' digits", "10") & ".")
            Me.txtPageOffsetX.Text = mWebBrowser.PageOffsetX.ToString()
            Exit Sub
        End Try

        ' Both range checks run, but at most one can match a given value.
        If i < -10000 Then
            Me.txtPageOffsetX.Text = "-10000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was smaller than allowed minimum (&2)", Me.GroupBox1.Text & ": " & lblPageOffsetX.Text, "-10000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If

        If i > 50000 Then
            Me.txtPageOffsetX.Text = "50000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was greater than allowed maximum (&2)", Me.GroupBox1.Text & ": " & lblPageOffsetX.Text, "50000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the X offset: -10000 to 50000, with a failed parse restoring PageOffsetY from
    ''' the browser.
    ''' </summary>
    Private Sub txtPageOffsetY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPageOffsetY.LostFocus
        Dim sTemp As String = Me.txtPageOffsetY.Text
        Dim i As Integer
        Try
            i = Integer.Parse(sTemp)
        Catch ex As Exception
            Message.Error("Value Entry Error", WADR3Text.WADText("???", "Please enter a value which is less than '&1' digits", "10") & ".")
            Me.txtPageOffsetY.Text = mWebBrowser.PageOffsetY.ToString()
            Exit Sub
        End Try

        If i < -10000 Then
            Me.txtPageOffsetY.Text = "-10000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was smaller than allowed minimum (&2)", Me.GroupBox1.Text & ": " & lblPageOffsetY.Text, "-10000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If

        If i > 50000 Then
            Me.txtPageOffsetY.Text = "50000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was greater than allowed maximum (&2)", Me.GroupBox1.Text & ": " & lblPageOffsetY.Text, "50000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If
    End Sub

    ''' <summary>
    ''' Page width must lie between 20 and 50000. For example, 5 becomes "20" with a warning, and
    ''' 70000 becomes "50000". An unparsable entry restores the browser's PageSizeX.
    ''' </summary>
    Private Sub txtPageSizeX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPageSizeX.LostFocus
        Dim sTemp As String = Me.txtPageSizeX.Text
        Dim i As Integer
        Try
            i = Integer.Parse(sTemp)
        Catch ex As Exception
            Message.Error("Value Entry Error", WADR3Text.WADText("???", "Please enter a value which is less than '&1' digits", "10") & ".")
            Me.txtPageSizeX.Text = mWebBrowser.PageSizeX.ToString()
            Exit Sub
        End Try

        If i < 20 Then
            Me.txtPageSizeX.Text = "20"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was smaller than allowed minimum (&2)", Me.GroupBox1.Text & ": " & lblPageSizeX.Text, "20") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If

        If i > 50000 Then
            Me.txtPageSizeX.Text = "50000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was greater than allowed maximum (&2)", Me.GroupBox1.Text & ": " & lblPageSizeX.Text, "50000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If
    End Sub

    ''' <summary>
    ''' Page height uses the same 20 to 50000 range as the width, and falls back to the browser's
    ''' PageSizeY.
    ''' </summary>
    Private Sub txtPageSizeY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPageSizeY.LostFocus
        Dim sTemp As String = Me.txtPageSizeY.Text
        Dim i As Integer
        Try
            i = Integer.Parse(sTemp)
        Catch ex As Exception
            Message.Error("Value Entry Error", WADR3Text.WADText("???", "Please enter a value which is less than '&1' digits", "10") & ".")
            Me.txtPageSizeY.Text = mWebBrowser.PageSizeY.ToString()
            Exit Sub
        End Try

        If i < 20 Then
            Me.txtPageSizeY.Text = "20"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was smaller than allowed minimum (&2)", Me.GroupBox1.Text & ": " & lblPageSizeY.Text, "20") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If

        If i > 50000 Then
            Me.txtPageSizeY.Text = "50000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was greater than allowed maximum (&2)", Me.GroupBox1.Text & ": " & lblPageSizeY.Text, "50000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If
    End Sub

    ''' <summary>
    ''' Grid offsets share the page offsets' range of -10000 to 50000. Their messages use the
    ''' GroupBox2 caption, and a failed parse restores GridOffsetX.
    ''' </summary>
    Private Sub txtGridOffsetX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGridOffsetX.LostFocus
        Dim sTemp As String = Me.txtGridOffsetX.Text
        Dim i As Integer
        Try
            i = Integer.Parse(sTemp)
        Catch ex As Exception
            Message.Error("Value Entry Error", WADR3Text.WADText("???", "Please enter a value which is less than '&1' digits", "10") & ".")
            Me.txtGridOffsetX.Text = mWebBrowser.GridOffsetX.ToString()
            Exit Sub
        End Try

        If i < -10000 Then
            Me.txtGridOffsetX.Text = "-10000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was smaller than allowed minimum (&2)", Me.GroupBox2.Text & ": " & lblGridOffsetX.Text, "-10000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If

        If i > 50000 Then
            Me.txtGridOffsetX.Text = "50000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was greater than allowed maximum (&2)", Me.GroupBox2.Text & ": " & lblGridOffsetX.Text, "50000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If
    End Sub

    ''' <summary>
    ''' Same range and fallback as the X grid offset, using GridOffsetY.
    ''' </summary>
    Private Sub txtGridOffsetY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGridOffsetY.LostFocus
        Dim sTemp As String = Me.txtGridOffsetY.Text
        Dim i As Integer
        Try
            i = Integer.Parse(sTemp)
        Catch ex As Exception
            Message.Error("Value Entry Error", WADR3Text.WADText("???", "Please enter a value which is less than '&1' digits", "10") & ".")
            Me.txtGridOffsetY.Text = mWebBrowser.GridOffsetY.ToString()
            Exit Sub
        End Try

        If i < -10000 Then
            Me.txtGridOffsetY.Text = "-10000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was smaller than allowed minimum (&2)", Me.GroupBox2.Text & ": " & lblGridOffsetY.Text, "-10000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If

        If i > 50000 Then
            Me.txtGridOffsetY.Text = "50000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was greater than allowed maximum (&2)", Me.GroupBox2.Text & ": " & lblGridOffsetY.Text, "50000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If
    End Sub

    ''' <summary>
    ''' The grid size may be 0 but not negative. For example, -3 becomes "0" and 80000 becomes
    ''' "50000". An unparsable entry restores GridSizeX.
    ''' </summary>
    Private Sub txtGridSizeX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGridSizeX.LostFocus
        Dim sTemp As String = Me.txtGridSizeX.Text
        Dim i As Integer
        Try
            i = Integer.Parse(sTemp)
        Catch ex As Exception
            Message.Error("Value Entry Error", WADR3Text.WADText("???", "Please enter a value which is less than '&1' digits", "10") & ".")
            Me.txtGridSizeX.Text = mWebBrowser.GridSizeX.ToString()
            Exit Sub
        End Try

        If i < 0 Then
            Me.txtGridSizeX.Text = "0"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was smaller than allowed minimum (&2)", Me.GroupBox2.Text & ": " & lblGridSizeX.Text, "0") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If

        If i > 50000 Then
            Me.txtGridSizeX.Text = "50000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was greater than allowed maximum (&2)", Me.GroupBox2.Text & ": " & lblGridSizeX.Text, "50000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If
    End Sub

    ''' <summary>
    ''' Same 0 to 50000 range as the X grid size, with GridSizeY as the fallback.
    ''' </summary>
    Private Sub txtGridSizeY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGridSizeY.LostFocus
        Dim sTemp As String = Me.txtGridSizeY.Text
        Dim i As Integer
        Try
            i = Integer.Parse(sTemp)
        Catch ex As Exception
            Message.Error("Value Entry Error", WADR3Text.WADText("???", "Please enter a value which is less than '&1' digits", "10") & ".")
            Me.txtGridSizeY.Text = mWebBrowser.GridSizeY.ToString()
            Exit Sub
        End Try

        If i < 0 Then
            Me.txtGridSizeY.Text = "0"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was smaller than allowed minimum (&2)", Me.GroupBox2.Text & ": " & lblGridSizeY.Text, "0") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If

        If i > 50000 Then
            Me.txtGridSizeY.Text = "50000"
            Message.Warning("", WADR3Text.WADText("???", "Value of '&1' was greater than allowed maximum (&2)", Me.GroupBox2.Text & ": " & lblGridSizeY.Text, "50000") & ". " & WADR3Text.WADText("???", "Value was adjusted") & ".")
        End If
    End Sub

End Class
