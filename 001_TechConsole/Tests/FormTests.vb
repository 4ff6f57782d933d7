Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

Public Class FormTests

    ' Where frmConnections looks for the network tool (MONO_IOMAP=all).
    Const ToolDir As String = "/Program Files/DALSALORApps/NetworkConfig/"

    ''' <summary>
    ''' Looks the control up as a non-public instance property rather than a field, since Visual
    ''' Basic exposes WithEvents controls as properties; a wrong name makes GetProperty return
    ''' Nothing and the call throw.
    ''' </summary>
    Private Shared Function Field(Of T)(ByVal form As Object, ByVal name As String) As T
        Return CType(form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), T)
    End Function

    ''' <summary>
    ''' PerformClick runs the item's Click handlers directly, so no form has to be shown first.
    ''' </summary>
    Private Shared Sub Click(ByVal form As Form, ByVal item As String)
        Field(Of MenuItem)(form, item).PerformClick()
    End Sub

    ' The main form's password box, as frmConnections reaches it (its default instance).
    Private Shared Function Password() As TextBox
        ' A New frmMain would hold a separate text box, so this goes through the generated
        ' My.Forms collection, whose frmMain property returns the one shared instance.
        Dim forms = Assembly.GetAssembly(GetType(frmMain)).GetType("TechConsole.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Return Field(Of TextBox)(forms.GetType().GetProperty("frmMain").GetValue(forms), "txtPassword")
    End Function

    ' Runs OK or Cancel on the Connections screen with the stand-in tool in place and returns its log.
    Private Shared Function Connections(ByVal opt As String, ByVal item As String) As String
        ' Copying with overwrite and deleting the old log make the returned text hold only this
        ' call's runs; Nothing means the tool never ran.
        Directory.CreateDirectory(ToolDir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NetworkConfig.exe"), ToolDir & "NetworkConfig.exe", True)
        File.Delete(ToolDir & "NetworkConfig.log")
        Dim f As New frmConnections
        ' With opt Nothing the radio buttons keep their designer defaults.
        If opt IsNot Nothing Then Field(Of RadioButton)(f, opt).Checked = True
        ' Filling the password before the click and expecting it empty afterwards checks that OK
        ' and Cancel both clear it.
        Password().Text = "secret"
        Click(f, item)
        Assert.Equal("", Password().Text)
        Return If(File.Exists(ToolDir & "NetworkConfig.log"), File.ReadAllText(ToolDir & "NetworkConfig.log"), Nothing)
    End Function

    <Fact>
    Public Sub NetworksTickFillsLinesFromSystemStateAndRegistry()
        ' These two values, 1 and 0, are the ones expected on the Network and Wifi lines below.
        Registry.LocalMachine.CreateSubKey("Comm\LANNDS1\Parms\Tcpip").SetValue("EnableDHCP", 1)
        Registry.LocalMachine.CreateSubKey("Comm\NPME\JEDI10_1\Parms\TcpIp").SetValue("EnableDHCP", 0)
        ' With interfaces eth0 and wlan0 up, the expected lines become "Connections Found: 2" and
        ' "WiFi: eth0 / wlan0"; with none, "Connections Found: 0" and "None".
        Dim up = (From n In NetworkInterface.GetAllNetworkInterfaces()
                  Where n.OperationalStatus = OperationalStatus.Up AndAlso n.NetworkInterfaceType <> NetworkInterfaceType.Loopback
                  Select n.Name).ToArray()
        Dim names = If(up.Length > 0, String.Join(" / ", up), "None")
        Dim f As New frmNetworks
        Click(f, "mnuOn")
        Dim sw = Stopwatch.StartNew()
        ' The boxes are filled on a timer tick, which only runs while DoEvents pumps messages;
        ' five seconds bounds the wait.
        Do While Field(Of TextBox)(f, "txtConnectionCount").Text = "" AndAlso sw.ElapsedMilliseconds < 5000
            Application.DoEvents()
        Loop
        Click(f, "mnuOff")
        ' Box order must match the expected array, which Assert.Equal compares element by element.
        Dim lines = From t In {"txtConnectionCount", "txtAS", "txtGPRS", "txtWifi", "txtBT", "txt4Port", "txtDCHP", "txtwifidchp"} Select Field(Of TextBox)(f, t).Text
        Assert.Equal({"Connections Found: " & up.Length, "ActiveSync: None", "GPRS: None", "WiFi: " & names, "BlueTooth: None", "Ethernet: " & names, "Network: 1", "Wifi: 0"}, lines)
    End Sub

    <Fact>
    Public Sub OkWithDalsalorWiFiRunsToolWithoutArguments()
        ' The tool joins its arguments with spaces and appends a line feed, so no arguments log a
        ' bare vbLf.
        Assert.Equal(vbLf, Connections("optDALSALORWiFi", "mnuOK"))
    End Sub

    <Fact>
    Public Sub OkWithOtherWiFiRunsToolWithR()
        Assert.Equal("-r" & vbLf, Connections("optNonDALSALORWiFi", "mnuOK"))
    End Sub

    <Fact>
    Public Sub CancelRunsNoTool()
        Assert.Null(Connections(Nothing, "mnuCancel"))
    End Sub
End Class
