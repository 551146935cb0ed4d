CREATE TABLE advanceopt_det (examnum TEXT, multiuser YESNO, cruserac YESNO, edituserac YESNO, disalmode YESNO, enafinalexam YESNO, disaexamconf YESNO, disaexamresview YESNO, emailrep YESNO, disaexamreview YESNO);
INSERT INTO advanceopt_det VALUES ('1', 0, 0, 0, 0, 1, 0, 0, 0, 0);
CREATE TABLE ResultsBrief ([Index] INT, UserName TEXT, CandidateName TEXT, ExamName TEXT, ExDate DATETIME, ExTime DATETIME, Score INT, PassScore INT, MaxScore INT, Percentage INT, Result TEXT, FileName TEXT);
CREATE TABLE Muser_ResultsBrief ([Index] INT, UserName TEXT, CandidateName TEXT, ExamName TEXT, ExDate DATETIME, ExTime DATETIME, Score INT, PassScore INT, MaxScore INT, Percentage INT, Result TEXT, FileName TEXT);
CREATE TABLE Questions (QId INT);
CREATE TABLE Answers ([Index] INT, QId INT);
CREATE TABLE QuestIds ([Index] INT, QId INT);
CREATE TABLE AnsIds ([Index] INT, AnsId INT, Qid INT);
CREATE TABLE AnsSelected (QId INT, Answer INT);
CREATE TABLE User_Notes (notesfor_ques TEXT, Qid INT);
CREATE TABLE Testlet_ScAns (Qid INT, SubQid INT, AnsId INT, AnsSel INT);
CREATE TABLE Simlet_Ans (Qid INT, SubQid INT, AnsId INT, AnsSel INT);
CREATE TABLE Simulator_Commands (QId INT, [Index] INT, CmdTyped YESNO);
CREATE TABLE DragNDrop (Qid INT, AnsSrno INT, AnsSel INT, AnsRand INT);
CREATE TABLE DragDropType1 (Qid INT, AnsSrNo INT, AnsSel INT, AnsRnd INT);
CREATE TABLE DragNDrop1 (Qid INT, AnsInd INT, AnsSel TEXT);
CREATE TABLE accpoint_setup_autoconfdhcp (localip_add TEXT, local_subnetmask TEXT, dhcp_startadd TEXT, max_dhcpusers INT, client_leasetime INT, staticdns1 TEXT, staticdns2 TEXT, hostname TEXT, interfacetype TEXT, dhcpmacadd TEXT, router_macadd TEXT, router_name TEXT, host_name TEXT, domain_name TEXT, userstatus YESNO);
CREATE TABLE accpoint_setup_staticip (localip_add TEXT, local_subnetmask TEXT, def_gateway TEXT, dhcp_startadd TEXT, max_dhcpusers INT, client_leasetime INT, staticdns1 TEXT, staticdns2 TEXT, hostname TEXT, interfacetype TEXT, dhcpmacadd TEXT, router_macadd TEXT, router_name TEXT, host_name TEXT, domain_name TEXT, userstatus YESNO);
CREATE TABLE accpoint_wireless (wireless_conf TEXT, wireless_netmode TEXT, wireless_netname TEXT, wireless_channel TEXT, wireless_broadcast TEXT, wireless_secmode TEXT, wireless_macfilter TEXT, hostname TEXT, wireless_secpass TEXT, qid INT, userstatus YESNO);
CREATE TABLE accpoint_macfilter (devname TEXT, clientmacaddr TEXT, permit YESNO, deny YESNO, qid INT, userstatus YESNO);
CREATE TABLE tbl_wlans (wlantype TEXT, wlanprofname TEXT, wlanSSID TEXT, wlanid INT, wlanstatus YESNO, radiopolicy TEXT, interfacegroup TEXT, mcastvlanfeature YESNO, broadcastssid YESNO, layer2security TEXT, macfiltering YESNO, wpapolicy YESNO, wpa2policy YESNO, wpa2encryption TEXT, authkeymgmt TEXT, pskformat TEXT, pskvalue TEXT, qosvalue TEXT, WMMpolicy TEXT, apcac YESNO, clientcac YESNO, maxallowclient INT, qid INT, userstatus YESNO, Anscor YESNO);
CREATE TABLE tbl_qosprofile (qid INT, qos_profname TEXT, qos_description TEXT, qos_prottype TEXT, userstatus YESNO, AnsCor YESNO);
INSERT INTO tbl_qosprofile VALUES (0, 'bronze', 'For Background', 'NA', 0, 0);
INSERT INTO tbl_qosprofile VALUES (0, 'gold', 'For Video Applications', 'NA', 0, 0);
INSERT INTO tbl_qosprofile VALUES (0, 'platinum', 'For Voice Applications', 'NA', 0, 0);
INSERT INTO tbl_qosprofile VALUES (0, 'silver', 'For Best Effort', 'NA', 0, 0);
CREATE TABLE tbl_controller_interfacedetails (int_name TEXT, mac_add TEXT, port_num INT, vlan_identifier INT, ip_add TEXT, net_mask TEXT, gateway TEXT, primarydhcpserver TEXT, secdhcpserver TEXT, aclname TEXT, qid INT, userstatus YESNO, Anscor YESNO);
CREATE TABLE tbl_radiusauthentication (serv_index INT, server_address TEXT, sharedsecretformat TEXT, sharedscrettext TEXT, keywrap YESNO, portnum INT, serverstatus YESNO, supportrfc YESNO, servertimeout INT, networkuser YESNO, Management YESNO, ipsec YESNO, qid INT, userstatus YESNO, AnsCor YESNO);
CREATE TABLE tbl_wirelesscontroller_qusans (qid INT, tblname TEXT, fieldtype TEXT, userans TEXT);
-- access point and DHCP screens
CREATE TABLE dhcpserver_tbl (servipadd TEXT, servsubmask TEXT, servdefgateway TEXT, startipadd TEXT, endipadd TEXT, subnetmask TEXT, defgateway TEXT, dns1add TEXT, dns2add TEXT, hostname TEXT);
CREATE TABLE pcipv4prop (hostname TEXT, ipadd TEXT, macaddr TEXT, ipautomatic YESNO, submask TEXT);
CREATE TABLE dhcp_userlogin (username TEXT, passwd TEXT);
-- router simulator: lab tables
CREATE TABLE routervariables (Config_Variable TEXT);
CREATE TABLE config_template (Config_Variable TEXT);
INSERT INTO config_template VALUES ('HostName');
INSERT INTO config_template VALUES ('lineconsole_pass');
INSERT INTO config_template VALUES ('enable_password');
INSERT INTO config_template VALUES ('secret_password');
INSERT INTO config_template VALUES ('startup-config');
CREATE TABLE device (dev_index INT, Dev_cat TEXT, Device_Name TEXT);
CREATE TABLE device_def (dev_index INT, Dev_cat TEXT, Device_Name TEXT);
CREATE TABLE netdgm_devcoord (CtlType TEXT, CtlLeft DOUBLE, CtlTop DOUBLE, CtlWidth DOUBLE, CtlHeight DOUBLE, CtlName TEXT, DevName TEXT);
CREATE TABLE devicenames (dn_index INT, dev_name TEXT, dev_left DOUBLE, dev_top DOUBLE);
CREATE TABLE dev_conntype (dev_name TEXT, int_name TEXT, next_hop_devname TEXT, next_hop_intname TEXT, conn_type TEXT);
CREATE TABLE rout_dev (dev_no INT, dev_name TEXT);
CREATE TABLE route_ip (nw_protocol TEXT, nwnum TEXT, int_name TEXT, ip TEXT, mask TEXT, next_hop_devname TEXT, next_hop_intname TEXT, next_hopip TEXT, next_hopmask TEXT, metric INT, int_status YESNO, ref INT, l2_isdn TEXT, l2_frame TEXT, rip_index INT, nat_outside_int YESNO, in_acl_num INT, out_acl_num INT, nat_inside_int YESNO, mac_addr TEXT);
CREATE TABLE ospf_dev (dev_no INT, dev_name TEXT, device_id TEXT);
CREATE TABLE ospf_ip (nw_protocol TEXT, nwnum TEXT, int_name TEXT, ip TEXT, mask TEXT, next_hop_devname TEXT, next_hop_intname TEXT, next_hopip TEXT, next_hopmask TEXT, metric INT, int_status YESNO, ref INT, l2_isdn TEXT, l2_frame TEXT, osip_index INT, int_area_num INT, int_area_type TEXT, con_to_backbone TEXT, nxt_int_area_num INT, nxt_int_area_type TEXT, nxt_con_to_backbone TEXT, nat_outside_int YESNO, in_acl_num INT, out_acl_num INT, nat_inside_int YESNO);
CREATE TABLE eigrp_dev (dev_no INT, dev_name TEXT);
CREATE TABLE eigrp_ip (nw_protocol TEXT, nwnum TEXT, int_name TEXT, ip TEXT, mask TEXT, next_hop_devname TEXT, next_hop_intname TEXT, next_hopip TEXT, next_hopmask TEXT, metric INT, int_status YESNO, ref INT, l2_isdn TEXT, l2_frame TEXT, eiip_index INT, nat_outside_int YESNO, in_acl_num INT, out_acl_num INT, nat_inside_int YESNO, mac_addr TEXT);
CREATE TABLE eigrp_asnum (dev_name TEXT, as_num INT);
CREATE TABLE bgp_dev (dev_no INT, dev_name TEXT);
CREATE TABLE bgp_ip (nw_protocol TEXT, as_number INT, int_name TEXT, ip_add TEXT, mask_add TEXT, next_hop_devname TEXT, next_hop_intname TEXT, next_hopip TEXT, next_hopmask TEXT, metric INT, local_pref INT, int_status YESNO, ref INT);
CREATE TABLE bgp_negtbl (dev_name TEXT, neighbor_ip TEXT, remote_as INT);
CREATE TABLE vlan_info (dev_name TEXT, vlan_num INT, vlan_name TEXT, int_name TEXT);
CREATE TABLE mac_addr (dev_name TEXT, vlan_num INT, mac_add TEXT, mac_type TEXT, int_name TEXT);
CREATE TABLE port_security (dev_name TEXT, int_name TEXT, max_mac INT, violation TEXT, sticky YESNO, mac_add TEXT);
CREATE TABLE int_device (int_index INT, dev_name TEXT);
CREATE TABLE int_det (int_index INT, int_name TEXT, ip_add TEXT, mask_add TEXT, ref INT, encapsulation TEXT, clock_rate TEXT, int_state TEXT, bandwidth TEXT, description TEXT);
CREATE TABLE eth_iplist (ip TEXT, mask TEXT);
CREATE TABLE sw_riplist (dev_name TEXT, ip TEXT, mask TEXT);
CREATE TABLE ARP (dev_name TEXT, int_name TEXT, ip TEXT, mac_addr TEXT);
CREATE TABLE IPV_Info (int_name TEXT, next_hop_dev TEXT, next_hop_intname TEXT, ref INT, ipv6_add TEXT);
CREATE TABLE dhcp_info_tbl (int_name TEXT, next_hop_dev TEXT, next_hop_intname TEXT, ref INT, dhcp_pool TEXT);
CREATE TABLE frame_device (dev_no INT, dev_name TEXT);
CREATE TABLE frame_ip (dev_name TEXT, int_name TEXT, ip TEXT, mask TEXT, dlci INT, int_status YESNO);
CREATE TABLE frame_map (dev_name TEXT, int_name TEXT, ip TEXT, dlci INT, broadcast YESNO);
CREATE TABLE nat_dev (dev_name TEXT, inside_int TEXT, outside_int TEXT);
CREATE TABLE nat_inout (dev_name TEXT, inside_local TEXT, inside_global TEXT, nat_type TEXT);
CREATE TABLE nat_pool (dev_name TEXT, pool_name TEXT, start_ip TEXT, end_ip TEXT, mask TEXT);
CREATE TABLE access_list (dev_name TEXT, acl_num INT, acl_action TEXT, source_ip TEXT, wildcard TEXT);
CREATE TABLE Ext_Aclist (dev_name TEXT, acl_num INT, acl_action TEXT, protocol TEXT, source_ip TEXT, source_wild TEXT, dest_ip TEXT, dest_wild TEXT, port TEXT);
CREATE TABLE Namd_Aclist (dev_name TEXT, acl_name TEXT, acl_type TEXT);
CREATE TABLE Namd_Aclist_Det (acl_name TEXT, acl_action TEXT, source_ip TEXT, wildcard TEXT);
CREATE TABLE staticroutedet (dev_name TEXT, dest_ip TEXT, dest_mask TEXT, next_hop TEXT);
CREATE TABLE IPV6_OSPF_Info (dev_name TEXT, int_name TEXT, ipv6_add TEXT, process_id TEXT);
CREATE TABLE IPV6_rip_info (dev_name TEXT, int_name TEXT, ipv6_add TEXT, process_id TEXT);
CREATE TABLE IPV6_riprouter_info (dev_name TEXT, process_id TEXT);
CREATE TABLE IPV6_eigrp_info (dev_name TEXT, int_name TEXT, ipv6_add TEXT, process_id TEXT);
CREATE TABLE stp_info (dev_name TEXT, vlan_num INT, root_priority INT, root_mac TEXT);
CREATE TABLE stp_portinfo (dev_name TEXT, int_name TEXT, port_role TEXT, port_state TEXT);
CREATE TABLE redist_tbl (dev_name TEXT, to_protocol TEXT, from_protocol TEXT, metric TEXT);
CREATE TABLE rout_map_tbl (dev_name TEXT, map_name TEXT, map_action TEXT, seq_num INT);
CREATE TABLE pcwirelessconf (hostname TEXT, wirelessmode TEXT, ssid TEXT, channel TEXT, security TEXT, seckey TEXT);
-- router simulator: questions
CREATE TABLE simulator1qus (qid INT, question TEXT, labfile TEXT, answer TEXT, userans TEXT, flashcard TEXT, resfilename TEXT, anstype TEXT, ansfield TEXT);
INSERT INTO simulator1qus VALUES (1, 'Give the access point the network name (SSID) office, then Save & Exit.', 'lab1.exp', 'office', 'NA', 'An access point joins wireless clients to the wired network under its network name (SSID).', 'NA', 'accwireless', 'ssidname');
INSERT INTO simulator1qus VALUES (2, 'Put the access point''s wireless network on channel 11, then Save & Exit.', 'lab1.exp', '11- 2.462GHz', 'NA', 'Channels 1, 6 and 11 do not overlap.', 'NA', 'accwireless', 'channel');
INSERT INTO simulator1qus VALUES (3, 'Give the access point the static address 192.168.1.1 with mask 255.255.255.0, then Save & Exit.', 'lab1.exp', '192.168.1.1#255.255.255.0', 'NA', '', 'NA', 'accstaticip', 'staticip');
INSERT INTO simulator1qus VALUES (4, 'Join the laptop to the wireless network office, then Save & Exit.', 'lab1.exp', 'office', 'NA', '', 'NA', 'pcwireless', 'ssid');
INSERT INTO simulator1qus VALUES (5, 'Set the access point''s local address to 192.168.1.1 with mask 255.255.255.0, then Save & Exit.', 'lab1.exp', '192.168.1.1255.255.255.0', 'NA', '', 'NA', 'NA', 'NA');
-- router simulator: command tables
-- Read by ordinal and by name. tblsublabcmds (level 0): 0 tbl_index, 1 ref (device.dev_index), 2 commandprompt, 3 command, 4 nextprompt (the mode the command enters, else NULL), 5 cmdstatus (enabled; listed by Tab), 13 nextlevel (takes further words), 15 commanddesc (help).
-- tblsublabcmds1..9 (level n): 0 tbl_index, 1 command, 2 ref (tbl_index of the parent row one level up), 3 nextprompt, 7 nextlevel, 9 commanddesc. A command beginning with < is a placeholder (<a-b>, <a-b/c-d>, <A.B.C.D>, <H.H.H>, <WORD>, <LINE>); end_cmd marks that the command may end there.
CREATE TABLE tblsublabcmds (tbl_index INT, ref INT, commandprompt TEXT, command TEXT COLLATE NOCASE, nextprompt TEXT, cmdstatus YESNO, col6 TEXT, col7 TEXT, col8 TEXT, col9 TEXT, col10 TEXT, col11 TEXT, col12 TEXT, nextlevel YESNO, col14 TEXT, commanddesc TEXT);
CREATE TABLE tblsublabcmds1 (tbl_index INT, command TEXT COLLATE NOCASE, ref INT, nextprompt TEXT, col4 TEXT, col5 TEXT, col6 TEXT, nextlevel YESNO, col8 TEXT, commanddesc TEXT);
CREATE TABLE tblsublabcmds2 (tbl_index INT, command TEXT COLLATE NOCASE, ref INT, nextprompt TEXT, col4 TEXT, col5 TEXT, col6 TEXT, nextlevel YESNO, col8 TEXT, commanddesc TEXT);
CREATE TABLE tblsublabcmds3 (tbl_index INT, command TEXT COLLATE NOCASE, ref INT, nextprompt TEXT, col4 TEXT, col5 TEXT, col6 TEXT, nextlevel YESNO, col8 TEXT, commanddesc TEXT);
CREATE TABLE tblsublabcmds4 (tbl_index INT, command TEXT COLLATE NOCASE, ref INT, nextprompt TEXT, col4 TEXT, col5 TEXT, col6 TEXT, nextlevel YESNO, col8 TEXT, commanddesc TEXT);
CREATE TABLE tblsublabcmds5 (tbl_index INT, command TEXT COLLATE NOCASE, ref INT, nextprompt TEXT, col4 TEXT, col5 TEXT, col6 TEXT, nextlevel YESNO, col8 TEXT, commanddesc TEXT);
CREATE TABLE tblsublabcmds6 (tbl_index INT, command TEXT COLLATE NOCASE, ref INT, nextprompt TEXT, col4 TEXT, col5 TEXT, col6 TEXT, nextlevel YESNO, col8 TEXT, commanddesc TEXT);
CREATE TABLE tblsublabcmds7 (tbl_index INT, command TEXT COLLATE NOCASE, ref INT, nextprompt TEXT, col4 TEXT, col5 TEXT, col6 TEXT, nextlevel YESNO, col8 TEXT, commanddesc TEXT);
CREATE TABLE tblsublabcmds8 (tbl_index INT, command TEXT COLLATE NOCASE, ref INT, nextprompt TEXT, col4 TEXT, col5 TEXT, col6 TEXT, nextlevel YESNO, col8 TEXT, commanddesc TEXT);
CREATE TABLE tblsublabcmds9 (tbl_index INT, command TEXT COLLATE NOCASE, ref INT, nextprompt TEXT, col4 TEXT, col5 TEXT, col6 TEXT, nextlevel YESNO, col8 TEXT, commanddesc TEXT);
INSERT INTO tblsublabcmds (tbl_index, ref, commandprompt, command, nextprompt, cmdstatus, nextlevel, commanddesc) VALUES
(1, 1, '>', 'enable', '#', 1, 0, 'Turn on privileged commands'),
(2, 1, '>', 'exit', NULL, 1, 0, 'Exit from the EXEC'),
(3, 1, '>', 'logout', NULL, 1, 0, 'Exit from the EXEC'),
(4, 1, '>', 'ping', NULL, 1, 1, 'Send echo messages'),
(5, 1, '>', 'telnet', NULL, 1, 1, 'Open a telnet connection'),
(6, 1, '#', 'configure', NULL, 1, 1, 'Enter configuration mode'),
(7, 1, '#', 'copy', NULL, 1, 1, 'Copy from one file to another'),
(8, 1, '#', 'disable', '>', 1, 0, 'Turn off privileged commands'),
(9, 1, '#', 'exit', NULL, 1, 0, 'Exit from the EXEC'),
(10, 1, '#', 'logout', NULL, 1, 0, 'Exit from the EXEC'),
(11, 1, '#', 'ping', NULL, 1, 1, 'Send echo messages'),
(12, 1, '#', 'reload', NULL, 1, 0, 'Halt and perform a cold restart'),
(13, 1, '#', 'show', NULL, 1, 1, 'Show running system information'),
(14, 1, '#', 'telnet', NULL, 1, 1, 'Open a telnet connection'),
(15, 1, '(config)#', 'controller', NULL, 1, 1, 'Configure controller'),
(16, 1, '(config)#', 'do', NULL, 1, 1, 'To run exec commands in config mode'),
(17, 1, '(config)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(18, 1, '(config)#', 'exit', NULL, 1, 0, 'Exit from configure mode'),
(19, 1, '(config)#', 'hostname', NULL, 1, 1, 'Set system''s network name'),
(20, 1, '(config)#', 'interface', NULL, 1, 1, 'Select an interface to configure'),
(21, 1, '(config)#', 'ip', NULL, 1, 1, 'Global IP configuration subcommands'),
(22, 1, '(config)#', 'line', NULL, 1, 1, 'Configure a terminal line'),
(23, 1, '(config)#', 'route-map', NULL, 1, 1, 'Create route-map or enter route-map command mode'),
(24, 1, '(config)#', 'router', NULL, 1, 1, 'Enable a routing process'),
(25, 1, '(config-if)#', 'do', NULL, 1, 1, 'To run exec commands in config mode'),
(26, 1, '(config-if)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(27, 1, '(config-if)#', 'exit', NULL, 1, 0, 'Exit from interface configuration mode'),
(28, 1, '(config-if)#', 'ip', NULL, 1, 1, 'Interface Internet Protocol config commands'),
(29, 1, '(config-if)#', 'no', NULL, 1, 1, 'Negate a command or set its defaults'),
(30, 1, '(config-if)#', 'shutdown', NULL, 1, 0, 'Shutdown the selected interface'),
(31, 1, '(config-subif)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(32, 1, '(config-subif)#', 'exit', NULL, 1, 0, 'Exit from subinterface configuration mode'),
(33, 1, '(config-subif)#', 'ip', NULL, 1, 1, 'Interface Internet Protocol config commands'),
(34, 1, '(config-subif)#', 'no', NULL, 1, 1, 'Negate a command or set its defaults'),
(35, 1, '(config-subif)#', 'shutdown', NULL, 1, 0, 'Shutdown the selected interface'),
(36, 1, '(config-router)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(37, 1, '(config-router)#', 'exit', NULL, 1, 0, 'Exit from routing protocol configuration mode'),
(38, 1, '(config-router)#', 'network', NULL, 1, 1, 'Enable routing on an IP network'),
(39, 1, '(config-line)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(40, 1, '(config-line)#', 'exit', NULL, 1, 0, 'Exit from line configuration mode'),
(41, 1, '(config-line)#', 'login', NULL, 1, 0, 'Enable password checking'),
(42, 1, '(config-line)#', 'password', NULL, 1, 1, 'Set a password'),
(43, 1, '(config-controller)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(44, 1, '(config-controller)#', 'exit', NULL, 1, 0, 'Exit from controller configuration mode'),
(45, 1, '(config-ext-nacl)#', 'deny', NULL, 1, 1, 'Specify packets to reject'),
(46, 1, '(config-ext-nacl)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(47, 1, '(config-ext-nacl)#', 'exit', NULL, 1, 0, 'Exit from access-list configuration mode'),
(48, 1, '(config-ext-nacl)#', 'permit', NULL, 1, 1, 'Specify packets to forward'),
(49, 1, '(config-dhcp)#', 'default-router', NULL, 1, 1, 'Default routers'),
(50, 1, '(config-dhcp)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(51, 1, '(config-dhcp)#', 'exit', NULL, 1, 0, 'Exit from DHCP pool configuration mode'),
(52, 1, '(config-dhcp)#', 'network', NULL, 1, 1, 'Network number and mask'),
(53, 1, '(config-route-map)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(54, 1, '(config-route-map)#', 'exit', NULL, 1, 0, 'Exit from route-map configuration mode'),
(55, 2, '>', 'enable', '#', 1, 0, 'Turn on privileged commands'),
(56, 2, '>', 'exit', NULL, 1, 0, 'Exit from the EXEC'),
(57, 2, '>', 'logout', NULL, 1, 0, 'Exit from the EXEC'),
(58, 2, '>', 'ping', NULL, 1, 1, 'Send echo messages'),
(59, 2, '>', 'telnet', NULL, 1, 1, 'Open a telnet connection'),
(60, 2, '#', 'configure', NULL, 1, 1, 'Enter configuration mode'),
(61, 2, '#', 'copy', NULL, 1, 1, 'Copy from one file to another'),
(62, 2, '#', 'disable', '>', 1, 0, 'Turn off privileged commands'),
(63, 2, '#', 'exit', NULL, 1, 0, 'Exit from the EXEC'),
(64, 2, '#', 'logout', NULL, 1, 0, 'Exit from the EXEC'),
(65, 2, '#', 'ping', NULL, 1, 1, 'Send echo messages'),
(66, 2, '#', 'reload', NULL, 1, 0, 'Halt and perform a cold restart'),
(67, 2, '#', 'show', NULL, 1, 1, 'Show running system information'),
(68, 2, '#', 'telnet', NULL, 1, 1, 'Open a telnet connection'),
(69, 2, '#', 'vlan', NULL, 1, 1, 'Configure VLAN parameters'),
(70, 2, '(config)#', 'do', NULL, 1, 1, 'To run exec commands in config mode'),
(71, 2, '(config)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(72, 2, '(config)#', 'exit', NULL, 1, 0, 'Exit from configure mode'),
(73, 2, '(config)#', 'hostname', NULL, 1, 1, 'Set system''s network name'),
(74, 2, '(config)#', 'interface', NULL, 1, 1, 'Select an interface to configure'),
(75, 2, '(config)#', 'line', NULL, 1, 1, 'Configure a terminal line'),
(76, 2, '(config-if)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(77, 2, '(config-if)#', 'exit', NULL, 1, 0, 'Exit from interface configuration mode'),
(78, 2, '(config-if)#', 'ip', NULL, 1, 1, 'Interface Internet Protocol config commands'),
(79, 2, '(config-if)#', 'no', NULL, 1, 1, 'Negate a command or set its defaults'),
(80, 2, '(config-if)#', 'shutdown', NULL, 1, 0, 'Shutdown the selected interface'),
(81, 2, '(config-if-range)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(82, 2, '(config-if-range)#', 'exit', NULL, 1, 0, 'Exit from interface range configuration mode'),
(83, 2, '(config-if-range)#', 'no', NULL, 1, 1, 'Negate a command or set its defaults'),
(84, 2, '(config-if-range)#', 'shutdown', NULL, 1, 0, 'Shutdown the selected interfaces'),
(85, 2, '(config-line)#', 'end', NULL, 1, 0, 'Exit from configure mode'),
(86, 2, '(config-line)#', 'exit', NULL, 1, 0, 'Exit from line configuration mode'),
(87, 2, '(config-line)#', 'login', NULL, 1, 0, 'Enable password checking'),
(88, 2, '(config-line)#', 'password', NULL, 1, 1, 'Set a password'),
(89, 2, '(vlan)#', 'exit', NULL, 1, 0, 'Apply changes, bump revision number, and exit mode'),
(90, 2, '(vlan)#', 'vlan', NULL, 1, 1, 'Add, delete, or modify values associated with a single VLAN'),
(91, 3, ':', 'arp', NULL, 1, 1, 'Displays and modifies the IP-to-Physical address translation tables'),
(92, 3, ':', 'ipconfig', NULL, 1, 1, 'Displays the IP configuration'),
(93, 3, ':', 'netstat', NULL, 1, 0, 'Displays protocol statistics and current network connections'),
(94, 3, ':', 'ping', NULL, 1, 1, 'Sends echo requests to a host'),
(95, 3, ':', 'telnet', NULL, 1, 1, 'Opens a telnet connection');
INSERT INTO tblsublabcmds1 (tbl_index, command, ref, nextprompt, nextlevel, commanddesc) VALUES
(1, '<A.B.C.D>', 4, NULL, 0, 'Ping destination address'),
(2, '<A.B.C.D>', 5, NULL, 0, 'IP address of a remote system'),
(3, 'terminal', 6, '(config)#', 0, 'Configure from the terminal'),
(4, 'running-config', 7, NULL, 1, 'Copy from current system configuration'),
(5, 'tftp', 7, NULL, 1, 'Copy from a TFTP server'),
(6, '<A.B.C.D>', 11, NULL, 0, 'Ping destination address'),
(7, 'running-config', 13, NULL, 0, 'Current operating configuration'),
(8, 'startup-config', 13, NULL, 0, 'Contents of startup configuration'),
(9, '<A.B.C.D>', 14, NULL, 0, 'IP address of a remote system'),
(10, 'E1', 15, NULL, 1, 'E1 controller'),
(11, 'T1', 15, NULL, 1, 'T1 controller'),
(12, '<WORD>', 19, NULL, 0, 'This system''s network name'),
(13, 'Ethernet', 20, NULL, 1, 'IEEE 802.3'),
(14, 'FastEthernet', 20, NULL, 1, 'FastEthernet IEEE 802.3'),
(15, 'IsdnBri', 20, NULL, 1, 'ISDN Basic Rate Interface'),
(16, 'loopback', 20, NULL, 1, 'Loopback interface'),
(17, 'serial', 20, NULL, 1, 'Serial'),
(18, 'access-list', 21, NULL, 1, 'Named access-list'),
(19, 'dhcp', 21, NULL, 1, 'Configure DHCP server and relay parameters'),
(20, 'console', 22, NULL, 1, 'Primary terminal line'),
(21, 'vty', 22, NULL, 1, 'Virtual terminal'),
(22, '<WORD>', 23, '(config-route-map)#', 0, 'Route map tag'),
(23, 'eigrp', 24, NULL, 1, 'Enhanced Interior Gateway Routing Protocol (EIGRP)'),
(24, 'ospf', 24, NULL, 1, 'Open Shortest Path First (OSPF)'),
(25, 'rip', 24, '(config-router)#', 0, 'Routing Information Protocol (RIP)'),
(26, 'address', 28, NULL, 1, 'Set the IP address of an interface'),
(27, 'ip', 29, NULL, 1, 'Interface Internet Protocol config commands'),
(28, 'shutdown', 29, NULL, 0, 'Shutdown the selected interface'),
(29, 'address', 33, NULL, 1, 'Set the IP address of an interface'),
(30, 'shutdown', 34, NULL, 0, 'Shutdown the selected interface'),
(31, '<A.B.C.D>', 38, NULL, 1, 'Network number'),
(32, '<LINE>', 42, NULL, 0, 'The password'),
(33, 'ip', 45, NULL, 1, 'Any Internet Protocol'),
(34, 'ip', 48, NULL, 1, 'Any Internet Protocol'),
(35, '<A.B.C.D>', 49, NULL, 0, 'Router''s IP address'),
(36, '<A.B.C.D>', 52, NULL, 1, 'Network number in dotted-decimal notation'),
(37, '<A.B.C.D>', 58, NULL, 0, 'Ping destination address'),
(38, '<A.B.C.D>', 59, NULL, 0, 'IP address of a remote system'),
(39, 'terminal', 60, '(config)#', 0, 'Configure from the terminal'),
(40, 'running-config', 61, NULL, 1, 'Copy from current system configuration'),
(41, 'tftp', 61, NULL, 1, 'Copy from a TFTP server'),
(42, '<A.B.C.D>', 65, NULL, 0, 'Ping destination address'),
(43, 'running-config', 67, NULL, 0, 'Current operating configuration'),
(44, 'startup-config', 67, NULL, 0, 'Contents of startup configuration'),
(45, '<A.B.C.D>', 68, NULL, 0, 'IP address of a remote system'),
(46, 'database', 69, '(vlan)#', 0, 'Configure VLAN database'),
(47, '<WORD>', 73, NULL, 0, 'This system''s network name'),
(48, 'FastEthernet', 74, NULL, 1, 'FastEthernet IEEE 802.3'),
(49, 'range', 74, NULL, 1, 'interface range command'),
(50, 'Vlan', 74, NULL, 1, 'Catalyst Vlans'),
(51, 'console', 75, NULL, 1, 'Primary terminal line'),
(52, 'vty', 75, NULL, 1, 'Virtual terminal'),
(53, 'address', 78, NULL, 1, 'Set the IP address of an interface'),
(54, 'shutdown', 79, NULL, 0, 'Shutdown the selected interface'),
(55, 'shutdown', 83, NULL, 0, 'Shutdown the selected interfaces'),
(56, '<LINE>', 88, NULL, 0, 'The password'),
(57, '<1-4094>', 90, NULL, 1, 'ISL VLAN IDs 1-1005'),
(58, '-a', 91, NULL, 0, 'Displays current ARP entries'),
(59, 'end_cmd', 92, NULL, 0, ''),
(60, '/all', 92, NULL, 0, 'Displays the full configuration information'),
(61, '/release', 92, NULL, 0, 'Releases the IP address of the adapter'),
(62, '/renew', 92, NULL, 0, 'Renews the IP address of the adapter'),
(63, '<A.B.C.D>', 94, NULL, 0, 'Destination address'),
(64, '<A.B.C.D>', 95, NULL, 0, 'IP address of a remote system');
INSERT INTO tblsublabcmds2 (tbl_index, command, ref, nextprompt, nextlevel, commanddesc) VALUES
(1, 'tftp', 4, NULL, 0, 'Copy to a TFTP server'),
(2, 'running-config', 5, NULL, 0, 'Update (merge with) current system configuration'),
(3, 'startup-config', 5, NULL, 0, 'Copy to startup configuration'),
(4, '<0-9/0-9>', 10, '(config-controller)#', 0, 'Controller unit number'),
(5, '<0-9/0-9>', 11, '(config-controller)#', 0, 'Controller unit number'),
(6, '<0-9/0-24>', 13, '(config-if)#', 0, 'Ethernet interface number'),
(7, '<0-9/0-24.1-4294967295>', 14, '(config-subif)#', 0, 'FastEthernet subinterface number'),
(8, '<0-9/0-24>', 14, '(config-if)#', 0, 'FastEthernet interface number'),
(9, '<0-9>', 15, '(config-if)#', 0, 'IsdnBri interface number'),
(10, '<0-2147483647>', 16, '(config-if)#', 0, 'Loopback interface number'),
(11, '<0-9/0-9.1-4294967295>', 17, '(config-subif)#', 0, 'Serial subinterface number'),
(12, '<0-9/0-9>', 17, '(config-if)#', 0, 'Serial interface number'),
(13, 'extended', 18, NULL, 1, 'Extended Access List'),
(14, 'pool', 19, NULL, 1, 'Configure DHCP address pools'),
(15, '<0-0>', 20, '(config-line)#', 0, 'First Line number'),
(16, '<0-15>', 21, '(config-line)#', 1, 'First Line number'),
(17, '<0-65535>', 23, '(config-router)#', 0, 'Autonomous system number'),
(18, '<1-65535>', 24, '(config-router)#', 0, 'Process ID'),
(19, '<A.B.C.D>', 26, NULL, 1, 'IP address'),
(20, 'address', 27, NULL, 0, 'Set the IP address of an interface'),
(21, '<A.B.C.D>', 29, NULL, 1, 'IP address'),
(22, 'end_cmd', 31, NULL, 0, ''),
(23, '<A.B.C.D>', 31, NULL, 1, 'Wildcard bits'),
(24, 'any', 33, NULL, 1, 'Any source host'),
(25, 'any', 34, NULL, 1, 'Any source host'),
(26, '<A.B.C.D>', 36, NULL, 0, 'Network mask'),
(27, 'tftp', 40, NULL, 0, 'Copy to a TFTP server'),
(28, 'running-config', 41, NULL, 0, 'Update (merge with) current system configuration'),
(29, 'startup-config', 41, NULL, 0, 'Copy to startup configuration'),
(30, '<0-9/0-24>', 48, '(config-if)#', 0, 'FastEthernet interface number'),
(31, 'FastEthernet', 49, NULL, 1, 'FastEthernet IEEE 802.3'),
(32, '<1-4094>', 50, '(config-if)#', 0, 'Vlan interface number'),
(33, '<0-0>', 51, '(config-line)#', 0, 'First Line number'),
(34, '<0-15>', 52, '(config-line)#', 1, 'First Line number'),
(35, '<A.B.C.D>', 53, NULL, 1, 'IP address'),
(36, 'end_cmd', 57, NULL, 0, ''),
(37, 'name', 57, NULL, 1, 'Ascii name of the VLAN');
INSERT INTO tblsublabcmds3 (tbl_index, command, ref, nextprompt, nextlevel, commanddesc) VALUES
(1, '<WORD>', 13, '(config-ext-nacl)#', 0, 'Access-list name'),
(2, '<WORD>', 14, '(config-dhcp)#', 0, 'Pool name'),
(3, 'end_cmd', 16, '(config-line)#', 0, ''),
(4, '<1-15>', 16, '(config-line)#', 0, 'Last Line number'),
(5, '<A.B.C.D>', 19, NULL, 0, 'IP subnet mask'),
(6, '<A.B.C.D>', 21, NULL, 0, 'IP subnet mask'),
(7, 'area', 23, NULL, 1, 'Set the OSPF area ID'),
(8, 'any', 24, NULL, 0, 'Any destination host'),
(9, 'any', 25, NULL, 0, 'Any destination host'),
(10, '<0-9/0-24>', 31, NULL, 1, 'FastEthernet interface number'),
(11, 'end_cmd', 34, '(config-line)#', 0, ''),
(12, '<1-15>', 34, '(config-line)#', 0, 'Last Line number'),
(13, '<A.B.C.D>', 35, NULL, 0, 'IP subnet mask'),
(14, '<WORD>', 37, NULL, 0, 'The ascii name for the VLAN');
INSERT INTO tblsublabcmds4 (tbl_index, command, ref, nextprompt, nextlevel, commanddesc) VALUES
(1, '<0-4294967295>', 7, NULL, 0, 'OSPF area ID as a decimal value'),
(2, '-', 10, NULL, 1, 'hyphen');
INSERT INTO tblsublabcmds5 (tbl_index, command, ref, nextprompt, nextlevel, commanddesc) VALUES
(1, '<1-24>', 2, '(config-if-range)#', 0, 'Ending interface number');
