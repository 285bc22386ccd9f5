' Stand-ins for the backend's dialogs: the value-help (F4) dialogs
' (dramevel.bi.et.common.F4Service), where the user edits the attribute's XML, and the MIME
' repository browser (dramevel.bi.et.common.BexMime), over a local folder that stands for the
' repository.
Imports System.IO

Namespace dramevel.bi.et.common.F4Service

    Public Class IF_F4StandardInterfaces
        Public Interface F4DialogReturnValueService
            Function Invoke(ByVal xmlIn As String, ByVal owner As Form) As String
        End Interface
    End Class

    Public Class F4DefaultServiceProvider
        Public Shared ReadOnly Property DefInstance As New F4DefaultServiceProvider

        Private Shared ReadOnly mServices As String() = {"F4COMMANDATTRIBUTE", "F4TEXTATTRIBUTE", "F4XMLEDITATTRIBUTE"}

        Public Function ObtainF4Service(ByVal serviceName As String, ByVal context As Object) As Object
            If Array.IndexOf(mServices, serviceName) < 0 Then Return Nothing
            Return New XmlEditService(serviceName)
        End Function

        ''' <summary>A plain dialog with the XML to edit: OK returns it, Cancel returns "".</summary>
        Private Class XmlEditService
            Implements IF_F4StandardInterfaces.F4DialogReturnValueService

            Private ReadOnly mName As String

            Public Sub New(ByVal name As String)
                mName = name
            End Sub

            Public Function Invoke(ByVal xmlIn As String, ByVal owner As Form) As String Implements IF_F4StandardInterfaces.F4DialogReturnValueService.Invoke
                Using lForm As New Form
                    lForm.Text = mName
                    lForm.ClientSize = New Size(480, 260)
                    lForm.StartPosition = FormStartPosition.CenterScreen
                    Dim lText As New TextBox With {.Name = "txtXML", .Multiline = True, .ScrollBars = ScrollBars.Both, .Text = xmlIn,
                                                   .Location = New Point(8, 8), .Size = New Size(464, 206)}
                    Dim lOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(304, 224)}
                    Dim lCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(392, 224)}
                    lForm.Controls.AddRange(New Control() {lText, lOK, lCancel})
                    lForm.AcceptButton = lOK
                    lForm.CancelButton = lCancel
                    If lForm.ShowDialog(owner) = DialogResult.OK Then Return lText.Text
                    Return ""
                End Using
            End Function
        End Class
    End Class

End Namespace

Namespace dramevel.bi.et.common.BexMime

    ''' <summary>Picks a file of the repository folder (a setting), under Path when it exists.</summary>
    Public Class Browser
        Inherits Form

        Public Shared Property RepositoryFolder As String = BExFileServices.ResolveFilename("MIME")

        Public Property Path As String = "/"
        Public Property SelectedImage As Services.BExMimeFile

        Private WithEvents lstFiles As New ListBox With {.Name = "lstFiles", .Location = New Point(8, 8), .Size = New Size(384, 220)}
        Private WithEvents btnOK As New Button With {.Text = "OK", .Location = New Point(224, 236)}

        Public Sub New()
            Text = "MIME Repository"
            ClientSize = New Size(400, 270)
            Dim lCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(312, 236)}
            Controls.AddRange(New Control() {lstFiles, btnOK, lCancel})
            AcceptButton = btnOK
            CancelButton = lCancel
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim lStart As String = System.IO.Path.Combine(RepositoryFolder, Path.Trim("/"c))
            If Not Directory.Exists(lStart) Then lStart = RepositoryFolder
            If Not Directory.Exists(lStart) Then Return
            For Each lFile As String In Directory.GetFiles(lStart, "*", SearchOption.AllDirectories)
                lstFiles.Items.Add("/" & lFile.Substring(RepositoryFolder.Length).Replace("\"c, "/"c).TrimStart("/"c))
            Next
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click, lstFiles.DoubleClick
            If lstFiles.SelectedItem Is Nothing Then Return
            SelectedImage = New Services.BExMimeFile(CStr(lstFiles.SelectedItem))
            DialogResult = DialogResult.OK
        End Sub
    End Class

End Namespace

Namespace dramevel.bi.et.common.BexMime.Services
    Public Class BExMimeFile
        Public ReadOnly Property FullMimePath As String

        Public Sub New(ByVal fullMimePath As String)
            Me.FullMimePath = fullMimePath
        End Sub

        ''' <summary>Copies the file to the same path under the target folder.</summary>
        Public Sub DumpImageToFile(ByVal targetDirectory As String)
            Dim lTarget As String = Path.Combine(targetDirectory.Replace("\"c, "/"c), FullMimePath.TrimStart("/"c))
            Directory.CreateDirectory(Path.GetDirectoryName(lTarget))
            File.Copy(Path.Combine(Browser.RepositoryFolder, FullMimePath.TrimStart("/"c)), lTarget, True)
        End Sub
    End Class
End Namespace
