' Wraps an ActiveX HTML browser in a user control that loads pages, switches between browse and
' design (editing) mode, and copies the formatting of the current selection into font, size and
' color widgets. Navigation goes through Navigate. If the browser is busy, the URL and the wanted
' design mode are stored, and a timer retries until the browser is idle. Mode changes go through
' BrowserDesignMode, which calls SwitchEditable with growing waits and retries. While that runs,
' mInitializingBrowser stops browser events from being forwarded and hides the browser property.
' mDisposed is set on dispose or Close; it stops the timer and ends the waiting loops early.
Imports Microsoft.Win32
Imports dramevel.bi.et.wad.ui.Forms
Imports dramevel.bi.et.wad.ui.Controls
Imports dramevel.bi.et.wad.AxSAPWADMXHTML
Imports dramevel.bi.et.common
Imports dramevel.bi.et.common.appl
Imports System.Threading
''' <summary>
''' Usercontrol that integrates the WAD-MX, the HTMLEDTCNTL control
''' </summary>
''' <remarks></remarks>
Public Class WADctlWADHTMLControl
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl
    ''' <summary>
    ''' Set True while SwitchEditable runs. While it is True, the browser event handlers below
    ''' forward nothing and the AxCWADMXBrowser21 getter returns Nothing.
    ''' </summary>
    Public mInitializingBrowser As Boolean
    ''' <summary>
    ''' Shown in the font, size and color widgets when the selection mixes values. SetFontName,
    ''' SetFontSize and the combo handlers ignore this text, so it is never sent to the browser as a
    ''' font.
    ''' </summary>
    Public Const cInhom As String = "Inhomogeneous"
    ''' <summary>
    ''' Raised with True on drop, mouse-up and focus-in in the document, and with False when the
    ''' browser control raises Leave.
    ''' </summary>
    Public Event HTMLControlActivated(ByVal iActivated As Boolean)
    Public Sub New()
        InitializeComponent()
        ' Navigate starts this timer; QueueTimer_Elapsed, the Disposed handler and Close stop it.
        mQueueTimer = New dramevel.bi.et.wad.ui.Forms.Timer(components)
    End Sub
#Region "Enums"
    Public Enum IDM
        IDM_ALIGNBOTTOM = 1
        IDM_ALIGNHORIZONTALCENTERS = 2
        IDM_ALIGNLEFT = 3
        IDM_ALIGNRIGHT = 4
        IDM_ALIGNTOGRID = 5
        IDM_ALIGNTOP = 6
        IDM_ALIGNVERTICALCENTERS = 7
        IDM_ARRANGEBOTTOM = 8
        IDM_ARRANGERIGHT = 9
        IDM_BRINGFORWARD = 10
        IDM_BRINGTOFRONT = 11
        IDM_CENTERHORIZONTALLY = 12
        IDM_CENTERVERTICALLY = 13
        IDM_CODE = 14
        IDM_COPY = 15
        IDM_CUT = 16
        IDM_PASTE = 26
        IDM_DELETE = 17
        IDM_FONTNAME = 18
        IDM_FONTSIZE = 19
        IDM_GROUP = 20
        IDM_HORIZSPACECONCATENATE = 21
        IDM_HORIZSPACEDECREASE = 22
        IDM_HORIZSPACEINCREASE = 23
        IDM_HORIZSPACEMAKEEQUAL = 24
        IDM_INSERTOBJECT = 25
        IDM_MULTILEVELREDO = 30
        IDM_SENDBACKWARD = 32
        IDM_SENDTOBACK = 33
        IDM_SHOWTABLE = 34
        IDM_SIZETOCONTROL = 35
        IDM_SIZETOCONTROLHEIGHT = 36
        IDM_SIZETOCONTROLWIDTH = 37
        IDM_SIZETOFIT = 38
        IDM_SIZETOGRID = 39
        IDM_SNAPTOGRID = 40
        IDM_TABORDER = 41
        IDM_TOOLBOX = 42
        IDM_MULTILEVELUNDO = 44
        IDM_UNGROUP = 45
        IDM_VERTSPACECONCATENATE = 46
        IDM_VERTSPACEDECREASE = 47
        IDM_VERTSPACEINCREASE = 48
        IDM_VERTSPACEMAKEEQUAL = 49
        IDM_JUSTIFYFULL = 50
        IDM_BACKCOLOR = 51
        IDM_BOLD = 52
        IDM_BORDERCOLOR = 53
        IDM_FLAT = 54
        IDM_FORECOLOR = 55
        IDM_ITALIC = 56
        IDM_JUSTIFYCENTER = 57
        IDM_JUSTIFYGENERAL = 58
        IDM_JUSTIFYLEFT = 59
        IDM_JUSTIFYRIGHT = 60
        IDM_RAISED = 61
        IDM_SUNKEN = 62
        IDM_UNDERLINE = 63
        IDM_CHISELED = 64
        IDM_ETCHED = 65
        IDM_SHADOWED = 66
        IDM_HYPERLINK = 2124
        IDM_UNLINK = 2125
        IDM_BROWSEMODE = 2126
        IDM_EDITMODE = 2127
        IDM_PARAGRAPH = 2180
        IDM_FORM = 2181
        IDM_MARQUEE = 2182
        IDM_LIST = 2183
        IDM_ORDERLIST = 2184
        IDM_UNORDERLIST = 2185
        IDM_INDENT = 2186
        IDM_OUTDENT = 2187
        IDM_PREFORMATTED = 2188
        IDM_ADDRESS = 2189
        IDM_BLINK = 2190
        IDM_DIV = 2191
        IDM_TABLEINSERT = 2200
        IDM_RCINSERT = 2201
        IDM_CELLINSERT = 2202
        IDM_CAPTIONINSERT = 2203
        IDM_CELLMERGE = 2204
        IDM_CELLSPLIT = 2205
        IDM_CELLSELECT = 2206
        IDM_ROWSELECT = 2207
        IDM_COLUMNSELECT = 2208
        IDM_TABLESELECT = 2209
        IDM_TABLEPROPERTIES = 2210
        IDM_CELLPROPERTIES = 2211
        IDM_ROWINSERT = 2212
        IDM_COLUMNINSERT = 2213
        IDM_COPYFORMAT = 2237
        IDM_PASTEFORMAT = 2238
        IDM_GOTO = 2239
        IDM_CHANGEFONT = 2240
        IDM_CHANGEFONTSIZE = 2241
        IDM_CHANGECASE = 2246
        IDM_SHOWSPECIALCHAR = 2249
        IDM_SUBSCRIPT = 2247
        IDM_SUPERSCRIPT = 2248
        IDM_CENTERALIGNPARA = 2250
        IDM_LEFTALIGNPARA = 2251
        IDM_RIGHTALIGNPARA = 2252
        IDM_REMOVEPARAFORMAT = 2253
        IDM_OVERWRITE = 2314
        IDM_SHOWALLTAGS = 2327
        IDM_SHOWALIGNEDSITETAGS = 2321
        IDM_SHOWSCRIPTTAGS = 2322
        IDM_SHOWSTYLETAGS = 2323
        IDM_SHOWCOMMENTTAGS = 2324
        IDM_SHOWAREATAGS = 2325
        IDM_SHOWUNKNOWNTAGS = 2326
        IDM_SHOWMISCTAGS = 2320
        IDM_SHOWZEROBORDERATDESIGNTIME = 2328
        IDM_NOACTIVATENORMALOLECONTROLS = 2332
        IDM_NOACTIVATEDESIGNTIMECONTROLS = 2333
        IDM_NOACTIVATEJAVAAPPLETS = 2334
        IDM_NOFIXUPURLSONPASTE = 2335
        IDM_EMPTYGLYPHTABLE = 2336
        IDM_ADDTOGLYPHTABLE = 2337
        IDM_REMOVEFROMGLYPHTABLE = 2338
        IDM_REPLACEGLYPHCONTENTS = 2339
        IDM_SHOWWBRTAGS = 2340
        IDM_PERSISTSTREAMSYNC = 2341
        IDM_SETDIRTY = 2342
        IDM_MULTIPLESELECTION = 2393
        IDM_2D_POSITION = 2394
        IDM_2D_ELEMENT = 2395
        IDM_1D_ELEMENT = 2396
        IDM_ABSOLUTE_POSITION = 2397
        IDM_LIVERESIZE = 2398
        IDM_ATOMICSELECTION = 2399
    End Enum
#End Region
    Private Shared cnttest As Integer = 0

#Region "Events"


    Private m_AnnotatorAttached As Boolean
    Private m_SettingFont As Boolean

#End Region

#Region "Browser"

#Region "browser"

    ''' <summary>
    ''' Copies the font and colors reported for the current selection into the toolbar and menu
    ''' widgets. m_SettingFont stays True until the font part is done, so the combo
    ''' SelectedIndexChanged handlers fired by these assignments do not write the values back into
    ''' the browser.
    ''' </summary>
    Private Sub onSelectionChange(ByVal Obj As Object, ByVal eargs As _IWADMXBrowser2Events_SelectionChangedEvent)
        m_SettingFont = True

        mnuHTMLTextFont.Text = eargs.fontName
        mnuHTMLTextFont.TextBoxValue = eargs.fontName


        mnuHTMLTextFontSize.Text = eargs.fontSize.ToString


        If eargs.fontName <> String.Empty Then
            ' A name is added to both lists when it differs from the current combo text and is
            ' not listed yet.
            If cmbArial.Text <> eargs.fontName Then

                If Not cmbArial.Items.Contains(eargs.fontName) Then cmbArial.Items.Add(eargs.fontName)
                If Not mnuHTMLTextFont.ChoiceList.Contains(eargs.fontName) Then mnuHTMLTextFont.ChoiceList.Add(eargs.fontName)
                mnuHTMLTextFont.Text = eargs.fontName
                mnuHTMLTextFont.TextBoxValue = eargs.fontName
                cmbArial.Text = eargs.fontName
            End If
        End If
        cmbSize.Text = eargs.fontSize.ToString
        cmbArial.Text = eargs.fontName
        mnuHTMLTextFontSize.TextBoxValue = eargs.fontSize.ToString
        mnuHTMLTextFont.TextBoxValue = eargs.fontName

        If eargs.fontName <> String.Empty Then
            If cmbArial.Text <> eargs.fontName Then
                cmbArial.Items.Add(eargs.fontName)
                cmbArial.Text = eargs.fontName
            End If
        End If


        ' An empty font name means the selection has no single font. Both font widgets then show
        ' the cInhom text, which the setters refuse to apply.
        If eargs.fontName = String.Empty Then
            cmbArial.Text = cInhom
            mnuHTMLTextFont.Text = cInhom
        End If

        ' A zero or negative size is treated as mixed too; for example, size 0 shows
        ' "Inhomogeneous" in the size combo.
        If eargs.fontSize <= 0 Then
            cmbSize.Text = cInhom
            mnuHTMLTextFontSize.Text = cInhom
        End If
        m_SettingFont = False

        '///BackGroundColor

        Dim r As Integer = (eargs.backColor And &HFF0000) \ 65536
        Dim g As Integer = (eargs.backColor And &HFF00) \ 256
        Dim b As Integer = (eargs.backColor And &HFF) \ 1
        ' The reported color integer keeps red in its low byte, so the variables named r and b are
        ' swapped when building the Color. For backColor = &H0000FF, r = 0, g = 0 and b = 255, and
        ' FromArgb(255, 255, 0, 0) gives pure red, which ColorToString writes as "#FF0000".
        psbBGColor.BackColor = Color.FromArgb(255, b, g, r)
        psbBGColor.Text = ColorToString(psbBGColor.BackColor)
        ' -1 marks a mixed background. The masks above turn -1 into 255 for each channel, so the
        ' swatch turns white while its text reads "BG:Inhomogeneous".
        If eargs.backColor = -1 Then
            psbBGColor.Text = "BG:Inhomogeneous"
        End If
        '///End backgroundcolor

        '///ForeGroundColor

        r = (eargs.foreColor And &HFF0000) \ 65536
        g = (eargs.foreColor And &HFF00) \ 256
        b = (eargs.foreColor And &HFF) \ 1

        ' Uses the same low-byte-is-red decoding as the background. A foreColor of -1 likewise
        ' yields white and the cInhom label.
        psbColor.ForeColor = Color.FromArgb(255, b, g, r)
        psbColor.Text = ColorToString(psbColor.ForeColor)
        If eargs.foreColor = -1 Then
            psbColor.Text = cInhom

        End If
        '///Endforeground color

    End Sub


    Private Sub onContextMenu(ByVal i As Object, ByVal eargs As _IWADMXBrowser2Events_ContextMenu2Event)

    End Sub


    ''' <summary>
    ''' Navigates at once, bypassing the busy check and queue in Navigate, and leaves the design
    ''' mode unchanged.
    ''' </summary>
    Public Sub NavigateURL(ByVal iURL As String)

        mAxCWADMXBrowser21.NavigateURL(iURL)


    End Sub

    ''' <summary>
    ''' Only the most recent URL is kept. A second Navigate while the browser is busy overwrites the
    ''' first before the timer fires.
    ''' </summary>
    Dim mURLQueue As String
    ''' <summary>
    ''' The design mode to apply after the queued URL is loaded; the timer reads it after
    ''' navigating.
    ''' </summary>
    Dim mDesignModeQueue As Boolean
    ''' <summary>
    ''' When True, the next Navigate is queued even if the browser is idle. Navigate clears it on
    ''' every call.
    ''' </summary>
    Dim iFirst As Boolean
    Private WithEvents mQueueTimer As dramevel.bi.et.wad.ui.Forms.Timer
    Private mToggleCustomGlyphsAll As Boolean
    ''' <summary>
    ''' Set by Form1_Load. The Toggle methods do nothing until it is True.
    ''' </summary>
    Private m_Initialized As Boolean

