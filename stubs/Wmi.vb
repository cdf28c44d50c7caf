' Stand-in for the Windows WMI moniker "winmgmts:" under Mono, where Interaction.GetObject has no
' monikers. It is compiled into CapClick (namespace CapClick), so Check_CPU's unchanged
' GetObject(...).ExecQuery("Select * from Win32_Processor") reaches it first. Each processor's
' ProcessorId is built as Windows shows it, the CPUID leaf 1 EDX feature bits then the EAX
' signature in hex, from this machine's /proc/cpuinfo, so it stays the same from run to run.
Public Module WmiStandIn

    Public Function GetObject(ByVal PathName As String) As Object
        If PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then
            Return New WmiService
        End If
        Return Interaction.GetObject(PathName)
    End Function

    Public Class WmiService
        Public Function ExecQuery(ByVal Query As String) As Object
            If Not Query.Trim.Equals("Select * from Win32_Processor", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("WMI stand-in: " & Query)
            End If
            Return ReadProcessors(IO.File.ReadAllText("/proc/cpuinfo"))
        End Function
    End Class

    Public Class Win32Processor
        Public Property ProcessorId As String
    End Class

    ' The names Linux gives the CPUID leaf 1 EDX bits, bit 0 first ("" where the bit is reserved).
    Private ReadOnly EdxFlags() As String = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "",
        "sep", "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx", "fxsr", "sse",
        "sse2", "ss", "ht", "tm", "ia64", "pbe"}

    ''' <summary>
    ''' One Win32_Processor per physical package ("physical id") listed in the cpuinfo text.
    ''' </summary>
    Public Function ReadProcessors(ByVal CpuInfo As String) As List(Of Win32Processor)
        Dim Found As New List(Of Win32Processor)
        Dim Seen As New HashSet(Of String)
        For Each Block As String In CpuInfo.Replace(vbCr, "").Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim Fields As New Dictionary(Of String, String)
            For Each Line As String In Block.Split(CChar(vbLf))
                Dim Colon As Integer = Line.IndexOf(":"c)
                If Colon > 0 Then Fields(Line.Substring(0, Colon).Trim) = Line.Substring(Colon + 1).Trim
            Next
            If Not Fields.ContainsKey("cpu family") Then Continue For
            Dim Package As String = If(Fields.ContainsKey("physical id"), Fields("physical id"), "0")
            If Not Seen.Add(Package) Then Continue For

            Dim Family As Integer = Integer.Parse(Fields("cpu family"))
            Dim Model As Integer = Integer.Parse(Fields("model"))
            Dim Stepping As Integer = If(Fields.ContainsKey("stepping"), Integer.Parse(Fields("stepping")), 0)
            Dim Eax As Integer = Stepping Or ((Model And &HF) << 4) Or (Math.Min(Family, 15) << 8) Or
                                 (((Model >> 4) And &HF) << 16) Or (Math.Max(Family - 15, 0) << 20)
            Dim Flags As New HashSet(Of String)(If(Fields.ContainsKey("flags"), Fields("flags"), "").Split(" "c))
            Dim Edx As UInteger = 0
            For Bit As Integer = 0 To 31
                If EdxFlags(Bit) <> "" AndAlso Flags.Contains(EdxFlags(Bit)) Then Edx = Edx Or (1UI << Bit)
            Next
            Found.Add(New Win32Processor With {.ProcessorId = Edx.ToString("X8") & Eax.ToString("X8")})
        Next
        Return Found
    End Function
End Module
