''' <summary>
''' A text to insert into the page and the cursor position inside it.
''' </summary>
Public Class WADTextInsertion
    Public ReadOnly Property Text As String
    Public ReadOnly Property Cursor As Integer

    Public Sub New(ByVal iText As String, ByVal iCursor As Integer)
        Text = iText
        Cursor = iCursor
    End Sub
End Class
