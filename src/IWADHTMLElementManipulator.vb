''' <summary>
''' Contract for resetting a tag from a buffer passed by reference, marked as insertion or not, and
''' for committing tag changes, optionally showing warnings.
''' </summary>
Friend Interface IWADHTMLElementManipulator
    Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean)
    Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean
End Interface
