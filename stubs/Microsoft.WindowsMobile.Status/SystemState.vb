' Stand-in for the handheld's status API (Microsoft.WindowsMobile.Status.SystemState, the root
' namespace): the connection counts and descriptions frmNetworks reads, answered from this
' machine's network interfaces. Network connections are the interfaces that are up, loopback
' aside; desktop (ActiveSync), cellular and Bluetooth connections are none here.
Imports System.Net.NetworkInformation

Public Class SystemState

    Private Shared Function Names() As String()
        Return (From n In NetworkInterface.GetAllNetworkInterfaces()
                Where n.OperationalStatus = OperationalStatus.Up AndAlso n.NetworkInterfaceType <> NetworkInterfaceType.Loopback
                Select n.Name).ToArray()
    End Function

    Public Shared ReadOnly Property ConnectionsNetworkCount() As Integer
        Get
            Return Names().Length
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionsNetworkDescriptions() As String
        Get
            Return String.Join(";", Names())
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionsNetworkAdapters() As String
        Get
            Return String.Join(";", Names())
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionsCount() As Integer
        Get
            Return ConnectionsNetworkCount ' the desktop, cellular and Bluetooth counts are 0
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionsDesktopCount() As Integer
        Get
            Return 0
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionsDesktopDescriptions() As String
        Get
            Return ""
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionsCellularCount() As Integer
        Get
            Return 0
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionsCellularDescriptions() As String
        Get
            Return ""
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionsBluetoothCount() As Integer
        Get
            Return 0
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionsBluetoothDescriptions() As String
        Get
            Return ""
        End Get
    End Property
End Class
