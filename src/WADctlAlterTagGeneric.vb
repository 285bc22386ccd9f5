' Edits one HTML element held in a shared buffer through a tab control with attribute, CSS style
' and custom tabs, where the custom editor is chosen from the element. ResetTag must run first: it
' stores the buffer, resets the attribute and style editors, disposes the previous custom editor
' and builds a new one through SetCustomControl. CommitTagChanges asks the attribute, style and
' custom editors in turn to write into the element, and reports success only when all of them
' succeed. Some custom editors are placed over the whole control and hide the tab control instead
' of sitting in the custom tab.
Imports System.Windows.Forms
Imports Microsoft.mshtml
Imports dramevel.bi.et.wad.wadhtmleditingDlls
Imports dramevel.bi.et.common.HTMLDOMServices
Imports dramevel.bi.et.wad.wadconst

Partial Friend Class WADctlAlterTagGeneric
    Inherits dramevel.bi.et.wad.ui.Forms.UserControl
    Implements IWADHTMLElementManipulator
    ' Members
    Public mBuffer As wadhtmlediting.WADHTMLElementBuffer
    Private OrgTextPacked As String
    Private OrgTextUnpacked As String
    ' Controls for the tag-specific properties
    Private IFctlCustom As IWADHTMLElementManipulator
    Private ctlCustom As dramevel.bi.et.wad.ui.Forms.UserControl


    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub SetText()

        ' Each tab title is padded with three spaces on both sides.
        tpgCustom.Text = "   " & WADR3Text.WADText("H01", "Custom") & "   "
        tpgAttributes.Text = "   " & WADR3Text.WADText("H02", "Attributes") & "   "
        tpgStyle.Text = "   " & WADR3Text.WADText("H03", "CSS-Style") & "   "

    End Sub

