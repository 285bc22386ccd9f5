Imports System.IO

Public Class EditingConfigurationTests

    ''' <summary>Runs in a fresh application domain, where the configuration loads anew.</summary>
    Public Class ConfigurationProbe
        Inherits MarshalByRefObject

        ''' <summary>
        ''' Rows come out in table order as NAME=CLASS, joined by commas.
        ''' </summary>
        Public Function StyleNames() As String
            Dim lNames As New List(Of String)
            For Each lRow As DTSTableStyles.TABLESTYLESRow In WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.TABLESTYLES.Rows
                lNames.Add(lRow.STYLENAME & "=" & lRow.TABLECLASSNAME)
            Next
            Return String.Join(",", lNames)
        End Function

        Public Function AddStyle(ByVal iName As String, ByVal iClass As String, ByVal iTerminate As Boolean) As String
            Dim lTable As DTSTableStyles.TABLESTYLESDataTable = WADHTMLEditingConfiguration.DefInstance.DataSetTableStyles.TABLESTYLES
            Dim lRow As DTSTableStyles.TABLESTYLESRow = lTable.NewTABLESTYLESRow
            lRow.STYLENAME = iName
            lRow.TABLECLASSNAME = iClass
            lTable.Rows.Add(lRow)
            ' Both branches persist the new row, and the test checks each one by reading it back
            ' in a later domain.
            If iTerminate Then
                WADHTMLEditingConfiguration.TerminateEditingConfigurationUsage()
            Else
                WADHTMLEditingConfiguration.DefInstance.Save()
            End If
            Return StyleNames()
        End Function
    End Class

    Private Shared Function InNewDomain(ByVal iWork As Func(Of ConfigurationProbe, String)) As String
        ' Copying the current setup lets the new domain find the test assemblies. Unloading it in
        ' Finally discards the configuration loaded there, so the next call reads the file again.
        Dim lDomain As AppDomain = AppDomain.CreateDomain("configuration", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            Dim lProbe As ConfigurationProbe = CType(lDomain.CreateInstanceAndUnwrap(GetType(ConfigurationProbe).Assembly.FullName, GetType(ConfigurationProbe).FullName), ConfigurationProbe)
            Return iWork(lProbe)
        Finally
            AppDomain.Unload(lDomain)
        End Try
    End Function

    <Fact>
    Public Sub LoadsTheUserFileEnsuringTheDiverseRowAndWritesItBack()
        Dim lFile As String = dramevel.bi.et.common.BExFileServices.ResolveFilename(dramevel.bi.et.wad.wadconst.Resources.DTSTableStylesUSER)
        ' Deleting the user file makes the first load start from nothing, so only the (diverse)
        ' row is ensured.
        File.Delete(lFile)

        Assert.Equal("(diverse)=__mixed__", InNewDomain(Function(p) p.StyleNames))
        InNewDomain(Function(p) p.AddStyle("Blue", "blue", False))
        Assert.True(File.Exists(lFile))
        Assert.Equal("(diverse)=__mixed__,Blue=blue,Red=red", InNewDomain(Function(p) p.AddStyle("Red", "red", True)))
        Assert.Equal("(diverse)=__mixed__,Blue=blue,Red=red", InNewDomain(Function(p) p.StyleNames))
    End Sub

End Class
