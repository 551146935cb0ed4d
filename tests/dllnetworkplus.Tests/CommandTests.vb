Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection

' The command interpreter (issue 8) driven as Enter drives it: a line typed after the prompt,
' then procfor_keyasci13. The lab tables are made here until the lab-loading issue adds them.
<Collection("database")>
Public Class CommandTests
    Private ReadOnly frm As frmroutsim

    Public Sub New()
        For Each f As String In {"", "-wal", "-shm"}
            File.Delete(App_path() & "/CCST-Networking.mdb" & f)
        Next
        con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCST-Networking.mdb")
        con.Open()
        Dim sql As String = "
DROP TABLE IF EXISTS device; CREATE TABLE device (dev_index INT, Dev_cat TEXT, Device_Name TEXT);
INSERT INTO device VALUES (1, 'Router', 'R1'), (1, 'Router', 'R3'), (3, 'PC', 'PC1');
DROP TABLE IF EXISTS routervariables; CREATE TABLE routervariables (Config_Variable TEXT, R1 MEMO, R3 MEMO, PC1 MEMO);
INSERT INTO routervariables VALUES ('HostName', 'R1', 'R3', 'PC1'), ('lineconsole_pass', 'nill', 'nill', 'nill'),
 ('enable_password', 'nill', 'nill', 'nill'), ('secret_password', 'nill', 'nill', 'nill'), ('startup-config', '', '', '');
DROP TABLE IF EXISTS int_device; CREATE TABLE int_device (int_index INT, dev_name TEXT);
INSERT INTO int_device VALUES (1, 'R1'), (2, 'R3');
DROP TABLE IF EXISTS int_det; CREATE TABLE int_det (int_index INT, int_name TEXT, ip TEXT, mask TEXT, c4 TEXT, c5 TEXT, c6 TEXT, state TEXT, ref INT);
INSERT INTO int_det VALUES (1, 'FastEthernet0/0', 'UA', 'UA', '', '', '', 'administratively down', 1),
 (2, 'FastEthernet0/1', 'UA', 'UA', '', '', '', 'administratively down', 1), (3, 'Serial0/0', 'UA', 'UA', '', '', '', 'administratively down', 1),
 (4, 'FastEthernet0/0', '10.0.0.3', '255.0.0.0', '', '', '', 'up', 2);
