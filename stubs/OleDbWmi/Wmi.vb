' Stand-in, for the Mono build only, for WMI (System.Management), which Mono lacks: its
' ManagementClass.GetInstances throws. These types stand in the global namespace, before the
' program's Imports System.Management. Only Win32_NetworkAdapterConfiguration is answered, from
' this machine's network interfaces, loopback aside: IPEnabled, IPAddress (IPv4 first) and
' MacAddress as WMI writes it (02:FC:00:00:00:01).
Imports System.Collections
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Public Class ManagementClass
    Private ReadOnly path As String

    Public Sub New(ByVal path As String)
        Me.path = path
    End Sub

    Public Function GetInstances() As ManagementObjectCollection
        If path <> "Win32_NetworkAdapterConfiguration" Then Throw New NotSupportedException("WMI class " & path)
        Dim r As New ManagementObjectCollection
        For Each nic In NetworkInterface.GetAllNetworkInterfaces()
            If nic.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
            Dim ips = nic.GetIPProperties().UnicastAddresses.Select(Function(a) a.Address).
                OrderBy(Function(a) If(a.AddressFamily = AddressFamily.InterNetwork, 0, 1)).Select(Function(a) a.ToString).ToArray
            Dim enabled = nic.OperationalStatus = OperationalStatus.Up AndAlso ips.Length > 0
            r.Items.Add(New ManagementObject(New Dictionary(Of String, Object) From {
                {"IPEnabled", enabled},
                {"IPAddress", If(enabled, ips, Nothing)},
                {"MacAddress", String.Join(":", nic.GetPhysicalAddress().GetAddressBytes().Select(Function(b) b.ToString("X2")))}}))
        Next
        Return r
    End Function
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable
    Friend ReadOnly Items As New List(Of ManagementObject)

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.GetEnumerator()
    End Function
End Class

Public Class ManagementObject
    Private ReadOnly props As Dictionary(Of String, Object)

    Friend Sub New(ByVal props As Dictionary(Of String, Object))
        Me.props = props
    End Sub

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return props(propertyName)
        End Get
    End Property
End Class
