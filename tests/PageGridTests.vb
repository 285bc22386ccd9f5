''' <summary>
''' Opens the page grid settings dialog on a browser control and on the page size presets in the
''' shared table style configuration, and drives its fields while it is shown. The dialog reads grid
''' and page values from the browser and selects the preset whose sizes and offsets equal the
''' browser's page. Choosing a preset copies its values into the page fields, and an over-large grid
''' size is clamped with one message when its field loses focus. OK writes the fields back to the
''' browser. Each test adds its preset rows to the shared table and removes them in Finally, so
''' other tests see the table unchanged.
''' </summary>
Public Class PageGridTests

    <Fact>
    Public Sub ShowsTheBrowserValuesAndPresetsClampsAndWritesOnOK()
        ' DefInstance's preset table is shared across tests, hence the cleanup below.
        Dim lPresets As DTSTableStyles.PAGESIZESDataTable = WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.PAGESIZES
        ' The user's presets, as the user table-style file holds them.
        Dim lA4 As DataRow = lPresets.Rows.Add("Test A4", 794, 1123, 0, 0)
        Dim lLetter As DataRow = lPresets.Rows.Add("Test Letter", 816, 1056, 5, 5)
        Try
            ' The browser's page is the second preset, which is selected.
            Dim lBrowser As New AxSAPWADMXHTML.AxCWADMXBrowser2 With {.GridSizeX = 8, .GridOffsetY = 3, .PageSizeX = 816, .PageSizeY = 1056, .PageOffsetX = 5, .PageOffsetY = 5}
            Dim lMessages As New List(Of String)
            Using lDialog As New frmPageGridSettings
                lDialog.WebBrowser = lBrowser
                ' The lambda runs while the dialog is shown; the result is what the dialog closed
                ' with.
                Dim lResult As DialogResult = ShowModal(lDialog,
                    Sub()
                        Assert.Equal("8", lDialog.txtGridSizeX.Text)
                        Assert.Equal("3", lDialog.txtGridOffsetY.Text)
                        Assert.Equal("816", lDialog.txtPageSizeX.Text)
                        Assert.Equal("Test Letter", lDialog.cmbPageSizes.Text)
                        Assert.Equal(Color.Black, lDialog.cmbPageSizes.ForeColor)

                        lDialog.cmbPageSizes.SelectedIndex = lPresets.Rows.IndexOf(lA4)
                        Assert.Equal("1123", lDialog.txtPageSizeY.Text)
                        Assert.Equal("0", lDialog.txtPageOffsetX.Text)

                        lMessages = AnsweringMessages(
                            Sub()
                                lDialog.txtGridSizeX.Focus()
                                ' Typed into the field's edit box, as the user types.
                                lDialog.txtGridSizeX.Controls.OfType(Of TextBox)().First().Text = "60000"
                                ' Moving focus away validates the typed 60000 against the maximum
                                ' of 50000: it is clamped and one message is answered with Ok.
                                lDialog.txtGridSizeY.Focus()
                            End Sub, "Ok")
                        Assert.Equal("50000", lDialog.txtGridSizeX.Text)
                        lDialog.btnOK.PerformClick()
                    End Sub)
                Assert.Equal(DialogResult.OK, lResult)
            End Using
            Assert.Equal(1, lMessages.Count)
            Assert.Contains("greater than allowed maximum (50000)", lMessages(0))
            Assert.Equal(50000, lBrowser.GridSizeX)
            ' GridOffsetY keeps its 3 while the page values come from the A4 preset chosen in the
            ' dialog.
            Assert.Equal(3, lBrowser.GridOffsetY)
            Assert.Equal(794, lBrowser.PageSizeX)
            Assert.Equal(1123, lBrowser.PageSizeY)
            Assert.Equal(0, lBrowser.PageOffsetY)
        Finally
            lPresets.Rows.Remove(lA4)
            lPresets.Rows.Remove(lLetter)
        End Try
    End Sub

    <Fact>
    Public Sub APresetWithANullColumnBeforeTheMatchingOneIsPassedOver()
        Dim lPresets As DTSTableStyles.PAGESIZESDataTable = WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.PAGESIZES
        ' The null PageSizeX in this earlier row must not stop matching; the Letter row after it
        ' still gets selected.
        Dim lCustom As DataRow = lPresets.Rows.Add("Test Custom", DBNull.Value, 600, 0, 0)
        Dim lLetter As DataRow = lPresets.Rows.Add("Test Letter", 816, 1056, 5, 5)
        Try
            Using lDialog As New frmPageGridSettings
                lDialog.WebBrowser = New AxSAPWADMXHTML.AxCWADMXBrowser2 With {.PageSizeX = 816, .PageSizeY = 1056, .PageOffsetX = 5, .PageOffsetY = 5}
                ShowModal(lDialog, Sub()
                                       Assert.Equal("Test Letter", lDialog.cmbPageSizes.Text)
                                       lDialog.btnCancel.PerformClick()
                                   End Sub)
            End Using
        Finally
            lPresets.Rows.Remove(lCustom)
            lPresets.Rows.Remove(lLetter)
        End Try
    End Sub

End Class
