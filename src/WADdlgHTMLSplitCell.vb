' Implements a dialog where the user chooses a rows-by-columns split, using two trackbars and a
' preview panel. The rows trackbar is inverted, so its top end means one row, while columns map
' directly. Each value change updates mRows or mCols and repaints the panel, which draws the grid
' and the size label. When a trackbar reaches its far end, a one-second timer starts and then
' widens or narrows that trackbar's range.
Option Strict On
Option Explicit On 

Imports System
Imports dramevel.bi.et.wad.wadconst

Friend Class WADdlgHTMLSplitCell
    Inherits dramevel.bi.et.wad.ui.Forms.Form

#Region " Windows Form Designer generated code "

    Private mRows As Integer = 2
    Private mCols As Integer = 3
    Private mPoints As System.Drawing.PointF()
    Private mFormat As New System.Drawing.StringFormat(Drawing.StringFormatFlags.NoWrap)
    Private mFont As System.Drawing.Font
    Private mBrushFilled As System.Drawing.SolidBrush = CType(Brushes.Orange, System.Drawing.SolidBrush)
    ''' <summary>
    ''' SynchronizingObject = Me makes Elapsed run on the form's UI thread, so TimerElapsed can
    ''' change the trackbars directly.
    ''' </summary>
    Private WithEvents sTimer As New System.Timers.Timer(1000) With {.SynchronizingObject = Me}


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Callers set Rows and Cols before showing the dialog, because Form1_Load copies them into the
    ''' trackbars.
    ''' </summary>
    Public Property Rows() As Integer
        Get
            Return mRows
        End Get
        Set(ByVal Value As Integer)
            mRows = Value
        End Set
    End Property

    Public Property Cols() As Integer
        Get
            Return mCols
        End Get
        Set(ByVal Value As Integer)
            mCols = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter checks both radio buttons explicitly so that exactly one of them ends up
    ''' selected.
    ''' </summary>
    Public Property FillAll() As Boolean
        Get
            Return Me.rbnFillAll.Checked
        End Get

        Set(ByVal Value As Boolean)
            Me.rbnFillAll.Checked = Value
            Me.rbnFillFirst.Checked = Not Value
        End Set
    End Property

#End Region


    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        CalcPoints()
        If rbnFillAll.Checked Then
            e.Graphics.FillRectangle(mBrushFilled, New System.Drawing.RectangleF(0, 0, Panel1.Width, Panel1.Height))
        Else
            ' Only the first cell is filled: mPoints(2) is its bottom-right corner, so it is also
            ' the rectangle's width and height.
            e.Graphics.FillRectangle(mBrushFilled, New System.Drawing.RectangleF(0, 0, mPoints(2).X, mPoints(2).Y))
        End If

        Using lPen As New Pen(Drawing.Color.Blue, 2)
            e.Graphics.DrawLines(lPen, mPoints)
        End Using
        ' The font is created on the first paint and reused on later ones.
        If mFont Is Nothing Then mFont = New Drawing.Font(GlobalConst.Fonts.StandardFontFamily, 32, Drawing.FontStyle.Bold)
        mFormat.Alignment = Drawing.StringAlignment.Center
        mFormat.LineAlignment = Drawing.StringAlignment.Center
        e.Graphics.DrawString(mRows.ToString + "x" + mCols.ToString, mFont, Brushes.Black, Panel1.Width \ 2, Panel1.Height \ 2, mFormat)
    End Sub

    Private Sub trbRows_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbRows.ValueChanged
        ' The mapping is inverted: with Maximum 10, Value 9 gives 2 rows and Value 1 gives 10
        ' rows.
        mRows = trbRows.Maximum - trbRows.Value + 1
        Panel1.Refresh()
    End Sub

    Private Sub trbCols_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbCols.ValueChanged
        mCols = trbCols.Value
        ' Dragging to the maximum starts the timer, which then doubles the column range.
        If trbCols.Value = trbCols.Maximum Then
            StartTimer(trbCols)
        End If
        Panel1.Refresh()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        trbCols.Value = mCols
        ' This is the inverse of the mapping in trbRows_ValueChanged, so 2 rows with Maximum 10
        ' gives Value 9.
        trbRows.Value = trbRows.Maximum - mRows + 1
        If trbRows.Value = 1 Then
            StartTimer(trbRows)
        End If
        Panel1.Refresh()
    End Sub

    Private Sub rbnFillFirst_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFillFirst.CheckedChanged
        Panel1.Refresh()
    End Sub

    Private Sub rbnFillAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFillAll.CheckedChanged
        Panel1.Refresh()
    End Sub

    Public Sub StartTimer(ByVal iControl As System.Windows.Forms.TrackBar)
        sTimer.Start()
    End Sub

    Public Sub TimerElapsed(ByVal e As Object, ByVal args As System.Timers.ElapsedEventArgs) Handles sTimer.Elapsed
        If trbRows.Value = 1 Then
            ' With Maximum 10 and Value 1 (10 rows), Maximum becomes 20 and Value 11, so the row
            ' count stays 10.
            trbRows.Maximum = 2 * trbRows.Maximum
            trbRows.Value = trbRows.Maximum - mRows + 1
        End If

        If trbCols.Value = trbCols.Maximum Then
            trbCols.Maximum *= 2
        End If
        ' / is floating-point division, so with Maximum 20 the range halves to 10 once Value is
        ' below 5.
        If trbCols.Value < trbCols.Maximum / 4 Then
            If trbCols.Maximum > 10 Then
                trbCols.Maximum = trbCols.Maximum \ 2
            End If
        End If
        ' With Maximum 20 and 2 rows, Value 19 exceeds 15, so Maximum becomes 10 and Value is
        ' re-derived as 9.
        If trbRows.Value > 3 * trbRows.Maximum / 4 Then
            If trbRows.Maximum > 8 Then
                trbRows.Maximum = trbRows.Maximum \ 2
                trbRows.Value = trbRows.Maximum - mRows + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills mPoints with the polyline of the rows x cols grid over Panel1; mPoints(2) is the
    ''' bottom-right corner of the first cell.
    ''' </summary>
    Private Sub CalcPoints()
        mPoints = WADctlTableSize.GridPoints(Panel1.Width, Panel1.Height, mRows, mCols)
    End Sub
End Class
