' Stand-in for the maker's TELTANORSystem framework: the application's last-chance exception handlers and its critical-error report.
Imports System.Threading

Namespace TELTANORSystem.TELTANORNetBase

    Public Class TELTANORExceptionManager

        Public Shared Sub TELTANORUnhandledApplicationExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
            Report(TryCast(e.ExceptionObject, Exception), e.IsTerminating)
        End Sub

        Public Shared Sub TELTANORThreadExceptionHandler(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
            Report(e.Exception, False)
        End Sub

        Private Shared Sub Report(ByVal ex As Exception, ByVal terminating As Boolean)
            Dim text As String = If(ex Is Nothing, "Unknown error", ex.ToString())
            Console.Error.WriteLine(text)
            Trace.WriteLine(text, "Unhandled exception")
            Try
                MessageBox.Show(If(ex Is Nothing, text, ex.Message) & If(terminating, vbCrLf & vbCrLf & "The application will close.", ""),
                                If(String.IsNullOrEmpty(TELTANORGlobal.ApplicationFriendlyName), "Error", TELTANORGlobal.ApplicationFriendlyName),
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch
            End Try
        End Sub
    End Class

End Namespace

Namespace TELTANORSystem.GUI.GlobalDialogs

    Public Class TELTANORExceptionReporter
        ''' <summary>Reports a critical error found in sourceType: to the trace and standard error, and in a message box when showMessage.</summary>
        Public Shared Sub ReportCriticalException(ByVal sourceType As Type, ByVal message As String, ByVal showMessage As Boolean)
            Dim text As String = sourceType.FullName & ": " & message
            Console.Error.WriteLine(text)
            Trace.WriteLine(text, "Critical error")
            If showMessage Then MessageBox.Show(text, "Critical error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub
    End Class

End Namespace