DROP TABLE IF EXISTS rout_dev; CREATE TABLE rout_dev (dev_no INT, dev_name TEXT);
INSERT INTO rout_dev VALUES (4, 'WS1');
DROP TABLE IF EXISTS route_ip; CREATE TABLE route_ip (ip TEXT, mask TEXT, int_name TEXT, int_status YESNO, ref INT);
INSERT INTO route_ip VALUES ('192.168.1.10', '255.255.255.0', 'FastEthernet0', 1, 4);
DROP TABLE IF EXISTS pcipv4prop; CREATE TABLE pcipv4prop (hostname TEXT, ipadd TEXT, macaddr TEXT, ipautomatic YESNO);
INSERT INTO pcipv4prop VALUES ('PC1', '192.168.1.10', '0001.4a2b.3c4d', 1);"
        Call New OleDbCommand(sql, con).ExecuteNonQuery()
        frm = New frmroutsim()
        SetF("rvblestble", "routervariables") : SetF("riptbl", "route_ip") : SetF("rdevtble", "rout_dev")
        SetF("HistoryIndex", 1) : SetF("response", "nill")
        UseDevice("R1", "R1", 1, "Router", ">")
    End Sub

    Private Sub SetF(name As String, value As Object)
        GetType(frmroutsim).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, value)
    End Sub

    Private Function GetF(name As String) As Object
        Return GetType(frmroutsim).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
    End Function

    Private Sub UseDevice(host As String, column As String, ind As Integer, cat As String, pmt As String)
        deviceused = column
        SetF("device", host) : SetF("dev_used_ind", ind) : SetF("device_cat", cat) : SetF("prompt", pmt)
        frm.txtconsole.Text = host & pmt
    End Sub

    ' Types line after the prompt and presses Enter; returns what the console shows after it.
    Private Function Enter(line As String) As String
        Dim before As String = frm.txtconsole.Text & line & vbCrLf
        frm.txtconsole.Text = before
        GetType(frmroutsim).GetMethod("procfor_keyasci13", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        Return frm.txtconsole.Text.Substring(before.Length)
    End Function

    Private Shared Sub Has(part As String, text As String)
        Assert.True(text.Contains(part), "Expected """ & part & """ in:" & vbCrLf & text)
    End Sub

    Private Function Cell(sql As String) As Object
        Dim dr As OleDbDataReader = New OleDbCommand(sql, con).ExecuteReader()
        dr.Read()
        Cell = dr(0)
        dr.Close()
    End Function

    <Fact>
    Public Sub ModesAndHostname()
        Assert.Equal("R1#", Enter("enable"))
        Assert.EndsWith(vbCrLf & "R1(config)#", Enter("configure terminal"))
        Assert.Equal("R2(config)#", Enter("hostname R2"))
        Assert.Equal("R2", Cell("select R1 from routervariables where Config_Variable = 'HostName'"))
        Assert.Equal("R2(config-if)#", Enter("interface FastEthernet0/0"))
        Assert.Equal("FastEthernet0/0", GetF("interface_type"))
        Assert.Equal("R2(config-subif)#", Enter("interface fa 0/1.10"))
    End Sub

    <Fact>
    Public Sub EnableAsksThePasswordOnlyForEnable()
        Call New OleDbCommand("update routervariables set R1 = 'class' where Config_Variable = 'enable_password'", con).ExecuteNonQuery()
        GetType(frmroutsim).GetMethod("proctoset_enablepass", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        Assert.EndsWith("R1>", Enter("ping 10.9.9.9"))
        Assert.Equal("password:", Enter("enable"))
        Assert.True(GetF("userpasscheck"))
        Assert.Equal(">", GetF("prompt"))
    End Sub

    <Fact>
    Public Sub AddressAndNoShutdownShowInThePagedRunningConfig()
        SetF("prompt", "#") : frm.txtconsole.Text = "R1#"
        Enter("configure terminal")
        Enter("interface FastEthernet0/0")
        Enter("ip address 10.0.0.1 255.0.0.0")
        Assert.StartsWith("%LINK-5-CHANGED: Interface FastEthernet0/0, changed state to up", Enter("no shutdown"))
        Assert.Equal("10.0.0.1", Cell("select ip from int_det where int_index = 1"))
        Assert.Equal("255.0.0.0", Cell("select mask from int_det where int_index = 1"))
        Assert.Equal("up", Cell("select state from int_det where int_index = 1"))
        SetF("prompt", "#") : frm.txtconsole.Text = "R1#"
        ' 6 head lines and 5 for each of the 3 interfaces: 20 shown, then --MORE--.
        Dim page As String = Enter("show running-config")
        Assert.Equal(20, Split(page, vbCrLf).Length - 1)
        Assert.EndsWith("--MORE--", page)
        Has("interface FastEthernet0/0" & vbCrLf & "ip address 10.0.0.1" & vbCrLf & "mask address 255.0.0.0" & vbCrLf & "description up", page)
        Assert.True(GetF("moredisp"))
        ' Enter shows the 21st and last line, then the prompt.
        frm.txtconsole.Text &= vbCrLf
        GetType(frmroutsim).GetMethod("procfor_keyasci13", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        Assert.EndsWith("description administratively down" & vbCrLf & "R1#", frm.txtconsole.Text)
        Assert.False(GetF("moredisp"))
    End Sub

    <Fact>
    Public Sub PingSucceedsOnlyForTheAddressOfAnUpInterface()
        Has("!!!!!" & vbCrLf & "Success rate is 100 percent (5/5)", Enter("ping 192.168.1.10"))
        Assert.True(GetF("ping_success"))
        Has("!!!!!", Enter("ping 10.0.0.3"))
        Has("Success rate is 0 percent (0/5)", Enter("ping 10.9.9.9"))
        Assert.False(GetF("ping_success"))
    End Sub

    <Fact>
    Public Sub CopyAsksForTheHost()
        SetF("prompt", "#") : frm.txtconsole.Text = "R1#"
        Assert.Equal("Enter host address:", Enter("copy running-config tftp"))
        SetF("prompt", "#") : frm.txtconsole.Text = "R1#"
        Assert.Equal("Enter address of remote host[]:", Enter("copy tftp startup-config"))
    End Sub

    <Fact>
    Public Sub TelnetMovesTheConsoleToTheDevice()
        Assert.EndsWith("Trying 10.0.0.3 ...Open" & vbCrLf & "R3>", Enter("telnet 10.0.0.3"))
        Assert.Equal("R3", deviceused)
        Assert.Equal("R1", GetF("prevdev"))
    End Sub

    <Fact>
    Public Sub PcIpconfigAllAndRelease()
        UseDevice("PC1", "PC1", 3, "PC", ":")
        Dim all As String = Enter("ipconfig /all")
        Has("Physical Address. . . . . . . . . : 0001.4a2b.3c4d", all)
        Has("IP Address. . . . . . . . . . . . : 192.168.1.10", all)
        Assert.EndsWith("PC1:", all)
        Has("IP Address. . . . . . . . . . . . : 0.0.0.0", Enter("ipconfig /release"))
        Assert.Equal("UA", Cell("select ipadd from pcipv4prop where hostname = 'PC1'"))
    End Sub

    <Fact>
    Public Sub ResolutionRules()
        SetF("prompt", "#") : frm.txtconsole.Text = "R1#"
        Assert.Equal("Command Not Found" & vbCrLf & "R1#", Enter("foo"))
        Assert.Equal("Command Not Found" & vbCrLf & "R1#", Enter("disable now"))
        Assert.Equal("Command Not Found" & vbCrLf & "R1#", Enter("ping 300.1.1.1"))
        Assert.Equal("incomplete command" & vbCrLf & "R1#", Enter("configure"))
        Assert.Equal("ambigious command" & vbCrLf & "R1#", Enter("co t"))
        Assert.EndsWith("R1(config)#", Enter("conf t"))
        Assert.Equal("configure", GetF("scmds")(0))
        Assert.Equal("terminal", GetF("scmds")(1))
    End Sub
End Class
