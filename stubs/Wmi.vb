' Stand-in for WMI (GetObject("winmgmts:")), which can't be had here: Module5's unqualified
' GetObject calls bind to this module. It answers from this machine's own network adapters and
' processors.
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Module Wmi
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        Return New WmiService
    End Function

    Public Class WmiService
        Public Function InstancesOf(ClassName As String) As List(Of Object)
            Dim found As New List(Of Object)
            If ClassName = "Win32_NetworkAdapterConfiguration" Then
                For Each nic In NetworkInterface.GetAllNetworkInterfaces()
                    If nic.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                    Dim mac = nic.GetPhysicalAddress().GetAddressBytes()
                    found.Add(New NetworkAdapterConfiguration With {
                        .IPEnabled = nic.OperationalStatus = OperationalStatus.Up AndAlso
                            nic.GetIPProperties().UnicastAddresses.Any(Function(a) a.Address.AddressFamily = AddressFamily.InterNetwork),
                        .MacAddress = String.Join(":", mac.Select(Function(b) b.ToString("X2")))})
                Next
            ElseIf ClassName = "Win32_Processor" Then
                ' Blocks of /proc/cpuinfo, one a processor; a "Serial" line is its id where the
                ' machine gives one.
                For Each block In File.ReadAllText("/proc/cpuinfo").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim serial = block.Split(CChar(vbLf)).FirstOrDefault(Function(l) l.StartsWith("Serial"))
                    found.Add(New Processor With {.ProcessorId = serial?.Split(":"c)(1).Trim()})
                Next
            End If
            Return found
        End Function
    End Class

    Public Class NetworkAdapterConfiguration
        Public Property IPEnabled As Boolean
        Public Property MacAddress As String
    End Class

    Public Class Processor
        Public Property ProcessorId As String
    End Class
End Module
