''' <summary>
''' Checks the question-picking and lab-reset routines against a small seeded database. Each fact
''' calls one routine and reads back QuestIds, AnsIds or the lab tables as text through Rows,
''' comparing the whole result as one string. The seeded gap at question 3 shows whether a routine
''' skips missing ids. Random fetches run through Ends, so a routine that cannot reach its count
''' fails the fact instead of hanging the run.
''' </summary>
Public Class ModconTests
    Inherits Fixture

    ''' <summary>Questions 1, 2, 4 to 8 (3 is a gap), each with two answers numbered 2q-1 and 2q.</summary>
    Public Sub New()
        For Each q In {1, 2, 4, 5, 6, 7, 8}
            Exec("insert into Questions values (?)", q)
            ' Answers rows are (AnsId, QId), so question 4 owns answers 7 and 8; the expected
            ' AnsIds strings below rest on this numbering.
            Exec("insert into Answers values (?,?)", 2 * q - 1, q)
            Exec("insert into Answers values (?,?)", 2 * q, q)
        Next
    End Sub

    Private Function Picked() As String
        Return Rows("select QId from QuestIds order by [Index]")
    End Function

    Private Function SortedPicks() As String
        Return Rows("select QId from QuestIds order by QId")
    End Function

    ''' <summary>Runs the fetch on a thread and fails when it has not ended within five seconds.</summary>
    Private Sub Ends(fetch As Action)
        Dim err As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              fetch()
                                          Catch ex As Exception
                                              err = ex
                                          End Try
                                      End Sub)
        t.Start()
        ' Join returns False on timeout; the stuck thread is aborted so it does not keep running
        ' into the next fact, and a worker exception is rethrown on the test thread so the fact
        ' fails with its message.
        Dim ended = t.Join(5000)
        If Not ended Then t.Abort()
        Assert.True(ended, "the fetch never ends")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    <Fact>
    Public Sub FetchQuestInOrderTakesTheCountFromTheStartWithAnswersInOrder()
        ' In order from qid 1 with count 3, the missing 3 is skipped, giving picks 1, 2 and 4 at
        ' indexes 1 to 3; AnsIds then runs 1 to 6 over answers 1,2 (q1), 3,4 (q2) and 7,8 (q4).
        FetchQuest("Questions", 3, False, False, 1)
        Assert.Equal("1,1;2,2;3,4", Rows("select * from QuestIds"))
        Assert.Equal("1,1,1;2,2,1;3,3,2;4,4,2;5,7,4;6,8,4", Rows("select * from AnsIds"))
    End Sub

    <Fact>
    Public Sub FetchQuestAtRandomStaysWithinTheQidRange()
        ' Random picks from start 4 stay at or above 4 and land exactly on 4, 5 and 6, with
        ' indexes 1 to 3.
        FetchQuest("Questions", 3, True, False, 4)
        Assert.Equal("4;5;6", SortedPicks())
        Assert.Equal("1;2;3", Rows("select [Index] from QuestIds order by [Index]"))
        Exec("delete from QuestIds")
        ' From start 7 only questions 7 and 8 exist, so a count of 3 cannot be met; the fetch must
        ' still return with those two.
        Ends(Sub() FetchQuest("Questions", 3, True, False, 7))
        Assert.Equal("7;8", SortedPicks())
    End Sub

    <Fact>
    Public Sub RandAnsAtRandomListsEveryAnswerOfEveryQuestionOnce()
        ' QuestIds is filled by hand as (Index, QId), so RandAns sees only questions 2 and 5 and
        ' must list answers 3, 4, 9 and 10 once each at indexes 1 to 4.
        Exec("insert into QuestIds values (1,2)")
        Exec("insert into QuestIds values (2,5)")
        RandAns(True)
        Assert.Equal("3,2;4,2;9,5;10,5", Rows("select AnsId,Qid from AnsIds order by AnsId"))
        Assert.Equal("1;2;3;4", Rows("select [Index] from AnsIds order by [Index]"))
    End Sub

    <Fact>
    Public Sub FetchCustQuestTakesTheWholeTable()
        ' Count 9 exceeds the seven questions, yet every question is picked once and all 14
        ' answers appear without repeats.
        Ends(Sub() fetch_custquest("Questions", 9, True, True))
        Assert.Equal("1;2;4;5;6;7;8", SortedPicks())
        Assert.Equal(14, Rows("select AnsId from AnsIds").Split(";"c).Distinct().Count())
        Exec("delete from QuestIds")
        ' Without shuffling, a count of 2 still yields all seven questions in qid order, so this
        ' routine ignores the count.
        fetch_custquest("Questions", 2, False, False)
        Assert.Equal("1;2;4;5;6;7;8", Picked())
        Exec("delete from QuestIds") : Exec("delete from Questions")
        ' An empty Questions table must end with no picks rather than loop.
        Ends(Sub() fetch_custquest("Questions", 2, True, False))
        Assert.Equal("", Picked())
    End Sub

    <Fact>
    Public Sub FetchCategoryExamTakesTheCountFromTheWholeTable()
        ' Start 5 does not limit this routine: in order, count 2 takes questions 1 and 2.
        Fetchquesfor_categoryexam("Questions", 2, False, False, 5)
        Assert.Equal("1;2", Picked())
        Exec("delete from QuestIds")
        Ends(Sub() Fetchquesfor_categoryexam("Questions", 9, True, False, 5))
        Assert.Equal("1;2;4;5;6;7;8", SortedPicks())
    End Sub

    <Fact>
    Public Sub DeleteWirelessTableDetRemovesOnlyTheUsersRows()
        For Each t In {"accpoint_setup_autoconfdhcp", "accpoint_setup_staticip", "accpoint_wireless", "accpoint_macfilter"}
            ' The yes and no keywords are rewritten to TRUE and FALSE before SQLite runs them,
            ' giving one user row and one default row per table.
            Exec("insert into " & t & " (userstatus) values (yes)")
            Exec("insert into " & t & " (userstatus) values (no)")
        Next
        delete_wirelesstabledet()
        Assert.Equal("False;False;False;False", Rows("select userstatus from accpoint_setup_autoconfdhcp union all select userstatus from accpoint_setup_staticip union all select userstatus from accpoint_wireless union all select userstatus from accpoint_macfilter"))
    End Sub

    <Fact>
    Public Sub DeleteWirelessControllerTablesResetsTheLab()
        Exec("insert into tbl_controller_interfacedetails (int_name,qid) values ('x',7)")
        Exec("insert into tbl_radiusauthentication (serv_index,qid) values (1,7)")
        Exec("insert into tbl_wlans (wlanprofname,qid) values ('old',7)")
        Exec("update tbl_qosprofile set qos_description='changed',qos_prottype='WMM',AnsCor=yes")
        Exec("insert into tbl_wirelesscontroller_qusans values (7,'tbl_wlans','remove','a')")
        Exec("insert into tbl_wirelesscontroller_qusans values (8,'tbl_wlans','enabledisable','b')")
        Exec("insert into tbl_wirelesscontroller_qusans values (9,'tbl_controller_interfacedetails','ip','c')")
        Exec("insert into tbl_wirelesscontroller_qusans values (10,'tbl_qosprofile','desc','d')")
        ' The seeded interface and RADIUS rows, the changed QoS profile and the old WLAN profile
        ' are all set up first so that the reset has something to clear.
        delete_wirelesscontroller_tables()
        Assert.Equal("", Rows("select qid from tbl_controller_interfacedetails union all select qid from tbl_radiusauthentication"))
        ' After the reset tbl_wlans holds one default MyWLAN row each for qids 7, 8 and 9, and
        ' none for qid 10, whose table is tbl_qosprofile.
        Assert.Equal("MyWLAN,CCNA,7,True,False;MyWLAN,CCNA,8,True,False;MyWLAN,CCNA,9,True,False", Rows("select wlanprofname,wlanSSID,qid,userstatus,Anscor from tbl_wlans"))
        Assert.Equal("UA;UA;UA;UA", Rows("select userans from tbl_wirelesscontroller_qusans"))
        ' The four QoS profiles return to their default descriptions, with protocol NA and AnsCor
        ' False, and every userans reads UA.
        Assert.Equal("bronze,For Background,NA,False;gold,For Video Applications,NA,False;platinum,For Voice Applications,NA,False;silver,For Best Effort,NA,False", Rows("select qos_profname,qos_description,qos_prottype,AnsCor from tbl_qosprofile"))
    End Sub
End Class
