' A form for testing table manipulation: it loads an HTML page with an element whose id is
' THETABLE into an embedded browser control and runs HTMLTableModel and WADHTMLTableManipulate
' operations on that table. Interactively, each button reads coordinates from the nudX, nudY,
' nudXE and nudYE controls and runs one operation. In automated mode, a caller sets LoadURL,
' TestPrefix and TestNo before the form loads. The timer then navigates to LoadURL and, on its
' next tick, calls ExecuteTests, which saves the table's outerHTML after each step and hides the
' form. mTimerCount holds the phase between the two ticks.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports dramevel.bi.et.wad.ui.Forms
Imports dramevel.bi.et.wad.AxSAPWADMXHTML
Imports dramevel.bi.et.common
Public Class FormTestTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Navigates to a fixed local page, then sets designMode on the browser control.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim iLs As Integer
        Me.AxCWADMXBrowser21.NavigateURL("c:\that_is_testpage.htm")
        ' Waits about 3 seconds (100 passes of 30 ms) before designMode is set. DoEvents keeps the
        ' UI thread processing messages during the wait, so the navigation can progress while this
        ' handler blocks.
        For iLs = 1 To 100
            System.Threading.Thread.Sleep(30)
            System.Windows.Forms.Application.DoEvents()
        Next
        Me.AxCWADMXBrowser21.designMode = 1
    End Sub

#Region "KEYBOARD"
    Private Sub FormTestTable_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Message.MsgBox("keydown on Form ")
    End Sub

    Private Sub FormTestTable_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Message.MsgBox("keypress" + e.KeyChar)
    End Sub
#End Region

