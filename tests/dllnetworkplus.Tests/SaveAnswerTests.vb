''' <summary>
''' The router simulator's Save &amp; Exit (the saved .con and the answer checks), Reset,
''' Cancel &amp; Exit, Show Answer, the flash card, and the example's review of a saved result.
''' </summary>
<Collection("database")>
Public Class SaveAnswerTests
    ''' <summary>
    ''' This is the file that Save &amp; Exit writes for lab1. Several tests assert that it does not
    ''' exist, so the constructor deletes it.
    ''' </summary>
    Private Shared ReadOnly Saved As String = App_path() & "/Simures/lab1.con"

    Public Sub New()
        FreshDatabase()
        File.Delete(Saved)
        blncheckforms = False
        gblnuserres1 = False
    End Sub

    ''' <summary>
    ''' gcurqid selects the simulator1qus row that saving marks. This ShowLab also turns
    ''' gblnusercorans on and gives the lab a flash card text.
    ''' </summary>
    Private Shared Function ShowLab(file As String, qid As Integer, Optional userres As Boolean = False) As frmroutsim
        expfilepath = file
        gblnuserres = userres
        gcurqid = qid
        gintfontsize = 10
        gblnusercorans = True
        networkinst = "Configure the access point."
        networkflashcard = "An access point joins wireless clients to the wired network."
        Dim f As New frmroutsim
        f.Show()
        Return f
    End Function

    Private Shared Function Items(c As ComboBox) As String
        Dim s As String = ""
        For Each i In c.Items
            s = s & " " & i
        Next
        Return Mid(s, 2)
    End Function

    Private Shared Function Opened(t As Type) As Form
        For Each d As Form In Application.OpenForms
            If d.GetType() Is t Then Return d
        Next
        Return Nothing
    End Function

    ' The window comes back to the front, as when a helper window closes.
    Private Shared Sub Activate(f As Form)
        ' Form's protected OnActivated is invoked to raise Activated, which is where the form
        ' re-enables the buttons that a helper window disabled.
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {EventArgs.Empty})
    End Sub

    ' Clicks the button; a message box it opens is closed, and told.
    Private Shared Function ClickPastMsgBox(b As Button) As Boolean
        ' PerformClick blocks while a modal message box is open. A timer ticking every 200 ms
        ' inside that box's message loop finds any open form whose type name contains
        ' "MessageBox", closes it and records it.
        Dim said As Boolean = False
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m As Form In Application.OpenForms
                                   If m.GetType().Name.Contains("MessageBox") Then
                                       said = True
                                       t.Stop()
                                       m.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        b.PerformClick()
        ' The timer is also stopped here, for the case where no message box opened and the Tick
        ' handler never stopped it.
        t.Stop()
        Return said
    End Function

    <Fact>
    Public Sub SaveAndExitWritesTheLabsConThatLoadsBackTheSavedState()
        Dim f = ShowLab("lab1.exp", 1)
        Sql("update accpoint_wireless set wireless_netname = 'office'")
        Sql("update pcwirelessconf set ssid = 'office'")
        ' A row of 1s in each table that the lab leaves empty, so that every section is written and read.
        For Each t In Split("vlan_info mac_addr port_security frame_map int_device int_det ospf_dev ospf_ip eigrp_dev eigrp_ip nat_dev nat_inout access_list " & _
                            "Ext_Aclist IPV_Info dhcp_info_tbl redist_tbl devicenames eigrp_asnum dev_conntype nat_pool accpoint_setup_staticip accpoint_macfilter")
            Dim dr = New System.Data.OleDb.OleDbCommand("select * from " & t, con).ExecuteReader()
            Dim n As Integer = dr.FieldCount
            dr.Close()
            Sql("insert into " & t & " values (" & Mid(Replace(Space(n), " ", ",'1'"), 2) & ")")
        Next
        f.butsave.PerformClick()
        ' Save & Exit hides the form and records qid 1 as answered "yes", with lab1.con as its
        ' result file.
        Assert.False(f.Visible)
        Assert.Equal("yes lab1.con", Sql("select userans || ' ' || resfilename from simulator1qus where qid = 1"))
        Dim first As String = File.ReadAllText(Saved)

        ' The network name is put back to 'default' in the database. The assertion below then
        ' shows that 'office' comes from the saved file on reload.
        Sql("update accpoint_wireless set wireless_netname = 'default'")
        ' lab1.con is reopened as a saved result, under question 4.
        f = ShowLab("lab1.con", 4, True)
        Assert.Equal("Router1 Switch1 PC1 Laptop1 AccessPoint1 Server1", Items(f.cboDevicelist))
        Assert.Equal("office office", Sql("select wireless_netname || ' ' || ssid from accpoint_wireless, pcwirelessconf"))
        Assert.Equal(6, CInt(Sql("select count(*) from netdgm_devcoord where CtlType = 'Panel'")))
        Assert.Equal("192.168.1.1 192.168.1.10 192.168.1.2", Sql("select group_concat(ip, ' ') from ARP"))
        ' Saved again, the loaded configuration gives the same file: every section loads back whole.
        f.butsave.PerformClick()
        Assert.Equal(first, File.ReadAllText(Saved))
        Assert.Equal("yes", Sql("select userans from simulator1qus where qid = 4"))
    End Sub

    <Fact>
    Public Sub TheAnswerChecksMarkOnlyAMatchingAnswer()
        ' The channel is still 6, not the expected 11.
        ShowLab("lab1.exp", 2).butsave.PerformClick()
        ' With the channel still 6, question 2 is marked "NA".
        Assert.Equal("NA", Sql("select userans from simulator1qus where qid = 2"))
        ' A file-checked question: the saved access point's address and mask.
        ShowLab("lab1.exp", 5).butsave.PerformClick()
        ' Question 5 still records lab1.con as its result file even when the answer does not
        ' match.
        Assert.Equal("NA lab1.con", Sql("select userans || ' ' || resfilename from simulator1qus where qid = 5"))
        Dim f = ShowLab("lab1.exp", 5)
        Sql("update accpoint_setup_autoconfdhcp set localip_add = '192.168.1.1'")
        f.butsave.PerformClick()
        Assert.Equal("yes", Sql("select userans from simulator1qus where qid = 5"))
    End Sub

    <Fact>
    Public Sub ResetBringsBackTheLabsConfiguration()
        Dim f = ShowLab("lab1.exp", 1)
        Sql("update routervariables set R1 = 'Edge' where Config_Variable = 'HostName'")
        Sql("update accpoint_wireless set wireless_netname = 'office'")
        f.txtconsole.AppendText(vbCrLf & "Router1>")
        f.cboDevicelist.Items.Clear()
        f.butreset.PerformClick()
        ' Reset must restore the exact banner: ten spaces and "CLI Interface", a blank line, then
        ' ten spaces and the prompt.
        Assert.Equal(Space(10) & "CLI Interface" & vbCrLf & vbCrLf & Space(10) & "Press ""Enter"" to start", f.txtconsole.Text)
        Assert.Equal("Router1 Switch1 PC1 Laptop1 AccessPoint1 Server1", Items(f.cboDevicelist))
        Assert.Equal("default", Sql("select wireless_netname from accpoint_wireless"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ShowAnswerAndTheFlashCardOpenCloseAndGiveTheirButtonsBack()
        Dim f = ShowLab("lab1.exp", 3)
        f.butshowans.PerformClick()
        Dim a As frmshowcorans = Opened(GetType(frmshowcorans))
        ' Question 3's correct answer shows its two values joined by "#".
        Assert.Equal("192.168.1.1#255.255.255.0", a.txtcorans.Text)
        Assert.True(a.TopMost)
        Assert.False(f.butshowans.Enabled)
        ' While it is open, neither Save & Exit nor Cancel & Exit closes the window.
        Assert.True(ClickPastMsgBox(f.butsave))
        Assert.True(ClickPastMsgBox(f.butclose))
        Assert.True(f.Visible)
        Assert.False(File.Exists(Saved))
        a.butclose.PerformClick()
        ' Closing the answer window does not re-enable its button by itself; raising Activated
        ' does.
        Activate(f)
        Assert.True(f.butshowans.Enabled)

        Assert.True(f.butflashcard.Visible)
        f.butflashcard.PerformClick()
        Dim c As frmflashcard = Opened(GetType(frmflashcard))
        Assert.False(f.butflashcard.Enabled)
        c.butclose.PerformClick()
        Activate(f)
        Assert.True(f.butflashcard.Enabled)
        ' Cancel & Exit closes without saving.
        f.butclose.PerformClick()
        Assert.False(f.Visible)
        Assert.False(File.Exists(Saved))
    End Sub

    <Fact>
    Public Sub TheExampleShowsASavedResultForReviewOnly()
        ShowLab("lab1.exp", 1).butsave.PerformClick()
        Dim f As frmroutsim = Nothing
        ' f is captured by the lambda. The Idle handler runs once the example's message loop is
        ' idle, takes the simulator window that the example opened and closes it, so that Main
        ' returns. The Nothing check makes this happen only once.
        Dim look As EventHandler = Sub()
                                       If f Is Nothing Then
                                           f = Opened(GetType(frmroutsim))
                                           f.Close()
                                       End If
                                   End Sub
        AddHandler Application.Idle, look
        ' The LabExample assembly is found by name, and its Main runs with lab1.con as the only
        ' argument.
        Type.GetType("LabExample.LabExample, LabExample").GetMethod("Main").Invoke(Nothing, {New String() {"lab1.con"}})
        RemoveHandler Application.Idle, look
        gblnuserres1 = False
        ' In review, Save and Reset are disabled and Show Answer is relabelled.
        Assert.False(f.butsave.Enabled)
        Assert.False(f.butreset.Enabled)
        Assert.Equal("View Correct Answer", f.butshowans.Text)
    End Sub
End Class