#End Region


    ''' <summary>
    ''' Loads url at once when the browser is idle and the first-call flag is clear; otherwise it
    ''' queues url for QueueTimer_Elapsed. Example: after two calls while busy, first A then B, only
    ''' B is loaded, with the design mode passed in the second call.
    ''' </summary>
    Public Sub Navigate(ByVal url As String, Optional ByVal iDesignMode As Boolean = False)
        ' After dispose or Close, every call is ignored.
        If Me.OCXDisposed Then Exit Sub
        If Not (mAxCWADMXBrowser21.Busy Or iFirst) Then
            Log.Push("$Browser4 Navigate :  NotBusyorFirst: " & url)
            mAxCWADMXBrowser21.NavigateURL(url)


            mDesignModeQueue = iDesignMode

            ' Changes the mode only when it differs, because each switch runs SwitchEditable's
            ' slow retry loop.
            If Me.BrowserDesignMode <> mDesignModeQueue Then

                Me.BrowserDesignMode = mDesignModeQueue
            End If

        Else
            mURLQueue = url
            ' On the first call the browser is disabled until a timer tick enables it again, and
            ' the longer 500 ms interval is used. Later calls retry every 200 ms.
            If iFirst = True Then
                mAxCWADMXBrowser21.Enabled = False
                mQueueTimer.Interval = 500
            Else
                mQueueTimer.Interval = 200
            End If

            mDesignModeQueue = iDesignMode

            Log.Push("$Browser4 Navigate busyfirst start timer " & url)
            ' Start and Stop are done under a lock on the timer object, matching the locks in
            ' QueueTimer_Elapsed.
            SyncLock mQueueTimer
                mQueueTimer.Start()
            End SyncLock

        End If

        iFirst = False
    End Sub
    ''' <summary>
    ''' Get reads the browser's own designMode flag; non-zero means editing. Set first tries the
    ''' browser-level switch through SwitchEditable, retrying once after 3 s. Only if both attempts
    ''' throw does it wait for the browser to be idle and set designMode on the HTML document
    ''' instead, again with one 3 s retry.
    ''' </summary>
    Public Property BrowserDesignMode() As Boolean
        Get
            Return mAxCWADMXBrowser21.designMode <> 0
        End Get
        Set(ByVal Value As Boolean)

            If mDisposed Then Exit Property
            Try
                InternalSwitchModeBrowser(Value)
                Exit Property
            Catch ex As Exception

                Try
                    System.Threading.Thread.Sleep(3000)
                    InternalSwitchModeBrowser(Value)
                    Exit Property
                Catch ex2 As Exception
                    Log.Debug.Exception(ex2, Nothing)
                End Try
            End Try

            ' Pumps messages while waiting so the browser can finish its work. It stops waiting if
            ' the control is disposed or hidden, and the mode is then left unchanged.
            While mAxCWADMXBrowser21.Busy = True
                If mDisposed Then Exit Property
                If Not Me.Visible Then Exit Property
                Log.Push("Set Designmode " & Value.ToString() & " BUSY!")
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(50)
            End While
            Try
                InternalSwitchModeDocument(Value)
            Catch ex As Exception
                Try
                    System.Threading.Thread.Sleep(3000)
                    InternalSwitchModeDocument(Value)
                Catch ex2 As Exception
                    Log.Debug.Exception(ex2, Nothing)
                End Try
            End Try
        End Set
    End Property


    ''' <summary>
    ''' Does nothing while no document is loaded. SwitchEditable returns False only when disposal
    ''' cut it short; in that case the extra 500 ms wait after switching on is skipped.
    ''' </summary>
    Private Sub InternalSwitchModeBrowser(ByVal iValue As Boolean)
        If mAxCWADMXBrowser21.document IsNot Nothing Then


            If iValue = True Then

                Log.Push("SetDesignMode ON")
                If SwitchEditable(True) = False Then

                    Exit Sub
                End If

                System.Threading.Thread.Sleep(500)

            Else
                Log.Push("SetDesignMode OFF")
                If SwitchEditable(False) = False Then
                    Exit Sub
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the document's designMode string to "ON" or "OFF" directly. It skips the annotator
    ''' attachment and the context menu setting that SwitchEditable performs.
    ''' </summary>
    Private Sub InternalSwitchModeDocument(ByVal iValue As Boolean)
        If mAxCWADMXBrowser21.document IsNot Nothing Then


            If mDisposed Then Exit Sub
            If iValue = True Then


                Log.Push("SetDesignMode ON")
                mAxCWADMXBrowser21.document.designMode = "ON"

            Else

                Log.Push("SetDesignMode OFF")
                mAxCWADMXBrowser21.document.designMode = "OFF"

            End If
        End If
    End Sub

    ''' <summary>
    ''' Retries the queued navigation on each tick. A tick while disposed or hidden stops the timer
    ''' and drops the queued URL. A tick while the browser is still busy leaves the timer running
    ''' for the next interval. Exceptions are logged and never leave the handler.
    ''' </summary>
    Private Sub QueueTimer_Elapsed(ByVal e As Object, ByVal args As EventArgs) Handles mQueueTimer.Tick

        Try
            If mDisposed OrElse Not Me.Visible Then


                SyncLock mQueueTimer
                    mQueueTimer.Stop()
                End SyncLock
                Log.Debug.Assert(False, "No information provided", "")
                Exit Sub
            End If
            If mAxCWADMXBrowser21.Busy() = False Then
                SyncLock mQueueTimer
                    ' The timer is stopped before navigating, so the DoEvents and the 500 ms wait
                    ' below cannot let another tick start a second navigation.
                    mQueueTimer.Stop()
                    mQueueTimer.Enabled = False
                    Log.Push("$Browser4 Navigate Elapsed" & mURLQueue)

                    mAxCWADMXBrowser21.NavigateURL(mURLQueue)

                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(500)
                    ' Applies the queued design mode only after the wait, through the same
                    ' retrying setter that Navigate uses.
                    If Me.BrowserDesignMode <> mDesignModeQueue Then

                        Me.BrowserDesignMode = mDesignModeQueue
                    End If

                End SyncLock


            End If
            ' Runs on every tick that does not exit early, even while the browser is still busy.
            ' This makes the browser disabled on the first Navigate usable again.
            mAxCWADMXBrowser21.Enabled = True
            mAxCWADMXBrowser21.Refresh()

        Catch ex As Exception
            Log.Trace.Exception(ex, Nothing)
        End Try


    End Sub

    ''' <summary>
    ''' Gives late-bound access to the browser's HTML document. Returns Nothing after disposal or
    ''' while no page is loaded.
    ''' </summary>
    Public ReadOnly Property Document() As Object
        Get
            If mDisposed Then Return Nothing
            Return mAxCWADMXBrowser21.document
        End Get
    End Property

    ''' <summary>
    ''' Polls up to 50 times at 300 ms, so a caller can block for about 15 seconds waiting for a
    ''' document. Returns the outer HTML of the root element, or an empty string when no document
    ''' appears or reading fails.
    ''' </summary>
    Public Function GetHTML() As String

        Try
            For i As Integer = 0 To 49
                If mAxCWADMXBrowser21.document Is Nothing = False Then Exit For
                System.Threading.Thread.Sleep(300)
            Next
            If mAxCWADMXBrowser21.document Is Nothing Then
                Log.Push("Warning: Retrieving empty HTML from browser! ")
                Return ""
            End If
            Return mAxCWADMXBrowser21.document.documentElement.outerHTML
        Catch ex As Exception
            Log.Trace.Exception(ex, "Document from browser could not be received!")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing after disposal; otherwise it returns the result of SetHTMLsafe.
    ''' </summary>
    Public Function SetHTML(ByVal iHTMLString As String, Optional ByVal iDesignMode As Boolean = False) As String
        If Me.OCXDisposed Then Exit Function

        Return SetHTMLsafe(iHTMLString, iDesignMode)

    End Function
    ''' <summary>
    ''' Loads markup by writing it to a scratch file and navigating to that file's URL, so the busy
    ''' queue of Navigate applies. The resolved file path is returned at once, but the page may
    ''' still be loading because Navigate can defer it to the timer. Returns Nothing after disposal.
    ''' </summary>
    Public Function SetHTMLsafe(ByVal iHTMLString As String, Optional ByVal iDesignMode As Boolean = False) As String
        If Me.OCXDisposed Then Exit Function
        Dim Tempname As String = BExFileServices.GetScratchFilename(".html") & ".htm"
        BExFileServices.StringToFile(Tempname, iHTMLString)
        Log.Push("$Browser4 sethtmlsafeElapsed" & BExFileServices.ResolveFilenameAsURL(Tempname))
        Navigate(BExFileServices.ResolveFilenameAsURL(Tempname), iDesignMode)
        Return BExFileServices.ResolveFilename(Tempname)
    End Function
    ''' <summary>
    ''' The button's Tag doubles as the on/off state: non-Nothing means on. Each call flips both the
    ''' browser setting and the button's check mark. The other Toggle methods below follow the same
    ''' pattern with their own property values.
    ''' </summary>
    Private Sub ToggleCustomGlyphsAll(ByVal iTbb As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem)
        If m_Initialized = False Then Exit Sub
        If iTbb.Tag IsNot Nothing Then
            mAxCWADMXBrowser21.CustomGlyphs = False
            iTbb.Tag = Nothing
            iTbb.Checked = False

        Else
            mAxCWADMXBrowser21.CustomGlyphs = True
            iTbb.Tag = True
            iTbb.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Uses 2 for on and 0 for off, unlike the 1 and 0 pairs of the other toggles.
    ''' </summary>
    Private Sub ToggleCustomGlyphsMain(ByVal iTbb As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem)
        If m_Initialized = False Then Exit Sub
        If iTbb.Tag IsNot Nothing Then
            mAxCWADMXBrowser21.CustomGlyphsMain = 0
            iTbb.Tag = Nothing
            iTbb.Checked = False

        Else
            mAxCWADMXBrowser21.CustomGlyphsMain = 2
            iTbb.Tag = True
            iTbb.Checked = True
        End If

    End Sub
    Private Sub ToggleCustomContextmenu(ByVal iTbb As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem)
        If m_Initialized = False Then Exit Sub
        If iTbb.Tag IsNot Nothing Then
            mAxCWADMXBrowser21.ContextMenuCustomMenu = 0
            iTbb.Tag = Nothing
            iTbb.Checked = False

        Else
            mAxCWADMXBrowser21.ContextMenuCustomMenu = 1
            iTbb.Tag = True
            iTbb.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Sets the same property with the same values as ToggleCustomContextmenu, but keeps its state
    ''' in the Tag of its own button.
    ''' </summary>
    Private Sub ToggleContextMenuAnnotatorOnly(ByVal iTbb As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem)
        If m_Initialized = False Then Exit Sub
        If iTbb.Tag IsNot Nothing Then
            mAxCWADMXBrowser21.ContextMenuCustomMenu = 0
            iTbb.Tag = Nothing
            iTbb.Checked = False

        Else
            mAxCWADMXBrowser21.ContextMenuCustomMenu = 1
            iTbb.Tag = True
            iTbb.Checked = True
        End If
    End Sub


    Private Sub ToggleRespectVisibility(ByVal iTbb As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem)
        If m_Initialized = False Then Exit Sub

        If iTbb.Tag IsNot Nothing Then

            mAxCWADMXBrowser21.RespectVisibilityInDesign = 0
            iTbb.Tag = Nothing
            iTbb.Checked = False

        Else
            mAxCWADMXBrowser21.RespectVisibilityInDesign = 1
            iTbb.Tag = True
            iTbb.Checked = True
        End If

    End Sub

    Private Sub ToggleKeepSelection(ByVal iTbb As Syncfusion.Windows.Forms.Tools.XPMenus.BarItem)
        If m_Initialized = False Then Exit Sub

        If iTbb.Tag IsNot Nothing Then
            mAxCWADMXBrowser21.KeepSelection = 0
            iTbb.Tag = Nothing
            iTbb.Checked = False
        Else
            mAxCWADMXBrowser21.KeepSelection = 1
            iTbb.Tag = True
            iTbb.Checked = True
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Sends a user-chosen font to the browser's selection. This is skipped while onSelectionChange
    ''' fills the combo and when the combo shows the mixed-value text.
    ''' </summary>
    Private Sub cmbArial_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbArial.SelectedIndexChanged
        If m_SettingFont Then Exit Sub
        If Me.cmbArial.Text = cInhom Then Exit Sub
        mAxCWADMXBrowser21.FontName = cmbArial.Text
    End Sub

    Private Sub cmbSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSize.SelectedIndexChanged
        If m_SettingFont Then Exit Sub
        If Me.cmbSize.Text = cInhom Then Exit Sub
        ' Integer.Parse throws on text that is not a whole number, such as a typed "10.5".
        mAxCWADMXBrowser21.fontSize = Integer.Parse(cmbSize.Text)
    End Sub

    Private Function ColorToString(ByVal iColor As Color) As String
        ' Writes the bytes in HTML's red, green, blue order.
        ' Example: a Color with R=255, G=0, B=0 yields "#FF0000".
        Return "#" & iColor.R.ToString("X2") & iColor.G.ToString("X2") & iColor.B.ToString("X2")
    End Function

    ''' <summary>
    ''' Flips between 0 and 1; any other non-zero value also becomes 0.
    ''' </summary>
    Public Sub ToggleCustomContextMenuActive()
        If mAxCWADMXBrowser21.CustomContextMenuActive = 0 Then
            mAxCWADMXBrowser21.CustomContextMenuActive = 1
        Else
            mAxCWADMXBrowser21.CustomContextMenuActive = 0
        End If
    End Sub



