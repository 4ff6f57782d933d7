' Polls the device's connection state once a second while its timer runs, and shows the results as
' text. The display has a total connection count, then descriptions for desktop sync, cellular,
' Wi-Fi, Bluetooth and network adapters, then the EnableDHCP registry value of two adapters. The
' menu turns polling on and off; exit also stops it and hides the form. Each helper returns "None"
' when its count is zero; otherwise it returns the semicolon-separated list from SystemState.
Imports Microsoft.Win32
Imports Microsoft.WindowsMobile
Public Class frmNetworks

    Private Sub mnuOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOn.Click
        Timer1.Enabled = True
        ' Ticks every 1000 ms, so the labels refresh each second until mnuOff or mnuExit disables
        ' the timer.
        Timer1.Interval = 1000

    End Sub
    Private Sub mnuOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOff.Click
        Timer1.Enabled = False
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Timer1.Enabled = False
        ' Hide keeps the form instance alive for reuse, and the timer was stopped first so no
        ' ticks update it while hidden.
        Me.Hide()

    End Sub
    'Current Connections

    Function WIFIConnection() As String
        If Status.SystemState.ConnectionsNetworkCount > 0 Then
            ' Separators are made readable: descriptions "A;B" display as "A / B".
            Return Replace(Status.SystemState.ConnectionsNetworkDescriptions, ";", " / ")
        Else
            Return "None"
        End If
    End Function

    Function ActiveSyncConnection() As String
        If Status.SystemState.ConnectionsDesktopCount > 0 Then
            Return Replace(Status.SystemState.ConnectionsDesktopDescriptions, ";", " / ")
        Else
            Return "None"
        End If
    End Function
    Function CellularConnection() As String
        If Status.SystemState.ConnectionsCellularCount > 0 Then
            Return Replace(Status.SystemState.ConnectionsCellularDescriptions, ";", " / ")
        Else
            Return "None"
        End If
    End Function
    Function BlueToothConnection() As String
        If Status.SystemState.ConnectionsBluetoothCount > 0 Then
            Return Replace(Status.SystemState.ConnectionsBluetoothDescriptions, ";", " / ")
        Else
            Return "None"
        End If
    End Function
    Function NetworkConnection() As String
        If Status.SystemState.ConnectionsNetworkCount <> 0 Then
            ' Reads adapter names rather than descriptions, gated on the same network count that
            ' WIFIConnection checks.
            Return Replace(Status.SystemState.ConnectionsNetworkAdapters, ";", " / ")
        Else
            Return "None"
        End If
    End Function
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        txtConnectionCount.Text = "Connections Found: " & Status.SystemState.ConnectionsCount
        txtAS.Text = "ActiveSync: " & ActiveSyncConnection()
        txtGPRS.Text = "GPRS: " & CellularConnection()
        txtWifi.Text = "WiFi: " & WIFIConnection()
        txtBT.Text = "BlueTooth: " & BlueToothConnection()
        txt4Port.Text = "Ethernet: " & NetworkConnection()
        Dim regKey As RegistryKey
        ' CreateSubKey opens the key, creating it if absent. If EnableDHCP is missing, GetValue
        ' returns Nothing, and & then shows only the label prefix.
        regKey = Registry.LocalMachine.CreateSubKey("Comm\LANNDS1\Parms\Tcpip")
        txtDCHP.Text = "Network: " & regKey.GetValue("EnableDHCP")
        ' The handle is released before regKey is reused for the second adapter's key.
        regKey.Close()
        regKey = Registry.LocalMachine.CreateSubKey("Comm\NPME\JEDI10_1\Parms\TcpIp")
        txtwifidchp.Text = "Wifi: " & regKey.GetValue("EnableDHCP")
        regKey.Close()

    End Sub
End Class
