' Stand-in for the maker's message box service (dramevel.bi.et.wad.Message): a plain modal box
' with the text and the buttons asked for.
Namespace dramevel.bi.et.wad

    Public Class Message

        Public Shared Function MsgBox(ByVal prompt As String, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = Nothing) As MsgBoxResult
            Dim lButtons As MsgBoxResult()
            ' Only the low three bits, the button set, are read, so icon, default-button and
            ' modality flags are ignored. AbortRetryIgnore and RetryCancel show a single Ok
            ' button, unlike VB's MsgBox given the same style.
            Select Case buttons And &H7
                Case MsgBoxStyle.OkCancel : lButtons = {MsgBoxResult.Ok, MsgBoxResult.Cancel}
                Case MsgBoxStyle.YesNo : lButtons = {MsgBoxResult.Yes, MsgBoxResult.No}
                Case MsgBoxStyle.YesNoCancel : lButtons = {MsgBoxResult.Yes, MsgBoxResult.No, MsgBoxResult.Cancel}
                Case Else : lButtons = {MsgBoxResult.Ok}
            End Select
            Return Show(If(title, ""), prompt, lButtons)
        End Function

        Public Shared Sub [Error](ByVal title As String, ByVal message As String)
            Show(title, message, {MsgBoxResult.Ok})
        End Sub

        Public Shared Sub Warning(ByVal title As String, ByVal message As String)
            Show(title, message, {MsgBoxResult.Ok})
        End Sub

        Public Shared Function QuestionYesNo(ByVal title As String, ByVal question As String) As MsgBoxResult
            Return Show(title, question, {MsgBoxResult.Yes, MsgBoxResult.No})
        End Function

        Private Shared Function Show(ByVal title As String, ByVal text As String, ByVal buttons As MsgBoxResult()) As MsgBoxResult
            Using lForm As New Form
                lForm.Name = "MessageBox"
                lForm.Text = title
                lForm.FormBorderStyle = FormBorderStyle.FixedDialog
                lForm.StartPosition = FormStartPosition.CenterScreen
                lForm.ClientSize = New Size(420, 150)
                lForm.ShowInTaskbar = False
                Dim lLabel As New Label With {.Name = "lblText", .Text = text, .Location = New Point(12, 12), .Size = New Size(396, 90)}
                lForm.Controls.Add(lLabel)
                Dim lResult As MsgBoxResult = buttons(buttons.Length - 1)
                For i As Integer = 0 To buttons.Length - 1
                    Dim lAnswer As MsgBoxResult = buttons(i)
                    Dim lButton As New Button With {.Text = lAnswer.ToString, .Size = New Size(80, 26), .Location = New Point(420 - (buttons.Length - i) * 90, 112)}
                    AddHandler lButton.Click, Sub()
                                                  lResult = lAnswer
                                                  lForm.Close()
                                              End Sub
                    lForm.Controls.Add(lButton)
                    If i = 0 Then lForm.AcceptButton = lButton
                Next
                lForm.ShowDialog()
                Return lResult
            End Using
        End Function

    End Class

End Namespace
