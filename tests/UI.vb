''' <summary>Drives windows the way a user does: shows them, clicks, answers message boxes.</summary>
Friend Module UI

    ''' <summary>
    ''' Shows the dialog modally; the user's steps run once it is shown. A failing step closes the
    ''' dialog and is rethrown.
    ''' </summary>
    Friend Function ShowModal(ByVal iDialog As Form, ByVal iSteps As Action) As DialogResult
        ' The lambda captures lFailure, so an exception raised inside the dialog's own message
        ' loop is still available here after ShowDialog returns and can be rethrown to the caller.
        Dim lFailure As Exception = Nothing
        ' BeginInvoke queues the steps to run after the Shown handlers finish, so they start only
        ' once the dialog is visible and its modal loop is pumping; each call to ShowModal
        ' attaches another Shown handler to the form.
        AddHandler iDialog.Shown, Sub() iDialog.BeginInvoke(Sub()
                                                                 Try
                                                                     iSteps()
                                                                 Catch ex As Exception
                                                                     lFailure = ex
                                                                     ' Setting DialogResult on a modal form closes it, so
                                                                     ' ShowDialog returns instead of waiting for a user
                                                                     ' who isn't there.
                                                                     iDialog.DialogResult = DialogResult.Abort
                                                                 End Try
                                                             End Sub)
        Dim lResult As DialogResult = iDialog.ShowDialog()
        ' The step's exception becomes the InnerException, keeping its stack trace, and a failure
        ' takes precedence over whatever result the dialog returned.
        If lFailure IsNot Nothing Then Throw New Exception("Step failed: " & lFailure.Message, lFailure)
        Return lResult
    End Function

    Friend Function Find(Of T As Control)(ByVal iParent As Control, ByVal iName As String) As T
        ' Passing True searches every descendant by Name, not just direct children; when several
        ' match, the first is taken, and CType throws if it is not a T.
        Dim lFound As Control() = iParent.Controls.Find(iName, True)
        If lFound.Length = 0 Then Throw New ArgumentException("No control " & iName)
        Return CType(lFound(0), T)
    End Function

    ''' <summary>
    ''' Searches depth first: each child is tested, then its descendants, before the next sibling;
    ''' iParent itself is never tested, and Nothing comes back when no control matches.
    ''' </summary>
    Friend Function FindType(Of T As Control)(ByVal iParent As Control) As T
        For Each lChild As Control In iParent.Controls
            If TypeOf lChild Is T Then Return CType(lChild, T)
            Dim lFound As T = FindType(Of T)(lChild)
            If lFound IsNot Nothing Then Return lFound
        Next
        Return Nothing
    End Function

    ''' <summary>Types a value into a grid cell and leaves the cell, as the user does.</summary>
    Friend Sub EditGridCell(ByVal iGrid As DataGrid, ByVal iRow As Integer, ByVal iColumn As Integer, ByVal iValue As String)
        iGrid(iRow, iColumn) = iValue
        ' EndCurrentEdit on the CurrencyManager for the grid's DataSource and DataMember commits
        ' the pending cell edit to the bound data, which is what leaving the cell would do.
        CType(iGrid.BindingContext(iGrid.DataSource, iGrid.DataMember), CurrencyManager).EndCurrentEdit()
    End Sub

    ''' <summary>
    ''' Answers every message box shown while the action runs with the first of the given buttons
    ''' it has, and returns their texts.
    ''' </summary>
    Friend Function AnsweringMessages(ByVal iAction As Action, ByVal ParamArray iAnswers() As String) As List(Of String)
        Dim lTexts As New List(Of String)
        ' A Windows Forms Timer ticks on the UI thread, so it keeps firing while iAction is
        ' blocked in a message box's modal loop; disposing it when iAction returns stops the
        ' answering.
        Using lTimer As New Timer With {.Interval = 50}
            AddHandler lTimer.Tick, Sub()
                                        For Each lForm As Form In Application.OpenForms
                                            ' Only one visible form named MessageBox is handled
                                            ' per tick; the others wait for later ticks.
                                            If lForm.Name <> "MessageBox" OrElse Not lForm.Visible Then Continue For
                                            lTexts.Add(Find(Of Label)(lForm, "lblText").Text)
                                            Dim lButtons As List(Of Button) = lForm.Controls.OfType(Of Button)().ToList
                                            ' Answers are tried in the given order. For example,
                                            ' with answers "Yes", "OK" and a box offering OK and
                                            ' Cancel, "Yes" finds nothing and OK is clicked. If no
                                            ' answer matches, the text is still recorded and the
                                            ' box stays open, so the next tick records it again.
                                            For Each lAnswer As String In iAnswers
                                                Dim lButton As Button = lButtons.Find(Function(b) b.Text = lAnswer)
                                                If lButton IsNot Nothing Then
                                                    lButton.PerformClick()
                                                    Exit For
                                                End If
                                            Next
                                            Exit For
                                        Next
                                    End Sub
            lTimer.Start()
            iAction()
        End Using
        Return lTexts
    End Function

    ''' <summary>
    ''' While the action runs, the first dialog whose title is the given text gets the user's
    ''' steps, once it is shown.
    ''' </summary>
    Friend Sub AnsweringDialog(ByVal iAction As Action, ByVal iTitle As String, ByVal iSteps As Action(Of Form))
        ' lDone makes sure only the first matching dialog gets the steps; every later tick returns
        ' at once.
        Dim lDone As Boolean = False
        Dim lFailure As Exception = Nothing
        Using lTimer As New Timer With {.Interval = 50}
            Dim lDeadline As Date = Now.AddSeconds(10)
            AddHandler lTimer.Tick, Sub()
                                        If lDone Then Return
                                        ' After ten seconds without a match, the tick closes
                                        ' whatever form is active on every tick and records it as
                                        ' unexpected, so iAction can return instead of hanging.
                                        If Now > lDeadline AndAlso Form.ActiveForm IsNot Nothing Then
                                            lFailure = New Exception("Unexpected dialog " & Form.ActiveForm.Text)
                                            Form.ActiveForm.Close()
                                        End If
                                        For Each lForm As Form In Application.OpenForms
                                            ' The title must equal the form's Text exactly.
                                            If lForm.Text = iTitle AndAlso lForm.Visible Then
                                                lDone = True
                                                Try
                                                    iSteps(lForm)
                                                Catch ex As Exception
                                                    lFailure = ex
                                                    lForm.Close()
                                                End Try
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            lTimer.Start()
            iAction()
        End Using
        ' The failure is checked before lDone, so a failing step is reported as such even though
        ' lDone is already True.
        If lFailure IsNot Nothing Then Throw New Exception("Dialog step failed: " & lFailure.Message, lFailure)
        If Not lDone Then Throw New Exception("No dialog " & iTitle)
    End Sub

    ''' <summary>Lets the windows work (timers, loads) until the condition holds; fails after the timeout.</summary>
    Friend Sub WaitFor(ByVal iCondition As Func(Of Boolean), Optional ByVal iTimeoutMs As Integer = 15000)
        Dim lWatch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
        ' The condition is checked before the timeout, so it is still accepted on the last check;
        ' the real wait can exceed iTimeoutMs by about one 20 ms sleep plus the work done in
        ' DoEvents.
        While Not iCondition()
            If lWatch.ElapsedMilliseconds > iTimeoutMs Then Throw New TimeoutException("Condition not met in " & iTimeoutMs & " ms")
            ' DoEvents runs pending messages on this thread, which is what lets timers, loads and
            ' painting progress while the test waits.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Opens the tag dialog on the element as the designer does and runs the user's steps.</summary>
    Friend Function EditInDialog(ByVal iElement As IHTMLElement, ByVal iSteps As Action(Of WADdlgHTMLTagHost), Optional ByVal iIsInsertion As Boolean = False) As DialogResult
        Using lDialog As New WADdlgHTMLTagHost
            ' Both properties are set before ShowModal, so they are already in place when the
            ' dialog loads and shows the element.
            lDialog.IsInsertion = iIsInsertion
            lDialog.TheObject = iElement
            Return ShowModal(lDialog, Sub() iSteps(lDialog))
        End Using
    End Function

    Friend Function ShowTab(ByVal iDialog As WADdlgHTMLTagHost, ByVal iPage As Integer) As WADctlAlterTagGeneric
        ' The dialog must contain a WADctlAlterTagGeneric; otherwise lTabs is Nothing and setting
        ' the tab index throws.
        Dim lTabs As WADctlAlterTagGeneric = FindType(Of WADctlAlterTagGeneric)(iDialog)
        lTabs.tabTagEdit.SelectedIndex = iPage
        ' DoEvents lets the tab change's handlers and layout run, so the page's controls are ready
        ' before the steps use them.
        Application.DoEvents()
        Return lTabs
    End Function

End Module
