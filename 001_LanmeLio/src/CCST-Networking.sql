CREATE TABLE advanceopt_det (examnum TEXT, multiuser YESNO, cruserac YESNO, edituserac YESNO, disalmode YESNO, enafinalexam YESNO, disaexamconf YESNO, disaexamresview YESNO, emailrep YESNO, disaexamreview YESNO);
INSERT INTO advanceopt_det VALUES ('1', 0, 0, 0, 0, 1, 0, 0, 0, 0);
CREATE TABLE ResultsBrief ([Index] INT, UserName TEXT, CandidateName TEXT, ExamName TEXT, ExDate DATETIME, ExTime DATETIME, Score INT, PassScore INT, MaxScore INT, Percentage INT, Result TEXT, FileName TEXT);
-- access point and DHCP screens
CREATE TABLE dhcpserver_tbl (servipadd TEXT, servsubmask TEXT, servdefgateway TEXT, startipadd TEXT, endipadd TEXT, subnetmask TEXT, defgateway TEXT, dns1add TEXT, dns2add TEXT, hostname TEXT);
CREATE TABLE pcipv4prop (hostname TEXT, ipadd TEXT, macaddr TEXT, ipautomatic YESNO);
CREATE TABLE dhcp_userlogin (username TEXT, passwd TEXT);
-- accpoint tables (same as the exam program's)
CREATE TABLE accpoint_setup_autoconfdhcp (localip_add TEXT, local_subnetmask TEXT, dhcp_startadd TEXT, max_dhcpusers INT, client_leasetime INT, staticdns1 TEXT, staticdns2 TEXT, hostname TEXT, interfacetype TEXT, dhcpmacadd TEXT, router_macadd TEXT, router_name TEXT, host_name TEXT, domain_name TEXT, userstatus YESNO);
CREATE TABLE accpoint_setup_staticip (localip_add TEXT, local_subnetmask TEXT, def_gateway TEXT, dhcp_startadd TEXT, max_dhcpusers INT, client_leasetime INT, staticdns1 TEXT, staticdns2 TEXT, hostname TEXT, interfacetype TEXT, dhcpmacadd TEXT, router_macadd TEXT, router_name TEXT, host_name TEXT, domain_name TEXT, userstatus YESNO);
CREATE TABLE accpoint_wireless (wireless_conf TEXT, wireless_netmode TEXT, wireless_netname TEXT, wireless_channel TEXT, wireless_broadcast TEXT, wireless_secmode TEXT, wireless_macfilter TEXT, hostname TEXT, wireless_secpass TEXT, qid INT, userstatus YESNO);
CREATE TABLE accpoint_macfilter (devname TEXT, clientmacaddr TEXT, permit YESNO, deny YESNO, qid INT, userstatus YESNO);
