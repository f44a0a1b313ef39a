' Stand-in for the maker's TELTANORSystem framework: the About box.
Imports System.Reflection

Namespace TELTANORSystem.TELTANORNetBase

    Public Class TELTANORAbout
        ''' <summary>Shows the application's name and version and the signed-in session.</summary>
        Public Shared Sub LaunchAbout()
            Dim asm As Assembly = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
            Dim text As String = TELTANORGlobal.ApplicationFriendlyName & vbCrLf &
                                 "Version " & asm.GetName().Version.ToString() & vbCrLf & vbCrLf &
                                 "User: " & TELTANORClass.UserName & vbCrLf &
                                 "District: " & TELTANORClass.UserDiNo & "   Year: " & TELTANORClass.UserYear & "   Site: " & TELTANORClass.UserSite & vbCrLf &
                                 "Server: " & TELTANORClass.Server & ":" & TELTANORClass.ServerPort().ToString
            MessageBox.Show(TELTANORGlobal.MainForm, text, "About " & TELTANORGlobal.ApplicationFriendlyName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub
    End Class

End Namespace
