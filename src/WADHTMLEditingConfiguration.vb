' Keeps one shared set of table styles for editing. It is loaded from the user file in the shared
' constructor and written back to that file by Save or TerminateEditingConfigurationUsage. Loading
' makes sure a "__mixed__" row named "(diverse)" exists, then accepts all changes. Save logs and
' swallows write errors, while TerminateEditingConfigurationUsage lets them propagate.
Imports System.IO

Imports dramevel.bi.et

Imports dramevel.bi.et.common.BExData

Imports dramevel.bi.et.wad.wadconst
Imports dramevel.bi.et.common.appl
Imports dramevel.bi.et.common.BExControls
Imports dramevel.bi.et.common

Public Class WADHTMLEditingConfiguration

    Public DataSetTableStyles As DTSTableStyles
    Public Shared DefInstance As New WADHTMLEditingConfiguration

    Public Sub Save()

        'WADConsts berücksichtigen (only User file überschreiben)
        Try
            Me.DataSetTableStyles.WriteXml(BExFileServices.ResolveFilename(Resources.DTSTableStylesUSER))
        Catch ex As Exception
            Log.Debug.Exception("save WADHTMLEditingConfiguration", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs after the DefInstance initializer, so the instance already exists here. A failed read
    ''' is logged, and loading goes on with whatever rows were read.
    ''' </summary>
    Shared Sub New()

        DefInstance.DataSetTableStyles = New DTSTableStyles
        Dim newRow As DataRow

        'WADConsts berücksichtigen (only User file lesen)

        Try
            DefInstance.DataSetTableStyles.ReadXml(BExFileServices.ResolveFilename(Resources.DTSTableStylesUSER))
        Catch ex As Exception
            Log.Debug.Exception("Warning: Missing TableStyleCustomizing  File " & BExFileServices.ResolveFilename(Resources.DTSTableStylesUSER) & " not found", ex)
        End Try

        'Ensure that diverse Element is present
        newRow = BExCommonData.SelectSingleRow(DefInstance.DataSetTableStyles.TABLESTYLES, "TABLECLASSNAME='__mixed__'")

        If newRow Is Nothing Then
            'insert diverse Table at first position
            newRow = DefInstance.DataSetTableStyles.TABLESTYLES.NewTABLESTYLESRow
            CType(newRow, DTSTableStyles.TABLESTYLESRow).TABLECLASSNAME = "__mixed__"
            CType(newRow, DTSTableStyles.TABLESTYLESRow).THCLASSNAME = "__mixed__"
            CType(newRow, DTSTableStyles.TABLESTYLESRow).TDCLASSNAME = "__mixed__"
            CType(newRow, DTSTableStyles.TABLESTYLESRow).TRCLASSNAME = "__mixed__"
            CType(newRow, DTSTableStyles.TABLESTYLESRow).STYLENAME = "(diverse)"
            ' A new row goes to position 0; an existing one keeps its position and only has its
            ' display name reset.
            DefInstance.DataSetTableStyles.TABLESTYLES.Rows.InsertAt(newRow, 0)
        Else
            CType(newRow, DTSTableStyles.TABLESTYLESRow).STYLENAME = "(diverse)"
        End If

        ' Marks the read and inserted rows as unchanged, so the dataset starts with no pending
        ' changes.
        DefInstance.DataSetTableStyles.TABLESTYLES.AcceptChanges()
    End Sub
    Public Shared Sub TerminateEditingConfigurationUsage()
        'WADConsts berücksichtigen (only User file schreiben)
        DefInstance.DataSetTableStyles.WriteXml(BExFileServices.ResolveFilename(Resources.DTSTableStylesUSER))
    End Sub

End Class
