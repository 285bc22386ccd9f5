' Lets the user pick a table size of rows by columns with paired up-downs and trackbars, and
' previews it as a grid drawn on a panel with the size printed in the middle. Whichever control
' changes writes mRows or mCols, then the others are brought in line. Settrbs moves the trackbars,
' the up-downs are set under the mNUDSetByMe guard so their handlers do not run again, and
' CalcPoints rebuilds the polyline the Paint handler draws. The rows trackbar runs inverted, and a
' timer step widens or narrows the trackbar ranges when a value nears an end. An optional external
' up-down sets how many top rows are shaded as headers, and the row handlers keep it no larger
' than the row count.
Imports dramevel.bi.et.common.appl

''' <summary>
''' Summary of WADctlTableSize.
''' </summary>
Public Class WADctlTableSize

    ''' <summary>
    ''' The defaults give a 2 by 3 table until Rows, Cols or a control sets them; the grid, the
    ''' caption and the trackbar positions are all derived from these two fields.
    ''' </summary>
    Private mRows As Integer = 2
    ''' <summary>
    ''' Used only while no header up-down is attached; once one is attached, HeaderRows reads the
    ''' up-down instead.
    ''' </summary>
    Private mHeaderRows As Integer = 0
    Private mCols As Integer = 3
    ''' <summary>
    ''' Polyline from GridPoints; element 2 is the first cell's bottom-right corner, so its Y is one
    ''' row height, which Paint multiplies by HeaderRows for the header band.
    ''' </summary>
    Private mPoints As PointF()
    Private mFormat As StringFormat = New StringFormat(StringFormatFlags.NoWrap)
    Private mFont As Font
    Private mBrushFilled As New SolidBrush(Color.BlueViolet)
    Private mBrushHeader As New SolidBrush(Color.Gold)
    Private mLineColor As Color = Color.MidnightBlue
    ''' <summary>
    ''' Stays False until Load has seeded the up-downs, so their ValueChanged handlers ignore value
    ''' changes made before then.
    ''' </summary>
    Private mInitialized As Boolean = False
    ''' <summary>
    ''' Checked only by the asserts in Rows and Cols; the trackbar handlers clamp at 100 with a
    ''' literal.
    ''' </summary>
    Private Const cMAXCOLS As Integer = 100
    Private Const cMAXROWS As Integer = 100
    ''' <summary>
    ''' Set while this code writes an up-down's Value, so that up-down's ValueChanged handler
    ''' returns at once instead of writing the value back and calling Settrbs again. Each writer
    ''' saves and restores the old value rather than clearing it, so a nested write keeps the outer
    ''' guard on.
    ''' </summary>
    Private mNUDSetByMe As Boolean = False

    Public Sub New()
        'Required for Windows Form Designer support
        InitializeComponent()
        ' The colours from the field initialisers are replaced with system colours, so the preview
        ' follows the desktop theme.
        mBrushFilled.Color = SystemColors.Highlight
        mBrushHeader.Color = SystemColors.InactiveCaption
        mLineColor = SystemColors.ControlDarkDark
    End Sub

    Private WithEvents nudHeaderRows As NumericUpDown
    ''' <summary>
    ''' Attaches an external up-down for the header row count and copies its current Value into
    ''' mHeaderRows; WithEvents hooks its ValueChanged event to nudHEaderRows_ValueChanged.
    ''' </summary>
    Public WriteOnly Property NumUPDownHeaderRows() As NumericUpDown
        Set(ByVal value As NumericUpDown)
            Me.mHeaderRows = CType(value.Value, Integer)
            Me.nudHeaderRows = value
        End Set
    End Property

    Friend Property Rows() As Integer
        Get
            Return mRows
        End Get
        Set(ByVal Value As Integer)
            mRows = Value
            ' Points are rebuilt before the header up-down is touched, because clamping it runs
            ' its handler, which repaints from mPoints.
            CalcPoints()
            If Not nudHeaderRows Is Nothing Then
                If nudHeaderRows.Value > mRows Then
                    nudHeaderRows.Value = mRows
                End If
                ' Value is lowered before Maximum. For example, if rows drop from 5 to 3 while
                ' there are 4 header rows, the value becomes 3 first.
                nudHeaderRows.Maximum = mRows
            End If

            ' Callers must pass 1 to cMAXROWS rows.
            Log.Debug.Assert(Value > 0, "No information provided", "")
            Log.Debug.Assert(Value <= cMAXROWS, "No information provided", "")
            '21793 "Grow" nudRows.Value = Value should not cause ValueChanged event code to run
            '"Grow" method will set mRows
            Dim myNUDSetbyMe As Boolean = mNUDSetByMe
            mNUDSetByMe = True
            ' The guard keeps nudRows_ValueChanged from running; Settrbs then moves the trackbars,
            ' and the trackbar handler recomputes mRows from the inverted position.
            nudRows.Value = mRows
            mNUDSetByMe = myNUDSetbyMe
            Settrbs()
        End Set
    End Property

    Friend Property Cols() As Integer
        Get
            Return mCols
        End Get
        Set(ByVal Value As Integer)
            mCols = Value
            Log.Debug.Assert(Value > 0, "No information provided", "")
            Log.Debug.Assert(Value <= cMAXCOLS, "No information provided", "")
            '21793 "Grow" nudCols.Value = Value should not cause ValueChanged event code to run
            '"Grow" method will set mCols
            Dim myNUDSetbyMe As Boolean = mNUDSetByMe
            mNUDSetByMe = True
            nudCOLs.Value = mCols
            mNUDSetByMe = myNUDSetbyMe
            Settrbs()
            CalcPoints()
        End Set
    End Property

    ''' <summary>
    ''' Reads the attached up-down when there is one, so mHeaderRows can lag behind it; the setter
    ''' writes both.
    ''' </summary>
    Public Property HeaderRows() As Integer
        Get
            If Not nudHeaderRows Is Nothing Then
                Return CInt(nudHeaderRows.Value)
            End If
            Return mHeaderRows
        End Get
        Set(ByVal Value As Integer)
            If Not nudHeaderRows Is Nothing Then
                nudHeaderRows.Value = Value
            End If
            mHeaderRows = Value
        End Set
    End Property

    Private Sub pnlSizeContent_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlSizeContent.Resize
        ' Cell sizes depend on the panel size, so the points are rebuilt before the repaint.
        CalcPoints()
        pnlSizeContent.Refresh()
    End Sub

    Private Sub pnlSizeContent_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlSizeContent.Paint
        If mPoints Is Nothing Then
            CalcPoints()
        End If
        If mPoints Is Nothing Then
            e.Graphics.FillRectangle(Brushes.Blue, 0, 0, pnlSizeContent.Width, pnlSizeContent.Height)
        Else
            e.Graphics.FillRectangle(mBrushFilled, 0, 0, pnlSizeContent.Width, pnlSizeContent.Height)
            If HeaderRows > 0 Then
                ' The header band is one cell height times the header count. For example, a
                ' 200-pixel panel with 4 rows and 1 header row shades the top 50 pixels.
                e.Graphics.FillRectangle(mBrushHeader, 0, 0, pnlSizeContent.Width, mPoints(2).Y * HeaderRows)
            End If
            Dim mPen As New Pen(mLineColor, 2)
            ' One DrawLines call draws the whole grid, because GridPoints returns a single
            ' connected path.
            e.Graphics.DrawLines(mPen, mPoints)
            mPen.Dispose()
        End If
        If mFont Is Nothing Then
            ' The font is created on the first paint and kept for later paints.
            mFont = New Font(wadconst.GlobalConst.Fonts.StandardFontFamily, 32, FontStyle.Bold)
        End If
        mFormat.Alignment = StringAlignment.Center
        mFormat.LineAlignment = StringAlignment.Center
        ' The caption shows rows then columns, for example 2x3, centred on the panel by mFormat.
        e.Graphics.DrawString(mRows.ToString & "x" & mCols.ToString, mFont, Brushes.Black, pnlSizeContent.Width \ 2, pnlSizeContent.Height \ 2, mFormat)
    End Sub

    ''' <summary>
    ''' Moves both trackbars to mRows and mCols, widening their ranges first when a value does not
    ''' fit. The rows trackbar is inverted: Value is Maximum - mRows + 1, so with Maximum 10 and 3
    ''' rows it sits at 8, and Value 1 means the rows equal the maximum, which starts the timer.
    ''' TimerElapsed then runs once straight away, so the ranges are adjusted now and not only when
    ''' the timer fires.
    ''' </summary>
    Private Sub Settrbs()
        If trbCols.Maximum < mCols Then
            trbCols.Maximum = mCols
        End If
        trbCols.Value = mCols
        If mRows > trbRows.Maximum Then
            ' Ten rows of headroom are added. For example, 25 rows with Maximum 10 gives Maximum
            ' 35 and Value 11.
            trbRows.Maximum = mRows + 10
        End If
        trbRows.Value = trbRows.Maximum - mRows + 1
        If trbRows.Value = 1 Then
            StartTimer(trbRows)
        End If
        TimerElapsed(Nothing, Nothing)
        pnlSizeContent.Refresh()
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        '21793 set private variable not through property so event handler won't kick in
        mNUDSetByMe = True
        nudRows.Value = mRows
        nudCOLs.Value = mCols
        mNUDSetByMe = False
        mInitialized = True
        lblRows.Text = wadconst.WADR3Text.WADText("719", "Rows")
        lblColumns.Text = wadconst.WADR3Text.WADText("718", "Columns")
        Settrbs()
    End Sub

    Private Sub rbnFillFirst_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        pnlSizeContent.Refresh()
    End Sub

    Private Sub rbnFillAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        pnlSizeContent.Refresh()
    End Sub

    ''' <summary>
    ''' SynchronizingObject makes Elapsed run on this control's thread, so the handler can change
    ''' the trackbars.
    ''' </summary>
    Private WithEvents sTimer As New System.Timers.Timer(1000) With {.SynchronizingObject = Me}
    Public Sub StartTimer(ByVal iControl As TrackBar)
        sTimer.Start()
    End Sub
    ''' <summary>
    ''' Rescales the trackbar ranges around the current values. A range whose value sits at its top
    ''' end (rows Value 1, or columns Value equal to Maximum) doubles, and a range whose value sits
    ''' near its low end halves once it is above its floor. For rows, Maximum 20 with 2 rows gives
    ''' Value 19, which is above 15, so Maximum becomes 10 and Value 9. The rows Value is recomputed
    ''' after each change, so the row count it encodes stays the same.
    ''' </summary>
    Public Sub TimerElapsed(ByVal e As Object, ByVal args As System.Timers.ElapsedEventArgs) Handles sTimer.Elapsed

        If trbRows.Value = 1 Then
            trbRows.Maximum = 2 * trbRows.Maximum
            trbRows.Value = trbRows.Maximum - mRows + 1
        End If
        If trbCols.Value = trbCols.Maximum Then
            trbCols.Maximum *= 2
        End If
        ' Halves the range only when the value is below a quarter of it and the range exceeds 10.
        ' For example, 3 columns on a range of 20 leaves a range of 10.
        If trbCols.Value < (trbCols.Maximum \ 4) And trbCols.Maximum > 10 Then
            trbCols.Maximum = trbCols.Maximum \ 2
        End If
        If trbRows.Value > 3 * trbRows.Maximum / 4 And trbRows.Maximum > 8 Then
            trbRows.Maximum = trbRows.Maximum \ 2
            trbRows.Value = trbRows.Maximum - mRows + 1
        End If
    End Sub

    ''' <summary>
    ''' Clamps the header count to the row count; writing Value raises this event once more, and
    ''' that second run only repaints.
    ''' </summary>
    Private Sub nudHEaderRows_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudHeaderRows.ValueChanged
        If nudHeaderRows.Value > mRows Then
            nudHeaderRows.Value = Rows
        End If
        pnlSizeContent.Refresh()
    End Sub


    Private Sub trbRows_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbRows.ValueChanged
        ' Turns the inverted position back into a row count. For example, Maximum 10 and Value 8
        ' give 3 rows.
        mRows = trbRows.Maximum - trbRows.Value + 1
        If mRows > 100 Then
            mRows = 100
            ' Writing Value re-enters this handler, which then computes exactly 100 rows and
            ' passes the clamp.
            trbRows.Value = trbRows.Maximum - mRows + 1
        End If
        If nudRows.Value <> mRows Then
            Dim myNUDSetbyMe As Boolean = mNUDSetByMe
            mNUDSetByMe = True
            nudRows.Value = mRows
            mNUDSetByMe = myNUDSetbyMe
        End If
        CalcPoints()
        If Not nudHeaderRows Is Nothing Then
            If nudHeaderRows.Value > mRows Then
                nudHeaderRows.Value = mRows
            End If
            nudHeaderRows.Maximum = mRows
        End If
        pnlSizeContent.Refresh()
    End Sub

    Private Sub trbCols_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbCols.ValueChanged
        ' The columns trackbar is not inverted, so its Value is the column count.
        mCols = trbCols.Value
        If mCols > 100 Then
            mCols = 100
            trbCols.Value = 100
        End If
        If nudCOLs.Value <> mCols Then
            Dim myNUDSetbyMe As Boolean = mNUDSetByMe
            mNUDSetByMe = True

            nudCOLs.Value = mCols
            mNUDSetByMe = myNUDSetbyMe
        End If
        CalcPoints()
        ' Reaching the right end starts the timer, so the range can then double.
        If trbCols.Value = trbCols.Maximum Then
            StartTimer(trbCols)
        End If
        pnlSizeContent.Refresh()
    End Sub

    Private Sub nudCOLs_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudCOLs.ValueChanged
        ' Returns when the change came from this code or when Load has not run yet.
        If mNUDSetByMe Or Not mInitialized Then
            Exit Sub
        End If
        mCols = CInt(nudCOLs.Value)
        'causes trackbar to change, 
        'which may grow the column and will assign a new value to the nud,
        'which will cause the nudvallue_changed to be trigeered recursivly
        Settrbs()
        CalcPoints()
    End Sub

    Private Sub nudRows_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudRows.ValueChanged
        If mNUDSetByMe Or Not mInitialized Then
            Exit Sub
        End If
        mRows = CInt(nudRows.Value)
        Settrbs()
        CalcPoints()
    End Sub

    Private Sub nudCOLs_SystemColorsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudCOLs.SystemColorsChanged

    End Sub

    Private Sub nudCOLs_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudCOLs.SizeChanged

    End Sub

    Private Sub nudCOLs_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudCOLs.KeyUp
        ' Calls the value handler on each key release as well as on ValueChanged; the same guards
        ' apply.
        nudCOLs_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub nudROWs_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudRows.KeyUp
        nudRows_ValueChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Fills mPoints with the polyline that draws the rows x cols grid over the panel: the first
    ''' cell's outline, so that mPoints(2) is its bottom-right corner, then the inner column lines
    ''' and the inner row lines, joined along the border.
    ''' </summary>
    Private Sub CalcPoints()
        mPoints = GridPoints(pnlSizeContent.Width, pnlSizeContent.Height, mRows, mCols)
    End Sub

    ''' <summary>
    ''' Row and column counts below 1 are treated as 1. After the first cell's four corners, the
    ''' path zigzags down and up the inner column lines, stepping one cell along the top or bottom
    ''' border between them. It then runs along the border to the right edge and zigzags across the
    ''' inner row lines, stepping along the side borders. For 2 rows by 3 columns on a 300 by 200
    ''' panel this gives 10 points:
    ''' (0,0),(0,100),(100,100),(100,0),(100,200),(200,200),(200,0),(300,0),(300,100),(0,100).
    ''' </summary>
    Friend Shared Function GridPoints(ByVal iWidth As Single, ByVal iHeight As Single, ByVal iRows As Integer, ByVal iCols As Integer) As PointF()
        Dim lRows As Integer = Math.Max(1, iRows)
        Dim lCols As Integer = Math.Max(1, iCols)
        Dim lCellWidth As Single = iWidth / lCols
        Dim lCellHeight As Single = iHeight / lRows
        Dim lPoints As New List(Of PointF) From {New PointF(0, 0), New PointF(0, lCellHeight), New PointF(lCellWidth, lCellHeight), New PointF(lCellWidth, 0)}
        Dim lAtTop As Boolean = True
        For lCol As Integer = 1 To lCols - 1
            lPoints.Add(New PointF(lCol * lCellWidth, If(lAtTop, iHeight, 0)))
            lAtTop = Not lAtTop
            ' No step follows the last inner column line; the move to the right edge is added
            ' after the loop, on whichever border lAtTop names.
            If lCol < lCols - 1 Then lPoints.Add(New PointF((lCol + 1) * lCellWidth, If(lAtTop, 0, iHeight)))
        Next
        ' With one column this repeats the first cell's top-right corner, so nothing extra is
        ' drawn.
        lPoints.Add(New PointF(iWidth, If(lAtTop, 0, iHeight)))
        Dim lAtRight As Boolean = True
        For lRow As Integer = 1 To lRows - 1
            lPoints.Add(New PointF(If(lAtRight, iWidth, 0), lRow * lCellHeight))
            lAtRight = Not lAtRight
            lPoints.Add(New PointF(If(lAtRight, iWidth, 0), lRow * lCellHeight))
        Next
        Return lPoints.ToArray
    End Function

End Class
