' Stand-in for WMI's GetObject("winmgmts:"), which fails here ("Cannot create ActiveX
' component"). As a module function of the program it takes the program's GetObject call in place
' of Interaction.GetObject. Win32_Processor instances are read from this machine's /proc/cpuinfo.
Imports System.Globalization

Public Module WmiStandIn

    Public Function GetObject(ByVal PathName As String) As Object
        Return New WmiService()
    End Function

    Public Class WmiService
        ''' <summary>One Win32_Processor object for each processor that /proc/cpuinfo lists.</summary>
        Public Function InstancesOf(ByVal className As String) As List(Of Win32Processor)
            If className <> "Win32_Processor" Then Throw New NotSupportedException(className)
            Dim processors As New List(Of Win32Processor)
            Dim fields As Dictionary(Of String, String) = Nothing
            For Each line As String In IO.File.ReadAllLines("/proc/cpuinfo").Concat(New String() {""})
                Dim pair() As String = line.Split(New Char() {":"c}, 2)
                If pair.Length = 2 Then
                    If fields Is Nothing Then fields = New Dictionary(Of String, String)
                    fields(pair(0).Trim()) = pair(1).Trim()
                ElseIf fields IsNot Nothing Then
                    processors.Add(New Win32Processor(fields))
                    fields = Nothing
                End If
            Next
            Return processors
        End Function
    End Class

    Public Class Win32Processor
        ' CPUID leaf 1 EDX feature bits, in bit order, by the names /proc/cpuinfo gives them.
        Private Shared ReadOnly EdxFlags() As String = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "", "sep",
            "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}

        ''' <summary>As Windows gives it: CPUID leaf 1 EDX then EAX (the processor signature), 16 hex digits.</summary>
        Public ReadOnly Property ProcessorId() As String

        Public Sub New(ByVal fields As Dictionary(Of String, String))
            Dim family As UInteger = Number(fields, "cpu family")
            Dim model As UInteger = Number(fields, "model")
            Dim signature As UInteger = (Number(fields, "stepping") And &HFUI) Or ((model And &HFUI) << 4) Or
                (Math.Min(family, 15UI) << 8) Or (((model >> 4) And &HFUI) << 16) Or ((Math.Max(family, 15UI) - 15UI) << 20)
            Dim features As UInteger = 0
            Dim flags As String = Nothing
            fields.TryGetValue("flags", flags)
            Dim present As New HashSet(Of String)(If(flags, "").Split(" "c))
            For bit As Integer = 0 To 31
                If EdxFlags(bit) <> "" AndAlso present.Contains(EdxFlags(bit)) Then features = features Or (1UI << bit)
            Next
            ProcessorId = features.ToString("X8") & signature.ToString("X8")
        End Sub

        Private Shared Function Number(ByVal fields As Dictionary(Of String, String), ByVal name As String) As UInteger
            Dim text As String = Nothing
            Dim value As UInteger = 0
            If fields.TryGetValue(name, text) Then UInteger.TryParse(text, NumberStyles.Integer, CultureInfo.InvariantCulture, value)
            Return value
        End Function
    End Class

End Module
