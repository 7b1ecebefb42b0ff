''' <summary>
''' This machine's processor identifier as Windows reports it (Win32_Processor.ProcessorId): the
''' CPUID feature word (EDX) and signature word (EAX) of leaf 1 as 16 hex digits.
''' </summary>
Module HIU
    ' Bits 0 to 31 of the CPUID leaf-1 EDX word, by the flag names /proc/cpuinfo uses.
    Private ReadOnly BitsEDX As String() = ("fpu vme de pse tsc msr pae mce cx8 apic - sep mtrr pge mca cmov " &
                                          "pat pse36 pn clflush - dts acpi mmx fxsr sse sse2 ss ht tm ia64 pbe").Split(" "c)

    Public ReadOnly Property PROCESSOR As String
        Get
            Try
                For Each mo In New System.Management.ManagementObjectSearcher("SELECT ProcessorId FROM Win32_Processor").Get()
                    Return CStr(mo("ProcessorId"))
                Next
            Catch
            End Try
            ' Without WMI (Mono), the same two words are rebuilt from the first processor in
            ' /proc/cpuinfo.
            If Not IO.File.Exists("/proc/cpuinfo") Then Return ""
            Dim info As New Dictionary(Of String, String)
            For Each line In IO.File.ReadAllLines("/proc/cpuinfo")
                If line.Trim() = "" Then Exit For
                Dim p = line.IndexOf(":"c)
                If p > 0 Then info(line.Substring(0, p).Trim()) = line.Substring(p + 1).Trim()
            Next
            Dim flags = If(info.ContainsKey("flags"), info("flags"), "").Split(" "c)
            Dim edx As UInteger = 0
            For i = 0 To 31
                If Array.IndexOf(flags, BitsEDX(i)) >= 0 Then edx = edx Or (1UI << i)
            Next
            Dim family = Val(If(info.ContainsKey("cpu family"), info("cpu family"), "0"))
            Dim model = Val(If(info.ContainsKey("model"), info("model"), "0"))
            Dim stepping = Val(If(info.ContainsKey("stepping"), info("stepping"), "0"))
            Dim eax As UInteger = CUInt(stepping) Or (CUInt(model) And 15UI) << 4 Or CUInt(Math.Min(family, 15)) << 8 Or
                                  (CUInt(model) >> 4) << 16 Or CUInt(Math.Max(family - 15, 0)) << 20
            Return edx.ToString("X8") & eax.ToString("X8")
        End Get
    End Property
End Module
