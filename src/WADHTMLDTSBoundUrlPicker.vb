' User control that pairs a URL text box with a button opening a mime repository browser.
' BindProperty passes the binding on to the text box. A picked image is dumped into the temp MIME
' folder, and its repository URL is written into the text box. On load, the button is hidden
' unless Backend.isMinimumSP12 holds.
Imports System.ComponentModel

Imports Microsoft.mshtml

Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.wad.ui.Forms
Imports dramevel.bi.et.common.BEXCOMMON
Imports System.IO
Imports dramevel.bi.et.common.BEXCONTROLS
Imports dramevel.bi.et.common
Imports dramevel.bi.et.common.BexMime
Imports dramevel.bi.et.wad.info
Imports dramevel.bi.et.common.appl

Partial Friend Class WADHTMLDTSBoundUrlPicker

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Read only by DefaultDir, which asks the mime server for this type's default folder.
    ''' </summary>
    Private mMimeType As WADStyleSheetServices.WADMimeServer.EnumMimeType
    Friend Property MimeType() As WADStyleSheetServices.WADMimeServer.EnumMimeType
        Get
            Return Me.mMimeType
        End Get
        Set(ByVal Value As WADStyleSheetServices.WADMimeServer.EnumMimeType)
            Me.mMimeType = Value
        End Set
    End Property

    'ajust the accessibleNames of the WADHTMLDTSBoundURLPicker-control
    Public Sub AccessibleNames(ByVal iTextField As String, ByVal iButton As String)
        Me.txtURL.AccessibleName = iTextField
        Me.btnPickURL.AccessibleName = iButton
    End Sub

    ''' <summary>
    ''' Passes straight through to the inner text box.
    ''' </summary>
    Public Property Text() As String
        Get
            Return Me.txtURL.Text
        End Get
        Set(ByVal newText As String)
            Me.txtURL.Text = newText
        End Set
    End Property

    Private ReadOnly Property DefaultDir() As String
        Get
            DefaultDir = WADStyleSheetServices.WADMimeServer.GetDefaultDir(Me.mMimeType)
            ' Exit Property returns the empty string already held in DefaultDir and skips the
            ' separator swap.
            If DefaultDir = String.Empty Then
                Exit Property
            End If
            Return DefaultDir.Replace("/"c, BExFileServices.cDirSep)
        End Get
    End Property

    Private Sub btnPickURL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPickURL.Click
        Dim tempTmpPath As String

        tempTmpPath = Me.txtURL.Text
        ' Normalises the current text into a browser path. Text outside the fixed repository root
        ' restarts at the root. A mime segment right after the root is removed. The scheme is then
        ' replaced by one leading slash, so root/mime/img/a.gif opens at the root's path part
        ' followed by /img/a.gif.
        If Not tempTmpPath.ToLower.StartsWith("bwmimerep:///sap/bw/".ToLower) Then
            tempTmpPath = "bwmimerep:///sap/bw/"
        End If

        tempTmpPath = tempTmpPath.Replace("\", "/")
        If tempTmpPath.ToLower.StartsWith("bwmimerep:///sap/bw/mime") Then
            tempTmpPath = "bwmimerep:///sap/bw" & tempTmpPath.Substring("bwmimerep:///sap/bw/mime".Length)
        End If

        If tempTmpPath.ToLower.StartsWith("bwmimerep:///") Then
            tempTmpPath = "/" & tempTmpPath.Substring("bwmimerep:///".Length)
        End If

        Dim mimeBrowser As BexMime.Browser = New BexMime.Browser

        mimeBrowser.Path = tempTmpPath
        Dim result As System.Windows.Forms.DialogResult = WADConst.WADDialogStarter.ShowDialog(CType(mimeBrowser, System.Windows.Forms.Form), Nothing, Nothing, Nothing)

        If result = DialogResult.OK Then
            Dim tempMimeImage As Services.BExMimeFile
            tempMimeImage = mimeBrowser.SelectedImage
            ' Dumps into the same temp MIME folder that GetRealValue in the URL text box
            ' recognises, then puts the image's repository URL into the text.
            tempMimeImage.DumpImageToFile(BExFileServices.GetTempPathFN & "bw/MIME")
            Me.txtURL.Text = "bwmimerep://" & tempMimeImage.FullMimePath
        End If
        ' A form shown modally is not disposed when it closes.
        mimeBrowser.Dispose()
    End Sub

    Friend Sub BindProperty(ByVal iPropertyname As String, ByVal iTableType As EnumWADDTSTableType, ByVal iBuffer As WADHTMLElementBuffer)
        Me.txtURL.BindProperty(iPropertyname, iTableType, iBuffer)
    End Sub

    Private Sub WADHTMLDTSBoundUrlPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not Backend.isMinimumSP12 Then
            Me.btnPickURL.Visible = False
        End If

    End Sub
End Class
