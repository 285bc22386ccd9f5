Imports System.Windows.Forms
Imports dramevel.bi.et.common

''' <summary>
''' This form is used when the editor fails applets loading
''' in this case the packed is visible and can be alterend
''' </summary>
''' <remarks></remarks>
Friend Class WADdlgHTMLAlterPackedString
    Inherits dramevel.bi.et.wad.ui.Forms.Form

    ''' <summary>
    ''' Name of the attribute that holds the encoded settings; reading and writing back both use it.
    ''' </summary>
    Public Const cSAPBWPACK As String = "SAPBWPACK"

    ''' <summary>
    ''' The html element bewteen the span
    ''' </summary>
    ''' <remarks></remarks>
    Public TheObject As Object

    Private OrgTextPacked As String
    Private OrgTextUnpacked As String

    ''' <summary>
    ''' TheObject must be set before the form is shown; its members are resolved at run time.
    ''' </summary>
    Private Sub frmAlterPacked_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        '
        OrgTextPacked = ""
        ' Cleared first so that if reading fails, the boxes show no designer text.
        OrgTextUnpacked = ""
        Me.txtHTML.Text = ""
        Me.txtPacked.Text = ""
        Me.txtPacked.Enabled = True
        Me.txtHTML.Enabled = True
        Me.btnUpdate.Enabled = True

        Try
            Me.txtHTML.Text = TheObject.outerHTML

            ' The box shows the decoded form; writing back encodes it again with the same UTF-7
            ' scheme.
            Dim PackedString As String = HTMLDOMServices.GetAttributeSafeString(TheObject, cSAPBWPACK, Nothing)
            Me.txtPacked.Text = EscapingServices.DecStringUTF7(PackedString)
        Catch ex As Exception
            ' Any failure in reading leaves both boxes and the update button disabled and puts
            ' the error note in the title.
            Me.txtPacked.Enabled = False
            Me.txtHTML.Enabled = False
            Me.btnUpdate.Enabled = False
            Me.Text = "Error on Access "
        End Try
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        '
        ' // Alter the Attribute
        HTMLDOMServices.SetAttributeSafeString(TheObject, cSAPBWPACK, EscapingServices.EncStringUTF7(Me.txtPacked.Text))
        ' / Fake the DOM - rein vorsichshalber schreiben wir mal was rein
        HTMLDOMServices.SetAttributeSafeString(TheObject, "todo", "todo")
    End Sub

    ''' <summary>
    ''' Closes without writing; edits are only stored by the update button.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub
End Class
