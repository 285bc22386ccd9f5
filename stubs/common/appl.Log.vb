' Stand-in for the maker's logging library (dramevel.bi.et.common.appl.Log and
' dramevel.bi.et.common.BExTrace.TrcApp). Lines go to System.Diagnostics.Trace; nothing here
' throws or shows a dialog.
Namespace dramevel.bi.et.common.appl

    Public Class Log

        Public Enum Level
            DebugL1
            NoteL3
            Info
        End Enum

        Public Shared Sub Push(ByVal message As String)
            Write("LOG", message)
        End Sub

        Public Shared Sub Push(ByVal level As Level, ByVal message As String, ByVal context As Object)
            Write(level.ToString, message)
        End Sub

        Private Shared Sub Write(ByVal channel As String, ByVal message As String)
            Try
                System.Diagnostics.Trace.WriteLine(channel & ": " & message)
            Catch
            End Try
        End Sub

        Public Class Debug
            Public Shared Sub Fail(ByVal message As String, ByVal detail As String)
                Write("DEBUG FAIL", message & " " & detail)
            End Sub
            Public Shared Sub Assert(ByVal condition As Boolean, ByVal message As String, ByVal detail As String)
                If Not condition Then Write("DEBUG ASSERT", message & " " & detail)
            End Sub
            Public Shared Sub Exception(ByVal message As String, ByVal ex As System.Exception)
                Write("DEBUG EXCEPTION", message & " " & If(ex Is Nothing, "", ex.ToString))
            End Sub
            Public Shared Sub Exception(ByVal ex As System.Exception, ByVal message As String)
                Exception(message, ex)
            End Sub
        End Class

        Public Class Trace
            ''' <summary>True in unattended runs: the code skips its questions to the user.</summary>
            Public Shared Property UnitTestsMode As Boolean
            Public Shared Sub Fail(ByVal message As String, ByVal detail As String)
                Write("TRACE FAIL", message & " " & detail)
            End Sub
            Public Shared Sub Assert(ByVal condition As Boolean, ByVal message As String)
                If Not condition Then Write("TRACE ASSERT", message)
            End Sub
            Public Shared Sub Exception(ByVal ex As System.Exception, ByVal message As String)
                Write("TRACE EXCEPTION", message & " " & If(ex Is Nothing, "", ex.ToString))
            End Sub
        End Class

    End Class

End Namespace

Namespace dramevel.bi.et.common.BExTrace
    Public Class TrcApp
        Public Shared Property TraceVerbose As Boolean
    End Class
End Namespace