#Region "htmlediting"
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This is the only place that sets m_Initialized.
        m_Initialized = True
    End Sub

    ''' <summary>
    ''' Sets or clears only the flag with value 16 in the bar's style, leaving the other style flags
    ''' unchanged.
    ''' </summary>
    Private Sub xBarVisible(ByVal iBar As Syncfusion.Windows.Forms.Tools.XPMenus.Bar, ByVal iState As Boolean)
        If iState = True Then
            iBar.BarStyle = iBar.BarStyle Or CType(16, Syncfusion.Windows.Forms.Tools.XPMenus.BarStyle)
        Else
            iBar.BarStyle = iBar.BarStyle And (Not CType(16, Syncfusion.Windows.Forms.Tools.XPMenus.BarStyle))
        End If
    End Sub
    ''' <summary>
    ''' Named non-system colors are sent by name; for example, Color.Red gives "Red". System colors
    ''' and colors built from numbers are sent as hex; for example, Color.FromArgb(255, 0, 0) gives
    ''' "#FF0000".
    ''' </summary>
    Private Sub SetTextColor(ByVal icolor As Color)
        If icolor.IsNamedColor And Not icolor.IsSystemColor Then
            mAxCWADMXBrowser21.SetForeColorStr(icolor.Name)
        Else
            mAxCWADMXBrowser21.SetForeColorStr(ColorToString(icolor))
        End If
    End Sub
    ''' <summary>
    ''' Uses the same name-or-hex rule as SetTextColor, for the background color.
    ''' </summary>
    Private Sub SetTextBGColor_Click(ByVal iBGColor As Color)
        If iBGColor.IsNamedColor And Not iBGColor.IsSystemColor Then
            mAxCWADMXBrowser21.SetBackColorStr(iBGColor.Name)
        Else
            mAxCWADMXBrowser21.SetBackColorStr(ColorToString(iBGColor))
        End If


    End Sub

    ''' <summary>
    ''' Public counterpart of the font combo handler, with the same two guards.
    ''' </summary>
    Public Sub SetFontName(ByVal iName As String)

        If m_SettingFont Then Exit Sub
        If iName = cInhom Then Exit Sub
        mAxCWADMXBrowser21.FontName = iName

    End Sub

    ''' <summary>
    ''' Uses the same guards as SetFontName. Integer.Parse throws on text that is not a whole
    ''' number.
    ''' </summary>
    Public Sub SetFontSize(ByVal iSize As String)
        If m_SettingFont Then Exit Sub
        If iSize = cInhom Then Exit Sub
        mAxCWADMXBrowser21.fontSize = Integer.Parse(iSize)

    End Sub


    ''' <summary>
    ''' The parameterless form turns editing on.
    ''' </summary>
    Public Sub SwitchEditable()
        SwitchEditable(True)
    End Sub
    ''' <summary>
    ''' Switches the browser into or out of design mode with up to 20 attempts, retrying whenever
    ''' the ActiveX calls throw. mInitializingBrowser is set for the whole run, so browser events
    ''' raised meanwhile are not forwarded. Returns True when it finishes, even if every attempt
    ''' failed, since failures are only logged. Returns False when disposal ends it early.
    ''' </summary>
    Public Function SwitchEditable(ByVal iBool As Boolean) As Boolean
        Dim init As Boolean = Me.mInitializingBrowser
        mInitializingBrowser = True

        If iBool = True Then

            Dim ex As Exception = Nothing
            ' Waits grow with the attempt number: four sleeps of 50*i ms, plus 300 ms on the first
            ' attempt. Attempt 1 therefore waits 500 ms and attempt 20 waits 4 s. DoEvents lets
            ' the control process messages between the steps.
            For i As Integer = 1 To 20


                Try
                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(50 * i)

                    If mDisposed Then Exit Function

                    mAxCWADMXBrowser21.designMode = 1


                    System.Threading.Thread.Sleep(50 * i)
                    System.Windows.Forms.Application.DoEvents()
                    If i = 1 Then System.Threading.Thread.Sleep(300)



                    System.Threading.Thread.Sleep(50 * i)
                    If mDisposed Then Exit Function

                    mAxCWADMXBrowser21.AttachAnnotator(True)


                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(50 * i)
                    If mDisposed Then Exit Function

                    Log.Push(Log.Level.Info, "Init: '" & i & "' sucessfull.", Nothing)
                    ' Clearing ex marks success, so the log after the loop fires only when the
                    ' last attempt failed.
                    ex = Nothing

                Catch e As Exception
                    Log.Push(Log.Level.Info, "Init: '" & i & "' failed.", Nothing)
                    ex = e
                    Continue For

                End Try

                Exit For
            Next
            If ex IsNot Nothing Then

                Log.Debug.Exception(ex, "Browser Initialization Failed. 20 times tried.")
            End If

        Else

            Dim ex As Exception = Nothing
            ' Turning editing off first attaches the annotator again, with shorter waits of 10*i
            ' ms. It then sets designMode to 0 once, outside the retry loop.
            For i As Integer = 1 To 20


                Try
                    mAxCWADMXBrowser21.AttachAnnotator(True)

                    System.Threading.Thread.Sleep(10 * i)
                    If mDisposed Then Exit Function

                    Log.Push(Log.Level.Info, "Re-Init: '" & i & "' sucessfull.", Nothing)
                    ex = Nothing

                Catch e As Exception
                    Log.Push(Log.Level.Info, "Re-Init: '" & i & "' failed.", Nothing)
                    ex = e
                    Continue For

                End Try

                Exit For
            Next
            If ex IsNot Nothing Then

                Log.Debug.Exception(ex, "Browser Initialization Failed. 20 times tried.")
            End If
            mAxCWADMXBrowser21.designMode = 0
        End If

        Try
            ' Both directions end by setting the custom context menu property to 1; a failure here
            ' is only logged.
            mAxCWADMXBrowser21.ContextMenuCustomMenu = 1
            If mDisposed Then Exit Function

        Catch ex As Exception
            Log.Trace.Exception(ex, "Browser: Set Context menu failed")
        End Try


        mInitializingBrowser = False


        Return True

    End Function

    Public Event DocumentComplete(ByVal eSender As Object, ByVal iArgs As EventArgs)
    Private Sub mAxCWADMXBrowser21_MXDocumentCompleteEvent(ByVal sender As Object, ByVal e As _IWADMXBrowser2Events_MXDocumentCompleteEventEvent) Handles mAxCWADMXBrowser21.MXDocumentCompleteEvent
        ' Document-complete notifications that arrive while SwitchEditable runs are dropped, not
        ' delayed.
        If mInitializingBrowser Then Exit Sub

        RaiseEvent DocumentComplete(Me, Nothing)

    End Sub

    Public Event DocOnDrop(ByVal sender As Object, ByVal pEventObj As Object)
    Public Event DocOnMouseUp(ByVal sender As Object, ByVal pEventObj As Object)

    Private Sub mAxCWADMXBrowser21_DocOnDrop(ByVal sender As Object, ByVal e As dramevel.bi.et.wad.AxSAPWADMXHTML._IWADMXBrowser2Events_DocOnDropEvent) Handles mAxCWADMXBrowser21.DocOnDrop
        If mInitializingBrowser Then Exit Sub

        ' Passes the underlying event object on unchanged; the control then also reports itself as
        ' activated.
        RaiseEvent DocOnDrop(Me, e.pEventObj)
        RaiseEvent HTMLControlActivated(True)
    End Sub

    Private Sub mAxCWADMXBrowser21_DocOnMouseUp(ByVal sender As Object, ByVal e As dramevel.bi.et.wad.AxSAPWADMXHTML._IWADMXBrowser2Events_DocOnMouseUpEvent) Handles mAxCWADMXBrowser21.DocOnMouseUp
        If mInitializingBrowser Then Exit Sub
        RaiseEvent DocOnMouseUp(Me, e.pEventObj)
        RaiseEvent HTMLControlActivated(True)
    End Sub

    Private Sub mAxCWADMXBrowser21_DocOnFocusIn(ByVal sender As Object, ByVal e As dramevel.bi.et.wad.AxSAPWADMXHTML._IWADMXBrowser2Events_DocOnFocusInEvent) Handles mAxCWADMXBrowser21.DocOnFocusIn
        If mInitializingBrowser Then Exit Sub
        RaiseEvent HTMLControlActivated(True)
    End Sub

    ''' <summary>
    ''' Handles the WinForms Leave event of the browser control, not a document event.
    ''' </summary>
    Private Sub mAxCWADMXBrowser21_DocOnFocusOut(ByVal sender As Object, ByVal e As System.EventArgs) Handles mAxCWADMXBrowser21.Leave
        If mInitializingBrowser Then Exit Sub
        RaiseEvent HTMLControlActivated(False)
    End Sub

    Dim mSelectionChangeProcessing As Boolean
    Public Event SelectedObjectChanged(ByVal eSender As Object, ByVal iobject As Object)
    ''' <summary>
    ''' Guards against re-entry: if a SelectedObjectChanged handler calls back here, the nested call
    ''' returns at once instead of raising the event again.
    ''' </summary>
    Public Sub OnSelectedObjectChanged(ByVal iSender As Object, ByVal iObject As Object)
        If mSelectionChangeProcessing Then Exit Sub
        mSelectionChangeProcessing = True

        RaiseEvent SelectedObjectChanged(iSender, iObject)

        mSelectionChangeProcessing = False
    End Sub
#End Region


    Dim m_LastContextObject As Object
    Dim m_LastContextObjectPos As Point


    Private Sub ctlWADHTMLControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
    End Sub

    Private Sub ctlWADHTMLControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
#Region "HTML Active X Browser"


    Private mDisposed As Boolean
    ''' <summary>
    ''' True after Close or dispose. Navigate, SetHTML, SetHTMLsafe and the waiting loops check it
    ''' to stop early.
    ''' </summary>
    Public ReadOnly Property OCXDisposed() As Boolean
        Get
            Return mDisposed
        End Get
    End Property

    Private Sub WADctlWADHTMLControl_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Stopping the queue timer keeps later ticks from touching the browser after disposal.
        mDisposed = True
        mQueueTimer.Stop()

    End Sub
    ''' <summary>
    ''' Marks the control as disposed without disposing it, so every later navigation and mode
    ''' switch is ignored.
    ''' </summary>
    Public Sub Close()
        mDisposed = True
        mQueueTimer.Stop()
    End Sub

#End Region


    Public Property AxCWADMXBrowser21() As AxCWADMXBrowser2
        Get

            ' The getter returns Nothing while SwitchEditable runs, so callers must check for
            ' Nothing.
            If Not mInitializingBrowser Then Return mAxCWADMXBrowser21

        End Get
        Set(ByVal value As AxCWADMXBrowser2)
            mAxCWADMXBrowser21 = value

        End Set
    End Property


End Class
