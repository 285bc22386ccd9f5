''' <summary>
''' Maps HTML element tag names to fixed Integer codes through one nested enum, with no methods or
''' state. From TAGID_A to TAGID_WBR the codes rise in alphabetical tag order but skip numbers, so a
''' code cannot be read as a position or a count.
''' </summary>
Public Class WADHTMLConst

    Public Enum ELEMENT_TAG_ID
        ''' <summary>
        ''' TAGID_NULL and TAGID_UNKNOWN take 0 and 1, below every real tag; 0 is also the enum
        ''' default, so an unassigned ELEMENT_TAG_ID reads as TAGID_NULL.
        ''' </summary>
        TAGID_NULL = 0
        TAGID_UNKNOWN = 1
        TAGID_A = 2
        TAGID_ACRONYM = 3
        TAGID_ADDRESS = 4
        TAGID_APPLET = 5
        TAGID_AREA = 6
        TAGID_B = 7
        TAGID_BASE = 8
        TAGID_BASEFONT = 9
        TAGID_BDO = 10
        TAGID_BGSOUND = 11
        TAGID_BIG = 12
        TAGID_BLOCKQUOTE = 14
        TAGID_BR = 16
        TAGID_BUTTON = 17
        TAGID_CENTER = 19
        TAGID_CITE = 20
        TAGID_CODE = 21
        TAGID_COL = 22
        TAGID_COLGROUP = 23
        TAGID_COMMENT_RAW = 25
        TAGID_DD = 26
        TAGID_DEL = 27
        TAGID_DFN = 28
        TAGID_DIV = 30
        TAGID_DL = 31
        TAGID_DT = 32
        TAGID_EM = 33
        TAGID_EMBED = 34
        TAGID_FIELDSET = 35
        TAGID_FONT = 36
        TAGID_FORM = 37
        TAGID_H1 = 41
        TAGID_H2 = 42
        TAGID_H3 = 43
        TAGID_H4 = 44
        TAGID_H5 = 45
        TAGID_H6 = 46
        TAGID_HEAD = 47
        TAGID_HR = 48
        TAGID_I = 50
        TAGID_IFRAME = 51
        TAGID_IMG = 52
        TAGID_INPUT = 53
        TAGID_INS = 54
        TAGID_KBD = 55
        TAGID_LABEL = 56
        TAGID_LINK = 59
        TAGID_MAP = 61
        TAGID_MARQUEE = 62
        TAGID_META = 64
        TAGID_OBJECT = 70
        TAGID_P = 73
        TAGID_PRE = 76
        TAGID_Q = 77
        TAGID_S = 81
        TAGID_SAMP = 82
        TAGID_SCRIPT = 83
        TAGID_SMALL = 85
        TAGID_SPAN = 86
        TAGID_STRIKE = 87
        TAGID_STRONG = 88
        TAGID_STYLE = 89
        TAGID_SUB = 90
        TAGID_SUP = 91
        TAGID_TABLE = 92
        TAGID_TD = 95
        TAGID_TEXTAREA = 96
        TAGID_TH = 98
        TAGID_TR = 101
        TAGID_TT = 102
        TAGID_U = 103
        TAGID_VAR = 105
        TAGID_WBR = 106
        ''' <summary>
        ''' TAGID_ROOT stands outside the alphabetical run, after TAGID_WBR at 106.
        ''' </summary>
        TAGID_ROOT = 108
        ''' <summary>
        ''' No member here takes a code between the highest tag, 108, and this 10000.
        ''' </summary>
        TAGID_LAST_PREDEFINED = 10000
        ''' <summary>
        ''' 2147483647 equals Integer.MaxValue, the top of the enum's Integer range.
        ''' </summary>
        ELEMENT_TAG_ID_Max = 2147483647
    End Enum

End Class
