' The command interpreter on the shipped lab, driven as Enter drives it: a line typed
' after the prompt, then procfor_keyasci13.
<Collection("database")>
Public Class CommandTests
    ''' <summary>
    ''' xUnit builds a new instance per test, so each test gets a fresh frmroutsim and, through the
    ''' constructor, a fresh database; Collection("database") keeps these tests from running
    ''' alongside others in that collection.
    ''' </summary>
    Private ReadOnly frm As frmroutsim

    Public Sub New()
        FreshDatabase()
        ' The shipped lab: R1 (Router1, console password cisco, enable password class) with
        ' FastEthernet0/0 192.168.1.1 down and FastEthernet0/1, the PC WS1 (PC1) 192.168.1.10.
        expfilepath = "lab1.exp"
        gblnuserres = False
        frm = New frmroutsim()
        ' loadlab_click is private, so reflection calls it once expfilepath names the lab.
        GetType(frmroutsim).GetMethod("loadlab_click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        SetF("HistoryIndex", 1) : SetF("response", "nill")
        ' Every test starts at the user-mode prompt with the device name in front, as Router1>.
        AtPrompt(">")
    End Sub

    Private Sub SetF(name As String, value As Object)
        GetType(frmroutsim).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, value)
    End Sub

    Private Function GetF(name As String) As Object
        Return GetType(frmroutsim).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
    End Function

    ' A new prompt line (the console text only grows: Mono's box then keeps its selection right).
    Private Sub AtPrompt(pmt As String)
        SetF("prompt", pmt)
        ' The prompt is appended to the existing text, so the device name from the private device
        ' field comes before pmt, as in Router1#.
        frm.txtconsole.Text &= vbCrLf & GetF("device") & pmt
    End Sub

    ' Types line after the prompt and presses Enter; returns what the console shows after it.
    Private Function Enter(line As String) As String
        ' The line and its CRLF are written in one assignment before the Enter handler runs; only
        ' what the handler adds after that is returned, so a bare new prompt reads Router1>.
        Dim before As String = frm.txtconsole.Text & line & vbCrLf
        frm.txtconsole.Text = before
        Invoke("procfor_keyasci13")
        Return frm.txtconsole.Text.Substring(before.Length)
    End Function

    Private Shared Sub Has(part As String, text As String)
        ' The whole console text is in the failure message.
        Assert.True(text.Contains(part), "Expected """ & part & """ in:" & vbCrLf & text)
    End Sub

    Private Function Cell(sql As String) As Object
        ' Only the first column of the first row is read; the queried row must exist, since dr(0)
        ' throws when Read finds none.
        Dim dr As OleDbDataReader = New OleDbCommand(sql, con).ExecuteReader()
        dr.Read()
        Cell = dr(0)
        dr.Close()
    End Function

    ' Types a password (not echoed) at the "password:" prompt and presses Enter.
    Private Function Password(pw As String) As String
        Dim before As String = frm.txtconsole.Text & vbCrLf
        ' Each character goes to procto_passcheck as its character code, as typed keys would.
        For Each c As Char In pw
            Invoke("procto_passcheck", Asc(c))
        Next
        ' The console is reset to the text before typing plus CRLF, so the password never shows in
        ' it before Enter.
        frm.txtconsole.Text = before
        Invoke("procfor_keyasci13")
        Return frm.txtconsole.Text.Substring(before.Length)
    End Function

    Private Sub Invoke(name As String, ParamArray args() As Object)
        ' Calls a private method by reflection; an exception inside it arrives wrapped in
        ' TargetInvocationException.
        GetType(frmroutsim).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Sub

    <Fact>
    Public Sub ModesAndHostname()
        ' The enable password, read at the start, is asked for enable only.
        Invoke("proctoset_enablepass")
        ' An unreachable address at the user prompt still ends with a new prompt.
        Assert.EndsWith("Router1>", Enter("ping 10.9.9.9"))
        ' end at > changes nothing: the output stays and a new prompt follows.
        Assert.Equal("Router1>", Enter("end"))
        Assert.Equal("password:", Enter("enable"))
        Assert.Equal("Router1#", Password("class"))
        Assert.EndsWith(vbCrLf & "Router1(config)#", Enter("configure terminal"))
        ' hostname renames at once: the prompt shows R2 and routervariables column R1 holds it.
        Assert.Equal("R2(config)#", Enter("hostname R2"))
        Assert.Equal("R2", Cell("select R1 from routervariables where Config_Variable = 'HostName'"))
        Assert.Equal("R2(config-if)#", Enter("interface FastEthernet0/0"))
        Assert.Equal("FastEthernet0/0", GetF("interface_type"))
        Enter("exit")
        ' The short fa 0/1.10 form opens a subinterface, with its own config-subif prompt.
        Assert.Equal("R2(config-subif)#", Enter("interface fa 0/1.10"))
        Enter("exit")
        Assert.Equal("R2(config-router)#", Enter("router rip"))
        Assert.Equal("rip", GetF("prot_used"))
        ' exit at > ends the session at the opening message.
        AtPrompt(">")
        ' Typed without Enter because the console is reset to the opening message, shorter than
        ' the text before, so Enter's Substring would fail.
        frm.txtconsole.Text &= "exit" & vbCrLf
        Invoke("procfor_keyasci13")
        Assert.Equal("Press ""Enter"" to start", frm.txtconsole.Text)
    End Sub

    <Fact>
    Public Sub AddressAndNoShutdownShowInThePagedRunningConfig()
        AtPrompt("#")
        Enter("configure terminal")
        Enter("interface FastEthernet0/0")
        Enter("ip address 10.0.0.1 255.0.0.0")
        Assert.StartsWith("%LINK-5-CHANGED: Interface FastEthernet0/0, changed state to up", Enter("no shutdown"))
        Assert.Equal("10.0.0.1", Cell("select ip_add from int_det where int_name = 'FastEthernet0/0'"))
        Assert.Equal("up", Cell("select int_state from int_det where int_name = 'FastEthernet0/0'"))
        Assert.Equal(True, Cell("select int_status from route_ip where ip = '10.0.0.1' and mask = '255.0.0.0'"))
        Enter("exit") : Enter("interface FastEthernet0/1")
        Enter("exit") : Enter("interface Serial0/0")
        Enter("end")
        ' 6 head lines and 5 for each of the 3 interfaces: 20 shown, then --MORE--.
        Dim page As String = Enter("show running-config")
        ' Each of the 20 shown lines ends in CRLF and --MORE-- follows the last, so the split
        ' gives 21 parts.
        Assert.Equal(20, Split(page, vbCrLf).Length - 1)
        Assert.EndsWith("--MORE--", page)
        Has("hostname Router1" & vbCrLf & "interface FastEthernet0/0" & vbCrLf & "ip address 10.0.0.1" & vbCrLf & "mask address 255.0.0.0" & vbCrLf & "description up", page)
        ' moredisp stays True while a page waits for Enter and is False after the last line.
        Assert.True(GetF("moredisp"))
        ' Enter shows the 21st and last line, then the prompt.
        frm.txtconsole.Text &= vbCrLf
        Invoke("procfor_keyasci13")
        Assert.EndsWith("description administratively down" & vbCrLf & "Router1#", frm.txtconsole.Text)
        Assert.False(GetF("moredisp"))
    End Sub

    <Fact>
    Public Sub PingSucceedsOnlyForTheAddressOfAnUpInterface()
        ' The workstation's address answers, while the router's own address on its down interface
        ' does not, and ping_success follows each result.
        Has("!!!!!" & vbCrLf & "Success rate is 100 percent (5/5)", Enter("ping 192.168.1.10"))
        Assert.True(GetF("ping_success"))
        Has("Success rate is 0 percent (0/5)", Enter("ping 192.168.1.1"))
        Assert.False(GetF("ping_success"))
    End Sub

    <Fact>
    Public Sub CopyRunningConfigToTheWorkstation()
        AtPrompt("#")
        ' No startup config exists until one is copied.
        Assert.Equal("startup-config is not present" & vbCrLf & "Router1#", Enter("show startup-config"))
        Enter("ping 192.168.1.10")
        Assert.Equal("Enter host address:", Enter("copy running-config tftp"))
        Assert.Equal("Enter Destination filename:", Enter("192.168.1.10"))
        Dim saved As String = App_path() & "/r1cmdtest.txt"
        File.Delete(saved)
        Has("1030 bytes copied", Enter("r1cmdtest"))
        Assert.EndsWith("Router1#", frm.txtconsole.Text)
        ' The saved file holds the running config text.
        Has("Current Configuration", File.ReadAllText(saved))
        File.Delete(saved)
        Assert.Equal("Enter address of remote host[]:", Enter("copy tftp startup-config"))
        Enter("192.168.1.10")
        Has("Accessing tftp://backup_cfg_for_router...", Enter("r1cmdtest"))
        ' The file is deleted before the last show, so the startup config shown is not read from
        ' the file.
        File.Delete(saved)
        Has("Current Configuration", Enter("show startup-config"))
    End Sub

    <Fact>
    Public Sub TelnetToTheServerAsksForItsLogin()
        Assert.EndsWith("Trying 192.168.1.2 ...Open" & vbCrLf & vbCrLf & "User Name:", Enter("telnet 192.168.1.2"))
        ' Telnet switches deviceused to Server1 and keeps Router1 in prevdev; the login asks for a
        ' user name, then a password.
        Assert.Equal("Server1", deviceused)
        Assert.Equal("Router1", GetF("prevdev"))
        Assert.Equal("password:", Enter("admin"))
        Assert.Equal("Server1:", Enter("admin"))
    End Sub

    <Fact>
    Public Sub PcIpconfigRenewAllAndRelease()
        SetF("dev_sel", "Laptop1")
        ' Setting dev_sel and calling proctoseldevandexit moves the console to Laptop1.
        Invoke("proctoseldevandexit")
        Has("IP Address. . . . . . . . . . . . : 192.168.1.100", Enter("ipconfig /renew"))
        Dim all As String = Enter("ipconfig /all")
        Has("Physical Address. . . . . . . . . : 0001.4a2b.3c20", all)
        Has("IP Address. . . . . . . . . . . . : 192.168.1.100", all)
        Assert.EndsWith("Laptop1:", all)
        Has("IP Address. . . . . . . . . . . . : 0.0.0.0", Enter("ipconfig /release"))
        ' Release writes UA back to the address in PC2's pcipv4prop row, the row behind Laptop1.
        Assert.Equal("UA", Cell("select ipadd from pcipv4prop where hostname = 'PC2'"))
    End Sub

    <Fact>
    Public Sub ResolutionRules()
        AtPrompt("#")
        Assert.Equal("Command Not Found" & vbCrLf & "Router1#", Enter("foo"))
        ' An unknown word, an extra argument and a 300 octet all give Command Not Found.
        Assert.Equal("Command Not Found" & vbCrLf & "Router1#", Enter("disable now"))
        Assert.Equal("Command Not Found" & vbCrLf & "Router1#", Enter("ping 300.1.1.1"))
        ' A known word that needs more is incomplete; co matches more than one command, so co t is
        ' ambiguous while conf t expands.
        Assert.Equal("incomplete command" & vbCrLf & "Router1#", Enter("configure"))
        Assert.Equal("ambigious command" & vbCrLf & "Router1#", Enter("co t"))
        Assert.EndsWith("Router1(config)#", Enter("conf t"))
        ' scmds holds the expanded words of the last command.
        Assert.Equal("configure", GetF("scmds")(0))
        Assert.Equal("terminal", GetF("scmds")(1))
        ' do runs an exec command from config mode and returns to the config prompt.
        Assert.EndsWith("!" & vbCrLf & "Router1(config)#", Enter("do show running-config"))
    End Sub
End Class
