Namespace Global.DDX.DDXShared

    ''' <summary>
    ''' Elevation helpers used by Form1.
    ''' </summary>
    Public Class Security

        ''' <summary>
        ''' True when this process runs with administrator rights.
        ''' </summary>
        Public Shared ReadOnly Property isElevated() As Boolean
            Get
                Dim principal As New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent())
                Return principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
            End Get
        End Property

        ''' <summary>
        ''' Starts AppName through the shell asking for elevation; False when it could not be started
        ''' (not found, or the elevation prompt was refused).
        ''' </summary>
        Public Shared Function RunApp(ByVal AppName As String, ByVal WaitForExit As Boolean) As Boolean
            Dim info As New ProcessStartInfo(AppName)
            info.UseShellExecute = True
            info.Verb = "runas"
            Try
                Dim app = Process.Start(info)
                If WaitForExit Then app.WaitForExit()
            Catch ex As System.ComponentModel.Win32Exception
                Return False
            End Try
            Return True
        End Function
    End Class
End Namespace
