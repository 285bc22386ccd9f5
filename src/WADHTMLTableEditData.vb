' Holds editable properties of an HTML table, read from an mshtml IHTMLTable in the constructor,
' each wrapped in a commit object so edits can be kept or dropped. Width, height, row, column and
' header-row counts and the table style are written back by ApplyData. The style is found by
' matching the table's class names against the configured TABLESTYLES rows, with a '__mixed__' row
' as fallback. The nested TableColumnString parses a column-width pattern typed into a combo box,
' shows parse errors beside it, and expands the pattern into a list of per-column widths.
Imports System.Runtime.InteropServices
Imports mshtml
Imports dramevel.bi.et.common
Imports dramevel.bi.et.common.appl.Log
Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.wad.ui
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Friend Class WADHTMLTableEditData
    Friend fTableNoCols As BExCommitData.BExCommitInteger = New BExCommitData.BExCommitInteger
    Friend fTableNoRows As BExCommitData.BExCommitInteger = New BExCommitData.BExCommitInteger

    Friend fTableWidth As BExCommitData.BExCommitString = New BExCommitData.BExCommitString
    Friend fTableHeight As BExCommitData.BExCommitString = New BExCommitData.BExCommitString
    Friend fTableNoHeaderRows As BExCommitData.BExCommitInteger = New BExCommitData.BExCommitInteger

    ''' <summary>
    ''' Holds a TABLESTYLES row, which ApplyData casts to DTSTableStyles.TABLESTYLESRow.
    ''' </summary>
    Friend fTableStyleRow As BExCommitData.BExCommitDataRowPointer = New BExCommitData.BExCommitDataRowPointer
    Friend fTableColumnPattern As TableColumnString = New TableColumnString

    ''' <summary>
    ''' Column-width pattern as typed into ComboBox, e.g. 'Name:20%;&lt;2+&gt;1*;&lt;5&gt;50px': an
    ''' optional name, then ';'-separated tokens, each an optional column spec (&lt;n&gt;,
    ''' &lt;n-m&gt; or &lt;n+&gt;) followed by a width. Parse turns Value into mTokenList and an
    ''' error message, and CheckOrder adds the ordering rules. WidthListColgroup then expands the
    ''' tokens to one width per column.
    ''' </summary>
    Friend Class TableColumnString
        Inherits BExCommitData.BExCommitString
        Friend GenerateColGroup As Boolean
        Friend AllCells As Boolean

        Friend WithEvents ComboBox As System.Windows.Forms.ComboBox
        Friend ErrorTextBox As System.Windows.Forms.TextBox

        Friend fTimer As Forms.Timer
        ''' <summary>
        ''' Takes everything up to the next ';' plus the ';' itself, so the match length is how much
        ''' to cut off; on '20%;30%' group 1 is '20%' and the length is 4.
        ''' </summary>
        Friend cpatToken As String = "^([^;]+)*;?"

        Private mHasStar As Boolean = False
        Private mHasPlus As Boolean = False

        Private mTokenList As ArrayList = New ArrayList

        Private mErrorPos As Integer
        Private mErrorMessage As String

        Private mName As String
        Private mWidths() As String

        ''' <summary>
        ''' One parsed token: the columns it covers (fFrom, fTo, TKType) and its width.
        ''' </summary>
        Private Class WidthToken
            Friend Enum EnumTokenType
                SingleCol = 1
                Range
                VarRange
            End Enum
            Friend Enum EnumWidthType
                Percent = 1
                Pixel
                otherUnit
                Star
            End Enum
            Friend fFrom, fTo As Integer
            Friend TKType As EnumTokenType
            Friend WidthType As EnumWidthType

            Friend WidthInt As Integer
            Friend Width As String

            ''' <summary>
            ''' Rebuilds the width text in a normal form: 50%, 50px, 1*, or the original text for
            ''' other units.
            ''' </summary>
            Friend ReadOnly Property WidthString() As String
                Get
                    Select Case WidthType
                        Case EnumWidthType.otherUnit
                            Return Width
                        Case EnumWidthType.Percent
                            Return WidthInt.ToString & "%"
                        Case EnumWidthType.Pixel
                            Return WidthInt.ToString & "px"
                        Case EnumWidthType.Star
                            Return WidthInt.ToString & "*"
                        Case Else
                            Debug.Fail("Unknown WidthType", "")
                    End Select
                End Get
            End Property
            ''' <summary>
            ''' Last column the token covers. A + range reports the larger of iNo and its start, so
            ''' callers pass the end reached so far, or 0 to get just the start.
            ''' </summary>
            Default Friend ReadOnly Property UpperBound(ByVal iNo As Integer) As Integer
                Get
                    Select Case TKType
                        Case EnumTokenType.SingleCol
                            Return fFrom
                        Case EnumTokenType.VarRange
                            Return Math.Max(iNo, fFrom)
                        Case EnumTokenType.Range
                            Return fTo
                    End Select
                End Get
            End Property
            ''' <summary>
            ''' Always the start column; iNo is ignored.
            ''' </summary>
            Friend ReadOnly Property LowerBound(ByVal iNo As Integer) As Integer
                Get
                    Return fFrom
                End Get
            End Property
            ''' <summary>
            ''' Bracket part in canonical form, e.g. &lt;3&gt;, &lt;2-4&gt; or &lt;2+&gt;; tokens
            ''' typed without brackets get one with their assigned column.
            ''' </summary>
            Friend ReadOnly Property TokenString() As String
                Get
                    Select Case TKType
                        Case EnumTokenType.Range
                            Return "<" & fFrom.ToString & "-" & fTo.ToString & ">"
                        Case EnumTokenType.SingleCol
                            Return "<" & fFrom.ToString & ">"
                        Case EnumTokenType.VarRange
                            Return "<" & fFrom.ToString & "+>"
                        Case Else
                            Debug.Fail("Unknown TKType", "")
                    End Select
                End Get
            End Property

        End Class

        Private mTokens As WidthToken

        ''' <summary>
        ''' Runs on every edit: copies the text into Value, reparses, and shows the message in
        ''' ErrorTextBox without a position marker, turning the text red. ComboBox and ErrorTextBox
        ''' must be set first.
        ''' </summary>
        Private Sub OnTextChanged(ByVal e As Object, ByVal iargs As EventArgs) Handles ComboBox.TextChanged
            Value = ComboBox.Text

            Parse(Value)
            If Not mErrorMessage Is Nothing AndAlso mErrorMessage.Length > 0 Then
                ErrorTextBox.Text = mErrorMessage
                ComboBox.ForeColor = System.Drawing.Color.Red
            Else
                ErrorTextBox.Text = ""
                ComboBox.ForeColor = System.Drawing.Color.Black
            End If
        End Sub

        ''' <summary>
        ''' Like the text-changed handler, but marks the error spot: '20%;abc' gives
        ''' '20%;&lt;HERE&gt;??? Parse Error!'. Errors from CheckOrder and the empty case have
        ''' position 0, so there the marker comes first.
        ''' </summary>
        Friend Sub Validate()
            Parse(Value)
            If Not mErrorMessage Is Nothing AndAlso mErrorMessage.Length > 0 Then
                ErrorTextBox.Text = mErrorMessage.Insert(mErrorPos, "<HERE>")
                ComboBox.ForeColor = System.Drawing.Color.Red
            Else
                ErrorTextBox.Text = ""
                ComboBox.ForeColor = System.Drawing.Color.Black
            End If
        End Sub

        ''' <summary>
        ''' True when the last Parse left no message; before any parse the message is Nothing, which
        ''' the VB = operator treats as equal to String.Empty.
        ''' </summary>
        Friend ReadOnly Property ErrorFree() As Boolean
            Get
                Return mErrorMessage = String.Empty
            End Get
        End Property

        Private Sub Parse(ByVal iValue As String)
            mErrorMessage = ""
            mErrorPos = 0

            Dim i As Integer
            Dim lm As Match
            Dim lV1 As String = Value.Trim
            ' An optional name before ':' may hold letters, digits, underscores and spaces; a
            ' second ':' right after it, or a lone leading ':', is dropped by the next step.
            lm = Regex.Match(lV1, "^([A-Za-z0-9_ ]+):(.*)$")
            If lm.Success Then
                mName = lm.Groups(1).Value
                lV1 = lm.Groups(2).Value
            Else
                mName = ""
            End If
            If lV1.StartsWith(":") Then lV1 = lV1.Substring(1)
            ' is seperator present

            Dim lValue2 As String
            lm = Regex.Match(lV1, cpatToken)
            ' i tracks the highest column index assigned so far; tokens without brackets take the
            ' next one.
            i = 0

            mTokenList.Clear()

            Try
                While lV1.Length > 0 And lm.Success
                    ' first we have to extract the <> part
                    Dim lRest As String
                    lValue2 = lm.Groups(1).Value
                    ' lm.Length includes the separating ';', so lRest starts at the next token.
                    lRest = lV1.Substring(lm.Length)
                    Dim lToken As WidthToken = New WidthToken

                    '  <..>
                    lm = Regex.Match(lValue2, "(<(\d+)([+]?)(-(\d+))?>)")

                    If lm.Success Then
                        lToken.fFrom = Integer.Parse(lm.Groups(2).Value)
                        lToken.TKType = WidthToken.EnumTokenType.SingleCol
                        If lm.Groups(3).Value = "+" Then
                            lToken.TKType = WidthToken.EnumTokenType.VarRange
                        ElseIf lm.Groups(4).Value.Length > 0 Then
                            lToken.fTo = Integer.Parse(lm.Groups(5).Value)
                            lToken.TKType = WidthToken.EnumTokenType.Range
                        End If

                        ' Cuts the bracket part off the front, so only the width text is left.
                        lValue2 = lValue2.Substring(lm.Length)
                    Else
                        lToken.TKType = WidthToken.EnumTokenType.SingleCol
                        i += 1
                        lToken.fFrom = i
                    End If
                    ' Example: '20%;<3>10px;30%' gives columns 1, 3 and 4, because the third token
                    ' continues after the explicit 3.
                    i = Math.Max(lToken.fTo, i)
                    i = Math.Max(lToken.fFrom, i)

                    '50%

                    lm = Regex.Match(lValue2, "(\d+)%")
                    If lm.Success Then
                        lToken.WidthInt = Integer.Parse(lm.Groups(1).Value)
                        lToken.Width = lm.Value
                        lToken.WidthType = WidthToken.EnumWidthType.Percent
                    Else
                        lm = Regex.Match(lValue2, "(\d+)px")
                        If lm.Success Then
                            lToken.Width = lm.Value
                            lToken.WidthInt = Integer.Parse(lm.Groups(1).Value)
                            lToken.WidthType = WidthToken.EnumWidthType.Pixel
                            ' *

                        Else
                            lm = Regex.Match(lValue2, "(\d+)\*")
                            If lm.Success Then
                                lToken.Width = lm.Value
                                lToken.WidthInt = Integer.Parse(lm.Groups(1).Value)
                                lToken.WidthType = WidthToken.EnumWidthType.Star
                            Else
                                lm = Regex.Match(lValue2, "(\d+).*")
                                If lm.Success Then
                                    lToken.Width = lValue2
                                    lToken.WidthType = WidthToken.EnumWidthType.otherUnit
                                Else
                                    ' The error position counts from the end of Value: with
                                    ' '20%;abc' the rest 'abc' is 3 of 7 characters, so the
                                    ' position is 4 and the message starts with '20%;'. An empty
                                    ' token, as in '20%;;30%', also fails here because no width
                                    ' matches.
                                    mErrorPos = Value.Length - lV1.Length
                                    mErrorMessage = Value.Substring(0, mErrorPos) & "??? Parse Error!"

                                    Return

                                End If

                            End If
                        End If
                    End If

                    mTokenList.Add(lToken)
                    lV1 = lRest
                    lm = Regex.Match(lV1, cpatToken)
                End While
            Catch ex As OverflowException
                ' A number too long for an Integer is a parse error at its token.
                mErrorPos = Value.Length - lV1.Length
                mErrorMessage = Value.Substring(0, mErrorPos) & "??? Parse Error!"
                Return
            End Try


            If lV1.Length > 0 Then
                mErrorPos = Value.Length - lV1.Length
                mErrorMessage = "Parse Error after " & Value.Substring(0, mErrorPos)
                Return
            End If
            ' i stays 0 when Value is empty or every token is <0>, so nothing usable was found.
            If i = 0 Then
                mErrorMessage = "No Valid Token found"
                mErrorPos = 0
                Return
            End If
            ' Only reached without syntax errors; its rules may still set mErrorMessage.
            CheckOrder()
        End Sub

        ''' <summary>
        ''' Checks the token list as a whole: starts must not go below the previous end, there may
        ''' be at most one + range, and percent widths must sum to 100 or less. Each failed rule
        ''' overwrites the message, so the last one found is shown, always at position 0.
        ''' </summary>
        Private Function CheckOrder() As String
            Dim CurrentEnd As Integer = 0
            Dim NextEnd As Integer = 0
            Dim PlusToken As Integer = 0
            Dim PercentSum As Integer
            mHasStar = False
            mHasPlus = False

            Dim Token As WidthToken
            For Each Token In mTokenList
                mHasStar = mHasStar Or Token.WidthType = WidthToken.EnumWidthType.Star
                If Token.TKType = WidthToken.EnumTokenType.VarRange Then PlusToken += 1
                If Token.WidthType = WidthToken.EnumWidthType.Percent Then PercentSum += Token.WidthInt

                ' Equal indices pass: '<3>10px;<2>20px' fails with (3), while '<2>10px;<2>20px' is
                ' accepted.
                If CurrentEnd > Token.LowerBound(CurrentEnd) Then
                    mErrorMessage = "Column indices must be monotonous (" & CurrentEnd.ToString & ")"
                End If
                CurrentEnd = Token.UpperBound(CurrentEnd)
            Next
            ' mHasPlus is set only for exactly one + range, and mHasStar is set if any token uses
            ' a star width.
            mHasPlus = PlusToken = 1

            If PlusToken > 1 Then
                mErrorMessage = "Use only one or zero + Ranges"
            End If

            ' Example: '60%;50%' sums to 110 and fails.
            If PercentSum > 100 Then
                mErrorMessage = "Sum of % Entries > 100"
            End If

        End Function

        ''' <summary>
        ''' Rebuilds the pattern from the last Parse without separators: '20%;&lt;3&gt;10px' named T
        ''' gives 'T:&lt;1&gt;20%&lt;3&gt;10px'. It needs a prior Parse, since mName is only set
        ''' there.
        ''' </summary>
        Friend ReadOnly Property NiceString() As String
            Get
                Dim lOut As String = ""
                If mName.Length > 0 Then lOut = mName & ":"
                Dim Token As WidthToken
                For Each Token In mTokenList
                    lOut = lOut & Token.TokenString
                    lOut = lOut & Token.WidthString
                Next
                Return lOut
            End Get
        End Property

        ''' <summary>
        ''' Reparses Value on each read, which also refreshes the token list and the error state.
        ''' </summary>
        Friend ReadOnly Property Name() As String
            Get
                Parse(Value)
                Return mName
            End Get
        End Property

        ''' <summary>
        ''' Produces one width per column by walking mTokenList in order. A single-column token
        ''' fills one column regardless of its index, a range fills columns up to column fTo, and a
        ''' + range repeats while RestCounter is positive. It needs at least one token when iNoCols
        ''' &gt; 0.
        ''' </summary>
        Default Public ReadOnly Property WidthListColgroup(ByVal iNoCols As Integer, ByVal iTWidth As String) As ArrayList
            Get
                Dim ColCount, RestCounter As Integer
                Dim lReturn As ArrayList = New ArrayList
                ' Columns left for the + range: the column count minus the columns the other
                ' tokens cover. For example, "20%;<2+>1*;<5>50px" with 5 columns gives 3,
                ' producing 20%, 1*, 1*, 1*, 50px.
                ' The + range itself counts one column below, hence the + 1.
                RestCounter = iNoCols + 1
                For Each lToken As WidthToken In mTokenList
                    RestCounter -= lToken.UpperBound(0) - lToken.LowerBound(0) + 1
                Next
                Dim Token2 As WidthToken
                Dim Count As Integer = 0
                For ColCount = 0 To iNoCols - 1
                    Token2 = CType(mTokenList(Count), WidthToken)
                    If Token2.TKType = WidthToken.EnumTokenType.VarRange Then
                        If RestCounter > 0 Or Count = mTokenList.Count Then
                            lReturn.Add(Token2.WidthString)

                            RestCounter -= 1

                        Else
                            ' Once the + range has used up its share, move on and let the next
                            ' token fill this column.
                            Count += 1
                            Token2 = CType(mTokenList(Count), WidthToken)
                        End If
                    End If

                    If Token2.TKType = WidthToken.EnumTokenType.Range Then
                        ' The range ends at absolute column fTo, so a range reached early, e.g.
                        ' <3-4> met at the first column, covers columns 1 to 4.
                        If ColCount + 1 = Token2.fTo Then Count += 1
                        lReturn.Add(Token2.WidthString)
                    ElseIf Token2.TKType = WidthToken.EnumTokenType.SingleCol Then
                        lReturn.Add(Token2.WidthString)
                        Count += 1
                    End If
                    ' Count stops at the last token, so extra columns repeat its width: '20%;30%'
                    ' with 4 columns gives 20%, 30%, 30%, 30%.
                    Count = Math.Min(mTokenList.Count - 1, Count)
                Next
                Return lReturn
            End Get
        End Property

        Public ReadOnly Property WidthListColumns(ByVal iNoCols As Integer, ByVal iTWidth As String) As String
            Get
            End Get
        End Property

        Friend Sub Apply(ByVal iTableNode As IHTMLTable)

        End Sub

    End Class

    ''' <summary>
    ''' Reads the table's current state: width and height as strings when set, and the row count
    ''' from rows. The column and header-row counts and the class names come from
    ''' WADHTMLTableManipulate.
    ''' </summary>
    Public Sub New(ByVal iTable As IHTMLTable)
        ' read the data from the dhtml object
        If Not iTable.width Is Nothing Then
            fTableWidth.Value = CType(iTable.width, String)
        End If
        If Not iTable.height Is Nothing Then
            fTableHeight.Value = CType(iTable.height, String)
        End If
        fTableNoRows.Value = iTable.rows.length
        fTableNoCols.Value = WADHTMLTableManipulate.DetermineColCount(iTable)

        fTableNoHeaderRows.Value = WADHTMLTableManipulate.DetermineHeaderRowCount(iTable)

        Dim lTableClassName As String
        lTableClassName = CType(iTable, IHTMLElement).className()
        Dim lTDClassName, lTRClassName, lTHClassName As String
        lTRClassName = WADHTMLTableManipulate.DetermineRowStyle(iTable)
        lTDClassName = WADHTMLTableManipulate.DetermineTDStyle(iTable)
        lTHClassName = WADHTMLTableManipulate.DetermineTHStyle(iTable)

        Dim lRowFilter As String
        ' Single quotes are doubled as DataTable filter syntax requires, so class a'b becomes
        ' 'a''b'; a style matches only if all four class names agree.
        lRowFilter = "TDCLASSNAME='" & Replace(lTDClassName, "'", "''") & "' and TABLECLASSNAME='" & Replace(lTableClassName, "'", "''") & "' and TRCLASSNAME='" & Replace(lTRClassName, "'", "''") & "' and THCLASSNAME='" & Replace(lTHClassName, "'", "''") & "'"

        fTableStyleRow.Value = BExData.BExCommonData.SelectSingleRow(WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.TABLESTYLES, lRowFilter)
        ' Without an exact match the '__mixed__' row is used instead; if that is missing too, the
        ' value stays Nothing and ApplyData sets no style.
        If fTableStyleRow.Value Is Nothing Then
            ' mixed
            lRowFilter = "TABLECLASSNAME='__mixed__'"
            fTableStyleRow.Value = BExData.BExCommonData.SelectSingleRow(WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.TABLESTYLES, lRowFilter)
        End If
    End Sub

    ''' <summary>
    ''' Writes the values back in this order: width, height, table shape, then style. A rejected
    ''' width or height is reported, and the other steps still run.
    ''' </summary>
    Public Sub ApplyData(ByVal iTableNode As mshtml.IHTMLTable)
        Debug.Assert(Not iTableNode Is Nothing, "No information provided", "")
        ' set the width

        Try
            iTableNode.width = fTableWidth.Value
        Catch ex As Exception
            Message.Error("", WADR3Text.WADText("X65", "Proposed Table Width '&1' is not allowed", fTableWidth.Value))
        End Try

        ' An empty or '0' height is not written, so the table keeps its current height.
        If fTableHeight.Value <> "0" And fTableHeight.Value <> String.Empty Then

            Try
                iTableNode.height = fTableHeight.Value
            Catch ex As Exception
                Message.Error("", WADR3Text.WADText("X66", "Proposed Table Height '&1' is not allowed", fTableHeight.Value))
            End Try

        End If

        WADHTMLTableManipulate.AlignTable(iTableNode, fTableNoRows.Value, fTableNoCols.Value, fTableNoHeaderRows.Value)


        ' set the style of the table
        If Not fTableStyleRow.Value Is Nothing Then
            ' The '__mixed__' row means no common style was found, so ApplyStyle is skipped.
            If Not CType(fTableStyleRow.Value, DTSTableStyles.TABLESTYLESRow).IsTABLECLASSNAMENull AndAlso CType(fTableStyleRow.Value, DTSTableStyles.TABLESTYLESRow).TABLECLASSNAME = "__mixed__" Then
            Else
                WADHTMLTableManipulate.ApplyStyle(iTableNode, CType(fTableStyleRow.Value, DTSTableStyles.TABLESTYLESRow))
            End If
        End If

    End Sub


    ''' <summary>
    ''' Covers width, height, header rows and style row; the row and column counts and the column
    ''' pattern are not included.
    ''' </summary>
    Public Sub AcceptChanges()
        fTableWidth.AcceptChanges()
        fTableHeight.AcceptChanges()

        fTableNoHeaderRows.AcceptChanges()
        fTableStyleRow.AcceptChanges()
    End Sub

    Public Sub RejectChanges()
        fTableWidth.RejectChanges()
        fTableHeight.RejectChanges()

        fTableNoHeaderRows.RejectChanges()
        fTableStyleRow.RejectChanges()
    End Sub
End Class
