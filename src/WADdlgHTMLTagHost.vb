' A dialog for editing one HTML element. Assigning TheObject, or calling ResetTag, loads a
' WADHTMLElementBuffer and fills in the title, info text and icon, then hands the buffer to the
' embedded ctlEditTag editor. In expert mode a navigator tree shows the element's parent with
' either the element and its children or all its siblings. Double-clicking a node moves the dialog
' to that element, first offering to commit pending edits. Commits go through both the embedded
' editor and the buffer. mtrvFillState and mFillingTree are shared between the tree methods to
' skip needless rebuilds and to mute tree and checkbox events while nodes are added.
Imports dramevel.bi.et.wad.WADBackend
Imports dramevel.bi.et.common
Imports dramevel.bi.et.common.appl.log
Imports dramevel.bi.et.common.utils
Imports dramevel.bi.et.wad.WADBackend.WADBackendServices
Imports dramevel.bi.et.wad.wadconst

Imports mshtml

''' <summary>
''' Implements IWADHTMLElementManipulator so callers can commit or reset it like the embedded editor
''' it wraps.
''' </summary>
Public Class WADdlgHTMLTagHost
    Implements IWADHTMLElementManipulator

    Public Event SupplyHTMLINfo(ByVal Sender As Object, ByVal e As String)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Member-Variables"

    ''' <summary>
    ''' Passed on to ctlEditTag by ResetTag in place of the caller's isInsertion argument.
    ''' </summary>
    Private mIsInsertion As Boolean = False

    ''' <summary>
    ''' The element being edited, taken from the buffer in ResetTag and cast to IHTMLElement by the
    ''' tree code.
    ''' </summary>
    Private mTheObject As Object

    ''' <summary>
    ''' Holds the pending edits for the current element; Cancel sets it to Nothing.
    ''' </summary>
    Private mBuffer As WADHTMLElementBuffer

    ''' <summary>
    ''' Records what the tree currently shows, so FillChildren can skip a rebuild when the requested
    ''' state is already displayed.
    ''' </summary>
    Private mtrvFillState As EnumTrVFillState = EnumTrVFillState.Empty

    ''' <summary>
    ''' True while nodes are added, so the AfterSelect and CheckedChanged handlers ignore the events
    ''' this raises.
    ''' </summary>
    Private mFillingTree As Boolean = False

    ''' <summary>
    ''' Width added to the form when the navigator expands; it is refreshed from pnlContent whenever
    ''' the panel is visible.
    ''' </summary>
    Private mLastWidth As Integer = 400

    ''' <summary>
    ''' Backing store for TxtTagText.
    ''' </summary>
    Private mTxtTagTx As String = ""

#End Region

#Region "Properties"

    Public Property IsInsertion() As Boolean
        Get
            Return mIsInsertion
        End Get
        Set(ByVal Value As Boolean)
            mIsInsertion = Value
        End Set
    End Property

#End Region


#Region "private Methods"

    ''' <summary>
    ''' Sets the localized captions and tooltips; the help button is shown only when a help URL
    ''' pattern is configured.
    ''' </summary>
    Private Sub SetText()
        trvRelatedObjects.AccessibleDescription = WADR3Text.WADText("403", "TreeControl depicting HTML-Document Hierarchy of related objects (Parent and Children)")
        txtSelectedTag.Text = "txtSelectedTag"
        txtSelectedTag.AccessibleDescription = WADR3Text.WADText("402", "Displays current HTML-Tag")
        chkSiblings.Text = WADR3Text.WADText("401", "Show Siblings")
        btnExpandNavigator.AccessibleDescription = WADR3Text.WADText("404", "Expand or Collapse TreeControl displaying HTML-DOM-Environment")
        ToolTip1.SetToolTip(btnExpandNavigator, btnExpandNavigator.AccessibleDescription)
        btnOK.Text = WADR3Text.cOK
        btnCancel.Text = WADR3Text.cCANCEL
        btnApply.Text = WADR3Text.cAPPLY
        ToolTip1.SetToolTip(btnApply, WADR3Text.cAPPLYTooltip)
        If PubSettings.AppSettings.HTMLHelpPattern <> String.Empty Then
            btnHelp.ImageList = common.BExSharedImageList.SmallImageList
            btnHelp.ImageIndex = 465
            ToolTip1.SetToolTip(btnHelp, WADR3Text.cHELP)
        Else
            btnHelp.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles the navigator, using the panel's current visibility as the present state.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpandNavigator.Click
        SetExpandState(Not pnlContent.Visible)
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' A new buffer is made only for a different object, so assigning the same element again keeps
    ''' its buffer and pending edits; ResetTag runs in both cases and redraws the dialog.
    ''' </summary>
    Public Property TheObject() As Object
        Get
            Return mTheObject
        End Get
        Set(ByVal Value As Object)
            If mTheObject IsNot Value Then
                mBuffer = New WADHTMLElementBuffer(Value)
            End If
            'Force reset of Tag
            ResetTag(mBuffer, False)
        End Set
    End Property

    ''' <summary>
    ''' On load the expansion state is restored from the registry in expert mode (default expanded);
    ''' otherwise it is collapsed. The toggle button is then hidden, so the user cannot change the
    ''' state from here.
    ''' </summary>
    Private Sub frmTagHost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        SetText()

        ' Set Documentation Link
        Me.txtObjectDocuLink.Text = WADR3Text.WADText("906", "Open linked documentation...")
        Me.txtObjectDocuLink.AccessibleName = WADR3Text.WADText("976", "Hyperlink") & " " & WADR3Text.WADText("906", "Open linked documentation...")

        ' Determine the Expand State
        If PubSettings.AppSettings.ExpertMode = True Then
            SetExpandState(BExRegistryServices.RegistryGetBool("WAD", "DLGALTERTAGEXPANSIONSTATE", True))
        Else
            SetExpandState(False)
        End If

        btnExpandNavigator.Visible = False
    End Sub

    ''' <summary>
    ''' The navigator tree is filled only in expert mode; the fill flag is held for the whole
    ''' update.
    ''' </summary>
    Private Sub FillExpandedArea()
        If PubSettings.AppSettings.ExpertMode = True Then
            mFillingTree = True
            Dim domEl As IHTMLElement = CType(mTheObject, IHTMLElement)

            trvRelatedObjects.BeginUpdate()
            FillTreeView()
            trvRelatedObjects.EndUpdate()

            mFillingTree = False
        End If
    End Sub

    ''' <summary>
    ''' Chooses the tree mode from the checkbox. Unchecked with a children collection gives
    ''' Children, checked with a parent gives Siblings, anything else just marks the state Empty
    ''' without clearing nodes. For example, checking the box on an element with no parent leaves
    ''' the old nodes in place.
    ''' </summary>
    Private Sub FillTreeView()
        trvRelatedObjects.BeginUpdate()
        mFillingTree = True

        Dim parent As IHTMLElement
        If CType(mTheObject, IHTMLElement).parentElement IsNot Nothing Then
            parent = CType(mTheObject, IHTMLElement).parentElement
        End If
        Dim element As IHTMLElement = CType(mTheObject, IHTMLElement)

        If chkSiblings.Checked = False AndAlso element.children IsNot Nothing Then
            If mtrvFillState <> EnumTrVFillState.Children Then
                FillChildren(element, Nothing, EnumTrVFillState.Children)
            End If
        ElseIf chkSiblings.Checked = True AndAlso parent IsNot Nothing Then
            If mtrvFillState <> EnumTrVFillState.Siblings Then
                FillChildren(element, Nothing, EnumTrVFillState.Siblings)
            End If
        Else
            mtrvFillState = EnumTrVFillState.Empty
        End If

        trvRelatedObjects.EndUpdate()
        mFillingTree = False
    End Sub

    ''' <summary>
    ''' Rebuilds the tree. The top node is the parent, labelled like "&lt;BODY[...] /&gt;", or
    ''' "root" with no Tag when there is no parent. Children mode adds the element highlighted under
    ''' it and then lists its children. Siblings mode lists all of the parent's children with an
    ''' index prefix.
    ''' </summary>
    Private Sub FillChildren(ByVal iEl As IHTMLElement, ByVal iElement As IHTMLElement, ByVal iNewFillState As EnumTrVFillState)
        If iEl Is Nothing Then Exit Sub

        ' An unchanged mode leaves the existing nodes untouched.
        If iNewFillState = mtrvFillState Then Exit Sub

        trvRelatedObjects.Nodes.Clear()
        ' Marked Empty before the rebuild; the final state is set only after the nodes are added
        ' and expanded.
        mtrvFillState = EnumTrVFillState.Empty

        If iNewFillState = EnumTrVFillState.Children Or iNewFillState = EnumTrVFillState.Siblings Then
            Dim tn As Windows.Forms.TreeNode
            If Not iEl.parentElement Is Nothing Then
                tn = trvRelatedObjects.Nodes.Add("<" & iEl.parentElement.tagName & "[...] />")
                tn.Tag = iEl.parentElement
            Else
                tn = trvRelatedObjects.Nodes.Add("root")
                tn.Tag = Nothing
            End If
            If iNewFillState = EnumTrVFillState.Children Then
                tn = tn.Nodes.Add("<" & iEl.tagName & "[...] />")
                tn.Tag = iEl
                tn.BackColor = System.Drawing.Color.LightGreen
                AddChilds(tn, iEl, Nothing, EnumTrVFillState.Children)
            Else
                AddChilds(tn, iEl.parentElement, iEl, iNewFillState)
            End If
        End If
        trvRelatedObjects.ExpandAll()
        mtrvFillState = iNewFillState
    End Sub

    ''' <summary>
    ''' Adds one node per child of iPar under lp, labelled with its outerHTML and tagged with the
    ''' element. It recurses only into the child that is the buffer's element, which it highlights
    ''' and selects. That recursion uses Children mode, so the element's own children get no index
    ''' prefix.
    ''' </summary>
    Private Sub AddChilds(ByVal lp As Windows.Forms.TreeNode, ByVal iPar As IHTMLElement,
                    ByVal iEl As IHTMLElement, ByVal iNewFillState As EnumTrVFillState)
        Dim iElemnt As IHTMLElement
        If iPar Is Nothing Then
            If iEl Is Nothing Then Exit Sub
            Dim tn As Windows.Forms.TreeNode
            Dim pref As String = ""
            tn = lp.Nodes.Add(pref & iElemnt.outerHTML)
            tn.Tag = iElemnt
            AddChilds(tn, iEl, Nothing, EnumTrVFillState.Children)
            Exit Sub
        End If
        Dim col As IHTMLElementCollection = CType(iPar.children, IHTMLElementCollection)

        Dim formatstring As String
        ' The pad width follows the number of children. With 25 siblings "d02" turns index 3 into
        ' "[03] : ", with fewer than 10 it stays "[3] : ", and from 1000 on there is no padding.
        If col Is Nothing OrElse col.length < 10 Then
            formatstring = "d01"
        ElseIf col.length < 100 Then
            formatstring = "d02"
        ElseIf col.length < 1000 Then
            formatstring = "d03"
        Else
            formatstring = "d"
        End If
        For i As Integer = 0 To col.length - 1
            iElemnt = CType(col.item(i), IHTMLElement)
            Dim pref As String = ""
            If iNewFillState = EnumTrVFillState.Siblings Then
                pref = "[" & i.ToString(formatstring) & "] : "
            End If
            Dim tn As Windows.Forms.TreeNode = lp.Nodes.Add(pref & iElemnt.outerHTML)
            tn.Tag = iElemnt

            ' A reference comparison that finds the edited element among the siblings.
            If iElemnt Is mBuffer.HTMLElement Then
                tn.BackColor = Color.LightGreen
                trvRelatedObjects.SelectedNode = tn
                AddChilds(tn, iElemnt, Nothing, EnumTrVFillState.Children)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows or hides the navigator's expanded look and saves the new state to the registry on
    ''' every call, including the one made on load.
    ''' </summary>
    Private Sub SetExpandState(ByVal iNewState As Boolean)

        ' The width is captured before any change so a later expand can add it back.
        Dim lPreState As Boolean = pnlContent.Visible
        If lPreState Then
            mLastWidth = pnlContent.Width
        End If

        If iNewState Then
            FillExpandedArea()
            btnExpandNavigator.Text = ""
            btnExpandNavigator.ImageList = common.BExSharedImageList.SmallImageList
            btnExpandNavigator.ImageIndex = 537
            btnExpandNavigator.AccessibleDescription = WADR3Text.WADText("H16", "Expands/Collapses the navigator, current state: expanded")
            ToolTip1.SetToolTip(btnExpandNavigator, btnExpandNavigator.AccessibleDescription)
            ' The form is widened only on a change from collapsed to expanded, so repeated expands
            ' do not keep growing it.
            If lPreState = False Then Me.Width = Me.Width + mLastWidth
        Else
            btnExpandNavigator.Text = ""
            btnExpandNavigator.ImageList = common.BExSharedImageList.SmallImageList
            btnExpandNavigator.ImageIndex = 538
            btnExpandNavigator.AccessibleDescription = WADR3Text.WADText("H17", "Expands/Collapses the navigator, current state: collapsed")
            ToolTip1.SetToolTip(btnExpandNavigator, btnExpandNavigator.AccessibleDescription)
        End If
        BExRegistryServices.RegistrySetBool("WAD", "DLGALTERTAGEXPANSIONSTATE", iNewState)

        Me.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Both commits always run, since there is no short-circuit, so the buffer is committed even
    ''' when the editor reports failure. True is returned only when both succeed.
    ''' </summary>
    Public Function CommitTagChanges(ByVal iShowWarnings As Boolean) As Boolean Implements IWADHTMLElementManipulator.CommitTagChanges
        Dim lCommitOK1, lCommitOK2 As Boolean
        lCommitOK1 = CType(ctlEditTag, IWADHTMLElementManipulator).CommitTagChanges(iShowWarnings)
        lCommitOK2 = mBuffer.CommitTagChanges(iShowWarnings)
        If lCommitOK1 AndAlso lCommitOK2 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Switches the dialog to the buffer's element. It sets the title, info text and icon, appends
    ''' the id when present, resets the size, refills the tree, shows the outerHTML and finally
    ''' resets ctlEditTag with the same buffer.
    ''' </summary>
    Public Sub ResetTag(ByRef iBuffer As WADHTMLElementBuffer, ByVal isInsertion As Boolean) Implements IWADHTMLElementManipulator.ResetTag
        isInsertion = mIsInsertion

        mTheObject = iBuffer.TheObject
        mBuffer = iBuffer

        ' Clearing the state forces FillChildren to rebuild for the new element.
        mtrvFillState = EnumTrVFillState.Empty

        ' Elements recognised by WADctlHTMLViewBWObject get a BW item title and always show the
        ' raw tag text. Other elements get a tag-based title and icon.
        If Not WADctlHTMLViewBWObject.isBWObject(iBuffer.HTMLElement) Then
            Me.Text = WADR3Text.WADText("506", "Edit HTML Element", iBuffer.HTMLElement.tagName)
            txtObjectInfo.Text = WADR3Text.WADText("507", "Tag") & " <" & iBuffer.HTMLElement.tagName & "> </" & iBuffer.HTMLElement.tagName & ">"
            txtInfoForAccessibility.Text = txtObjectInfo.Text

            Try
                ' Table elements (TABLE, TD, TR, TH) share one icon, and unlisted tags fall back
                ' to a default image. Any failure while loading an image leaves the picture empty.
                Select Case iBuffer.HTMLElement.tagName.ToUpper()
                    Case "TABLE"
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(224)
                    Case "TD"
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(224)
                    Case "TR"
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(224)
                    Case "TH"
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(224)
                    Case "IMG"
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(226)
                    Case "A"
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(225)
                    Case "LABEL"
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(227)
                    Case "DIV"
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(223)
                    Case "SPAN"
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(228)
                    Case Else
                        pctObjectLogo.Image = BExSharedImageList.SmallImageList.Images(539)
                End Select
            Catch lException As System.Exception
                pctObjectLogo.Image = Nothing
            End Try
            ' For ordinary elements the raw tag text is shown only in debug mode.
            txtTag.Visible = PubSettings.AppSettings.DebugMode
        Else
            Me.Text = WADR3Text.WADText("502", "View BW Item &1", WADctlHTMLViewBWObject.BWObjectText(iBuffer.HTMLElement))
            txtObjectInfo.Text = WADR3Text.WADText("507", "Tag") & " <" & iBuffer.HTMLElement.tagName & "> </" & iBuffer.HTMLElement.tagName & ">"
            txtTag.Visible = True
        End If
        If iBuffer.HTMLElement.id <> String.Empty Then
            Me.Text = Me.Text & " (" & iBuffer.HTMLElement.id & ")"
        End If
        ' Every reset sets the form back to 700 by 600, whatever width the navigator added.
        Me.Size = New System.Drawing.Size(700, 600)

        FillExpandedArea()
        TxtTagText = mBuffer.HTMLElement.outerHTML.Trim

        CType(ctlEditTag, IWADHTMLElementManipulator).ResetTag(mBuffer, isInsertion)
    End Sub

#End Region

#Region "Tree view Functions"
    Private Sub chkSiblings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSiblings.CheckedChanged
        ' Programmatic changes during a fill are ignored. Checking the box shows the siblings,
        ' unchecking it the children.
        If mFillingTree = False Then
            FillTreeView()
        End If
    End Sub

    ''' <summary>
    ''' Shows the selected node's outerHTML in txtSelectedTag. The root node has no Tag and is
    ''' skipped.
    ''' </summary>
    Private Sub trvRelatedObjects_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvRelatedObjects.AfterSelect
        If mFillingTree = False Then
            trvRelatedObjects.SelectedNode = e.Node
            If trvRelatedObjects.SelectedNode Is Nothing Then
                Exit Sub
            End If
            If trvRelatedObjects.SelectedNode.Tag Is Nothing Then
                Exit Sub
            End If
            txtSelectedTag.Text = CType(trvRelatedObjects.SelectedNode.Tag, IHTMLElement).outerHTML.Trim
        End If
    End Sub

    ''' <summary>
    ''' Navigates only to a real element that is not the one already being edited.
    ''' </summary>
    Private Sub trvRelatedObjects_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvRelatedObjects.DoubleClick
        If trvRelatedObjects.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If trvRelatedObjects.SelectedNode.Tag Is Nothing Then
            Exit Sub
        End If
        If trvRelatedObjects.SelectedNode.Tag Is mBuffer.HTMLElement Then
            Exit Sub
        End If
        NavigateTo(CType(trvRelatedObjects.SelectedNode.Tag, IHTMLElement))
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NavigateTo(mBuffer.HTMLElement.parentElement)
    End Sub

