CREATE TABLE advanceopt_det (examnum TEXT, multiuser YESNO, cruserac YESNO, edituserac YESNO, disalmode YESNO, enafinalexam YESNO, disaexamconf YESNO, disaexamresview YESNO, emailrep YESNO, disaexamreview YESNO);
INSERT INTO advanceopt_det VALUES ('1', 0, 0, 0, 0, 1, 0, 0, 0, 0);
CREATE TABLE ResultsBrief ([Index] INT, UserName TEXT, CandidateName TEXT, ExamName TEXT, ExDate DATETIME, ExTime DATETIME, Score INT, PassScore INT, MaxScore INT, Percentage INT, Result TEXT, FileName TEXT);
