CREATE TABLE advanceopt_det (examnum TEXT, multiuser YESNO, cruserac YESNO, edituserac YESNO, disalmode YESNO, enafinalexam YESNO, disaexamconf YESNO, disaexamresview YESNO, emailrep YESNO, disaexamreview YESNO);
INSERT INTO advanceopt_det VALUES ('1', 0, 0, 0, 0, 1, 0, 0, 0, 0);
CREATE TABLE ResultsBrief ([Index] INT, UserName TEXT, CandidateName TEXT, ExamName TEXT, ExDate DATETIME, ExTime DATETIME, Score INT, PassScore INT, MaxScore INT, Percentage INT, Result TEXT, FileName TEXT);
-- router simulator: questions (issue 9)
CREATE TABLE simulator1qus (qid INT, question TEXT, labfile TEXT, answer TEXT, userans TEXT, flashcard TEXT, resfilename TEXT, anstype TEXT, ansfield TEXT);
INSERT INTO simulator1qus VALUES (1, 'Name the access point''s wireless network CCSTLAB, then Save & Exit.', 'lab1.exp', 'CCSTLAB', 'NA', 'The SSID is the name that a wireless network broadcasts.', 'NA', 'accwireless', 'ssidname');
INSERT INTO simulator1qus VALUES (2, 'Put the access point''s wireless network on channel 11, then Save & Exit.', 'lab1.exp', '11- 2.462GHz', 'NA', 'Channels 1, 6 and 11 do not overlap.', 'NA', 'accwireless', 'channel');
INSERT INTO simulator1qus VALUES (3, 'Give the access point the static address 192.168.1.1 with mask 255.255.255.0, then Save & Exit.', 'lab1.exp', '192.168.1.1#255.255.255.0', 'NA', '', 'NA', 'accstaticip', 'staticip');
INSERT INTO simulator1qus VALUES (4, 'Join the wireless PC to the wireless network CCSTLAB, then Save & Exit.', 'lab1.exp', 'CCSTLAB', 'NA', '', 'NA', 'pcwireless', 'ssid');
INSERT INTO simulator1qus VALUES (5, 'Set the access point''s local address to 192.168.1.1 with mask 255.255.255.0, then Save & Exit.', 'lab1.exp', '192.168.1.1255.255.255.0', 'NA', '', 'NA', 'NA', 'NA');
