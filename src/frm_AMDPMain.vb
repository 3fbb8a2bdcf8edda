' Lets a technician point a print client at a print server derived from this PC's IPv4 address.
' The server address is derived from the selected local address and pinged whenever the selection
' changes. Buttons then write it into two XML config files as a tcp URI and into a TCP/IP printer
' port's registry HostName, restarting the Spooler service after the registry write. Each write is
' followed by a read-back into the form, so the shown values come from the files or registry
' rather than from the input.
Imports System.Net
Imports System.Net.Sockets
Imports System.Xml
Imports System.ServiceProcess

Public Class frm_AMDPMain
    ''' <summary>
    ''' Full path of the installed client's config file, set in Load and read by
    ''' CheckConfigFileExist, btn_updateip_Click and btn_getip_Click.
    ''' </summary>
    Dim amdpconfigfile As String

    Private Sub frm_AMDPMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs before amdpconfigfile is assigned. The first selection change here already fills
        ' txt_IP and txt_printerserverip and pings the server.
        Load_allip()
        '32 bit
        amdpconfigfile = "C:\Program Files (x86)\Fuji Xerox (Hong Kong) Ltd\AMDP Print Client\AMDP Print Client.exe.config"

        txt_config.Text = amdpconfigfile
        If CheckConfigFileExist() = False Then
            MsgBox("No config found")
        End If
    End Sub

    Private Sub Load_allip()
        Dim hostname = Dns.GetHostName()
        Dim IPs = Dns.GetHostEntry(hostname).AddressList
        For Each ip In IPs
            ' Only IPv4 addresses are listed, so the split in getPrinterServerIP always finds four
            ' parts. An address already listed is not added again.
            If ip.AddressFamily = AddressFamily.InterNetwork AndAlso Not ltb_IP.Items.Contains(ip.ToString()) Then ltb_IP.Items.Add(ip.ToString())
        Next
        ' Advances the selection one step and wraps from the last item back to the first. On first
        ' load the index is -1, so it moves to 0. Each change raises SelectedIndexChanged, which
        ' recomputes and pings the server.
        If ltb_IP.SelectedIndex = ltb_IP.Items.Count - 1 Then
            ltb_IP.SelectedIndex = 0
        Else
            ltb_IP.SelectedIndex += 1
        End If
    End Sub

    Private Sub frm_AMDPMain_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' Clicking the form cycles to the next local address.
        Load_allip()
    End Sub

    Private Sub ltb_IP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ltb_IP.SelectedIndexChanged

        ' Every new selection flows through here, so txt_printerserverip always follows the chosen
        ' local address.
        txt_IP.Text = ltb_IP.SelectedItem.ToString()

        txt_printerserverip.Text = getPrinterServerIP()
        getPrinterServerStatus()
    End Sub

    Private Function getPrinterServerIP() As String
        Dim ipstr As String = txt_IP.Text
        Dim ipArr() As String
        ipArr = ipstr.Split(".")
        Return ipArr(0) + "." + ipArr(1) + "." + ipArr(2) + ".232"
    End Function

    Private Sub btn_getAMDP_Click(sender As Object, e As EventArgs) Handles btn_getAMDP.Click
        Dim doc As New XmlDocument
        ' Uses the XML file next to this program, not the installed config at amdpconfigfile.
        doc.Load(Application.StartupPath + "\AMDP Print Client.exe.xml")

        Dim node As XmlNode = doc.SelectSingleNode("/configuration/userSettings/ClientProgram.My.MySettings/setting[@name='MONITOR_AGENT_URI_1']")
        If node IsNot Nothing Then
            ' The setting's first child holds the value, so its text is the stored URI.
            txt_configip.Text = node.ChildNodes(0).InnerText
        Else
            MsgBox("no find")
        End If
    End Sub

    Private Sub FixAMPD_Click(sender As Object, e As EventArgs) Handles FixAMPD.Click
        Dim doc As New XmlDocument
        doc.Load(Application.StartupPath + "\AMDP Print Client.exe.xml")

        Dim node As XmlNode = doc.SelectSingleNode("/configuration/userSettings/ClientProgram.My.MySettings/setting[@name='MONITOR_AGENT_URI_1']")
        Dim printerip As String = txt_printerserverip.Text
        If node IsNot Nothing Then
            node.ChildNodes(0).InnerText = "tcp://" + printerip + ":30001"
        Else
            MsgBox("no find")
        End If
        ' The document is saved whether or not the setting was found, then read back to show the
        ' stored value.
        doc.Save(Application.StartupPath + "\AMDP Print Client.exe.xml")
        btn_getAMDP_Click(sender, e)
    End Sub
    Private Sub btn_updateip_Click(sender As Object, e As EventArgs) Handles btn_updateip.Click
        Dim doc As New XmlDocument
        ' Same edit as FixAMPD_Click, but applied to the installed config file.
        doc.Load(amdpconfigfile)

        Dim node As XmlNode = doc.SelectSingleNode("/configuration/userSettings/ClientProgram.My.MySettings/setting[@name='MONITOR_AGENT_URI_1']")
        Dim printerip As String = txt_printerserverip.Text
        If node IsNot Nothing Then
            node.ChildNodes(0).InnerText = "tcp://" + printerip + ":30001"
        Else
            MsgBox("no find")
        End If
        doc.Save(amdpconfigfile)
        ' Reads the installed file back so txt_configip shows what was saved.
        btn_getip_Click(sender, e)
    End Sub

    Private Sub btn_getval_click(sender As Object, e As EventArgs) Handles btn_getval.Click
        ' Registry.GetValue returns Nothing when the key is absent, leaving the text box empty.
        Dim hostname As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\ControlSet001\Control\Print\Monitors\Standard TCP/IP Port\Ports\FXPrintPort", "HostName", Nothing)
        txt_regvalue.Text = hostname
    End Sub

    Private Sub btn_updateprinter_Click(sender As Object, e As EventArgs) Handles btn_updateprinter.Click
        Dim RegKey As Microsoft.Win32.RegistryKey
        ' Opened writable, as SetValue requires.
        RegKey = My.Computer.Registry.LocalMachine.OpenSubKey("SYSTEM\ControlSet001\Control\Print\Monitors\Standard TCP/IP Port\Ports\FXPrintPort", True)
        RegKey.SetValue("HostName", txt_printerserverip.Text)
        RegKey.Close()
        ' Restarts the Spooler service before reading the value back and confirming.
        btn_service_click(sender, e)
        btn_getval_click(sender, e)
        MsgBox("Fix")
    End Sub

    Private Sub btn_service_click(sender As Object, e As EventArgs) Handles btn_service.Click
        Using controller As New ServiceController("Spooler")
            ' A stopped or stopping service is started once it has reached Stopped; a running one is
            ' stopped first. Start on a service that is not Stopped throws. WaitForStatus has no
            ' timeout and blocks the form.
            If controller.Status.Equals(ServiceControllerStatus.Stopped) Or controller.Status.Equals(ServiceControllerStatus.StopPending) Then
                controller.WaitForStatus(ServiceControllerStatus.Stopped)
                controller.Start()
            Else
                controller.Stop()
                controller.WaitForStatus(ServiceControllerStatus.Stopped)
                controller.Start()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Has no declared return type, so it returns a boxed Boolean that Load compares with False.
    ''' </summary>
    Private Function CheckConfigFileExist()
        If My.Computer.FileSystem.FileExists(amdpconfigfile) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub getPrinterServerStatus()
        ' A synchronous ping with the default timeout, so an unreachable server holds the form
        ' until it expires.
        If My.Computer.Network.Ping(txt_printerserverip.Text) Then
            lbl_printerstatus.Text = "Online"
            lbl_printerstatus.ForeColor = Color.Green
        Else
            lbl_printerstatus.Text = "Offline"
            lbl_printerstatus.ForeColor = Color.Red
        End If

    End Sub
    Private Sub btn_getip_Click(sender As Object, e As EventArgs) Handles btn_getip.Click
        Dim doc As New XmlDocument
        ' Depends on Load having set amdpconfigfile.
        doc.Load(amdpconfigfile)

        Dim node As XmlNode = doc.SelectSingleNode("/configuration/userSettings/ClientProgram.My.MySettings/setting[@name='MONITOR_AGENT_URI_1']")
        If node IsNot Nothing Then
            txt_configip.Text = node.ChildNodes(0).InnerText
        Else
            MsgBox("no find")
        End If
    End Sub


End Class
