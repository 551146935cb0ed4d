''' <summary>
''' The router simulator's console on the shipped lab, typed into through its key events.
''' </summary>
<Collection("database")>
Public Class ConsoleTests

    ''' <summary>
    ''' XChangeProperty and XFlush come straight from Xlib, so Activate can write a property on the
    ''' root window of the display connection that the Windows Forms X11 backend already holds open.
    ''' </summary>
    <DllImport("libX11.so.6")>
    Private Shared Function XChangeProperty(d As IntPtr, w As IntPtr, p As IntPtr, t As IntPtr, f As Integer, m As Integer, data As IntPtr(), n As Integer) As Integer
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XFlush(d As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' This is the simulator form that every test in the class types into. xUnit builds a new
    ''' instance of the class for each test, so each test gets its own form on a fresh database.
    ''' </summary>
    Private ReadOnly f As frmroutsim

    ''' <summary>
    ''' FreshDatabase runs first and the lab globals are set before the form is created. The lab
    ''' therefore loads from lab1.exp into a clean database.
    ''' </summary>
    Public Sub New()
        FreshDatabase()
        expfilepath = "lab1.exp"
        gblnuserres = False
        gintfontsize = 10
        f = New frmroutsim
        f.Show()
        ' Activate has to come before the first Pump, so that the property change and the Show are
        ' processed before any key is sent.
        Activate(f)
        Pump()
        ' The diagram takes the focus when the pointer is over it.
        f.txtconsole.Focus()
    End Sub

    ' Without a window manager nothing marks the form active, and the keys that SendKeys sends
    ' (the test's and the console's own) go to the active window: the root's _NET_ACTIVE_WINDOW.
    Private Shared Sub Activate(form As Form)
        Dim swf = GetType(Form).Assembly
        Dim sf = BindingFlags.NonPublic Or BindingFlags.Static
        Dim x11 = swf.GetType("System.Windows.Forms.XplatUIX11")
        Dim hwnd = swf.GetType("System.Windows.Forms.Hwnd")
        ' This walks from the form's handle to the backend's Hwnd object and reads its
        ' WholeWindow. That is the X window the root's active-window property must name for key
        ' events to reach this form.
        Dim whole = hwnd.GetProperty("WholeWindow").GetValue(hwnd.GetMethod("ObjectFromHandle").Invoke(Nothing, {form.Handle}))
        ' DisplayHandle, RootWindow and _NET_ACTIVE_WINDOW are non-public static fields of
        ' XplatUIX11. They hold the open display, its root window and the interned atom, so they
        ' are read by reflection.
        Dim d = x11.GetField("DisplayHandle", sf).GetValue(Nothing)
        ' This sets the root's _NET_ACTIVE_WINDOW to one 32-bit item, the form's whole window.
        ' XFlush then sends the buffered request to the server at once, so it takes effect before
        ' the next key is sent.
        XChangeProperty(d, x11.GetField("RootWindow", sf).GetValue(Nothing), x11.GetField("_NET_ACTIVE_WINDOW", sf).GetValue(Nothing), New IntPtr(33), 32, 0, {whole}, 1)
        XFlush(d)
    End Sub

    ''' <summary>
    ''' This runs the message loop six times with a 5 ms sleep after each pass. Sent keys, and
    ''' whatever the console writes in answer, are handled before the next key or assertion.
    ''' </summary>
    Private Shared Sub Pump()
        For i = 1 To 6
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    ' Types keys one at a time: text, or SendKeys codes in braces ({ENTER}, {TAB}, {UP}, ^z).
    Private Sub Keys(ParamArray ks() As String)
        For Each k In ks
            ' A string that starts with a brace or a caret is passed whole as one SendKeys code.
            ' For example, "^z" is a single Ctrl+Z and "{ENTER}" a single Enter; any other string
            ' is typed character by character.
            If k.StartsWith("{") Or k.StartsWith("^") Then
                SendKeys.SendWait(k)
                Pump()
            Else
                For Each c In k
                    ' In SendKeys syntax the question mark is sent as Shift plus slash ("+/").
                    ' Other characters are sent as themselves, so plain text passed here must
                    ' avoid SendKeys' special characters such as +, ^, %, ~, parentheses and
                    ' braces.
                    SendKeys.SendWait(If(c = "?"c, "+/", CStr(c)))
                    Pump()
                Next
            End If
        Next
    End Sub

    Private Function Console() As String
        Return f.txtconsole.Text
    End Function

    ' Asserts the console ends with these lines.
    Private Sub Ends(ParamArray ls() As String)
        ' The lines are joined with CrLf, so a trailing "" asserts that the text ends in a line
        ' break. For example, Ends("Router1#", "") checks that the console ends with "Router1#" &
        ' vbCrLf.
        Assert.EndsWith(Join(ls, vbCrLf), Console())
    End Sub

    Private Sub Login()
        ' The first Enter leaves the banner, and "cisco" is the line password that the banner test
        ' shows being accepted.
        Keys("{ENTER}", "cisco", "{ENTER}")
    End Sub

    Private Sub Enable()
        Login()
        ' At the enable password prompt "class" is accepted and "cisco" is refused, as
        ' HelpCompletionAndTheEnablePassword shows. The result is the privileged "#" prompt.
        Keys("enable", "{ENTER}", "class", "{ENTER}")
    End Sub

    ' Chooses the device at index i of the device list; a PC's dialog opens, and its closing
    ' gives the console back as the window's Activated would.
    Private Sub UseDevice(i As Integer)
        f.cboDevicelist.SelectedIndex = i
        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted. The private
        ' handler is therefore invoked by reflection, with the combo box as the sender.
        GetType(frmroutsim).GetMethod("cboDevicelist_SelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.cboDevicelist, EventArgs.Empty})
        ' OpenForms(0) is the simulator itself, so a second open form is the dialog that the
        ' chosen device opened.
        If Application.OpenForms.Count > 1 Then Application.OpenForms(1).Close()
        f.TableLayoutPanel4.Enabled = True
        Pump()
        f.txtconsole.Focus()
    End Sub

    <Fact>
    Public Sub TheBannerAsksTheLinePasswordShowingStarsAndRefusesAWrongOne()
        ' Each typed password character echoes as a star, so "cisc" shows four. A wrong password
        ' prints "wrong Password" and asks again, and "cisco" then reaches the Router1> prompt.
        Keys("{ENTER}")
        Ends("to start", "password:", "")
        Keys("cisc")
        Ends("", "password:****", "")
        Keys("{ENTER}")
        Ends("password:****", "wrong Password", "password:", "")
        Keys("cisco", "{ENTER}")
        Ends("wrong Password", "password:*****", "Router1>", "")
    End Sub

    <Fact>
    Public Sub HelpCompletionAndTheEnablePassword()
        Login()
        Keys("?")
        ' Help lists each user-mode command name padded to 40 columns with LSet, followed by its
        ' description, and then prints the prompt again.
        Ends("Router1>", "", LSet("enable", 40) & "Turn on privileged commands", LSet("exit", 40) & "Exit from the EXEC", LSet("logout", 40) & "Exit from the EXEC",
             LSet("ping", 40) & "Send echo messages", LSet("telnet", 40) & "Open a telnet connection", "Router1>", "")
        ' Tab completes the unique prefix "en" to the whole word "enable" and adds a trailing
        ' space.
        Keys("en", "{TAB}")
        Ends("", "Router1>enable ")
        Keys("{ENTER}")
        Ends("", "Router1>enable ", "password:", "")
        Keys("cisco", "{ENTER}", "class", "{ENTER}")
        Ends("password:*****", "wrong Password", "password:*****", "Router1#", "")
        Keys("conf?")
        ' A "?" typed directly after a word lists the commands that start with it and retypes the
        ' line. A "?" after a space lists the words that can come next.
        Ends("", "Router1#conf", "", LSet("configure", 40) & "Enter configuration mode", "Router1#conf", "")
        Keys("igure ?")
        Ends("", "Router1#configure ", "", LSet("terminal", 40) & "Configure from the terminal", "Router1#configure ", "")
        Keys("{ENTER}", "xyz?")
        ' Enter on "configure " alone gives "incomplete command". Help on an unknown word lists
        ' nothing and only retypes the line.
        Ends("incomplete command", "Router1#xyz", "", "", "Router1#xyz", "")
    End Sub

    <Fact>
    Public Sub CtrlZLeavesConfigModeAndUpDownWalkTheHistory()
        Enable()
        Keys("configure terminal", "{ENTER}", "interface fastethernet 0/0", "{ENTER}")
        Ends("", "Router1(config-if)#", "")
        Keys("^z")
        ' Ctrl+Z in interface configuration prints the configuration log line and drops back to
        ' the privileged prompt.
        Ends("", "Router1(config-if)#", "%SYS-5-CONFIG_I: Configured from console by console", "Router1#")
        Keys("{UP}")
        ' Up replaces the current line with the newest history entry, and the next Up with the one
        ' before it.
        Ends("", "Router1#interface fastethernet 0/0", "")
        Keys("{UP}")
        Ends("", "Router1(config-if)#", "Router1#configure terminal", "")
        ' Down goes on from the oldest command.
        Keys("{DOWN}")
        ' After the two Ups, the first Down shows "enable", the oldest command, and the second
        ' shows the command entered after it.
        Ends("", "Router1#enable", "")
        Keys("{DOWN}")
        Ends("", "Router1#configure terminal", "")
    End Sub

    <Fact>
    Public Sub CtrlCaretXEndsATelnetSession()
        Sql("INSERT INTO int_device VALUES (99, 'R1'); INSERT INTO int_det VALUES (99, 'FastEthernet0/0', '10.0.0.1', '255.0.0.0', 99, '', '', 'up', '', '')")
        Enable()
        Keys("telnet 192.168.1.10", "{ENTER}")
        Ends("", "PC1:", "")
        ' "^+6" is Ctrl+Shift+6, and the x that follows it ends the session and returns to the
        ' router's "#" prompt.
        Keys("^+6", "x")
        Ends("", "PC1:", "Router1#", "")
        ' Back on the router, its configuration has its interfaces.
        Keys("show running-config", "{ENTER}")
        Ends("interface FastEthernet0/0", "ip address 10.0.0.1", "mask address 255.0.0.0", "description up", "Router1#", "")
    End Sub

    <Fact>
    Public Sub LeavingASerialInterfaceRecordsItsLayer2()
        ' int_det gives serial0/0 the value 'frame-relay', while its route_ip row holds 'UA' in
        ' l2_frame. Entering and leaving the interface must copy the first into the second.
        Sql("INSERT INTO int_device VALUES (99, 'R1'); INSERT INTO int_det VALUES (99, 'serial0/0', 'UA', 'UA', 99, 'frame-relay', '', 'up', '', '');" &
            "INSERT INTO route_ip (int_name, ref, l2_frame) VALUES ('serial0/0', 1, 'UA')")
        Enable()
        Keys("configure terminal", "{ENTER}", "interface serial 0/0", "{ENTER}", "exit", "{ENTER}")
        Assert.Equal("frame-relay", Sql("SELECT l2_frame FROM route_ip WHERE int_name = 'serial0/0'"))
    End Sub

    <Fact>
    Public Sub TheSecretPasswordTakesThePlaceOfTheEnablePassword()
        ' With a secret password set for R1, "class" is now refused at the enable prompt and
        ' "sesame" is accepted.
        Sql("UPDATE routervariables SET R1 = 'sesame' WHERE Config_Variable = 'secret_password'")
        Login()
        Keys("enable", "{ENTER}", "class", "{ENTER}")
        Ends("wrong Password", "password:", "")
        Keys("sesame", "{ENTER}")
        Ends("Router1#", "")
    End Sub

    <Fact>
    Public Sub PlaceholdersTakeTheWordsOfTheirForm()
        ' Each case is split at its first space into a placeholder and a value. For example,
        ' "<1-65535> 65535" calls syntaxtblecheck("<1-65535>", "65535"), and "<WORD> " passes an
        ' empty value.
        Dim check = Function(c As String) CBool(GetType(frmroutsim).GetMethod("syntaxtblecheck", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Split(c)(0), Mid(c, InStr(c, " ") + 1)}))
        For Each c In {"<A.B.C.D> 10.0.0.1", "<0-9/0-24> 0/24", "<0-9/0-9.1-4294967295> 1/0.4294967295", "<1-65535> 65535", "<H.H.H> 0001.4a2b.3C01", "<WORD> R2"}
            Assert.True(check(c), c)
        Next
        ' These cases reject an octet above 255, too few octets, a trailing letter, a port above
        ' 24, a fraction, a missing slash, subinterface 0, port 0, a range, a short or over-long
        ' MAC group, and an empty word.
        For Each c In {"<A.B.C.D> 10.0.0.256", "<A.B.C.D> 10.0.0", "<A.B.C.D> 10.0.0.1x", "<0-9/0-24> 0/25", "<0-9/0-24> 0/1.5", "<0-9/0-24> 01",
                       "<0-9/0-9.1-4294967295> 0/0", "<1-65535> 0", "<1-65535> 1-2", "<H.H.H> 0001.4a2b", "<H.H.H> 00012.4a2b.3c01", "<WORD> "}
            Assert.False(check(c), c)
        Next
    End Sub

    <Fact>
    Public Sub ArgumentsFitTheirPlaceholderAndTabListsAnAmbiguousWord()
        Enable()
        Keys("ping 10.0.0.1 ?")
        ' An address that fits <A.B.C.D> leaves only <carriage return> as help.
        Ends("", "<carriage return>", "Router1#ping 10.0.0.1", "")
        Keys("{TAB}", "x", "{TAB}")
        ' Tab adds nothing after a complete address, nor after one that no longer fits the
        ' placeholder.
        Ends("", "Router1#ping 10.0.0.1x", "")
        Keys("{ENTER}", "co", "{TAB}")
        ' Tab on the ambiguous "co" lists both matches under "Possible completions", padded to 20
        ' columns rather than 40. It then retypes the line with no line break after it.
        Ends("", "Router1#co", "", "Possible completions", LSet("configure", 20) & "Enter configuration mode", LSet("copy", 20) & "Copy from one file to another", "Router1#co")
        Keys("py r", "{TAB}", "tf", "{TAB}")
        ' Tab completes each unique prefix in turn: "r" becomes "running-config" and "tf" becomes
        ' "tftp ".
        Ends("", "Router1#copy running-config tftp ")
    End Sub

    <Fact>
    Public Sub ChosenPcAnswersBelowTheCommandAndHelpListsEveryWordThatStartsWithWhatIsTyped()
        ' Index 2 is PC1 in the lab's device order. UseDevice closes the IPv4 dialog that PC1
        ' opens.
        UseDevice(2)
        Keys("ipconfig /all", "{ENTER}")
        Assert.Contains("PC1:ipconfig /all" & vbCrLf & "Windows IP Configuration", Console())
        Keys("ipconfig /?")
        Ends("", LSet("/all", 40) & "Displays the full configuration information", LSet("/release", 40) & "Releases the IP address of the adapter",
             LSet("/renew", 40) & "Renews the IP address of the adapter", "PC1:ipconfig /", "")
    End Sub

    <Fact>
    Public Sub HelpGoesDownToTheSixthWord()
        ' Index 1 is Switch1, which here reaches the enable command without a line password being
        ' typed.
        UseDevice(1)
        Keys("enable", "{ENTER}", "configure terminal", "{ENTER}", "interface range fastethernet 0/1 - ?")
        Ends("", "Switch1(config)#interface range fastethernet 0/1 - ", LSet("<1-24>", 40) & "Ending interface number", "Switch1(config)#interface range fastethernet 0/1 - ", "")
        Keys("5 ?")
        Ends("", "<carriage return>", "Switch1(config)#interface range fastethernet 0/1 - 5", "")
    End Sub
    <Fact>
    Public Sub ChoosingTheAccessPointOpensItOnItsSavedMaskAndChannel()
        ' Index 4 is AccessPoint1. The dialog is left open so its fields can be read, and it is
        ' then closed by hand.
        f.cboDevicelist.SelectedIndex = 4
        GetType(frmroutsim).GetMethod("cboDevicelist_SelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.cboDevicelist, EventArgs.Empty})
        Pump()
        Dim ap = Application.OpenForms.OfType(Of frmaccesspoint).Single()
        Assert.Equal("255.255.255.0", ap.cmblocalsubmask.Text)
        Assert.Equal("6- 2.437GHz", ap.cmbwirelesschannel.Text)
        ap.Close()
    End Sub

    <Fact>
    Public Sub HelpLeavesTheLabFreeToReset()
        Enable()
        Keys("configure terminal", "{ENTER}", "ip access-list extended A", "{ENTER}", "deny ip any any ?")
        Ends("", "<carriage return>", "Router1(config-ext-nacl)#deny ip any any", "")
        ' Reset, clicked right after help output, must still bring back the banner.
        f.butreset.PerformClick()
        Ends("Press ""Enter"" to start")
    End Sub
End Class