#Region "Implementation of the IWADHTMLElementManipulator"

    Public ReadOnly Property TheObject() As Object
        Get
            Return Me.mBuffer.HTMLElement
        End Get
    End Property

    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' commit all the changes in all of the tabs of this control                                           ''
        ' the class manipulates the actual HTMLEditor-Element and commits the changes                         ''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim HaveAttributes As Boolean
        Dim HaveStyles As Boolean
        Dim HaveCustom As Boolean
        Dim ReturnValue As Boolean

        ' Both editors are committed before either result is checked, so styles are still written
        ' when the attributes fail. If either fails, the function exits with the default False and
        ' the custom editor is never committed.
        HaveAttributes = Me.ctlAttributes.CommitTagChanges(iShowWarnings)
        HaveStyles = Me.ctlStyles.CommitTagChanges(iShowWarnings)

        If HaveAttributes = False Then
            Exit Function
        End If
        If HaveStyles = False Then
            Exit Function
        End If

        ' To commit the custom properties only, if a custom control has been created
        HaveCustom = True

        ' flag problems that might arise from custom control
        If Not Me.ctlCustom Is Nothing Then
            ' ctlCustom and IFctlCustom are assigned the same object in SetCustomControl, so
            ' checking one and calling through the other refers to one editor.
            HaveCustom = Me.IFctlCustom.CommitTagChanges(iShowWarnings)
        End If

        ' all tabs wrote attributes -> return true
        If HaveCustom = True Then
            ' At this point HaveAttributes and HaveStyles are already True, so the result depends
            ' only on HaveCustom. Otherwise ReturnValue keeps its default False.
            If HaveAttributes = True Then
                If HaveStyles = True Then
                    ReturnValue = True
                End If
            End If
        End If

        Return ReturnValue

    End Function

    ''' <summary>
    ''' The buffer is kept in mBuffer and passed to every editor, so all tabs read from and write to
    ''' the same element.
    ''' </summary>
    Public Sub ResetTag(ByRef iBuffer As wadhtmlediting.WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag


        ' Reference to buffer
        Me.mBuffer = iBuffer

        ' reset styles and attributes
        ctlAttributes.ResetTag(Me.mBuffer, isInsertion)
        ctlStyles.ResetTag(Me.mBuffer, isInsertion)

        ' dispose old custom control
        If Not Me.ctlCustom Is Nothing Then
            ctlCustom.Dispose()
        End If

        ' set corresponding custom control
        SetCustomControl(isInsertion)

        ' set titles
        SetText()

    End Sub

#End Region

    Private Sub SetCustomControl(ByVal isInsertion As Boolean)

        ' first commit changes if buffer is edited
        If Me.mBuffer.IsEdited Then
            ' Pending edits are committed, with warnings shown, before a new custom editor reads
            ' the buffer.
            Dim Committed As Boolean = mBuffer.CommitTagChanges(True)
        End If
        Me.SuspendLayout()
        Dim CustomControlHasBorder As Boolean = False

        ' Elements recognised by WADctlHTMLViewBWObject are checked before the tag name. Outside
        ' debug mode they get the bordered placement, meaning the editor covers this control and
        ' the tab control is hidden.
        If WADctlHTMLViewBWObject.isBWObject(Me.mBuffer.HTMLElement) Then
            Me.ctlCustom = New WADctlHTMLViewBWObject()
            CustomControlHasBorder = Not PubSettings.AppSettings.DebugMode

        Else
            ' Every branch assigns an editor, so ctlCustom is never Nothing after this block. TR
            ' reuses the TD editor, and "COMMENT" and "!" both get the bordered comment editor.
            ' Any tag not listed falls through to WADctlHTMLCustomStandardTag.
            Select Case Me.mBuffer.HTMLElement.tagName

                Case "TABLE"
                    Me.ctlCustom = New WADctlHTMLEditTable()

                Case "HEAD"
                    Me.ctlCustom = New WADctlHTMLEditHead()

                Case "DIV"
                    Me.ctlCustom = New WADctlHTMLEditDiv()

                Case "TD"
                    Me.ctlCustom = New WADctlHTMLEditTD()

                Case "TR"
                    Me.ctlCustom = New WADctlHTMLEditTD()

                Case "SPAN"
                    Me.ctlCustom = New WADctlHTMLEditSpan()

                Case "BODY"
                    Me.ctlCustom = New WADctlHTMLEditBody()

                Case "COMMENT"
                    Me.ctlCustom = New WADctlHTMLEditComment()
                    CustomControlHasBorder = True

                Case "!"
                    Me.ctlCustom = New WADctlHTMLEditComment()
                    CustomControlHasBorder = True

                Case "IMG"
                    Me.ctlCustom = New ctlEditPicture()

                Case "LABEL"
                    ' A LABEL whose title lookup returns something other than the "%NV%" fallback
                    ' gets the BITEXT editor. Any other LABEL gets the standard tag editor.
                    If GetAttributeSafeString(Me.mBuffer.HTMLElement, "title", "%NV%") <> "%NV%" Then
                        Me.ctlCustom = New WADctlHTMLEditBITEXT()
                    Else
                        Me.ctlCustom = New WADctlHTMLCustomStandardTag()
                    End If

                Case "A"
                    Me.ctlCustom = New ctlEditHyperlink()

                Case "SCRIPT"
                    Me.ctlCustom = New WADctlHTMLEditScript()

                Case Else
                    Me.ctlCustom = New WADctlHTMLCustomStandardTag()
            End Select
        End If
        Me.IFctlCustom = Me.ctlCustom

        ' remove any old custom controls
        While (Me.tpgCustom.Controls.Count > 0)
            Me.tpgCustom.Controls.RemoveAt(0)
        End While

        ' Removes every child except tabTagEdit, which clears a bordered editor left by an earlier
        ' call. For example, [oldEditor, tabTagEdit] loses item 0, and [tabTagEdit, oldEditor]
        ' loses item 1; either way the loop stops once only tabTagEdit remains.
        While (Me.Controls.Count > 1)
            If Me.Controls.Item(0) Is tabTagEdit Then
                Me.Controls.RemoveAt(1)
            Else
                Me.Controls.RemoveAt(0)
            End If
        End While

        ' resets new custom control
        If Not Me.ctlCustom Is Nothing Then

            ' The editor is loaded from the buffer before it is placed.
            IFctlCustom.ResetTag(Me.mBuffer, isInsertion)

            If Not CustomControlHasBorder Then
                Me.tabTagEdit.SuspendLayout()
                Me.tpgCustom.SuspendLayout()
                ctlCustom.SuspendLayout()

                ' Dock Fill, set afterwards, overrides the explicit position and size so the
                ' editor fills the custom tab.
                Me.tpgCustom.Controls.Add(ctlCustom)
                ctlCustom.Top = 0
                ctlCustom.Left = 0
                ctlCustom.Size = tpgCustom.Size
                tabTagEdit.Visible = True
                ctlCustom.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                ctlCustom.Dock = DockStyle.Fill
                ctlCustom.ResumeLayout(True)
                Me.tpgCustom.ResumeLayout(True)
                Me.tabTagEdit.ResumeLayout()
            Else
                ' The bordered editor is given the hidden tab control's size and anchored on all
                ' sides, so it resizes with this control without docking.
                tabTagEdit.Visible = False
                Me.Controls.Add(ctlCustom)
                ctlCustom.Top = 0
                ctlCustom.Left = 0
                ctlCustom.Size = tabTagEdit.Size
                ctlCustom.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            End If
        End If
        Me.ResumeLayout()
    End Sub

End Class
