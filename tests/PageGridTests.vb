Public Class PageGridTests

    <Fact>
    Public Sub ShowsTheBrowserValuesAndPresetsClampsAndWritesOnOK()
        Dim lPresets As DTSTableStyles.PAGESIZESDataTable = WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.PAGESIZES
        ' The user's presets, as the user table-style file holds them.
        Dim lA4 As DataRow = lPresets.Rows.Add("Test A4", 794, 1123, 0, 0)
        Dim lLetter As DataRow = lPresets.Rows.Add("Test Letter", 816, 1056, 5, 5)
        Try
            Dim lBrowser As New AxSAPWADMXHTML.AxCWADMXBrowser2 With {.GridSizeX = 8, .GridOffsetY = 3}
            Dim lMessages As New List(Of String)
            Using lDialog As New frmPageGridSettings
                lDialog.WebBrowser = lBrowser
                Dim lResult As DialogResult = ShowModal(lDialog,
                    Sub()
                        Assert.Equal("8", lDialog.txtGridSizeX.Text)
                        Assert.Equal("3", lDialog.txtGridOffsetY.Text)
                        Assert.Equal("794", lDialog.txtPageSizeX.Text)
                        Assert.Equal("Test A4", lDialog.cmbPageSizes.Text)
                        Assert.Equal(Color.Black, lDialog.cmbPageSizes.ForeColor)

                        lDialog.cmbPageSizes.SelectedIndex = lPresets.Rows.IndexOf(lLetter)
                        Assert.Equal("1056", lDialog.txtPageSizeY.Text)
                        Assert.Equal("5", lDialog.txtPageOffsetX.Text)

                        lMessages = AnsweringMessages(
                            Sub()
                                lDialog.txtGridSizeX.Focus()
                                ' Typed into the field's edit box, as the user types.
                                lDialog.txtGridSizeX.Controls.OfType(Of TextBox)().First().Text = "60000"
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
            Assert.Equal(3, lBrowser.GridOffsetY)
            Assert.Equal(816, lBrowser.PageSizeX)
            Assert.Equal(1056, lBrowser.PageSizeY)
            Assert.Equal(5, lBrowser.PageOffsetY)
        Finally
            lPresets.Rows.Remove(lA4)
            lPresets.Rows.Remove(lLetter)
        End Try
    End Sub

End Class
