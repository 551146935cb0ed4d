''' <summary>
''' Drives the saved-results form through its grid, buttons and double click, checking the grid, the
''' result and answer tables and the message boxes that Boxes records as title|text. Result seeds a
''' scored and graded row in ResultsBrief or Muser_ResultsBrief, and gblnmuser, set directly or by
''' the multiuser option, decides which table the form lists. A double click disposes the form, sets
''' savedfile, fills Grade and parses the file's lines into the answer tables after clearing them.
''' Rows flattens a query with commas between columns and semicolons between rows, so QuestIds rows
''' (1,2) and (2,3) read as "1,2;2,3".
''' </summary>
Public Class SavedResultsTests
    Inherits Fixture

    <Fact>
    Public Sub StartListsTheCandidatesResultsAndCloseReturnsToTheModeScreen()
        Result("ResultsBrief", "r1.txt", 80, "Pass")
        Result("ResultsBrief", "r2.txt", 40, "Fail")
        Exec("insert into ResultsBrief (UserName,CandidateName,[Index],FileName) values ('Bob','Bob',8,'b.txt')")
        Start(Sub(f)
                  Dim g = f.dgsavedres
                  ' The row for user Bob is not listed, so only Ann's two seeded results fill the
                  ' grid.
                  Assert.Equal(2, g.Rows.Count)
                  Assert.Equal("Candidate Name|Exam Name|Date|Time|Score|Percentage|Result", String.Join("|", g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)))
                  ' Row 1 is r2.txt: a score of 40 against the maximum of 100 also gives the
                  ' percentage 40.
                  Assert.Equal("Ann|CCNA|5 Mar 2024|14:05:07|40|40|Fail", String.Join("|", g.Rows(1).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue)))
                  ' Closing through butclose leaves frmmode as the one open form.
                  f.butclose.PerformClick()
                  Assert.IsType(Of frmmode)(Application.OpenForms.Cast(Of Form).Single())
              End Sub)
    End Sub

    <Fact>
    Public Sub MultiUserListsMuserResultsAndTheWindowsXEndsTheProgram()
        ' Startup reads this multiuser option into gblnmuser, which switches the list to
        ' Muser_ResultsBrief.
        Exec("update advanceopt_det set multiuser=yes")
        Result("ResultsBrief", "r1.txt", 80, "Pass")
        Result("Muser_ResultsBrief", "m1.txt", 90, "Pass")
        Start(Sub(f)
                  Assert.True(gblnmuser)
                  Assert.Equal(1, f.dgsavedres.Rows.Count)
                  ' Cell 4 is the score, so 90 shows the single row comes from Muser_ResultsBrief
                  ' and not from ResultsBrief's 80.
                  Assert.Equal(90, f.dgsavedres.Rows(0).Cells(4).Value)
                  ' The form's own Close, unlike butclose, must leave gblncandres False.
                  f.Close()
                  Assert.False(gblncandres)
              End Sub)
    End Sub

    <Fact>
    Public Sub StartWithoutTheDatabaseShowsTheMissingDatabaseBox()
        ' The connection is closed first so the database file is not held open when it is deleted.
        con.Close()
        File.Delete(Path.Combine(Dir, "CCST-Networking.mdb"))
        ' With the SQL script moved away too, startup finds neither file; Finally puts the script
        ' back even if Main throws, as later tests need it.
        File.Move(Path.Combine(Dir, "CCST-Networking.sql"), Path.Combine(Dir, "sql.away"))
        Try
            Main({"Ann", "7"})
        Finally
            File.Move(Path.Combine(Dir, "sql.away"), Path.Combine(Dir, "CCST-Networking.sql"))
        End Try
        ' The single box is the missing-database title followed by the file error text, and no
        ' form is left open.
        Assert.StartsWith("Database missing error|Could not find file", Boxes.Single())
        Assert.Empty(Application.OpenForms)
    End Sub

    <Theory>
    <InlineData(False, "ResultsBrief")>
    <InlineData(True, "Muser_ResultsBrief")>
    Public Sub DoubleClickOpensTheGradeScreenWithThatResult(muser As Boolean, table As String)
        gblnmuser = muser
        ' Bob's row with candidate Ann is not listed, so row 1 of the grid is r2.txt.
        Exec("insert into " & table & " (UserName,CandidateName,[Index],FileName) values ('Bob','Ann',7,'b.txt')")
        Result(table, "r1.txt", 80, "Pass", "qid:1")
        Result(table, "r2.txt", 40, "Fail", "qid:2" & vbCrLf & "qid:3")
        ' This stale AnsSelected row must be cleared by the load.
        Exec("insert into AnsSelected values (9,9)")
        Dim f As New frmsavedres
        f.Show()
        ' Row 1 is r2.txt, whose two qid lines are what QuestIds must hold.
        DoubleClick(f, 1)
        Assert.True(f.IsDisposed)
        Assert.Equal("r2.txt", savedfile)
        Assert.Equal("Fail", Grade.lblresult.Text)
        Assert.Equal("Score: 40|Passing score: 70|Maximum score: 100|Percentage: 40", Grade.lblscores.Text.Replace(vbCrLf, "|"))
        ' Each qid line is numbered from 1 in file order: qid:2 becomes (1,2) and qid:3 becomes
        ' (2,3), and r1.txt's qid:1 is not added.
        Assert.Equal("1,2;2,3", Rows("select * from QuestIds"))
        Assert.Equal("", Rows("select * from AnsSelected"))
    End Sub

    <Fact>
    Public Sub AMissingResultFileStillOpensTheGradeScreen()
        ' gone.txt is given no lines, yet the grade screen is still filled from the listed row and
        ' the stale QuestIds row is still cleared.
        Result("ResultsBrief", "gone.txt", 80, "Pass")
        Exec("insert into QuestIds values (1,1)")
        Dim f As New frmsavedres
        f.Show()
        DoubleClick(f, 0)
        Assert.Equal("Pass", Grade.lblresult.Text)
        Assert.Equal("", Rows("select * from QuestIds"))
    End Sub

    ''' <summary>
    ''' Every case prefixes its line with qid:5 and qtype:S, so ansid:3 stores AnsIds (1,3,5):
    ''' question number 1, answer 3, qid 5; sim1macdet makes one accpoint_macfilter row per
    ''' '#'-separated entry, splitting each entry on '-'.
    ''' </summary>
    <Theory>
    <InlineData("unotes: check the ports", "select * from User_Notes", "check the ports,5")>
    <InlineData("ansid:3", "select * from AnsIds", "1,3,5")>
    <InlineData("selansid:2", "select * from AnsSelected", "5,2")>
    <InlineData("testansid:3#sub:2#sel:1", "select AnsSel from Testlet_ScAns", "1")>
    <InlineData("simletansid:3#sub:2#sel:1", "select AnsSel from Simlet_Ans", "1")>
    <InlineData("simucmdind:4", "select CmdTyped from Simulator_Commands", "True")>
    <InlineData("dtanssno:1#sel:2#rand:3", "select AnsSel,AnsRand from DragNDrop", "2,3")>
    <InlineData("dt1ansSno:1#sel:2#rand:3", "select AnsSel,AnsRnd from DragDropType1", "2,3")>
    <InlineData("dt3ansind:1#sel:router", "select AnsSel from DragNDrop1", "router")>
    <InlineData("sim1field1:Manual#G-Only#CCNA#6#Enable#WEP#Disable#AP1#secret", "select * from accpoint_wireless", "Manual,G-Only,CCNA,6,Enable,WEP,Disable,AP1,secret,5,True")>
    <InlineData("sim1macdet#0011.2233.4455-True-False#AABB.CCDD.EEFF-False-True#", "select * from accpoint_macfilter", "AP1,0011.2233.4455,True,False,5,True;AP1,AABB.CCDD.EEFF,False,True,5,True")>
    <InlineData("wlcdet#qos#5#gold#Video#WMM#x#True#True", "select * from tbl_qosprofile where qos_profname='gold'", "5,gold,Video,WMM,True,True")>
    <InlineData("wlcdet#wlan#new#new#WLAN#W2#SSID2#2#True#All#Mgmt#False#True#WPA+WPA2#False#False#True#AES#PSK#ASCII#key#Gold#Allowed#False#False#5#x#x#x#x#x#x#x#x#x#x#x#x#x#x#True#True", "select * from tbl_wlans where wlanprofname='W2'", "WLAN,W2,SSID2,2,True,All,Mgmt,False,True,WPA+WPA2,False,False,True,AES,PSK,ASCII,key,Gold,Allowed,False,False,5,5,True,True")>
    <InlineData("wlcdet#wlan#enabledisable#enabledisable#WLAN#W1#SSID1#1#True#All#Mgmt#False#True#WPA+WPA2#False#False#True#AES#PSK#ASCII#key#Gold#Allowed#False#False#5#x#x#x#x#x#x#x#x#x#x#x#x#x#x#False#True", "select wlanstatus,qosvalue,maxallowclient,userstatus,Anscor from tbl_wlans", "True,Gold,5,False,True")>
    <InlineData("wlcdet#controller#1#management#00:11:22:33:44:55#1#10#192.168.1.2#255.255.255.0#192.168.1.1#192.168.1.5#192.168.1.6#acl1#x#True#False", "select * from tbl_controller_interfacedetails", "management,00:11:22:33:44:55,1,10,192.168.1.2,255.255.255.0,192.168.1.1,192.168.1.5,192.168.1.6,acl1,5,True,False")>
    <InlineData("wlcdet#radius#1#2#10.0.0.5#ASCII#secret#False#1812#True#True#2#True#False#False#x#True#True", "select * from tbl_radiusauthentication", "2,10.0.0.5,ASCII,secret,False,1812,True,True,2,True,False,False,5,True,True")>
    <InlineData("removewlcdet#x#a#b#c", "select userans from tbl_wirelesscontroller_qusans", "a#b#c")>
    Public Sub EachLineKindOfAResultFileLandsInItsTable(line As String, query As String, expected As String)
        ' These rows for qid 5 exist because several line kinds update a stored row instead of
        ' inserting one: testansid:3#sub:2#sel:1 sets AnsSel to 1 on Testlet_ScAns row (5,2,3,0),
        ' and enabledisable rewrites the status fields of wlan W1.
        Exec("insert into Testlet_ScAns values (5,2,3,0)")
        Exec("insert into Simlet_Ans values (5,2,3,0)")
        Exec("insert into Simulator_Commands values (5,4,no)")
        Exec("insert into DragNDrop values (5,1,0,0)")
        Exec("insert into DragDropType1 values (5,1,0,0)")
        Exec("insert into DragNDrop1 values (5,1,null)")
        Exec("update tbl_qosprofile set qid=5")
        Exec("insert into tbl_wlans (wlanprofname,wlanstatus,qosvalue,maxallowclient,qid,userstatus,Anscor) values ('W1',no,'Silver',0,5,yes,no)")
        ' removewlcdet keeps the text after its second '#' whole, so userans of this row becomes
        ' a#b#c.
        Exec("insert into tbl_wirelesscontroller_qusans values (5,'tbl_wlans','remove','UA')")
        Result("ResultsBrief", "r.txt", 80, "Pass", "qid:5" & vbCrLf & "qtype:S" & vbCrLf & line & vbCrLf)
        Dim f As New frmsavedres
        f.Show()
        DoubleClick(f, 0)
        Assert.Equal(expected, Rows(query))
    End Sub

    <Fact>
    Public Sub AnswerLinesOfOtherQuestionTypesAreNotStored()
        ' qid 5 is qtype L and qid 6 is qtype M; only qid 6's answers land, and the 2 leading
        ' AnsIds is its place as the second question.
        Result("ResultsBrief", "r.txt", 80, "Pass", "qid:5" & vbCrLf & "qtype:L" & vbCrLf & "ansid:3" & vbCrLf & "selansid:3" & vbCrLf & "qid:6" & vbCrLf & "qtype:M" & vbCrLf & "ansid:4" & vbCrLf & "selansid:4")
        Dim f As New frmsavedres
        f.Show()
        DoubleClick(f, 0)
        Assert.Equal("2,4,6", Rows("select * from AnsIds"))
        Assert.Equal("6,4", Rows("select * from AnsSelected"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedResultsFromGridTableAndFolder()
        Exec("insert into ResultsBrief (UserName,CandidateName,[Index],FileName) values ('Bob','Ann',7,'b.txt')")
        Result("ResultsBrief", "r1.txt", 80, "Pass", "qid:1")
        Result("ResultsBrief", "r2.txt", 40, "Fail", "qid:2")
        Result("ResultsBrief", "r4.txt", 60, "Fail", "qid:4")
        Dim f As New frmsavedres
        f.Show()
        ' A click on the row header selects the row and leaves the first one current.
        f.dgsavedres.ClearSelection()
        ' Rows 1 and 2 are r2.txt and r4.txt; Bob's b.txt row is never in the grid.
        f.dgsavedres.Rows(1).Selected = True
        f.dgsavedres.Rows(2).Selected = True
        f.butdelete.PerformClick()
        ' Only one box is shown, the confirmation, and its text after the title is compared.
        Assert.Equal("|Do you want to delete a row", Boxes.Single().Substring(Boxes.Single().IndexOf("|")))
        Assert.Equal({80}, f.dgsavedres.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells(4).Value)))
        ' The delete reaches both ResultsBrief and the results folder, leaving Bob's b.txt row and
        ' r1.txt.
        Assert.Equal("b.txt;r1.txt", Rows("select FileName from ResultsBrief"))
        Assert.Equal({"r1.txt"}, Directory.GetFiles(Path.Combine(Dir, "results")).Select(Function(p) Path.GetFileName(p)))
    End Sub

    <Fact>
    Public Sub DeleteSaysWhenThereIsNothingToDeleteOrNoRowIsSelected()
        Dim f As New frmsavedres
        f.Show()
        ' An empty grid gives "No results to delete".
        f.butdelete.PerformClick()
        Result("ResultsBrief", "r1.txt", 80, "Pass")
        Dim f2 As New frmsavedres
        f2.Show()
        f2.dgsavedres.ClearSelection()
        ' With a row but none selected, the confirmation still comes first and "Please select a
        ' row to delete" follows it, and the row stays.
        f2.butdelete.PerformClick()
        Assert.Equal({"No results to delete", "Do you want to delete a row", "Please select a row to delete"}, Boxes.Select(Function(b) b.Substring(b.IndexOf("|") + 1)))
        Assert.Equal(1, f2.dgsavedres.Rows.Count)
    End Sub
End Class
