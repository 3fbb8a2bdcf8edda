Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.ServiceProcess
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

' Each test shows the program's window as its start does, in a new empty working folder, and
' clicks its controls. Every message box that opens is closed and its text kept in messages.
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Forward-slash form of the installed config path; as a relative path on Linux it lands under
    ''' the working folder set in the constructor, and the test at 170 links the backslash spelling
    ''' to it.
    ''' </summary>
    Const installedConfig = "C:/Program Files (x86)/Fuji Xerox (Hong Kong) Ltd/AMDP Print Client/AMDP Print Client.exe.config"
    Const portKey = "HKEY_LOCAL_MACHINE\SYSTEM\ControlSet001\Control\Print\Monitors\Standard TCP/IP Port\Ports\FXPrintPort"

    ''' <summary>
    ''' Sample config shipped beside the test binaries, which tests copy into the places the program
    ''' reads.
    ''' </summary>
    Private ReadOnly sample As String = Path.Combine(Application.StartupPath, "AMDP Print Client.exe.config")
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer, so its Tick runs on the UI thread and still fires while a modal
    ''' message box runs its own loop, every 100 ms.
    ''' </summary>
    Private ReadOnly dismisser As New Timer With {.Interval = 100}
    Private form As frm_AMDPMain

    Public Sub New()
        ' xUnit builds a new instance per test, so each test gets its own empty temporary working
        ' folder and relative paths never collide between tests.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        AddHandler dismisser.Tick, AddressOf DismissMessageBoxes
        ' Started before any window exists, so a box opened while the form loads is also closed.
        dismisser.Start()
    End Sub

    Private Function ShowForm() As frm_AMDPMain
        form = New frm_AMDPMain()
        form.Show()
        Return form
    End Function

    Private Shared Function OpenMessageBoxes() As List(Of Form)
        ' Message boxes are found by type name, and their text is read through the non-public
        ' field msgbox_text at 90.
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
    End Function

    Private Sub DismissMessageBoxes(sender As Object, e As EventArgs)
        For Each box In OpenMessageBoxes()
            messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
            box.Close()
        Next
    End Sub

    ''' <summary>
    ''' Captures what click writes to standard output, such as the service lines, and restores the
    ''' previous writer even if click throws.
    ''' </summary>
    Private Shared Function ConsoleLinesOf(click As Action) As String()
        Dim output As New StringWriter()
        Dim original = Console.Out
        Console.SetOut(output)
        Try
            click()
        Finally
            Console.SetOut(original)
        End Try
        ' Output "Service Spooler stopped" and "Service Spooler started", each followed by a
        ' newline, becomes two entries, with the empty tail dropped.
        Return output.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' form stays Nothing when a test fails before showing a window.
        form?.Close()
        dismisser.Dispose()
    End Sub

    <Fact>
    Public Sub StartOpensTheWindowWithTheConfigPathAndTheFirstAddressWithItsServer()
        ' The program's own start; its windows are closed once no message box is open.
        AddHandler dismisser.Tick, Sub()
                                       ' The handler added in the constructor runs first on each
                                       ' tick; skipping ticks while a box is open lets its text be
                                       ' recorded before the program's windows go.
                                       If OpenMessageBoxes().Any() Then Return
                                       ' Copied with ToList because closing a window changes
                                       ' OpenForms during the loop.
                                       For Each window In Application.OpenForms.Cast(Of Form)().ToList()
                                           ' Kept so the assertions can read the main window after
                                           ' the entry point returns.
                                           If TypeOf window Is frm_AMDPMain Then form = window
                                           window.Close()
                                       Next
                                   End Sub
        ' Blocks until every window of the program is closed by the handler above.
        GetType(frm_AMDPMain).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})

        Assert.Equal("C:\Program Files (x86)\Fuji Xerox (Hong Kong) Ltd\AMDP Print Client\AMDP Print Client.exe.config", form.txt_config.Text)
        Assert.Equal("10.77.0.5", form.ltb_IP.SelectedItem)
        Assert.Equal("10.77.0.232", form.txt_printerserverip.Text)
        Assert.Equal("Offline", form.lbl_printerstatus.Text)
        Assert.Equal(Color.Red, form.lbl_printerstatus.ForeColor)
        Assert.Equal({"No config found"}, messages)
    End Sub

    <Fact>
    Public Sub PickingAnAddressPingsItsServerAndAClickOnTheFormMovesOn()
        Dim form = ShowForm()
        form.ltb_IP.Items.Add("127.0.0.1")
        form.ltb_IP.SelectedIndex = 1

        Assert.Equal("127.0.0.232", form.txt_printerserverip.Text)
        Assert.Equal("Online", form.lbl_printerstatus.Text)
        Assert.Equal(Color.Green, form.lbl_printerstatus.ForeColor)

        ' OnClick is protected, so it is invoked by reflection to raise Click on the form itself.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {EventArgs.Empty})

        Assert.Equal(0, form.ltb_IP.SelectedIndex)
        Assert.Equal("10.77.0.232", form.txt_printerserverip.Text)
        Assert.Equal("Offline", form.lbl_printerstatus.Text)
    End Sub

    <Fact>
    Public Sub FixAmpdConfigWritesTheServerBesideTheProgramAndReadsItBack()
        Dim besideProgram = Path.Combine(Application.StartupPath, "AMDP Print Client.exe.xml")
        ' Overwrite is needed because StartupPath, unlike the working folder, is shared by all
        ' tests.
        File.Copy(sample, besideProgram, True)
        Dim form = ShowForm()

        form.FixAMPD.PerformClick()

        Assert.Contains("<value>tcp://10.77.0.232:30001</value>", File.ReadAllText(besideProgram))
        Assert.Equal("tcp://10.77.0.232:30001", form.txt_configip.Text)

        ' A config without the value, so the second click has nothing to find.
        File.WriteAllText(besideProgram, "<configuration />")
        form.FixAMPD.PerformClick()

        Assert.Equal({"No config found", "no find", "no find"}, messages)
    End Sub

    <Fact>
    Public Sub UpdateTheIpWritesTheServerIntoTheInstalledConfigAndReadsItBack()
        Directory.CreateDirectory(Path.GetDirectoryName(installedConfig))
        File.Copy(sample, installedConfig)
        ' The link's name is the backslash path as one file name in the working folder, pointing
        ' at the real file.
        Process.Start("ln", "-s """ & installedConfig & """ """ & installedConfig.Replace("/", "\") & """").WaitForExit()
        Dim form = ShowForm()

        form.btn_updateip.PerformClick()

        Assert.Contains("<value>tcp://10.77.0.232:30001</value>", File.ReadAllText(installedConfig))
        Assert.Equal("tcp://10.77.0.232:30001", form.txt_configip.Text)
        ' With the installed config present, not even "No config found" appears.
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub UpdateThePrinterSetsThePortHostNameAndRestartsTheSpooler()
        ' Seeded with another host so the assertion shows the write.
        Registry.SetValue(portKey, "HostName", "127.0.0.1")
        Dim form = ShowForm()

        Dim lines = ConsoleLinesOf(Sub() form.btn_updateprinter.PerformClick())

        Assert.Equal("10.77.0.232", Registry.GetValue(portKey, "HostName", Nothing))
        Assert.Equal("10.77.0.232", form.txt_regvalue.Text)
        Assert.Equal({"Service Spooler stopped", "Service Spooler started"}, lines)
        Assert.Equal({"No config found", "Fix"}, messages)
    End Sub

    <Fact>
    Public Sub RestartPrinterServiceStopsARunningSpoolerAndOnlyStartsAStoppedOne()
        Dim form = ShowForm()
        ' Status is shared per service name, so this instance sees the form's changes, and its
        ' Stop changes what the form sees.
        Dim spooler As New ServiceController("Spooler")

        Assert.Equal({"Service Spooler stopped", "Service Spooler started"}, ConsoleLinesOf(Sub() form.btn_service.PerformClick()))
        spooler.Stop()
        ' A stopped spooler only gets started.
        Assert.Equal({"Service Spooler started"}, ConsoleLinesOf(Sub() form.btn_service.PerformClick()))
        Assert.Equal(ServiceControllerStatus.Running, spooler.Status)
    End Sub
End Class
