' Stand-in for the maker's XML services (dramevel.bi.et.common.BExXMLServices) and escaping
' services (dramevel.bi.et.common.EscapingServices). A packed attribute is its XML, escaped,
' behind the sapbwpack:// prefix; SAPBWPACK text is stored UTF-7 encoded.
Imports System.Xml
Imports System.Text

Namespace dramevel.bi.et.common.BExXMLServices

    Public Class BExXMLDoc
        Inherits XmlDocument

        Private Const cPackPrefix As String = "sapbwpack://"

        Public Shared Function isPackedAttribute(ByVal value As String) As Boolean
            Return value IsNot Nothing AndAlso value.StartsWith(cPackPrefix)
        End Function

        Public Shared Function packAttribute(ByVal xml As String) As String
            Return cPackPrefix & Uri.EscapeDataString(xml)
        End Function

        Public Shared Function unpackAttribute(ByVal packed As String) As String
            If Not isPackedAttribute(packed) Then Return packed
            Return Uri.UnescapeDataString(packed.Substring(cPackPrefix.Length))
        End Function
    End Class

    Public Class BExXMLShared
        Public Shared Function getFirstElementChildNode(ByVal parent As XmlElement) As XmlElement
            For Each lNode As XmlNode In parent.ChildNodes
                If TypeOf lNode Is XmlElement Then Return CType(lNode, XmlElement)
            Next
            Return Nothing
        End Function
    End Class

End Namespace

Namespace dramevel.bi.et.common
    Public Class EscapingServices
        Public Shared Function EncStringUTF7(ByVal plain As String) As String
            Return Encoding.ASCII.GetString(Encoding.UTF7.GetBytes(plain))
        End Function

        Public Shared Function DecStringUTF7(ByVal encoded As String) As String
            Return Encoding.UTF7.GetString(Encoding.ASCII.GetBytes(encoded))
        End Function
    End Class
End Namespace
