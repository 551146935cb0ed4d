Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' The router simulator's console on the shipped lab, typed into through its key events.
''' </summary>
<Collection("database")>
Public Class ConsoleTests
    Implements IDisposable

    <DllImport("libX11.so.6")>
    Private Shared Function XChangeProperty(d As IntPtr, w As IntPtr, p As IntPtr, t As IntPtr, f As Integer, m As Integer, data As IntPtr(), n As Integer) As Integer
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XFlush(d As IntPtr) As Integer
    End Function

    Private ReadOnly f As frmroutsim

    Public Sub New()
        If con IsNot Nothing Then con.Close()
        For Each s In {"", "-wal", "-shm"}
            File.Delete(App_path() & "/CCST-Networking.mdb" & s)
        Next
        con = New System.Data.OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCST-Networking.mdb")
        con.Open()
        Dim cmd As New System.Data.OleDb.OleDbCommand("CREATE TABLE IF NOT EXISTS pcwirelessconf (hostname TEXT, wirelessmode TEXT, ssid TEXT, channel TEXT, security TEXT, seckey TEXT)", con)
        cmd.ExecuteNonQuery()
        While Application.OpenForms.Count > 0
            Application.OpenForms(0).Dispose()
        End While
        expfilepath = "lab1.exp"
        gblnuserres = False
        gintfontsize = 10
        f = New frmroutsim
        f.Show()
        Activate(f)
        Pump()
        ' The diagram takes the focus when the pointer is over it.
        f.txtconsole.Focus()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    ' Without a window manager nothing marks the form active, and the keys that SendKeys sends
    ' (the test's and the console's own) go to the active window: the root's _NET_ACTIVE_WINDOW.
    Private Shared Sub Activate(form As Form)
        Dim swf = GetType(Form).Assembly
        Dim sf = BindingFlags.NonPublic Or BindingFlags.Static
        Dim x11 = swf.GetType("System.Windows.Forms.XplatUIX11")
        Dim hwnd = swf.GetType("System.Windows.Forms.Hwnd")
        Dim whole = hwnd.GetProperty("WholeWindow").GetValue(hwnd.GetMethod("ObjectFromHandle").Invoke(Nothing, {form.Handle}))
        Dim d = x11.GetField("DisplayHandle", sf).GetValue(Nothing)
        XChangeProperty(d, x11.GetField("RootWindow", sf).GetValue(Nothing), x11.GetField("_NET_ACTIVE_WINDOW", sf).GetValue(Nothing), New IntPtr(33), 32, 0, {whole}, 1)
        XFlush(d)
    End Sub

    Private Shared Sub Pump()
        For i = 1 To 6
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    ' Types keys one at a time: text, or SendKeys codes in braces ({ENTER}, {TAB}, {UP}, ^z).
    Private Sub Keys(ParamArray ks() As String)
        For Each k In ks
            If k.StartsWith("{") Or k.StartsWith("^") Then
                SendKeys.SendWait(k)
                Pump()
            Else
                For Each c In k
                    SendKeys.SendWait(If(c = "?"c, "+/", CStr(c)))
                    Pump()
                Next
            End If
        Next
    End Sub

    Private ReadOnly Property Console As String
        Get
            Return f.txtconsole.Text
        End Get
    End Property

    ' The console's last n lines (the last one empty when the text ends with a line break).
    Private Function Tail(n As Integer) As String
        Dim ls() As String = Split(Console, vbCrLf)
        Dim s As String = ls(UBound(ls) - n + 1)
        For i = UBound(ls) - n + 2 To UBound(ls)
            s = s & vbCrLf & ls(i)
        Next
        Return s
    End Function

    Private Sub Login()
        Keys("{ENTER}", "cisco", "{ENTER}")
    End Sub

    Private Sub Enable()
        Login()
        Keys("enable", "{ENTER}", "class", "{ENTER}")
    End Sub

    <Fact>
    Public Sub TheBannerAsksTheLinePasswordShowingStarsAndRefusesAWrongOne()
        Keys("{ENTER}")
        Assert.EndsWith("to start" & vbCrLf & "password:" & vbCrLf, Console)
        Keys("cisc")
        Assert.EndsWith(vbCrLf & "password:****" & vbCrLf, Console)
        Keys("{ENTER}")
        Assert.EndsWith("password:****" & vbCrLf & "wrong Password" & vbCrLf & "password:" & vbCrLf, Console)
        Keys("cisco", "{ENTER}")
        Assert.EndsWith("wrong Password" & vbCrLf & "password:*****" & vbCrLf & "Router1>" & vbCrLf, Console)
    End Sub

    <Fact>
    Public Sub HelpCompletionAndTheEnablePassword()
        Login()
        Keys("?")
        Assert.Equal("Router1>" & vbCrLf & vbCrLf &
                     "enable" & Space(34) & "Turn on privileged commands" & vbCrLf &
                     "exit" & Space(36) & "Exit from the EXEC" & vbCrLf &
                     "logout" & Space(34) & "Exit from the EXEC" & vbCrLf &
                     "ping" & Space(36) & "Send echo messages" & vbCrLf &
                     "telnet" & Space(34) & "Open a telnet connection" & vbCrLf &
                     "Router1>" & vbCrLf, Tail(9))
        Keys("en", "{TAB}")
        Assert.EndsWith(vbCrLf & "Router1>enable ", Console)
        Keys("{ENTER}")
        Assert.EndsWith(vbCrLf & "Router1>enable " & vbCrLf & "password:" & vbCrLf, Console)
        Keys("cisco", "{ENTER}", "class", "{ENTER}")
        Assert.EndsWith("password:*****" & vbCrLf & "wrong Password" & vbCrLf & "password:*****" & vbCrLf & "Router1#" & vbCrLf, Console)
        Keys("conf?")
        Assert.Equal("Router1#conf" & vbCrLf & vbCrLf & "configure" & Space(31) & "Enter configuration mode" & vbCrLf & "Router1#conf" & vbCrLf, Tail(5))
        Keys("igure ?")
        Assert.Equal("Router1#configure " & vbCrLf & vbCrLf & "terminal" & Space(32) & "Configure from the terminal" & vbCrLf & "Router1#configure " & vbCrLf, Tail(5))
    End Sub

    <Fact>
    Public Sub CtrlZLeavesConfigModeAndUpDownWalkTheHistory()
        Enable()
        Keys("configure terminal", "{ENTER}", "interface fastethernet 0/0", "{ENTER}")
        Assert.EndsWith(vbCrLf & "Router1(config-if)#" & vbCrLf, Console)
        Keys("^z")
        Assert.EndsWith(vbCrLf & "Router1(config-if)#" & vbCrLf & "%SYS-5-CONFIG_I: Configured from console by console" & vbCrLf & "Router1#", Console)
        Keys("{UP}")
        Assert.EndsWith(vbCrLf & "Router1#interface fastethernet 0/0" & vbCrLf, Console)
        Keys("{UP}")
        Assert.EndsWith(vbCrLf & "Router1(config-if)#" & vbCrLf & "Router1#configure terminal" & vbCrLf, Console)
        ' Down goes on from the oldest command.
        Keys("{DOWN}")
        Assert.EndsWith(vbCrLf & "Router1#enable" & vbCrLf, Console)
        Keys("{DOWN}")
        Assert.EndsWith(vbCrLf & "Router1#configure terminal" & vbCrLf, Console)
    End Sub

    <Fact>
    Public Sub TheSecretPasswordTakesThePlaceOfTheEnablePassword()
        Dim cmd As New System.Data.OleDb.OleDbCommand("UPDATE routervariables SET R1 = 'sesame' WHERE Config_Variable = 'secret_password'", con)
        cmd.ExecuteNonQuery()
        Keys("{ENTER}")
        Assert.Equal("sesame", GetType(frmroutsim).GetField("uerrpassword", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Sub

    <Fact>
    Public Sub PlaceholdersTakeTheWordsOfTheirForm()
        Dim check = Function(p As String, t As String) CBool(GetType(frmroutsim).GetMethod("syntaxtblecheck", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {p, t}))
        For Each c In {"<A.B.C.D> 10.0.0.1", "<0-9/0-24> 0/24", "<0-9/0-9.1-4294967295> 1/0.4294967295", "<1-65535> 65535", "<H.H.H> 0001.4a2b.3C01", "<WORD> R2"}
            Assert.True(check(Split(c)(0), Split(c)(1)), c)
        Next
        For Each c In {"<A.B.C.D> 10.0.0.256", "<A.B.C.D> 10.0.0", "<A.B.C.D> 10.0.0.1x", "<0-9/0-24> 0/25", "<0-9/0-24> 0/1.5", "<0-9/0-24> 01",
                       "<0-9/0-9.1-4294967295> 0/0", "<1-65535> 0", "<1-65535> 1-2", "<H.H.H> 0001.4a2b", "<H.H.H> 00012.4a2b.3c01", "<WORD> "}
            Assert.False(check(Split(c)(0), Mid(c, InStr(c, " ") + 1)), c)
        Next
    End Sub

    <Fact>
    Public Sub TabListsAnAmbiguousWordAndLeavesArgumentsAndUnknownWords()
        Enable()
        Keys("ping 10.0.0.1", "{TAB}", "x", "{TAB}")
        Assert.EndsWith(vbCrLf & "Router1#ping 10.0.0.1x" & vbCrLf, Console)
        Keys("{ENTER}", "co", "{TAB}")
        Assert.Equal("Router1#co" & vbCrLf & vbCrLf & "Possible completions" & vbCrLf & "configure" & Space(11) & "Enter configuration mode" & vbCrLf &
                     "copy" & Space(16) & "Copy from one file to another" & vbCrLf & "Router1#co", Tail(6))
        Keys("py r", "{TAB}", "tf", "{TAB}")
        Assert.EndsWith(vbCrLf & "Router1#copy running-config tftp ", Console)
    End Sub

    <Fact>
    Public Sub HelpGoesDownToTheSixthWord()
        f.cboDevicelist.SelectedIndex = 1
        GetType(frmroutsim).GetMethod("cboDevicelist_SelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.cboDevicelist, EventArgs.Empty})
        Pump()
        f.txtconsole.Focus()
        Keys("enable", "{ENTER}", "configure terminal", "{ENTER}", "interface range fastethernet 0/1 - ?")
        Assert.Equal("Switch1(config)#interface range fastethernet 0/1 - " & vbCrLf & "<1-24>" & Space(34) & "Ending interface number" & vbCrLf &
                     "Switch1(config)#interface range fastethernet 0/1 - " & vbCrLf, Tail(4))
        Keys("5 ?")
        Assert.Equal("<carriage return>" & vbCrLf & "Switch1(config)#interface range fastethernet 0/1 - 5" & vbCrLf, Tail(3))
    End Sub

End Class
