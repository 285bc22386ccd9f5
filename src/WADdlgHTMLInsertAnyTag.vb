' Builds, once per process, a list of tag names from the TAGID_ members of the ELEMENT_TAG_ID enum
' and a parallel list of the matching enum values, then shows the names in a combo box. Picking an
' entry copies the value at the same index into SelectedElementTagID, so both lists must keep the
' same order. Form labels come from WADR3Text, with English fallback text.
Option Explicit On 
Option Strict On


Imports System.Collections
Imports System.Windows.Forms

Imports dramevel.bi.et.wad.wadconst
Imports Syncfusion.Windows.Forms
Imports dramevel.bi.et.wad.ui.Forms
Imports dramevel.bi.et.wad.ui

Public Class WADdlgHTMLInsertAnyTag
    Inherits dramevel.bi.et.wad.ui.Forms.Form

#Region " Private Attributes "
    ''' <summary>
    ''' Names listed here are left out even when the enum has a TAGID_ member for them.
    ''' </summary>
    Private Shared sIllegalTagNames() As String = New String() {"ROOT"}

    ''' <summary>
    ''' Filled in step with sTagNrs, so index i in one list matches index i in the other.
    ''' </summary>
    Private Shared sTags As ArrayList
    Private Shared sTagNrs As ArrayList
#End Region

#Region " Public Attributes "
    Public SelectedElementTagID As WADHTMLConst.ELEMENT_TAG_ID
#End Region

#Region " Form Coding "
    Private Sub frmWADInsertAnyTag_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.btnOK.Text = WADR3Text.cOK
        Me.btnCancel.Text = WADR3Text.cCANCEL
        cmbTagName.DataSource = sTags
        Me.Text = WADR3Text.WADText("908", "Custom Tag Insertion")
        Me.txtTopName.Text = WADR3Text.WADText("476", "Insert other tag ...")
        Me.txtTopDescription.Text = WADR3Text.WADText("909", _
            "Select the requested Tag from the list and press '&1' button to edit the properties", btnOK.Text)
        cmbTagName.DataSource = sTags
        Me.cmbTagName.Focus()
    End Sub

    Shared Sub New()
        InitArrayList()
    End Sub

    Public Shared Sub InitArrayList()
        sTags = New ArrayList
        sTagNrs = New ArrayList
        Dim sAll() As String = [Enum].GetNames(GetType(WADHTMLConst.ELEMENT_TAG_ID))
        Dim ss() As String
        Dim s As String
        For Each ss2 As String In sAll
            ' Only names with exactly one underscore pass: "TAGID_ABC" splits into two parts and
            ' is kept, while "TAGID_A_B" gives three parts and is skipped.
            ss = ss2.Split("_"c)
            If ss.Length = 2 Then
                If ss(0) = "TAGID" Then
                    s = ss(1)
                    If s <> "NULL" Then
                        If s <> "UNKNOWN" Then
                            If -1 = Array.IndexOf(sIllegalTagNames, s) Then
                                s = ss(1)
                                sTags.Add(s)
                                sTagNrs.Add([Enum].Parse(GetType(WADHTMLConst.ELEMENT_TAG_ID), "TAGID_" & s))
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub cmbTagName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTagName.SelectedIndexChanged
        ' SelectedIndex indexes sTagNrs directly, which works because the combo's data source is
        ' sTags.
        SelectedElementTagID = CType(sTagNrs.Item(cmbTagName.SelectedIndex), WADHTMLConst.ELEMENT_TAG_ID)
    End Sub

#End Region

End Class
