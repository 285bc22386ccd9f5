Imports System.IO

Public Class HtmlControlTests

    <Fact>
    Public Sub LoadsEditsAndClosesAPageAsTheDesignerDoes()
        Using lForm As New Form With {.ClientSize = New Size(640, 480)}
            Dim lControl As New WADctlWADHTMLControl With {.Dock = DockStyle.Fill}
            Dim lOther As New Button With {.Dock = DockStyle.Bottom}
            lForm.Controls.Add(lControl)
            lForm.Controls.Add(lOther)
            lForm.Show()
            ' Focus starts on the other button, so moving it into the browser later raises an
            ' activation.
            lOther.Focus()
            Dim lEvents As New List(Of String)
            AddHandler lControl.DocumentComplete, Sub(s, e) lEvents.Add("complete")
            AddHandler lControl.HTMLControlActivated, Sub(a) lEvents.Add("activated " & a.ToString)
            AddHandler lControl.SelectedObjectChanged, Sub(s, o) lEvents.Add("selected " & CType(o, IHTMLElement).id)

            ' SetHTML writes the markup to a file and returns that file's path. The page opens
            ' without design mode.
            Dim lFile As String = lControl.SetHTML("<html><head><title>t</title></head><body><p id=""p1"">Hello</p></body></html>")
            Assert.True(File.Exists(lFile))
            Assert.Contains("Hello", lControl.GetHTML())
            Assert.False(lControl.BrowserDesignMode)
            Dim lP As IHTMLElement = CType(lControl.Document, IHTMLDocument3).getElementById("p1")
            Assert.Equal("Hello", lP.innerText)

            ' Navigating with True turns on both design mode and the custom context menu.
            lControl.Navigate(New Uri(lFile).AbsoluteUri, True)
            Assert.True(lControl.BrowserDesignMode)
            Assert.Equal(1, lControl.AxCWADMXBrowser21.ContextMenuCustomMenu)
            lControl.SwitchEditable(False)
            Assert.False(lControl.BrowserDesignMode)
            lControl.BrowserDesignMode = True
            Assert.Equal("On", CType(lControl.Document, mshtml.HTMLDocument).designMode)

            lControl.SetFontName("Arial")
            lControl.SetFontSize("4")
            ' cInhom leaves the current font settings alone, so Arial and 4 remain.
            lControl.SetFontName(WADctlWADHTMLControl.cInhom)
            lControl.SetFontSize(WADctlWADHTMLControl.cInhom)
            Assert.Equal("Arial", lControl.AxCWADMXBrowser21.FontName)
            Assert.Equal(4, lControl.AxCWADMXBrowser21.fontSize)
            Assert.Throws(Of FormatException)(Sub() lControl.SetFontSize("x"))
            ' Each toggle flips the browser's flag between 1 and 0.
            lControl.ToggleCustomContextMenuActive()
            Assert.Equal(1, lControl.AxCWADMXBrowser21.CustomContextMenuActive)
            lControl.ToggleCustomContextMenuActive()
            Assert.Equal(0, lControl.AxCWADMXBrowser21.CustomContextMenuActive)

            lControl.OnSelectedObjectChanged(lControl, lP)
            lControl.AxCWADMXBrowser21.Controls(0).Focus()
            lOther.Focus()
            ' One complete comes from SetHTML and one from Navigate. Activation follows focus into
            ' the browser and back out.
            Assert.Equal({"complete", "complete", "selected p1", "activated True", "activated False"}, lEvents.ToArray)

            ' After Close, the control reports its browser disposed, offers no document, and
            ' SetHTML returns Nothing.
            lControl.Close()
            Assert.True(lControl.OCXDisposed)
            Assert.Null(lControl.Document)
            Assert.Null(lControl.SetHTML("<html></html>"))
        End Using
        ' A control that was never shown also reports OCXDisposed after Dispose.
        Dim lDisposed As New WADctlWADHTMLControl
        lDisposed.Dispose()
        Assert.True(lDisposed.OCXDisposed)
    End Sub

End Class
