' Shows an element's alt and title text in a label box when ResetTag runs. It also offers shared
' helpers: one builds that text, and one tests whether an element is a DIV or IMG that carries a
' SAPBWTEMP attribute. CommitTagChanges changes nothing and reports success.
Imports dramevel.bi.et.wad.ui
Public Class WADctlHTMLViewBWObject
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl           '20.08.2013
    Implements IWADHTMLElementManipulator

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        Return True
    End Function

    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        Me.txtLABEL.Text = BWObjectText(iBuffer.HTMLElement)  '17.09.2009
    End Sub

    Friend Shared Function BWObjectText(ByVal iHTMLEl As mshtml.IHTMLElement) As String
        ' A missing attribute becomes an empty string. For example, alt "Chart" with no title
        ' gives "Chart:", and neither attribute gives ":".
        Return dramevel.bi.et.common.HTMLDOMServices.GetAttributeSafeString(iHTMLEl, "alt", "") & ":" & dramevel.bi.et.common.HTMLDOMServices.GetAttributeSafeString(iHTMLEl, "title", "")
    End Function

    Friend Shared Function isBWObject(ByVal iHTMLEl As mshtml.IHTMLElement) As Boolean
        If iHTMLEl Is Nothing OrElse ((iHTMLEl.tagName <> "DIV") AndAlso (iHTMLEl.tagName <> "IMG")) Then Return False
        ' "--" is the default for an absent attribute, so any value except exactly "--" counts.
        ' The tag test is case-sensitive against the uppercase names.
        Return (dramevel.bi.et.common.HTMLDOMServices.GetAttributeSafeString(iHTMLEl, "SAPBWTEMP", "--") <> "--")
    End Function

End Class