#End Region

#Region "Button Events"

    ''' <summary>
    ''' When the buffer has edits, Cancel in the prompt keeps the current element. OK commits with
    ''' warnings and then navigates, whatever the commit returns.
    ''' </summary>
    Private Sub NavigateTo(ByVal iEL As IHTMLElement)
        If mBuffer.IsEdited Then
            If Message.MsgBox("Persist changes on current tag prior to Change to new tag? ", MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            CommitTagChanges(True)
        End If
        ' The setter builds a new buffer for the new element and calls ResetTag.
        TheObject = iEL
    End Sub

    ''' <summary>
    ''' Commits without closing the dialog; the result is not acted on.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim lIsOK As Boolean = CommitTagChanges(True)
    End Sub


    ''' <summary>
    ''' A failed commit asks whether to correct the inputs. Yes keeps the dialog open, and No closes
    ''' it with OK, leaving the invalid properties uncommitted.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lIsOK As Boolean = CommitTagChanges(True)
        If lIsOK = False Then
            Dim lResult As MsgBoxResult = Message.MsgBox(WADR3Text.WADText("839", "Do you want to correct your inputs?") & vbCrLf & WADR3Text.WADText("840", "All invalid properties will be not commited!"), _
                MsgBoxStyle.YesNo, WADR3Text.WADText("841", "Invalid Properties"))
            If lResult = MsgBoxResult.Yes Then
                Exit Sub
            ElseIf lResult = MsgBoxResult.No Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                ' Only Yes and No are expected from a YesNo box.
                Trace.Fail("Unexpected dialog result: " & lResult.ToString, "")
            End If

        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Drops the buffer and closes with Cancel; anything already committed through Apply stays
    ''' committed.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mBuffer = Nothing
        Me.Hide()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
#End Region


#Region "Tag-Information"

    ''' <summary>
    ''' Keeps the stored string and the txtTag box in step.
    ''' </summary>
    Private Property TxtTagText() As String
        Get
            Return mTxtTagTx
        End Get
        Set(ByVal Value As String)
            mTxtTagTx = Value
            txtTag.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Opens the documentation for the current element's tag name.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        If Not mBuffer.HTMLElement Is Nothing Then
            LaunchBIDocu(mBuffer.HTMLElement.tagName, WADBackendServices.EnumHelpServiceType.HTMLTag)
        End If
    End Sub

    ''' <summary>
    ''' The link reuses the help handler, which ignores its arguments.
    ''' </summary>
    Private Sub txtObjectDocuLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles txtObjectDocuLink.LinkClicked
        btnHelp_Click(Nothing, Nothing)
    End Sub

#End Region

#Region "Enumerations"
    ''' <summary>
    ''' What the navigator tree currently shows: nothing, the parent's children as indexed siblings,
    ''' or the element's own children.
    ''' </summary>
    Private Enum EnumTrVFillState
        Empty = 0
        Siblings = 1
        Children = 2
    End Enum
#End Region


End Class
