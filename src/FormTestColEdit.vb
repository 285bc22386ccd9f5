' Test form that hands a TableColumnString the form's timer, error box and combo box on load, then
' lets buttons run its validation or an indexed lookup by column count and table width, showing
' results in text boxes.
Imports System.Windows.Forms

Friend Class FormTestColEdit
    Inherits dramevel.bi.et.wad.ui.Forms.Form

    Sub New()
        Call MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Private mColString As New WADHTMLTableEditData.TableColumnString


    Private Sub frmTestColEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Replaces the instance created by the field initializer, so the controls are attached to
        ' this one.
        mColString = New WADHTMLTableEditData.TableColumnString
        mColString.fTimer = Timer1
        mColString.ErrorTextBox = txtError
        mColString.ComboBox = cmbEntries


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        mColString.Validate()
        txtNiceString.Text = mColString.NiceString
    End Sub

    Private Sub btnColGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColGroup.Click
        Dim aList As ArrayList = mColString(txtNoCols.Text, txtTableWidth.Text)
        Dim sVar As String
        Dim index As Integer = 0
        ' Appends each entry to whatever error text is already there, numbered from one, e.g. two
        ' entries give ";1:a;2:b".
        For Each sVar In aList
            index = index + 1
            txtError.Text = txtError.Text & ";" & index.ToString & ":" & sVar
        Next
    End Sub
End Class
