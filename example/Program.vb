''' <summary>
''' A small host for the library, doing the designer's part: it shows a page in the HTML
''' control, lists its elements and opens the library's dialogs on them.
''' </summary>
Public Module Program

    <STAThread()>
    Public Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        ' The style sheet service offers the classes of the sample page's style sheet.
        dramevel.bi.et.wad.WADStyleSheetServices.WADStyleSheetServer.StyleSheetFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.css")
        ' The page comes from the first command-line argument when one is given, otherwise from
        ' sample.htm beside the program; File.ReadAllText throws if that file is missing, before
        ' any form is shown.
        Dim lPage As String = If(args.Length > 0, args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.htm"))
        Application.Run(New MainForm(File.ReadAllText(lPage)))
    End Sub

End Module

Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' The page is shown here; FillElements walks its Document and refreshes its browser after
    ''' every change made through the commands.
    ''' </summary>
    Private WithEvents mHTML As New WADctlWADHTMLControl With {.Dock = DockStyle.Fill}
    Private WithEvents lstElements As New ListBox With {.Dock = DockStyle.Fill, .Name = "lstElements"}
    ''' <summary>
    ''' The page text is kept until Load, where it is handed to the control; the constructor never
    ''' touches the control's document.
    ''' </summary>
    Private ReadOnly mPage As String

    ''' <summary>A listed element, shown indented by its depth in the page.</summary>
    Private Class ElementItem
        Public ReadOnly Element As IHTMLElement
        Private ReadOnly mText As String
        Public Sub New(ByVal iElement As IHTMLElement, ByVal iDepth As Integer)
            Element = iElement
            ' The text is built once, e.g. depth 2, tagName "TD", id "c1" gives "    TD #c1" (four
            ' spaces); it never changes afterwards, so the list has to be rebuilt after edits to
            ' show new tags or ids.
            mText = New String(" "c, 2 * iDepth) & iElement.tagName & If(String.IsNullOrEmpty(iElement.id), "", " #" & iElement.id)
        End Sub
        Public Overrides Function ToString() As String
            Return mText
        End Function
    End Class

    ''' <summary>
    ''' The fill-docked controls are added before the docked panels, both here and in lLeft, so that
    ''' docking leaves them only the space the other controls do not take.
    ''' </summary>
    Public Sub New(ByVal iPage As String)
        mPage = iPage
        Text = "wadhtmlediting example"
        ClientSize = New Size(1000, 640)
        Dim lCommands As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 150, .FlowDirection = FlowDirection.LeftToRight}
        AddCommand(lCommands, "Edit...", AddressOf EditElement)
        ' Each table command is wrapped so that TableCommand checks the selection before the
        ' manipulation runs and rebuilds the list afterwards.
        AddCommand(lCommands, "Row above", Sub() TableCommand(Sub(e) WADHTMLTableManipulate.InsertRow(e, WADHTMLTableManipulate.EnumRelativePosition.Above)))
        AddCommand(lCommands, "Row below", Sub() TableCommand(Sub(e) WADHTMLTableManipulate.InsertRow(e, WADHTMLTableManipulate.EnumRelativePosition.Below)))
        AddCommand(lCommands, "Delete row", Sub() TableCommand(AddressOf WADHTMLTableManipulate.DeleteRow))
        AddCommand(lCommands, "Column left", Sub() TableCommand(Sub(e) WADHTMLTableManipulate.InsertCol(e, WADHTMLTableManipulate.EnumRelativePosition.ToLeft)))
        AddCommand(lCommands, "Column right", Sub() TableCommand(Sub(e) WADHTMLTableManipulate.InsertCol(e, WADHTMLTableManipulate.EnumRelativePosition.ToRight)))
        AddCommand(lCommands, "Delete column", Sub() TableCommand(AddressOf WADHTMLTableManipulate.DeleteColumn))
        AddCommand(lCommands, "Insert tag...", AddressOf InsertTag)
        AddCommand(lCommands, "Page grid...", AddressOf PageGrid)
        AddCommand(lCommands, "Save as...", AddressOf SaveAs)
        Dim lLeft As New Panel With {.Dock = DockStyle.Left, .Width = 250}
        lLeft.Controls.Add(lstElements)
        lLeft.Controls.Add(lCommands)
        Controls.Add(mHTML)
        Controls.Add(lLeft)
    End Sub

    Private Shared Sub AddCommand(ByVal iPanel As FlowLayoutPanel, ByVal iText As String, ByVal iAction As Action)
        ' The button name drops dots and spaces from the text, e.g. "Insert tag..." becomes
        ' "btnInserttag".
        Dim lButton As New Button With {.Text = iText, .Name = "btn" & iText.Replace(".", "").Replace(" ", ""), .Width = 110}
        ' The lambda ignores the click's sender and arguments and runs the action.
        AddHandler lButton.Click, Sub() iAction()
        iPanel.Controls.Add(lButton)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' SetHTML has to come before FillElements, which reads mHTML.Document.
        mHTML.SetHTML(mPage)
        FillElements()
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The control is closed first, and only then is the editing configuration's usage ended.
        mHTML.Close()
        WADHTMLEditingConfiguration.TerminateEditingConfigurationUsage()
    End Sub

    ''' <summary>Lists the page's elements in document order and shows the page as it is now.</summary>
    Private Sub FillElements()
        Dim lSelected As Integer = lstElements.SelectedIndex
        lstElements.Items.Clear()
        AddElements(mHTML.Document.documentElement, 0)
        ' This restores the previous selection, clamped to the new list: an old index of 12 with
        ' 10 items selects 9, and an old index of -1 stays -1, as it does when the list is empty.
        lstElements.SelectedIndex = Math.Min(lSelected, lstElements.Items.Count - 1)
        mHTML.AxCWADMXBrowser21.Refresh()
    End Sub

    ''' <summary>
    ''' This is a depth-first walk in document order, listing each element before its children, one
    ''' level deeper per generation and starting at depth 0 for the root.
    ''' </summary>
    Private Sub AddElements(ByVal iElement As IHTMLElement, ByVal iDepth As Integer)
        lstElements.Items.Add(New ElementItem(iElement, iDepth))
        ' children holds only the direct children; the recursion reaches the deeper levels.
        For Each lChild As IHTMLElement In CType(iElement.children, IHTMLElementCollection)
            AddElements(lChild, iDepth + 1)
        Next
    End Sub

    Private ReadOnly Property SelectedElement As IHTMLElement
        Get
            If lstElements.SelectedItem Is Nothing Then Return Nothing
            Return CType(lstElements.SelectedItem, ElementItem).Element
        End Get
    End Property

    Private Sub EditElement()
        ' Without a chosen item there is nothing to edit.
        If SelectedElement Is Nothing Then Return
        Using lDialog As New WADdlgHTMLTagHost
            lDialog.TheObject = SelectedElement
            ' The list is rebuilt only when the dialog ends with OK.
            If lDialog.ShowDialog(Me) = DialogResult.OK Then FillElements()
        End Using
    End Sub

    Private Sub lstElements_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstElements.DoubleClick
        EditElement()
    End Sub

    ''' <summary>Runs a table command on the chosen cell, when it lies in a table.</summary>
    Private Sub TableCommand(ByVal iCommand As Action(Of IHTMLElement))
        ' FindCell serves only as a test here; the command receives the chosen element itself, not
        ' the cell that was found.
        If SelectedElement Is Nothing OrElse WADHTMLTableManipulate.FindCell(SelectedElement) Is Nothing Then
            MessageBox.Show(Me, "Choose a table cell first.", Text)
            Return
        End If
        iCommand(SelectedElement)
        FillElements()
    End Sub

    ''' <summary>Appends the insertion text of the chosen tag to the chosen element.</summary>
    Private Sub InsertTag()
        ' With nothing chosen, the tag goes to the end of the page body.
        Dim lTarget As IHTMLElement = If(SelectedElement, mHTML.Document.body)
        Using lDialog As New WADdlgHTMLInsertAnyTag
            If lDialog.ShowDialog(Me) <> DialogResult.OK Then Return
            ' The insertion is looked up by the tag ID chosen in the dialog, and its Text is
            ' appended to the end of the target's content.
            lTarget.innerHTML &= WADHTMLInsertionTexts.GetInsertion(lDialog.SelectedElementTagID).Text
        End Using
        ' This is reached only after OK, because Cancel returns earlier.
        FillElements()
    End Sub

    Private Sub PageGrid()
        Using lDialog As New frmPageGridSettings
            ' The grid dialog works on the browser of the HTML control.
            lDialog.WebBrowser = mHTML.AxCWADMXBrowser21
            lDialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub SaveAs()
        Using lDialog As New SaveFileDialog With {.Filter = "HTML|*.htm;*.html", .FileName = "page.htm"}
            ' The page as the control now gives it is written; Cancel writes nothing.
            If lDialog.ShowDialog(Me) = DialogResult.OK Then File.WriteAllText(lDialog.FileName, mHTML.GetHTML())
        End Using
    End Sub

End Class
