' Stand-in for System.Diagnostics.Process's lookup by name under Mono, where every other Mono
' program is named after the runtime ("mono-sgen"), so Form1_Load's double-start check
' (Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) would never see a second CapClick.
' It is compiled into CapClick (namespace CapClick), so that line reaches it first; a
' process counts when its name, or the assembly a Mono runtime runs in it, has the name asked for
' (a shell that only passes the exe on, such as xvfb-run, does not count).
Public NotInheritable Class Process

    Public Shared Function GetCurrentProcess() As System.Diagnostics.Process
        Return System.Diagnostics.Process.GetCurrentProcess
    End Function

    Public Shared Function GetProcessesByName(ByVal ProcessName As String) As System.Diagnostics.Process()
        Return System.Diagnostics.Process.GetProcesses.Where(
            Function(P) P.ProcessName = ProcessName OrElse
                (P.ProcessName.StartsWith("mono") AndAlso AssemblyName(P.Id) = ProcessName)).ToArray
    End Function

    ''' <summary>The name, without extension, of the first .exe on the process's command line.</summary>
    Private Shared Function AssemblyName(ByVal Id As Integer) As String
        Try
            Dim Args As String() = IO.File.ReadAllText("/proc/" & Id & "/cmdline").Split(ChrW(0))
            Dim Exe As String = Args.FirstOrDefault(Function(A) A.EndsWith(".exe", StringComparison.OrdinalIgnoreCase))
            Return If(Exe Is Nothing, "", IO.Path.GetFileNameWithoutExtension(Exe))
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
