' Stand-in for the ActiveX HTML editing browser (dramevel.bi.et.wad.AxSAPWADMXHTML): a plain
' control that loads a local file or file: URL into the mshtml stand-in and shows the page's
' HTML as text. It keeps the editing settings the library sets and raises the browser's events.
Imports System.ComponentModel

Namespace dramevel.bi.et.wad.AxSAPWADMXHTML

    Public Class _IWADMXBrowser2Events_MXDocumentCompleteEventEvent
    End Class

    Public Class _IWADMXBrowser2Events_DocOnDropEvent
        Public pEventObj As Object
        Public Sub New(ByVal pEventObj As Object)
            Me.pEventObj = pEventObj
        End Sub
    End Class

    Public Class _IWADMXBrowser2Events_DocOnMouseUpEvent
        Public pEventObj As Object
        Public Sub New(ByVal pEventObj As Object)
            Me.pEventObj = pEventObj
        End Sub
    End Class

    Public Class _IWADMXBrowser2Events_DocOnFocusInEvent
    End Class

    Public Class _IWADMXBrowser2Events_SelectionChangedEvent
        Public fontName As String
        Public fontSize As Integer
        Public backColor As Integer
        Public foreColor As Integer
    End Class

    Public Class _IWADMXBrowser2Events_ContextMenu2Event
    End Class

    Public Delegate Sub _IWADMXBrowser2Events_MXDocumentCompleteEventEventHandler(ByVal sender As Object, ByVal e As _IWADMXBrowser2Events_MXDocumentCompleteEventEvent)
    Public Delegate Sub _IWADMXBrowser2Events_DocOnDropEventHandler(ByVal sender As Object, ByVal e As _IWADMXBrowser2Events_DocOnDropEvent)
    Public Delegate Sub _IWADMXBrowser2Events_DocOnMouseUpEventHandler(ByVal sender As Object, ByVal e As _IWADMXBrowser2Events_DocOnMouseUpEvent)
    Public Delegate Sub _IWADMXBrowser2Events_DocOnFocusInEventHandler(ByVal sender As Object, ByVal e As _IWADMXBrowser2Events_DocOnFocusInEvent)

    ''' <summary>
    ''' Derives from UserControl and shows the page as read-only text in a TextBox, unlike an aximp
    ''' wrapper, which derives from AxHost and hosts the ActiveX control itself. OcxState here is
    ''' only a stored value.
    ''' </summary>
    Public Class AxCWADMXBrowser2
        Inherits System.Windows.Forms.UserControl
        Implements ISupportInitialize

        Private mDocument As mshtml.HTMLDocument
        Private WithEvents txtPage As New System.Windows.Forms.TextBox With {
            .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .AllowDrop = True}

        Public Event MXDocumentCompleteEvent As _IWADMXBrowser2Events_MXDocumentCompleteEventEventHandler
        Public Event DocOnDrop As _IWADMXBrowser2Events_DocOnDropEventHandler
        Public Event DocOnMouseUp As _IWADMXBrowser2Events_DocOnMouseUpEventHandler
        Public Event DocOnFocusIn As _IWADMXBrowser2Events_DocOnFocusInEventHandler

        Public Property OcxState As AxHost.State
        Public Property FontName As String
        Public Property fontSize As Integer
        Public Property ForeColorStr As String
        Public Property BackColorStr As String
        Public Property ContextMenuCustomMenu As Integer
        Public Property CustomContextMenuActive As Integer
        Public Property CustomGlyphs As Boolean
        Public Property CustomGlyphsMain As Integer
        Public Property KeepSelection As Integer
        Public Property RespectVisibilityInDesign As Integer
        Public Property AnnotatorAttached As Boolean
        Public Property GridSizeX As Integer = 10
        Public Property GridSizeY As Integer = 10
        Public Property GridOffsetX As Integer
        Public Property GridOffsetY As Integer
        Public Property PageSizeX As Integer = 794
        Public Property PageSizeY As Integer = 1123
        Public Property PageOffsetX As Integer
        Public Property PageOffsetY As Integer

        Public Sub New()
            Controls.Add(txtPage)
        End Sub

        ''' <summary>The loaded page (an mshtml.HTMLDocument), Nothing before the first load.</summary>
        Public ReadOnly Property document As Object
            Get
                Return mDocument
            End Get
        End Property

        ''' <summary>Pages load at once, so the browser is never busy afterwards.</summary>
        Public ReadOnly Property Busy As Boolean

        ''' <summary>1 while the page is edited (design mode), 0 while it is browsed.</summary>
        Public Shadows Property designMode As Integer
            Get
                If mDocument IsNot Nothing AndAlso mDocument.designMode = "On" Then Return 1
                Return 0
            End Get
            Set(ByVal value As Integer)
                If mDocument IsNot Nothing Then mDocument.designMode = If(value <> 0, "On", "Off")
            End Set
        End Property

        ''' <summary>Loads a local file, given as a path or a file: URL, and shows it.</summary>
        Public Sub NavigateURL(ByVal url As String)
            Dim lPath As String = url
            If url.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then lPath = New Uri(url).LocalPath
            _Busy = True
            Try
                mDocument = mshtml.HTMLDocument.Load(lPath)
            Finally
                _Busy = False
            End Try
            Refresh()
            RaiseEvent MXDocumentCompleteEvent(Me, New _IWADMXBrowser2Events_MXDocumentCompleteEventEvent)
        End Sub

        ''' <summary>Shows the page's current HTML.</summary>
        Public Overrides Sub Refresh()
            If mDocument IsNot Nothing Then txtPage.Text = mDocument.documentElement.outerHTML
            MyBase.Refresh()
        End Sub

        Public Sub AttachAnnotator(ByVal attach As Boolean)
            AnnotatorAttached = attach
        End Sub

        Public Sub SetForeColorStr(ByVal color As String)
            ForeColorStr = color
        End Sub

        Public Sub SetBackColorStr(ByVal color As String)
            BackColorStr = color
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Sub txtPage_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtPage.MouseUp
            RaiseEvent DocOnMouseUp(Me, New _IWADMXBrowser2Events_DocOnMouseUpEvent(e))
        End Sub

        Private Sub txtPage_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtPage.DragEnter
            e.Effect = DragDropEffects.Copy
        End Sub

        Private Sub txtPage_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles txtPage.DragDrop
            RaiseEvent DocOnDrop(Me, New _IWADMXBrowser2Events_DocOnDropEvent(e))
        End Sub

        Private Sub txtPage_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtPage.Enter
            RaiseEvent DocOnFocusIn(Me, New _IWADMXBrowser2Events_DocOnFocusInEvent)
        End Sub
    End Class

End Namespace
