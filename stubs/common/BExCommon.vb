' Stand-in for the maker's common services library (dramevel.bi.et.common): files, data rows,
' commit-able values, registry, shared images, HTML DOM helpers and string escaping.
Imports System.IO
Imports System.Text

Namespace dramevel.bi.et.common

    Public Class BExFileServices
        Public Const cDirSep As Char = "\"c

        ''' <summary>Directory of the program with a trailing separator.</summary>
        Public Shared Function GetEntryAssemblyDirectory() As String
            Return WithSep(AppDomain.CurrentDomain.BaseDirectory)
        End Function

        Public Shared Function GetTempPathFN() As String
            Return WithSep(Path.GetTempPath())
        End Function

        ''' <summary>A new scratch file name in the temp folder, ending in the extension.</summary>
        Public Shared Function GetScratchFilename(ByVal extension As String) As String
            Return Path.Combine(Path.GetTempPath(), "wad_" & Guid.NewGuid().ToString("N") & extension)
        End Function

        ''' <summary>Full path of a file name; a relative name lies beside the program.</summary>
        Public Shared Function ResolveFilename(ByVal fileName As String) As String
            fileName = Environment.ExpandEnvironmentVariables(fileName).Replace("\"c, Path.DirectorySeparatorChar)
            If Path.IsPathRooted(fileName) Then Return fileName
            Return Path.Combine(GetEntryAssemblyDirectory(), fileName)
        End Function

        Public Shared Function ResolveFilenameAsURL(ByVal fileName As String) As String
            Return New Uri(ResolveFilename(fileName)).AbsoluteUri
        End Function

        Public Shared Sub StringToFile(ByVal fileName As String, ByVal content As String)
            File.WriteAllText(fileName, content, Encoding.UTF8)
        End Sub

        ''' <summary>Writes the string to a file, a relative name beside the program, creating its folder.</summary>
        Public Shared Sub StringToFileFN(ByVal fileName As String, ByVal content As String)
            Dim lPath As String = ResolveFilename(fileName)
            Directory.CreateDirectory(Path.GetDirectoryName(lPath))
            StringToFile(lPath, content)
        End Sub

        Private Shared Function WithSep(ByVal dir As String) As String
            If dir.EndsWith(Path.DirectorySeparatorChar) Then Return dir
            Return dir & Path.DirectorySeparatorChar
        End Function
    End Class

    Public Class BExRegistryServices
        Private Const cRoot As String = "Software\dramevel\"

        Public Shared Function RegistryGetBool(ByVal appKey As String, ByVal valueKey As String, ByVal defaultValue As Boolean) As Boolean
            Try
                Using lKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(cRoot & appKey)
                    If lKey Is Nothing Then Return defaultValue
                    Dim lValue As Object = lKey.GetValue(valueKey)
                    If lValue Is Nothing Then Return defaultValue
                    Return CBool(lValue)
                End Using
            Catch ex As Exception
                Return defaultValue
            End Try
        End Function

        Public Shared Sub RegistrySetBool(ByVal appKey As String, ByVal valueKey As String, ByVal value As Boolean)
            Using lKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(cRoot & appKey)
                lKey.SetValue(valueKey, value.ToString)
            End Using
        End Sub
    End Class

    ''' <summary>The shared small images; here blank placeholders at every index the files use.</summary>
    Public Class BExSharedImageList
        Private Shared mSmallImageList As ImageList

        Public Shared ReadOnly Property SmallImageList As ImageList
            Get
                If mSmallImageList Is Nothing Then
                    mSmallImageList = New ImageList
                    mSmallImageList.ImageSize = New Size(16, 16)
                    Dim lBlank As New Bitmap(16, 16)
                    For i As Integer = 0 To 599
                        mSmallImageList.Images.Add(lBlank)
                    Next
                End If
                Return mSmallImageList
            End Get
        End Property
    End Class

    Public Class HTMLDOMServices
        ''' <summary>The attribute's value as text, or the default when the element has none.</summary>
        Public Shared Function GetAttributeSafeString(ByVal element As Object, ByVal attributeName As String, ByVal defaultValue As String) As String
            Try
                Dim lValue As Object = CType(element, mshtml.IHTMLElement).getAttribute(attributeName, 0)
                If lValue Is Nothing OrElse IsDBNull(lValue) Then Return defaultValue
                Return CStr(lValue)
            Catch ex As Exception
                Return defaultValue
            End Try
        End Function

        Public Shared Sub SetAttributeSafeString(ByVal element As Object, ByVal attributeName As String, ByVal value As String)
            CType(element, mshtml.IHTMLElement).setAttribute(attributeName, value, 1)
        End Sub
    End Class

End Namespace

Namespace dramevel.bi.et.common.BExData
    Public Class BExCommonData
        ''' <summary>The first row that matches the filter, or Nothing.</summary>
        Public Shared Function SelectSingleRow(ByVal table As DataTable, ByVal filterExpression As String) As DataRow
            Dim lRows As DataRow() = table.Select(filterExpression)
            If lRows.Length = 0 Then Return Nothing
            Return lRows(0)
        End Function
    End Class
End Namespace

Namespace dramevel.bi.et.common.BExCommitData

    ''' <summary>A value that can be committed or reverted to its last committed state.</summary>
    Public Class BExCommitValue(Of T)
        Private mValue As T
        Private mCommitted As T
        Public Property Value As T
            Get
                Return mValue
            End Get
            Set(ByVal value As T)
                mValue = value
            End Set
        End Property
        Public Sub AcceptChanges()
            mCommitted = mValue
        End Sub
        Public Sub RejectChanges()
            mValue = mCommitted
        End Sub
    End Class

    Public Class BExCommitString
        Inherits BExCommitValue(Of String)
    End Class

    Public Class BExCommitInteger
        Inherits BExCommitValue(Of Integer)
    End Class

    Public Class BExCommitDataRowPointer
        Inherits BExCommitValue(Of DataRow)
    End Class

End Namespace
