' Holds the program's shared state and database access. One OleDb connection in con is opened at
' start and used by every routine here, alongside public flags, exam values and control arrays
' shared program-wide. Main opens the database, loads the option flags from advanceopt_det, takes
' the candidate from the command line and runs a form-driven message loop. The question builders
' append the chosen question ids to QuestIds in display order, then each calls RandAns, which
' fills AnsIds with the answers of those questions, either in stored order or shuffled. The
' wireless routines put the simulation tables back to a starting state.
Imports System.Data
Imports System.Data.OleDb

Module modcon
    ''' <summary>
    ''' The single connection every query in this module runs on; the question builders reopen it
    ''' when it is Closed, but Main stops unless procto_accdatabase left it Open.
    ''' </summary>
    Public con As OleDbConnection
    Public gstrsuser As String
    Public gstrmuser As String
    Public gintqid As Int16
    Public gblnResOpen As Boolean
    ''' <summary>
    ''' Read from column 1 of advanceopt_det at start; when True, fetch_prevexamreport reads
    ''' Muser_ResultsBrief instead of ResultsBrief.
    ''' </summary>
    Public gblnmuser As Boolean
    ''' <summary>
    ''' Filled by procto_disploginscreen from columns 2 to 9 of advanceopt_det; when that table has
    ''' no row they keep False.
    ''' </summary>
    Public gblncruser, gblnedituser, gblndislmode, gblnenafexam, gblndisares, gblndisreview, gblnemailrep As Boolean
    Public gblndisexconf As Boolean
    Public gstrExamName, gstrexamcode As String
    Public gintExTotQues As Int16
    Public gstrExamDate, gstrExamTime As String
    Public gblnFullExam, gblnExamMode As Boolean
    Public gintDerMaxScore As Int16
    Public gintScoreObt, gintExamTime As Int16
    Public lblmcsaques As Label
    Public lblmcsaans() As Label
    Public lbltestletques As Label
    Public lbltestletquesdes As Label
    Public lbltestsimsubques As Label
    Public rdomcsa() As RadioButton
    Public chkmcma() As CheckBox
    Public rdotestsim() As RadioButton
    Public chktestsim() As CheckBox
    Public buttestsimques() As Button
    Public gstremailid As String
    ''' <summary>
    ''' gstrcname and gintcid are set from the first and second command-line arguments in Main.
    ''' </summary>
    Public gstrcname As String
    Public gintcid As Integer
    Public gblnrevbookmarkques As Boolean
    Public gblnrevunans As Boolean
    Public gblnrevincorrectques As Boolean
    Public stredcr As String
    Public savedfile As String
    Public gblnrevbutclk As Boolean
    Public lblexplnrev As Label
    Public lbldragtype2qus() As Label
    Public lbldragtype2ans() As Label
    Public lbldragtype2qusrev() As Label
    Public lbldragtype2ansrev() As Label
    Public lblcoransrev As Label
    Public gblncandres As Boolean
    Public gblncandres1 As Boolean

    Public gintfontsize As Integer
    Public gstrfontcolor As String
    Public gstrscreenmode As String
    Public mywindowstate As String = ""
    Public StrPid As String = ""

    ''' <summary>
    ''' Declared without As, so the result is an Object holding the executable's folder;
    ''' procto_accdatabase looks for the database file there.
    ''' </summary>
    Public Function App_path()
        Return My.Application.Info.DirectoryPath
    End Function
    ''' <summary>
    ''' Opens the Jet OLE DB connection to the .mdb file beside the executable. On any failure the
    ''' message is shown and the exception goes no further, so callers must check con themselves, as
    ''' Main does.
    ''' </summary>
    Public Sub procto_accdatabase()
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCST-Networking.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox(ex.Message, , "Database missing error")
        End Try
    End Sub

    ''' <summary>
    ''' The program's start: LanmeLio.exe &lt;candidate name&gt; &lt;candidate id&gt;. The login screen that
    ''' sets the candidate is not part of this code. The program ends when its last window closes.
    ''' </summary>
    Public Sub Main(args() As String)
        procto_accdatabase()
        ' Quits before any form appears when the database did not open.
        If con.State <> ConnectionState.Open Then Exit Sub
        ' Loads the option flags into the globals before the first form is shown.
        procto_disploginscreen()
        gstrcname = args(0)
        ' The id is converted to Integer implicitly: a non-numeric argument throws
        ' InvalidCastException, and fewer than two arguments throws IndexOutOfRangeException.
        gintcid = args(1)
        frmsavedres.Show()
        ' Application.Run is called without a main form, so nothing ends the loop by itself; on
        ' each idle pass this handler ends the message loop once no form is open.
        AddHandler Application.Idle, Sub() If Application.OpenForms.Count = 0 Then Application.ExitThread()
        Application.Run()
    End Sub
    ''' <summary>
    ''' Reads only the first row of advanceopt_det and copies columns 1 to 9 into the option globals
    ''' by position, skipping column 0. The positions follow the column list
    ''' insertupdate_advopttable writes, with examnum first. With no row, the globals keep their
    ''' current values.
    ''' </summary>
    Private Sub procto_disploginscreen()
        Dim cmdexadvopt As OleDbCommand
        Dim drexadvopt As OleDbDataReader
        cmdexadvopt = New OleDbCommand("select * from advanceopt_det", con)
        drexadvopt = cmdexadvopt.ExecuteReader
        If drexadvopt.HasRows Then
            drexadvopt.Read()
            gblnmuser = drexadvopt(1)
            gblncruser = drexadvopt(2)
            gblnedituser = drexadvopt(3)
            gblndislmode = drexadvopt(4)
            gblnenafexam = drexadvopt(5)
            gblndisexconf = drexadvopt(6)
            gblndisares = drexadvopt(7)
            gblnemailrep = drexadvopt(8)
            gblndisreview = drexadvopt(9)
        End If
        drexadvopt.Close()
    End Sub
    Private Sub fetchadvoptfrom_xmlfile()
    End Sub
    ''' <summary>
    ''' Rewrites the option table from one '#'-separated string: field 0 is examnum, fields 1 to 9
    ''' give the flags. Field 1 counts only as "yes"; for the others only the exact text "enabled"
    ''' counts. Fields 2 and 3 are inverted, so "enabled" stores False for cruserac and edituserac.
    ''' </summary>
    Private Sub insertupdate_advopttable(strres As String)
        Dim cmdadvopt As OleDbCommand
        Dim strsplt() As String
        Dim strsettval As String = ""
        Dim blnmultiuser, blncruserac, blnedituserac, blndisalmode, blnenafinalexam, blndisaexamresview, blnemailrep, blndisaexamconf, blndisaexamreview As Boolean
        strsplt = Split(strres, "#")
        ' With no '#' at all, every flag stays False and examnum stays empty, yet the row below is
        ' still written. A string with two to nine fields throws IndexOutOfRangeException at the
        ' first missing index, before anything is deleted.
        If UBound(strsplt) > 0 Then
            strsettval = strsplt(0)
            If strsplt(1) = "yes" Then
                blnmultiuser = True
            Else
                blnmultiuser = False
            End If
            If strsplt(2) = "enabled" Then
                blncruserac = False
            Else
                blncruserac = True
            End If
            If strsplt(3) = "enabled" Then
                blnedituserac = False
            Else
                blnedituserac = True
            End If
            If strsplt(4) = "enabled" Then
                blndisalmode = True
            Else
                blndisalmode = False
            End If
            If strsplt(5) = "enabled" Then
                blnenafinalexam = True
            Else
                blnenafinalexam = False
            End If
            If strsplt(6) = "enabled" Then
                blndisaexamconf = True
            Else
                blndisaexamconf = False
            End If
            If strsplt(7) = "enabled" Then
                blndisaexamresview = True
            Else
                blndisaexamresview = False
            End If
            If strsplt(8) = "enabled" Then
                blnemailrep = True
            Else
                blnemailrep = False
            End If
            If strsplt(9) = "enabled" Then
                blndisaexamreview = True
            Else
                blndisaexamreview = False
            End If
        End If
        ' Deleting first keeps advanceopt_det at a single row, the one procto_disploginscreen
        ' reads.
        cmdadvopt = New OleDbCommand("delete from advanceopt_det", con)
        cmdadvopt.ExecuteNonQuery()
        ' The flags are joined in as the text True or False, which Access SQL takes as Boolean
        ' literals; only examnum goes through a parameter. Example:
        ' "7#yes#enabled#disabled#enabled#..." stores examnum 7, multiuser True, cruserac False,
        ' edituserac True and disalmode True.
        cmdadvopt = New OleDbCommand("insert into advanceopt_det(examnum,multiuser,cruserac,edituserac,disalmode,enafinalexam,disaexamconf,disaexamresview,emailrep,disaexamreview) values (?," & blnmultiuser & "," & blncruserac & "," & blnedituserac & "," & blndisalmode & "," & blnenafinalexam & "," & blndisaexamconf & "," & blndisaexamresview & "," & blnemailrep & "," & blndisaexamreview & ")", con)
        cmdadvopt.Parameters.AddWithValue("?", strsettval)
        cmdadvopt.ExecuteNonQuery()
    End Sub
    Public Sub FetchQuest(ByVal strTblName As String, ByVal intMaxQuests As Int16, ByVal blnRandQuest As Boolean, ByVal blnRandAns As Boolean, ByVal intStartInd As Int16)
        '*******************************************************************************
        'Function Name  : FetchQuest
        'Purpose	    : This is the procedure to randomly fetch questions
        'I/P Parameters	: strtblname is tablename,intMaxQuests is maximum questions to be fetched,blnRandQurst says random.
        '*********************************************************************************
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        Dim intLastInd, intSel, intTotQuest As Int16
        If blnRandQuest = True Then
            Dim cmdrand As OleDbCommand
            ' The pool is the QID range that starts at intStartInd and spans intMaxQuests ids;
            ' with intStartInd 51 and intMaxQuests 50 it is 51 to 100. min and max bound the
            ' random draw, and count caps how many ids can be picked.
            cmdrand = New OleDbCommand("SELECT min(QId),max(QID),count(QId) FROM " + strTblName + " where QID between " & intStartInd & " and " & (intStartInd + intMaxQuests - 1), con)
            Dim drrand As OleDbDataReader
            Dim intminId, intmaxId As Int16
            drrand = cmdrand.ExecuteReader
            If drrand.HasRows Then
                drrand.Read()
                intminId = IIf(IsDBNull(drrand.Item(0)), 0, drrand.Item(0))
                intmaxId = IIf(IsDBNull(drrand.Item(1)), 0, drrand.Item(1))
                ' A pool holding fewer questions than asked gives only as many.
                If drrand.Item(2) < intMaxQuests Then intMaxQuests = drrand.Item(2)
                ' An aggregate query with no GROUP BY always yields one row, so the reader is
                ' closed here before the loop reuses drrand.
                drrand.Close()
            End If
            Do
                Randomize()
                ' Randomize reseeds from the timer on each pass. Int((max - min + 1) * Rnd() +
                ' min) falls in min..max: with min 51 and max 100, 50 * Rnd() + 51 lies in 51 up
                ' to just under 101, so Int gives 51 to 100.
                intSel = Int(((intmaxId - intminId) + 1) * Rnd() + intminId)
                cmdrand = New OleDbCommand("select * from " & strTblName & " where QId=" & intSel, con)
                drrand = cmdrand.ExecuteReader
                ' A drawn id can be a gap in the range, so it only counts if its question row
                ' exists and it is not already listed in QuestIds.
                If drrand.HasRows Then
                    cmdrand = New OleDbCommand("select * from QuestIds where QId = " & intSel, con)
                    Dim drchkids As OleDbDataReader
                    drchkids = cmdrand.ExecuteReader
                    If drchkids.HasRows = False Then
                        Dim drLastInd As OleDbDataReader
                        ' New entries go after the highest nonzero Index, so picks are appended
                        ' behind whatever QuestIds already holds, and the draw order becomes the
                        ' display order.
                        cmdrand = New OleDbCommand("select max(Index) from QuestIds where [Index]<>0", con)
                        drLastInd = cmdrand.ExecuteReader
                        If drLastInd.HasRows Then
                            drLastInd.Read()
                            ' An empty QuestIds gives NULL, read as 0, so the first pick gets
                            ' Index 1.
                            intLastInd = IIf(IsDBNull(drLastInd.Item(0)), 0, drLastInd.Item(0))
                        End If
                        drLastInd.Close()
                        intLastInd = intLastInd + 1
                        cmdrand = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intLastInd & "," & intSel & ")", con)
                        cmdrand.ExecuteNonQuery()
                        intTotQuest = intTotQuest + 1
                    End If
                    drchkids.Close()
                End If
                drrand.Close()
                ' The loop ends only after intMaxQuests new ids are added, so it relies on the
                ' pool holding that many ids absent from QuestIds. With an empty pool the cap is
                ' 0, and the loop stops after one pass.
                If intTotQuest >= intMaxQuests Then
                    Exit Do
                End If
            Loop
        Else
            ' On the in-order path, ids are taken in ascending order and numbered from 1.
            proctodisp_quesinnormalorder(strTblName, intMaxQuests, intStartInd)
        End If
        ' Answers are ordered only after the whole question list is in place, since RandAns walks
        ' QuestIds.
        RandAns(blnRandAns)
    End Sub
    Public Sub fetch_custquest(ByVal strtbl As String, ByVal intMaxQuests As Int16, ByVal blnRandQuest As Boolean, ByVal blnRandAns As Boolean)
        '********************************************************************
        'Function Name  : fetch_custquest
        'Purpose	    : This is the procedure to randomly fetch questions and answers
        'I/P Parameters	: strtblname is tablename,intMaxQuests is maximum questions to be fetched,blnRandQurst says random or not,blnRandAns says random or not
        'Return Value   : NIL
        '***********************************************************************
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        Dim intLastInd, intSel, intTotQuest As Int16
        If blnRandQuest = True Then
            Dim cmdrand As OleDbCommand
            ' Here the whole table is the pool, with no QID range. An empty table gives NULL, read
            ' as 0.
            cmdrand = New OleDbCommand("select min(Qid),max(Qid),count(Qid) from " + strtbl, con)
            Dim drrand As OleDbDataReader
            Dim intminId, intmaxId As Int16
            drrand = cmdrand.ExecuteReader
            If drrand.HasRows Then
                drrand.Read()
                intminId = IIf(IsDBNull(drrand.Item(0)), 0, drrand.Item(0))
                intmaxId = IIf(IsDBNull(drrand.Item(1)), 0, drrand.Item(1))
                If drrand.Item(2) < intMaxQuests Then intMaxQuests = drrand.Item(2)
            End If
            drrand.Close()
            ' Same draw, check and append steps as FetchQuest, but over the table's whole id span.
            Do
                Randomize()
                intSel = Int(((intmaxId - intminId) + 1) * Rnd() + intminId)
                cmdrand = New OleDbCommand("select * from " & strtbl & " where QId=" & intSel, con)
                drrand = cmdrand.ExecuteReader
                If drrand.HasRows Then
                    cmdrand = New OleDbCommand("select * from QuestIds where QId = " & intSel, con)
                    Dim drchkids As OleDbDataReader
                    drchkids = cmdrand.ExecuteReader
                    If drchkids.HasRows = False Then
                        Dim drLastInd As OleDbDataReader
                        cmdrand = New OleDbCommand("select max(Index) from QuestIds where [Index]<>0", con)
                        drLastInd = cmdrand.ExecuteReader
                        If drLastInd.HasRows Then
                            drLastInd.Read()
                            intLastInd = IIf(IsDBNull(drLastInd.Item(0)), 0, drLastInd.Item(0))
                        End If
                        drLastInd.Close()
                        intLastInd = intLastInd + 1
                        cmdrand = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intLastInd & "," & intSel & ")", con)
                        cmdrand.ExecuteNonQuery()
                        intTotQuest = intTotQuest + 1
                    End If
                    drchkids.Close()
                End If
                drrand.Close()
                If intTotQuest >= intMaxQuests Then
                    Exit Do
                End If
            Loop
        Else
            ' The in-order path takes every question in the table and ignores intMaxQuests.
            procto_dispcustquesinnormalorder(strtbl)
        End If
        RandAns(blnRandAns)
    End Sub

    ''' <summary>
    ''' Lists every QId of the table in ascending order in QuestIds, with Index 1, 2, 3 and so on.
    ''' The counter is raised before the loop so numbering starts at 1, and an empty table inserts
    ''' nothing.
    ''' </summary>
    Private Sub procto_dispcustquesinnormalorder(strtbl As String)
        Dim cmdnonrand As OleDbCommand
        Dim drnonrand As OleDbDataReader
        Dim intsel, intindid As Int16
        cmdnonrand = New OleDbCommand("select Qid from " + strtbl + " order by Qid ", con)
        drnonrand = cmdnonrand.ExecuteReader
        If drnonrand.HasRows Then
            intindid = intindid + 1
            While drnonrand.Read
                intsel = drnonrand.Item(0)
                cmdnonrand = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intindid & "," & intsel & ")", con)
                cmdnonrand.ExecuteNonQuery()
                intindid = intindid + 1
            End While
        End If
        drnonrand.Close()
    End Sub
    ''' <summary>
    ''' Takes the lowest ids from intstques upward, numbered from 1. The range runs to intstques +
    ''' intmaxques, one id past the random path's range, but the count stops at intmaxques. With
    ''' start 1 and max 3 it reads ids 1 to 4 and keeps 1, 2, 3 when all exist, or 1, 2, 4 when 3 is
    ''' a gap.
    ''' </summary>
    Private Sub proctodisp_quesinnormalorder(strtbl As String, intmaxques As Int16, intstques As Int16)
        Dim cmdnonrand As OleDbCommand
        Dim drnonrand As OleDbDataReader
        Dim intsel, intindid, intcount As Int16
        cmdnonrand = New OleDbCommand("select QID from " & strtbl & " where QID between " & intstques & " and " & (intstques + intmaxques) & " order by Qid ", con)
        drnonrand = cmdnonrand.ExecuteReader
        While drnonrand.Read
            intsel = drnonrand.Item(0)
            intindid = intindid + 1
            cmdnonrand = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intindid & "," & intsel & ")", con)
            cmdnonrand.ExecuteNonQuery()
            intcount = intcount + 1
            If intcount >= intmaxques Then
                Exit While
            End If
        End While
        drnonrand.Close()
    End Sub
    ''' <summary>
    ''' Fills AnsIds with the answers of each question in QuestIds, walked in Index order. When
    ''' shuffling, it draws from each question's answer Index span as the question builders do. An
    ''' answer counts once it exists and is not yet in AnsIds for that question, until all the
    ''' question's answers are placed. Otherwise procetodisp_ansinnormalorder keeps the stored
    ''' order.
    ''' </summary>
    Public Sub RandAns(ByVal blnRandAns As Boolean)
        Dim cmdrand As OleDbCommand
        Dim drrand, drrand1, dransqid, drLastInd As OleDbDataReader
        Dim intQId, intLastInd, intSel, intSelInd, intMinAnsInd, intMaxAnsInd, intAnsCount As Int16
        If blnRandAns Then
            cmdrand = New OleDbCommand("SELECT QId FROM QuestIds order by Index", con)
            drrand = cmdrand.ExecuteReader
            While drrand.Read
                intQId = drrand("QID")
                ' count sets how many answers must be placed, and min and max bound the draw; a
                ' question with no answers gives 0, 0 and 0, so its loop stops after one pass.
                cmdrand = New OleDbCommand("SELECT min([Index]),max([Index]),count([Index]) FROM Answers where QId = " & intQId, con)
                drrand1 = cmdrand.ExecuteReader
                If drrand1.HasRows Then
                    drrand1.Read()
                    intMinAnsInd = IIf(IsDBNull(drrand1.Item(0)), 0, drrand1.Item(0))
                    intMaxAnsInd = IIf(IsDBNull(drrand1.Item(1)), 0, drrand1.Item(1))
                    intAnsCount = drrand1.Item(2)
                    drrand1.Close()
                End If
                ' intSelInd counts answers placed for this question only; intLastInd is not reset
                ' per question, because it is reread from AnsIds before each insert.
                intSelInd = 0
                Do
                    Randomize()
                    ' With answer Index 1 to 4, Int(4 * Rnd() + 1) gives 1 to 4; the drawn Index
                    ' is stored as AnsId.
                    intSel = Int(((intMaxAnsInd - intMinAnsInd) + 1) * Rnd() + intMinAnsInd)
                    cmdrand = New OleDbCommand("SELECT * FROM Answers where [Index] = " & intSel & " and QId = " & intQId, con)
                    drrand1 = cmdrand.ExecuteReader
                    If drrand1.HasRows Then
                        cmdrand = New OleDbCommand("SELECT * FROM AnsIds where AnsId = " & intSel & " and QId = " & intQId, con)
                        dransqid = cmdrand.ExecuteReader
                        If dransqid.HasRows = False Then
                            ' Reading every row in Index order leaves the highest Index in
                            ' intLastInd, so the new answer gets the next number and AnsIds Index
                            ' runs on across questions. An empty AnsIds leaves intLastInd as it
                            ' was, 0 at first.
                            cmdrand = New OleDbCommand("SELECT Index FROM AnsIds order by Index ", con)
                            drLastInd = cmdrand.ExecuteReader
                            If drLastInd.HasRows Then
                                While drLastInd.Read
                                    intLastInd = drLastInd.Item(0)
                                End While
                                drLastInd.Close()
                            End If
                            intLastInd = intLastInd + 1
                            cmdrand = New OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" & intLastInd & "," & intSel & "," & intQId & ")", con)
                            cmdrand.ExecuteNonQuery()
                            intSelInd = intSelInd + 1
                        End If
                        dransqid.Close()
                    End If
                    drrand1.Close()
                    If intSelInd >= intAnsCount Then
                        Exit Do
                    End If
                Loop
            End While
            drrand.Close()
        Else
            procetodisp_ansinnormalorder()
        End If
    End Sub
    ''' <summary>
    ''' Copies each listed question's answers into AnsIds in their stored Index order. intindid runs
    ''' across all questions: with four answers on the first question and three on the second,
    ''' AnsIds Index goes 1 to 4, then 5 to 7, while AnsId keeps each answer's own Index.
    ''' </summary>
    Private Sub procetodisp_ansinnormalorder()
        Dim cmdnonrand As OleDbCommand
        Dim drnonrand, dransor As OleDbDataReader
        Dim intsel As Int16
        Dim intindid As Int16
        cmdnonrand = New OleDbCommand("SELECT QId FROM QuestIds order by Index ", con)
        drnonrand = cmdnonrand.ExecuteReader
        While drnonrand.Read
            intsel = drnonrand.Item(0)
            cmdnonrand = New OleDbCommand("SELECT Index FROM Answers where QId = " & intsel & " order by Index", con)
            dransor = cmdnonrand.ExecuteReader
            While dransor.Read
                intindid = intindid + 1
                cmdnonrand = New OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" & intindid & "," & dransor.Item(0) & "," & intsel & ")", con)
                cmdnonrand.ExecuteNonQuery()
            End While
            dransor.Close()
        End While
        drnonrand.Close()
    End Sub
    ''' <summary>
    ''' Loads one saved result, matched by file name, into frmgrade: the scores and percentage go
    ''' into its fields and the verdict into lblresult. gblnmuser picks the multi-user table. A
    ''' Nothing name is sent as an empty string, and with no match frmgrade is left unchanged.
    ''' </summary>
    Public Sub fetch_prevexamreport(strfname As String)
        Dim cmdprevres As OleDbCommand
        Dim drprevres As OleDbDataReader
        If gblnmuser = True Then
            cmdprevres = New OleDbCommand("SELECT Score,PassScore,MaxScore,Percentage,Result,FileName FROM Muser_ResultsBrief where FileName=?", con)
        Else
            cmdprevres = New OleDbCommand("SELECT Score,PassScore,MaxScore,Percentage,Result,FileName FROM ResultsBrief where FileName=?", con)
        End If
        cmdprevres.Parameters.AddWithValue("?", If(strfname, ""))
        drprevres = cmdprevres.ExecuteReader
        If drprevres.HasRows Then
            drprevres.Read()
            frmgrade.mintMaxScore = drprevres("MaxScore")
            frmgrade.mintPassScore = drprevres("PassScore")
            frmgrade.mintScoreObt = drprevres("Score")
            frmgrade.mintPerObt = drprevres("Percentage")
            frmgrade.lblresult.Text = drprevres("Result")
        End If
        drprevres.Close()
    End Sub
    Public Sub delete_wirelesstabledet()
        '********************************************************************
        'Function Name  : delete_wirelesstabledet
        'Purpose	    : This is the procedure to delete wireless simulation related tables for the user
        'I/P Parameters	: 
        'Return Value   : NIL
        '***********************************************************************
        Dim cmddel As OleDbCommand
        ' Only rows flagged userstatus = yes are removed from the four access-point tables; rows
        ' with userstatus no are kept.
        cmddel = New OleDbCommand("delete * from accpoint_setup_autoconfdhcp where userstatus=yes", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("delete * from accpoint_setup_staticip where userstatus=yes", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("delete * from accpoint_wireless where userstatus=yes", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("delete * from accpoint_macfilter where userstatus=yes", con)
        cmddel.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Returns the same folder as App_path.
    ''' </summary>
    Public Function App_path_profile()
        Return My.Application.Info.DirectoryPath
    End Function
    ''' <summary>
    ''' Same steps as FetchQuest, but the pool is the whole table on both paths; intStartInd is
    ''' passed to the in-order routine, which does not read it.
    ''' </summary>
    Public Sub Fetchquesfor_categoryexam(ByVal strTblName As String, ByVal intMaxQuests As Int16, ByVal blnRandQuest As Boolean, ByVal blnRandAns As Boolean, ByVal intStartInd As Int16)
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        Dim intLastInd, intSel, intTotQuest As Int16
        If blnRandQuest = True Then
            Dim cmdrand As OleDbCommand
            'The where clause is removed to take all the questions of the category based test
            cmdrand = New OleDbCommand("SELECT min(QId),max(QID),count(QId) FROM " + strTblName, con)
            Dim drrand As OleDbDataReader
            Dim intminId, intmaxId As Int16
            drrand = cmdrand.ExecuteReader
            If drrand.HasRows Then
                drrand.Read()
                intminId = IIf(IsDBNull(drrand.Item(0)), 0, drrand.Item(0))
                intmaxId = IIf(IsDBNull(drrand.Item(1)), 0, drrand.Item(1))
                If drrand.Item(2) < intMaxQuests Then intMaxQuests = drrand.Item(2)
                drrand.Close()
            End If
            ' Same draw, check and append steps as FetchQuest: an id counts once its row exists
            ' and it is absent from QuestIds.
            Do
                Randomize()
                intSel = Int(((intmaxId - intminId) + 1) * Rnd() + intminId)
                cmdrand = New OleDbCommand("select * from " & strTblName & " where QId=" & intSel, con)
                drrand = cmdrand.ExecuteReader
                If drrand.HasRows Then
                    cmdrand = New OleDbCommand("select * from QuestIds where QId = " & intSel, con)
                    Dim drchkids As OleDbDataReader
                    drchkids = cmdrand.ExecuteReader
                    If drchkids.HasRows = False Then
                        Dim drLastInd As OleDbDataReader
                        cmdrand = New OleDbCommand("select max(Index) from QuestIds where [Index]<>0", con)
                        drLastInd = cmdrand.ExecuteReader
                        If drLastInd.HasRows Then
                            drLastInd.Read()
                            intLastInd = IIf(IsDBNull(drLastInd.Item(0)), 0, drLastInd.Item(0))
                        End If
                        drLastInd.Close()
                        intLastInd = intLastInd + 1
                        cmdrand = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intLastInd & "," & intSel & ")", con)
                        cmdrand.ExecuteNonQuery()
                        intTotQuest = intTotQuest + 1
                    End If
                    drchkids.Close()
                End If
                drrand.Close()
                ' With an empty table the cap is 0, so the loop exits after one pass.
                If intTotQuest >= intMaxQuests Then
                    Exit Do
                End If
            Loop
        Else
            proctodisp_quesinnormalorder_forcategory(strTblName, intMaxQuests, intStartInd)
        End If
        RandAns(blnRandAns)
    End Sub
    ''' <summary>
    ''' Lists ids in ascending order from the lowest, numbered from 1, and stops after intmaxques;
    ''' intstques is never read.
    ''' </summary>
    Private Sub proctodisp_quesinnormalorder_forcategory(strtbl As String, intmaxques As Int16, intstques As Int16)
        'The where clause is removed to take all the questions of the category based test
        Dim cmdnonrand As OleDbCommand
        Dim drnonrand As OleDbDataReader
        Dim intsel, intindid, intcount As Int16
        cmdnonrand = New OleDbCommand("select QID from " + strtbl + " order by Qid ", con)
        drnonrand = cmdnonrand.ExecuteReader
        While drnonrand.Read
            intsel = drnonrand.Item(0)
            intindid = intindid + 1
            cmdnonrand = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intindid & "," & intsel & ")", con)
            cmdnonrand.ExecuteNonQuery()
            intcount = intcount + 1
            If intcount >= intmaxques Then
                Exit While
            End If
        End While
        drnonrand.Close()
    End Sub
    ''' <summary>
    ''' Resets the controller simulation. It empties the interface, RADIUS and WLAN tables and marks
    ''' every answer in tbl_wirelesscontroller_qusans as 'UA'. It then resets the QoS profiles and
    ''' refills tbl_wlans with one default row per qualifying question.
    ''' </summary>
    Public Sub delete_wirelesscontroller_tables()
        Dim cmddel As OleDbCommand
        cmddel = New OleDbCommand("delete * from tbl_controller_interfacedetails", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("delete * from tbl_radiusauthentication", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("delete * from tbl_wlans", con)
        cmddel.ExecuteNonQuery()
        cmddel = New OleDbCommand("update tbl_wirelesscontroller_qusans set userans='UA'", con)
        cmddel.ExecuteNonQuery()
        ' tbl_wlans must be emptied before update_wlantable runs, since that routine only inserts;
        ' running it without the delete would duplicate each default row.
        update_qosproftable()
        update_wlantable()
    End Sub
    ''' <summary>
    ''' Puts each QoS profile back to its default: a description chosen by the name in column 1,
    ''' protocol type 'NA' and AnsCor False. A name other than the four listed keeps the previous
    ''' row's description, or an empty one on the first row.
    ''' </summary>
    Private Sub update_qosproftable()
        Dim cmdupdqoss As OleDbCommand
        Dim drupdqoss As OleDbDataReader
        Dim strqosprofname As String
        Dim strdesc As String = ""
        Dim strprot As String = "NA"
        Dim blncorrans As Boolean = False
        cmdupdqoss = New OleDbCommand("select * from tbl_qosprofile", con)
        drupdqoss = cmdupdqoss.ExecuteReader
        While drupdqoss.Read
            strqosprofname = drupdqoss.Item(1)
            If strqosprofname = "bronze" Then
                strdesc = "For Background"
            ElseIf strqosprofname = "gold" Then
                strdesc = "For Video Applications"
            ElseIf strqosprofname = "platinum" Then
                strdesc = "For Voice Applications"
            ElseIf strqosprofname = "silver" Then
                strdesc = "For Best Effort"
            End If
            ' The update matches on qos_profname, so every row sharing that name gets these
            ' values.
            cmdupdqoss = New OleDbCommand("update tbl_qosprofile set qos_description='" & strdesc & "',qos_prottype='" & strprot & "',AnsCor=" & blncorrans & " where qos_profname='" & strqosprofname & "'", con)
            cmdupdqoss.ExecuteNonQuery()
        End While
        drupdqoss.Close()
    End Sub
    ''' <summary>
    ''' Walks the question table and adds a default WLAN row for each question whose tblname and
    ''' fieldtype call for one. Column 0 supplies the qid, and rows naming other tables add nothing.
    ''' </summary>
    Private Sub update_wlantable()
        Dim cmdwlan As OleDbCommand
        Dim drwlan As OleDbDataReader
        cmdwlan = New OleDbCommand("select * from tbl_wirelesscontroller_qusans", con)
        drwlan = cmdwlan.ExecuteReader
        While drwlan.Read
            Dim strtblname As String = drwlan.Item("tblname")
            Dim strtbltype As String = drwlan.Item("fieldtype")
            Dim intqid As Integer = drwlan.Item(0)
            If strtblname = "tbl_wlans" And strtbltype = "remove" Then
                insertinto_wlantable_removewlan(intqid)
            ElseIf strtblname = "tbl_wlans" And strtbltype = "enabledisable" Then
                insertinto_wlantable_enabledisable(intqid)
            ElseIf strtblname = "tbl_controller_interfacedetails" Then
                insertinto_wlantable_removewlan(intqid)
            End If
        End While
        drwlan.Close()
    End Sub
    ''' <summary>
    ''' Inserts one preset WLAN profile tagged with the question's qid, userstatus True and Anscor
    ''' False. Every other value is fixed in the locals, and the Booleans enter the SQL as the text
    ''' True or False.
    ''' </summary>
    Private Sub insertinto_wlantable_removewlan(intqid As Int32)
        Dim cmdremovewlan As OleDbCommand
        Dim strwlanprofname As String = "MyWLAN"
        Dim strwlanssid As String = "CCNA"
        Dim intwlanid As Int32 = 1
        Dim blnwlanstatus As Boolean = False
        Dim strradiopolicy As String = "All"
        Dim strifgrp As String = "Management"
        Dim blnmcastvlan As Boolean = False
        Dim blnbroadcastssid As Boolean = True
        Dim strlayer2security As String = "WPA+WPA2"
        Dim blnmacfilter As Boolean = False
        Dim blnwpapolicy, blnwpa2policy As Boolean
        blnwpapolicy = False
        blnwpa2policy = True
        Dim strwpa2encr As String = "AES"
        Dim strauthKeymgmt As String = "802.1x"
        Dim strpskfrmt As String = "ASCII"
        Dim strpskvalue As String = "NA"
        Dim strQOSvalue As String = "Silver (best effort)"
        Dim strwmmpolicy As String = "Allowed"
        Dim blnenapcac As Boolean = False
        Dim blnenclntcac As Boolean = False
        Dim intmaxclient As Int32 = 0
        Dim strwlantype As String = "WLAN"
        cmdremovewlan = New OleDbCommand("insert into tbl_wlans(wlantype,wlanprofname,wlanSSID,wlanid,wlanstatus,radiopolicy,interfacegroup,mcastvlanfeature,broadcastssid,layer2security,macfiltering,wpapolicy,wpa2policy,wpa2encryption,authkeymgmt,pskformat,pskvalue,qosvalue,WMMpolicy,apcac,clientcac,maxallowclient,qid,userstatus,Anscor) values('" & strwlantype & "','" & strwlanprofname & "','" & strwlanssid & "'," & intwlanid & "," & blnwlanstatus & ",'" & strradiopolicy & "','" & strifgrp & "'," & blnmcastvlan & "," & blnbroadcastssid & ",'" & strlayer2security & "'," & blnmacfilter & "," & blnwpapolicy & "," & blnwpa2policy & ",'" & strwpa2encr & "','" & strauthKeymgmt & "','" & strpskfrmt & "','" & strpskvalue & "','" & strQOSvalue & "','" & strwmmpolicy & "'," & blnenapcac & "," & blnenclntcac & "," & intmaxclient & "," & intqid & "," & True & "," & False & ")", con)
        cmdremovewlan.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Inserts exactly the same preset row as insertinto_wlantable_removewlan, so both question
    ''' types start from one identical WLAN.
    ''' </summary>
    Private Sub insertinto_wlantable_enabledisable(intqid As Int32)
        Dim cmdremovewlan As OleDbCommand
        Dim strwlanprofname As String = "MyWLAN"
        Dim strwlanssid As String = "CCNA"
        Dim intwlanid As Int32 = 1
        Dim blnwlanstatus As Boolean = False
        Dim strradiopolicy As String = "All"
        Dim strifgrp As String = "Management"
        Dim blnmcastvlan As Boolean = False
        Dim blnbroadcastssid As Boolean = True
        Dim strlayer2security As String = "WPA+WPA2"
        Dim blnmacfilter As Boolean = False
        Dim blnwpapolicy, blnwpa2policy As Boolean
        blnwpapolicy = False
        blnwpa2policy = True
        Dim strwpa2encr As String = "AES"
        Dim strauthKeymgmt As String = "802.1x"
        Dim strpskfrmt As String = "ASCII"
        Dim strpskvalue As String = "NA"
        Dim strQOSvalue As String = "Silver (best effort)"
        Dim strwmmpolicy As String = "Allowed"
        Dim blnenapcac As Boolean = False
        Dim blnenclntcac As Boolean = False
        Dim intmaxclient As Int32 = 0
        Dim strwlantype As String = "WLAN"
        cmdremovewlan = New OleDbCommand("insert into tbl_wlans(wlantype,wlanprofname,wlanSSID,wlanid,wlanstatus,radiopolicy,interfacegroup,mcastvlanfeature,broadcastssid,layer2security,macfiltering,wpapolicy,wpa2policy,wpa2encryption,authkeymgmt,pskformat,pskvalue,qosvalue,WMMpolicy,apcac,clientcac,maxallowclient,qid,userstatus,Anscor) values('" & strwlantype & "','" & strwlanprofname & "','" & strwlanssid & "'," & intwlanid & "," & blnwlanstatus & ",'" & strradiopolicy & "','" & strifgrp & "'," & blnmcastvlan & "," & blnbroadcastssid & ",'" & strlayer2security & "'," & blnmacfilter & "," & blnwpapolicy & "," & blnwpa2policy & ",'" & strwpa2encr & "','" & strauthKeymgmt & "','" & strpskfrmt & "','" & strpskvalue & "','" & strQOSvalue & "','" & strwmmpolicy & "'," & blnenapcac & "," & blnenclntcac & "," & intmaxclient & "," & intqid & "," & True & "," & False & ")", con)
        cmdremovewlan.ExecuteNonQuery()
    End Sub

End Module