#Region "Load Event"

    ''' <summary>
    ''' Declared WithEvents so that mTimer_Tick is wired to it. It is created only in the Load
    ''' handler, which is what starts the load-then-test sequence.
    ''' </summary>
    Private WithEvents mTimer As ui.Forms.Timer

    ''' <summary>
    ''' Delays the first navigation by 2000 ms after the form loads, rather than navigating inside
    ''' the Load event itself.
    ''' </summary>
    Private Sub FormTestTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mTimer = New ui.Forms.Timer
        mTimer.Interval = 2000
        mTimer.Start()
    End Sub

    ''' <summary>
    ''' Each handler builds a new HTMLTableModel from a fresh TheTable lookup, so no model object is
    ''' kept between clicks.
    ''' </summary>
    Private Sub btnDeleteRowAt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRowAt.Click
        Dim lTableMan As New WADHTMLTableManipulate.HTMLTableModel(Me.TheTable)
        lTableMan.DeleteRowAt(CInt(Me.nudY.Value))
    End Sub

    ''' <summary>
    ''' Looks the element up again on every access, using IHTMLDocument3.getElementById. If no
    ''' element with that id exists, the result is Nothing, and the table operations receive
    ''' Nothing.
    ''' </summary>
    Private ReadOnly Property TheTable() As mshtml.IHTMLTable
        Get
            Return CType(CType(Me.AxCWADMXBrowser21.document, mshtml.IHTMLDocument3).getElementById("THETABLE"), mshtml.IHTMLTable)
        End Get
    End Property


    Private Sub btnGetObjectAt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetObjectAt.Click
        Dim lTableMan As New WADHTMLTableManipulate.HTMLTableModel(Me.TheTable)
        Dim aLocation As WADHTMLTableManipulate.HTMLTableModel.CellLocation
        aLocation = lTableMan.GetObjectAt(CInt(Me.nudX.Value), CInt(Me.nudY.Value))

        ' A Nothing result means the model found no cell at the given (X, Y) pair.
        If aLocation Is Nothing Then
            Me.Label1.Text = "Nothing"
        Else
            Me.Label1.Text = "Found " + aLocation.ToString + "C=" + lTableMan.NoColumns.ToString
        End If
    End Sub

    ''' <summary>
    ''' Runs in two phases. With mTimerCount at 0 it navigates; with mTimerCount at 1 it runs the
    ''' tests.
    ''' </summary>
    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimer.Tick
        ' Stopped first so the 2000 ms interval cannot fire again during a navigation or test run.
        ' Only the LoadURL branch starts it again.
        Me.mTimer.Stop()
        If mTimerCount < 1 Then
            ' An empty LoadURL means interactive mode: the sample page next to the entry assembly
            ' is loaded, mTimerCount stays 0 and the timer is not restarted, so the tests never
            ' run.
            If LoadURL = String.Empty Then
                Dim lAssembly As String
                lAssembly = BExFileServices.GetEntryAssemblyDirectory() + "sampleTable.htm"
                Me.AxCWADMXBrowser21.NavigateURL(lAssembly)
            Else
                Me.AxCWADMXBrowser21.NavigateURL(LoadURL)
                ' Moves to phase 1 and restarts the timer, so ExecuteTests runs 2000 ms after this
                ' navigation is issued.
                mTimerCount = 1
                Me.mTimer.Start()
            End If
        Else
            Me.ExecuteTests(Me.TestPrefix, Me.TestNo)
        End If
    End Sub

    Private Sub btnInsertRowAt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertRowAt.Click
        Dim lTableMan As New WADHTMLTableManipulate.HTMLTableModel(Me.TheTable)
        lTableMan.InsertRowAt(CInt(Me.nudY.Value))
    End Sub

    Private Sub btnInsertcolAt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsertcolAt.Click
        Dim lTableMan As New WADHTMLTableManipulate.HTMLTableModel(Me.TheTable)
        lTableMan.InsertColAt(CInt(Me.nudX.Value))
    End Sub

    Private Sub btnDeleteColAt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteColAt.Click
        Dim lTableMan As New WADHTMLTableManipulate.HTMLTableModel(Me.TheTable)
        lTableMan.DeleteColAt(CInt(Me.nudX.Value))
    End Sub

    ''' <summary>
    ''' Calls the tick handler directly with Nothing arguments. In interactive mode this reloads the
    ''' sample page. Once mTimerCount is 1, it runs the tests immediately.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Me.mTimer_Tick(Nothing, Nothing)
    End Sub

    Private Sub btnMerge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMerge.Click
        Dim lTableMan As New WADHTMLTableManipulate.HTMLTableModel(Me.TheTable)
        lTableMan.MergeCells(CInt(Me.nudX.Value), CInt(Me.nudY.Value), CInt(Me.nudXE.Value), CInt(Me.nudYE.Value))
    End Sub

    Private Sub btnUnMerge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnMerge.Click
        Dim lTableMan As New WADHTMLTableManipulate.HTMLTableModel(Me.TheTable)
        lTableMan.UnMergeCell(CInt(Me.nudX.Value), CInt(Me.nudY.Value))
    End Sub

    Private Sub btnMergeSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMergeSelection.Click
        ' Uses the shared MergeCells overload, which works from the document's current selection
        ' and active element instead of typed coordinates.
        WADHTMLTableManipulate.MergeCells(CType(Me.AxCWADMXBrowser21.document, mshtml.IHTMLDocument2).selection, _
                CType(Me.AxCWADMXBrowser21.document, mshtml.IHTMLDocument2).activeElement)
    End Sub

    ''' <summary>
    ''' Runs a fixed sequence of operations for iTestNo "1" or "2". After each step it writes the
    ''' table's outerHTML to a file named verioutput\&lt;iPref&gt;_&lt;step&gt;_&lt;label&gt;.html.
    ''' For example, with iPref "test", the first file in case "2" is
    ''' verioutput\test_1_AlignTable_3_3_1.html. The form is hidden afterwards in every case,
    ''' including an unknown test number.
    ''' </summary>
    Public Sub ExecuteTests(ByVal iPref As String, ByVal iTestNo As String)
        Dim loper As Integer
        ' A single model is built before any step runs and is reused across all of case "1".
        Dim lTableMan As New WADHTMLTableManipulate.HTMLTableModel(Me.TheTable)
        Select Case iTestNo
            Case "2"
                ' loper numbers each output file in step order, counting up from 1.
                loper += 1
                WADHTMLTableManipulate.AlignTable(Me.TheTable, 3, 3, 1)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_AlignTable_3_3_1.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
                loper += 1
                ' Repeats the previous call with the same arguments. The second file records the
                ' table after AlignTable(3, 3, 1) has been applied twice.
                WADHTMLTableManipulate.AlignTable(Me.TheTable, 3, 3, 1)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_AlignTable_3_3_1.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)

                loper += 1
                WADHTMLTableManipulate.AlignTable(Me.TheTable, 2, 1, 1)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_AlignTable_2_1_1.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)

                loper += 1
                WADHTMLTableManipulate.AlignTable(Me.TheTable, 2, 1, 0)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_AlignTable_2_1_0.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)

                loper += 1
                WADHTMLTableManipulate.AlignTable(Me.TheTable, 2, 2, 0)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_AlignTable_2_2_0.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
                loper += 1
                WADHTMLTableManipulate.AlignTable(Me.TheTable, 1, 2, 0)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_AlignTable_1_2_0.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
                loper += 1
                WADHTMLTableManipulate.AlignTable(Me.TheTable, 2, 2, 1)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_AlignTable_2_2_1.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
            Case "1"
                lTableMan.MergeCells(3, 4, 2, 2)
                loper += 1
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_merge_3_4_2_2.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
                loper += 1
                ' This step calls the shared DeleteRow directly on the DOM table rather than going
                ' through lTableMan.
                WADHTMLTableManipulate.HTMLTableModel.DeleteRow(Me.TheTable, 2)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_delete_row_2.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
                loper += 1
                lTableMan.InsertCellAt(1, 2)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_delete_row_2.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
                loper += 1
                lTableMan.DeleteRowAt(3)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_delete_row_at_3.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
                loper += 1
                lTableMan.InsertColAt(3)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_insert_col_at_3.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
                loper += 1
                lTableMan.InsertColAt(0)
                BExFileServices.StringToFileFN("verioutput\" + iPref + "_" + loper.ToString + "_insert_col_at_0.html", CType(Me.TheTable, mshtml.IHTMLElement).outerHTML)
            Case Else
                Message.MsgBox("Unknown testno : " + iTestNo)
        End Select
        ' Hiding the form is the last step of the automated run.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Left empty for interactive use. A non-empty value enables the automated test run.
    ''' </summary>
    Public LoadURL As String = ""
    ''' <summary>
    ''' 0 until LoadURL has been navigated to, then 1, after which each tick runs ExecuteTests.
    ''' </summary>
    Private mTimerCount As Integer = 0
    ''' <summary>
    ''' Used as the start of every output file name.
    ''' </summary>
    Public TestPrefix As String = "test"
    ''' <summary>
    ''' Has no default value. If it is not set, ExecuteTests falls through to the Unknown testno
    ''' message.
    ''' </summary>
    Public TestNo As String

#End Region
End Class
