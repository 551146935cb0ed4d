''' <summary>
''' The console's state and the lab's table names, shared by the frmroutsim pieces.
''' </summary>
Partial Public Class frmroutsim
    Dim rvblestble, rdevtble, riptbl, osdevtble, osiptbl, eidevtble, eiiptbl As String
    Dim tbl_nat_dev, tbl_nat_inout, frdevtble, friptble, frmaptble, bgpdevtbl, bgpiptbl As String
    ''' <summary>
    ''' The host name of the current device, and its column name and index in the lab's tables.
    ''' </summary>
    Dim device, prevdev, prevdevused, device_cat As String
    Dim dev_used_ind As Integer
    ''' <summary>
    ''' The mode's prompt after the host name (">", "#", "(config)#" ...) and the first prompt line.
    ''' </summary>
    Dim prompt, prompt1 As String
    Dim query_rec As String
    Dim cmds() As String
    Dim scmds(10) As String
    Dim cmdhis() As String
    Dim cmdlevel As Integer
    Dim cmd_help, cmd_left As String
    ''' <summary>
    ''' Output waiting to be written, and the response of the last command ("nill" for none).
    ''' </summary>
    Dim buffer1, response As String
    Dim showdisp() As String
    Dim screens As Integer
    Dim cmdfnd, cmdstatus, incompcmd, ambcmd, showcmd, moredisp As Boolean
    Dim outputdisp, ctrlz, helpdisp, cont_help1, dev_select, startpmt As Boolean
    Dim linepass, linepasscheck, userpasscheck, passdisplay As Boolean
    Dim suspass, serverpass, serveruname, telnetpass, ping_success As Boolean
    Dim pass, suname, spass As String
    Dim passchr() As String
    Dim pas, passwdlen As Integer
    Dim rcommand As String
    Dim current_configfile, ndgmpath, net_des As String
    Dim interface_type, int_port, ifacetype, prot_used, loopback_int_num As String
    Dim tel_id As Integer
    Dim virt_link_pair(), ipaddarr(), redist_prot() As String
End Class
