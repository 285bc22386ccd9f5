' Stand-in for the maker's style sheet and MIME services (dramevel.bi.et.wad.WADStyleSheetServices)
' that come from the backend: the class names are read from a local CSS file, MIME URLs are
' mapped between the repository form and local copies, and the image select box is a text box.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace dramevel.bi.et.wad.WADStyleSheetServices

    Public Class WADStyleSheetServer
        ''' <summary>The CSS file standing for the backend's style sheet (a setting).</summary>
        Public Shared Property StyleSheetFile As String = common.BExFileServices.ResolveFilename("WADStyleSheet.css")

        ''' <summary>Class names that the style sheet declares for the tag or for any tag, sorted.</summary>
        Public Shared Function AvailableClassNames(ByVal tagName As String) As Object
            Dim lNames As New List(Of String)
            If Not File.Exists(StyleSheetFile) Then Return lNames.ToArray
            Dim lCss As String = Regex.Replace(File.ReadAllText(StyleSheetFile), "/\*.*?\*/", "", RegexOptions.Singleline)
            For Each lRule As Match In Regex.Matches(lCss, "([^{}]+)\{[^}]*\}")
                For Each lSelector As String In lRule.Groups(1).Value.Split(","c)
                    Dim lParts As String() = lSelector.Trim.Split({" "c, ">"c, "+"c, "~"c, ControlChars.Tab, ControlChars.Lf, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
                    If lParts.Length = 0 Then Continue For
                    Dim lSimple As Match = Regex.Match(lParts(lParts.Length - 1), "^([A-Za-z0-9]*)((?:\.[\w-]+)+)")
                    If Not lSimple.Success Then Continue For
                    If lSimple.Groups(1).Value <> "" AndAlso String.Compare(lSimple.Groups(1).Value, tagName, True) <> 0 Then Continue For
                    For Each lClass As String In lSimple.Groups(2).Value.Split({"."c}, StringSplitOptions.RemoveEmptyEntries)
                        If Not lNames.Contains(lClass) Then lNames.Add(lClass)
                    Next
                Next
            Next
            lNames.Sort()
            Return lNames.ToArray
        End Function
    End Class

    Public Class WADMimeServer
        Public Enum EnumMimeType
            Any
        End Enum

        Private Const cRepository As String = "bwmimerep://"

        ''' <summary>
        ''' A local copy of a repository file (a file URL or path under the temp folder's bw/MIME)
        ''' becomes its repository URL; any other value is returned unchanged.
        ''' </summary>
        Public Shared Function MapMimes(ByVal url As String, ByVal toStoredForm As Boolean) As String
            If url Is Nothing Then Return url
            Dim lPath As String = url.Replace("\", "/").Replace("%20", " ")
            If lPath.ToLower.StartsWith("file://") Then lPath = lPath.Substring("file://".Length)
            Dim lCopies As String = (common.BExFileServices.GetTempPathFN & "bw/MIME/").Replace("\", "/")
            If lPath.ToLower.StartsWith(lCopies.ToLower) Then
                Return cRepository & "/" & lPath.Substring(lCopies.Length).TrimStart("/"c)
            End If
            Return url
        End Function

        ''' <summary>Default repository folder of a MIME type; none for Any.</summary>
        Public Shared Function GetDefaultDir(ByVal mimeType As EnumMimeType) As String
            Return ""
        End Function
    End Class

    Public Class WADImgSelectBox
        Inherits System.Windows.Forms.UserControl

        Private WithEvents txtURL As New System.Windows.Forms.TextBox With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(txtURL)
        End Sub

        Public Property URL As String
            Get
                Return txtURL.Text
            End Get
            Set(ByVal value As String)
                txtURL.Text = value
            End Set
        End Property

        Private Sub txtURL_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtURL.TextChanged
            OnTextChanged(e)
        End Sub
    End Class

End Namespace

' Stand-in for the backend services (dramevel.bi.et.wad.WADBackend, dramevel.bi.et.wad.info):
' the documentation is opened at the address the help pattern gives.
Namespace dramevel.bi.et.wad.WADBackend
    Public Class WADBackendServices
        Public Enum EnumHelpServiceType
            HTMLTag
        End Enum

        ''' <summary>Opens the documentation of the topic at PubSettings' HTMLHelpPattern (&amp;1 = topic), or says why it can't.</summary>
        Public Shared Sub LaunchBIDocu(ByVal topic As String, ByVal serviceType As EnumHelpServiceType)
            Dim lPattern As String = wadconst.PubSettings.AppSettings.HTMLHelpPattern
            If String.IsNullOrEmpty(lPattern) Then
                Message.Warning("", "No documentation address is set for '" & topic & "'.")
                Return
            End If
            Dim lAddress As String = lPattern.Replace("&1", topic)
            Try
                System.Diagnostics.Process.Start(lAddress)
            Catch ex As Exception
                Message.Error("", "The documentation '" & lAddress & "' cannot be opened: " & ex.Message)
            End Try
        End Sub
    End Class
End Namespace

Namespace dramevel.bi.et.wad.info
    Public Class Backend
        ''' <summary>The repository browser is available (the local stand-in always is).</summary>
        Public Shared ReadOnly Property isMinimumSP12 As Boolean = True
    End Class
End Namespace
