''' <summary>
''' Names two table kinds, elements and styles; numbering starts at one, so an unset zero value
''' matches neither.
''' </summary>
Friend Enum EnumWADDTSTableType
    Elements = 1
    Styles = 2
End Enum
