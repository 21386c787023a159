' WMI stand-in (stub, not the product's code): answers VEL3's
'     objWMI = GetObject("winmgmts:\\.\root\cimv2") : objWMI.ExecQuery("Select * from Win32_Processor")
' (user_Log_in_Module.user_und_rechner_daten) where WMI does not exist.
' Mono's Microsoft.VisualBasic.Interaction.GetObject(PathName) hands a moniker to Marshal.BindToMoniker, which Mono
' does not implement (-> "Cannot create ActiveX component."); only GetObject("", Class) and CreateObject look for a class
' by ProgId. So this module sits in namespace VEL3, where the compiler binds VEL3's unqualified GetObject call before the
' imported Microsoft.VisualBasic one. It hands every call on to Interaction.GetObject first (real WMI on Windows) and
' answers "winmgmts:" itself only when that fails: Win32_Processor (DeviceID, Name, MaxClockSpeed) from /proc/cpuinfo.

Namespace Global.VEL3

    Public Module WMI_GetObject

        Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
            Try
                Return Microsoft.VisualBasic.Interaction.GetObject(PathName, [Class])
            Catch ex As Exception
                If PathName Is Nothing OrElse Not PathName.ToLower.StartsWith("winmgmts:") Then Throw
                Return New SWbemServices
            End Try
        End Function

    End Module

    ' the WMI service of this machine (root\cimv2)
    Public Class SWbemServices

        Public Function ExecQuery(strQuery As String) As Object
            Dim m As Match = Regex.Match(strQuery, "^\s*select\s+\*\s+from\s+(\w+)\s*$", RegexOptions.IgnoreCase)
            If Not m.Success OrElse m.Groups(1).Value.ToLower <> "win32_processor" Then
                Throw New NotSupportedException("WMI stand-in answers only Select * from Win32_Processor : " & strQuery)
            End If
            Return Win32_Processor.Alle()
        End Function

    End Class

    ' one entry per CPU package (physical id), as WMI's Win32_Processor lists them
    Public Class Win32_Processor

        Public Property DeviceID As String
        Public Property Name As String
        Public Property MaxClockSpeed As UInteger

        Public Shared Function Alle() As List(Of Win32_Processor)
            Dim liste As New List(Of Win32_Processor)
            Dim ids As New List(Of String)
            Dim werte As New Dictionary(Of String, String)
            ' a blank line closes the block of one logical processor
            For Each zeile As String In File.ReadAllLines("/proc/cpuinfo").Concat({""})
                Dim i As Integer = zeile.IndexOf(":"c)
                If i > 0 Then
                    werte(zeile.Substring(0, i).Trim) = zeile.Substring(i + 1).Trim
                ElseIf werte.Count > 0 Then
                    Dim id As String = If(werte.ContainsKey("physical id"), werte("physical id"), "0")
                    If Not ids.Contains(id) Then
                        ids.Add(id)
                        Dim cpu As New Win32_Processor
                        cpu.DeviceID = "CPU" & (ids.Count - 1)
                        cpu.Name = If(werte.ContainsKey("model name"), werte("model name"), "")
                        cpu.MaxClockSpeed = MaxMHz(werte)
                        liste.Add(cpu)
                    End If
                    werte.Clear()
                End If
            Next
            Return liste
        End Function

        ' cpufreq's maximum (kHz) where the kernel has it, else the clock /proc/cpuinfo reports
        Private Shared Function MaxMHz(werte As Dictionary(Of String, String)) As UInteger
            Dim f As String = "/sys/devices/system/cpu/cpu" & If(werte.ContainsKey("processor"), werte("processor"), "0") & "/cpufreq/cpuinfo_max_freq"
            If File.Exists(f) Then Return CUInt(CLng(File.ReadAllText(f).Trim) \ 1000)
            If werte.ContainsKey("cpu MHz") Then Return CUInt(Math.Round(Double.Parse(werte("cpu MHz"), Globalization.CultureInfo.InvariantCulture)))
            Return 0
        End Function

    End Class

End Namespace
