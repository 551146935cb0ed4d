' Lists the current candidate's saved exam results in a grid, and lets the user reopen one result
' for grading or delete the selected ones. The table it reads is Muser_ResultsBrief when gblnmuser
' is set and ResultsBrief otherwise, filtered by the candidate name and id held in globals.
' Reopening a row re-runs the grid's query, takes that row's FileName and clears the temporary
' answer tables. It then parses the file under the results folder line by line, sending each line
' by its leading keyword to a routine that writes into a database table. Those routines share form
' fields: intQid and strQType come from the latest "qid" and "qtype" lines, so each question's qid
' line must come before its answer lines. When parsing ends, the form sets gblnResOpen, shows
' frmgrade and closes itself.
Imports System.Data.OleDb
Public Class frmsavedres

    ''' <summary>
    ''' Grid row index captured on double-click, then used to index the re-queried result table, so
    ''' the grid and that query must return rows in the same order.
    ''' </summary>
    Dim currowind As Integer
    ''' <summary>
    ''' Trimmed text after the colon of the latest "qtype" line; ansid and selansid lines are stored
    ''' only while it is exactly "S" or "M".
    ''' </summary>
    Dim strQType As String
    ''' <summary>
    ''' Question id from the latest "qid" line; every insert and update below writes or matches on
    ''' it, and CShort throws for ids outside the Int16 range.
    ''' </summary>
    Dim intQid As Int16
    ''' <summary>
    ''' Starts at zero with the form and is raised by every ansid line, including lines that are not
    ''' stored.
    ''' </summary>
    Dim intansidind As Int16     'Repository counter
    ''' <summary>
    ''' Raised before each QuestIds insert, so the first qid in a file gets Index 1 and the next
    ''' gets 2.
    ''' </summary>
    Dim intQidInd As Int16       ' Question count starting at one

    Private Sub getconn()
    End Sub
    ''' <summary>
    ''' The global flag set on load is cleared only when CloseReason is UserClosing; closes for any
    ''' other reason leave it True.
    ''' </summary>
    Private Sub frmsavedres_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Select Case e.CloseReason
            Case CloseReason.UserClosing
                gblncandres = False

        End Select
    End Sub

    ''' <summary>
    ''' Clears savedfile so no earlier result's file name stays set until a row is opened here;
    ''' load_results then fills the grid.
    ''' </summary>
    Private Sub frmsavedres_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        getconn()
        gblncandres = True
        savedfile = ""
        load_results()
    End Sub
    ''' <summary>
    ''' Columns are addressed by position below, so the SELECT list order fixes them: 0 name, 1
    ''' exam, 2 ExDate, 3 ExTime, 4 Score, 5 Percentage, 6 Result.
    ''' </summary>
    Private Sub load_results()
        Dim dset As New DataSet
        Dim strcandname As String = gstrcname
        Dim intcandid As Integer = gintcid
        Dim daset As OleDb.OleDbDataAdapter
        If gblnmuser Then
            ' OleDb binds ? placeholders by position and ignores the parameter name; a Nothing
            ' candidate name is sent as an empty string, which matches only rows with an empty
            ' UserName.
            daset = New OleDb.OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,Percentage,Result FROM Muser_ResultsBrief where UserName = ? and [Index]=" & intcandid & " order by Index ", con)
            daset.SelectCommand.Parameters.AddWithValue("@UserName", If(strcandname, ""))
            daset.Fill(dset, "Muser_ResultsBrief")
            dgsavedres.DataSource = dset.Tables("Muser_ResultsBrief")

        Else
            ' Same column list as the multi-user branch, so the column formatting below fits both
            ' tables; this query has no ORDER BY.
            daset = New OleDb.OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,Percentage,Result FROM ResultsBrief where UserName = ? and [Index]= " & intcandid, con)
            daset.SelectCommand.Parameters.AddWithValue("@UserName", If(strcandname, ""))
            daset.Fill(dset, "ResultsBrief")
            dgsavedres.DataSource = dset.Tables("ResultsBrief")
        End If

        ' Columns 2 and 3 are not sized here; they are renamed and formatted by name further down.
        dgsavedres.Columns(0).HeaderText = "Candidate Name"
        dgsavedres.Columns(0).Width = 100
        dgsavedres.Columns(1).HeaderText = "Exam Name"
        dgsavedres.Columns(1).Width = 250
        dgsavedres.Columns(4).HeaderText = "Score"
        dgsavedres.Columns(4).Width = 50
        dgsavedres.Columns(5).HeaderText = "Percentage"
        dgsavedres.Columns(6).HeaderText = "Result"
        dgsavedres.Columns(6).Width = 50
        'datagrid date format
        Dim dateStyleDN As New DataGridViewCellStyle()
        ' Day without a leading zero, three-letter month and four-digit year; the format applies
        ' only when the cell holds a date value.
        dateStyleDN.Format = "d MMM yyyy"
        dgsavedres.Columns("ExDate").HeaderCell.Value = "Date"
        dgsavedres.Columns("ExDate").DefaultCellStyle = dateStyleDN
        'datagrid time format
        Dim dateStyle As New DataGridViewCellStyle()
        ' HH is the 24-hour clock, and all three parts are padded, so 14:05:07 displays as is.
        dateStyle.Format = "HH:mm:ss"
        dgsavedres.Columns("ExTime").HeaderCell.Value = "Time"
        dgsavedres.Columns("ExTime").DefaultCellStyle = dateStyle


        'set the selection control to defaults
        dgsavedres.DefaultCellStyle.SelectionBackColor = Color.FromKnownColor(KnownColor.Window)
        ' With the selection colours equal to the normal window colours, selected rows look
        ' unselected, but selection is still tracked and butdelete_Click reads it.
        dgsavedres.DefaultCellStyle.SelectionForeColor = Color.FromKnownColor(KnownColor.ControlText)
        ' Only the header font changes; body cells keep the grid's default font.
        dgsavedres.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

    End Sub
    ''' <summary>
    ''' Disposes frmexam if it is still live, brings frmmode forward, then closes and disposes this
    ''' form.
    ''' </summary>
    Private Sub butclose_Click(sender As System.Object, e As System.EventArgs) Handles butclose.Click
        If frmexam.IsDisposed = False Then
            frmexam.Dispose()
        End If
        Dim frmm As frmmode
        frmm = frmmode
        frmm.Show()
        frmm.Activate()
        Me.Close()
        Me.Dispose(False)
    End Sub

    ''' <summary>
    ''' The index is stored before branching because both detail routines re-query the table and
    ''' pick the row at this position.
    ''' </summary>
    Private Sub dgsavedres_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgsavedres.CellDoubleClick
        currowind = dgsavedres.CurrentRow.Index
        If gblnmuser Then
            view_muserdet()
        Else
            view_suserdet()

        End If
    End Sub

    ''' <summary>
    ''' Re-runs the grid's query with PassScore, MaxScore and FileName added, copies the chosen
    ''' row's candidate, exam, date and time into globals and its FileName into savedfile, then
    ''' clears the temporary tables and loads the file.
    ''' </summary>
    Private Sub view_muserdet()
        Dim strcname As String = gstrcname
        Dim gstrfname As String
        Dim Mscore As Int16
        Dim Pscore As Int16
        Dim Score As Int16
        Dim Eligibility As Int16
        Dim Result As String
        Dim candid As Integer = gintcid
        ' This filters and orders as the grid does, on UserName and the candidate id. Score, pass,
        ' max and percentage go into Int16 locals, so a DBNull or a value above 32767 throws.
        Dim dad As New OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,FileName FROM Muser_ResultsBrief where UserName=? and [Index]=" & candid & " order by Index ", con)
        dad.SelectCommand.Parameters.AddWithValue("@UserName", If(strcname, ""))

        Dim dt As New DataTable
        dad.Fill(dt)
        ' With no matching rows only a message appears; nothing is cleared or loaded and the form
        ' stays open.
        If dt.Rows.Count = 0 Then
            MsgBox("No results found", MsgBoxStyle.Information, "Results")

        Else
            ' currowind must be below dt.Rows.Count, or this indexer throws; the same row order as
            ' the grid is assumed.
            gstrfname = dt.Rows(currowind).Item("FileName")
            savedfile = gstrfname
            gstrmuser = dt.Rows(currowind).Item("CandidateName")
            gstrExamName = dt.Rows(currowind).Item("ExamName")
            gstrExamDate = dt.Rows(currowind).Item("ExDate")
            gstrExamTime = dt.Rows(currowind).Item("ExTime")
            Score = dt.Rows(currowind).Item("Score")
            Pscore = dt.Rows(currowind).Item("PassScore")
            Mscore = dt.Rows(currowind).Item("MaxScore")
            Eligibility = dt.Rows(currowind).Item("Percentage")
            Result = dt.Rows(currowind).Item("Result")
            'Proc to delete all the tables that load temp results
            delete_tableentry()
            ' Clearing runs first so the rows this file writes are the only answers in the
            ' temporary tables; this call also ends by closing the form.
            fetchfilecontent(gstrfname)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as view_muserdet but on ResultsBrief, with no ORDER BY, and the candidate name
    ''' goes to gstrsuser instead of gstrmuser.
    ''' </summary>
    Private Sub view_suserdet()
        Dim strcname As String = gstrcname
        Dim gstrfname As String
        Dim Mscore As Int16
        Dim Pscore As Int16
        Dim Score As Int16
        Dim Eligibility As Int16
        Dim Result As String
        Dim candid As Integer = gintcid
        Dim dad As New OleDbDataAdapter("SELECT CandidateName,ExamName,ExDate,ExTime,Score,PassScore,MaxScore,Percentage,Result,FileName FROM ResultsBrief where UserName=? and [Index]=" & candid, con)
        dad.SelectCommand.Parameters.AddWithValue("@UserName", If(strcname, ""))
        Dim dt As New DataTable
        dad.Fill(dt)
        If dt.Rows.Count = 0 Then
            MsgBox("No results found", MsgBoxStyle.Information, "Results")

        Else
            ' A DBNull FileName cannot be assigned to a String here and throws before anything is
            ' cleared.
            gstrfname = dt.Rows(currowind).Item("FileName")
            savedfile = gstrfname
            gstrsuser = dt.Rows(currowind).Item("CandidateName")
            gstrExamName = dt.Rows(currowind).Item("ExamName")
            gstrExamDate = dt.Rows(currowind).Item("ExDate")
            gstrExamTime = dt.Rows(currowind).Item("ExTime")
            Score = dt.Rows(currowind).Item("Score")
            Pscore = dt.Rows(currowind).Item("PassScore")
            Mscore = dt.Rows(currowind).Item("MaxScore")
            Eligibility = dt.Rows(currowind).Item("Percentage")
            Result = dt.Rows(currowind).Item("Result")
            'Proc to delete all the tables that load temp results
            delete_tableentry()
            fetchfilecontent(gstrfname)
        End If
    End Sub
    ''' <summary>
    ''' Builds the path as App_path() plus "\results\" plus the stored name; if the file is missing,
    ''' nothing is parsed, but frmgrade is still shown over whatever the tables hold after clearing.
    ''' </summary>
    Private Sub fetchfilecontent(ByVal strfname As String)
        Dim strfilename As String = App_path() & "\results\" & strfname
        Dim strReadline As String
        Dim strWords() As String
        If IO.File.Exists(strfilename) Then
            ' Opened for reading only; closing the StreamReader after the loop also closes this
            ' stream.
            Dim fsresfile As New IO.FileStream(strfilename, IO.FileMode.Open, IO.FileAccess.Read)
            Dim content As New IO.StreamReader(fsresfile)

            ' Peek returns -1 at end of stream, so a file ending in a blank line still yields that
            ' line as an empty string, which matches no keyword.
            Do While content.Peek <> -1

                ' Lines are trimmed before matching, so leading spaces in front of a keyword do
                ' not stop a match.
                strReadline = content.ReadLine()
                strReadline = Trim(strReadline)


                'Insert qid into Temp database
                If InStr(strReadline, "qid") = 1 Then
                    procto_insertqid(strReadline)
                ElseIf InStr(strReadline, "qtype") = 1 Then
                    ' "qtype: M" splits into "qtype" and " M", and the trim below leaves "M".
                    strWords = Split(strReadline, ":")
                    'qtype is 'S', 'M', 'L', 'D', 'C' 'Q' or 'R'
                    strQType = strWords(1)
                    strQType = Trim(strQType)

                ElseIf InStr(strReadline, "unotes") = 1 Then
                    procto_insertunotes(strReadline)

                ElseIf InStr(strReadline, "ansid") = 1 Then
                    procto_insertansid(strReadline)

                ElseIf InStr(strReadline, "selansid") = 1 Then
                    procto_insertanssel(strReadline)
                ElseIf InStr(strReadline, "testansid") = 1 Then
                    procto_inserttestletanssel(strReadline)
                ElseIf InStr(strReadline, "simucmdind") = 1 Then
                    procto_insertsimucmdtyped(strReadline)
                ElseIf InStr(strReadline, "simletansid") = 1 Then
                    procto_insertsimletanssel(strReadline)
                ElseIf InStr(strReadline, "dtanssno") = 1 Then
                    proctoinsert_dragdroptype2table(strReadline)
                ElseIf InStr(strReadline, "dt1ansSno") = 1 Then
                    proctoinsert_dragdroptype1table(strReadline)
                ElseIf InStr(strReadline, "dt3ansind") = 1 Then
                    proctoinsert_dragdroptype3table(strReadline)
                ElseIf InStr(strReadline, "sim1field1") = 1 Then
                    proctoinsert_waptypetable(strReadline)
                ElseIf InStr(strReadline, "sim1macdet") = 1 Then
                    proctoinsert_macaddfiltertable(strReadline)

                ElseIf InStr(strReadline, "wlcdet") = 1 Then
                    proctoinsert_wlctable(strReadline)
                ElseIf InStr(strReadline, "removewlcdet") <> 0 Then
                    proctoupdate_wlctable(strReadline)

                End If
            Loop
            content.Close()

        End If
        ' Runs whether or not the file existed; the form closes itself and frmgrade takes over.
        gblnResOpen = True
        frmgrade.Show()
        Me.Close()
        MyBase.Dispose()

    End Sub

    Private Sub proctoinsert_wlctable(ByVal strnewline As String)
        'each line is split in different formats
        'strword(0) is always header as "wlcdet" 
        'strword(1) is first field in the table except for index of wlc table such as - qos,wlan,controller,radius
        'strword(2) represents second field in the table which is blank
        'strword(3+) represent other tables fields
        Dim strWord() As String
        Dim strtable As String
        ' strWord(1) is compared untrimmed and case-sensitively; a table name other than the four
        ' below is silently ignored.
        strWord = Split(strnewline, "#")
        strtable = strWord(1)
        If strtable = "qos" Then
            procto_insertqos_tbl(strnewline)
        ElseIf strtable = "wlan" Then
            procto_insert_wlantable(strnewline)
        ElseIf strtable = "controller" Then
            procto_insertcontrollertable(strnewline)
        ElseIf strtable = "radius" Then
            procto_insertradiustable(strnewline)
        End If
    End Sub

    ''' <summary>
    ''' Field layout: 2 a question id that is parsed but not used in the update, 3 profile name, 4
    ''' description, 5 protocol type, 7 selected flag, 8 correct flag; field 6 is not read.
    ''' </summary>
    Private Sub procto_insertqos_tbl(ByVal strnewline As String)
        Dim strWord() = Split(strnewline, "#")
        Dim strqosprofname As String
        Dim strQosdesc As String
        Dim strprottype As String
        Dim strqidstr As String
        Dim intqidval As Integer
        Dim blnAnsSel As Boolean
        Dim blnAnsCor As Boolean
        Dim sqlins As OleDb.OleDbCommand
        strqidstr = Trim(strWord(2))
        intqidval = CInt(strqidstr)
        strqosprofname = Trim(strWord(3))
        strQosdesc = Trim(strWord(4))
        strprottype = Trim(strWord(5))
        strWord(7) = Trim(strWord(7))
        ' Assigning text to a Boolean accepts "True" or "False" or a number (zero is False); any
        ' other text throws.
        blnAnsSel = strWord(7)
        strWord(8) = Trim(strWord(8))
        blnAnsCor = strWord(8)


        ' Updates an existing row matched by profile name and the current intQid; the Booleans are
        ' concatenated in as the words True or False, and the three ? values follow in the order
        ' they are added.
        sqlins = New OleDbCommand("update tbl_qosprofile set qos_description=?,qos_prottype=?,userstatus=" & blnAnsSel & ",AnsCor=" & blnAnsCor & " where qos_profname=? and qid=" & intQid, con)
        sqlins.Parameters.AddWithValue("@qos_description", strQosdesc)
        sqlins.Parameters.AddWithValue("@qos_prottype", strprottype)
        sqlins.Parameters.AddWithValue("@qos_profname", strqosprofname)
        sqlins.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Field 2 is the mode: any value other than "remove" or "enabledisable" inserts a new wlan
    ''' row, while those two go to update_wlantable; fields 26 to 39 are not read, but the line
    ''' needs at least 42 fields or indexing throws.
    ''' </summary>
    Private Sub procto_insert_wlantable(ByVal strnewline As String)
        Dim strWord() As String = Split(strnewline, "#")
        Dim strMode As String
        Dim strwlantype As String = ""
        Dim strnetname As String = ""
        Dim strnetssid As String
        Dim strnetid As String
        Dim intnetid As Integer
        Dim strnetstatus As String
        Dim blnstatus As Boolean
        Dim strradiopolicy As String = ""
        Dim strifgrp As String
        Dim blnbroadign As Boolean
        Dim blnmcastign As Boolean
        Dim strlayer2sec As String

        Dim blnmaccfilter As Boolean
        Dim blnetwpapolicy As Boolean
        Dim blnetwpa2policy As Boolean
        Dim strwpa2encryption As String = ""
        Dim strauthkey As String = ""
        Dim strpskformat As String = ""
        Dim strpskvalue As String = ""
        Dim strntwqosval As String = ""
        Dim strntwWMMP As String = ""
        Dim blnapCAC As Boolean
        Dim blnclientCAC As Boolean
        Dim intmaxAllowedclients As Integer

        Dim blnAnsSel As Boolean
        Dim blnAnsCor As Boolean

        Dim sqlins As OleDb.OleDbCommand

        strMode = Trim(strWord(2))

        If strMode <> "remove" And strMode <> "enabledisable" Then
            'if remove was selected and the user chooses 'yes' then 'No' records in the save results file and 'No' records in temp file.
            strwlantype = Trim(strWord(4))
            ' The profile name is kept untrimmed, and update_wlantable matches on the same
            ' untrimmed field.
            strnetname = strWord(5)
            strnetssid = Trim(strWord(6))
            strnetid = Trim(strWord(7))
            intnetid = CInt(strnetid)
            strnetstatus = Trim(strWord(8))
            blnstatus = strnetstatus
            strradiopolicy = Trim(strWord(9))
            strifgrp = Trim(strWord(10))
            strWord(11) = Trim(strWord(11))
            blnmcastign = strWord(11)
            strWord(12) = Trim(strWord(12))
            blnbroadign = strWord(12)
            strlayer2sec = Trim(strWord(13))
            strWord(14) = Trim(strWord(14))
            blnmaccfilter = strWord(14)
            strWord(15) = Trim(strWord(15))
            blnetwpapolicy = strWord(15)
            strWord(16) = Trim(strWord(16))
            blnetwpa2policy = strWord(16)
            strwpa2encryption = Trim(strWord(17))
            strauthkey = Trim(strWord(18))
            strpskformat = Trim(strWord(19))
            strpskvalue = Trim(strWord(20))
            strntwqosval = Trim(strWord(21))
            strntwWMMP = Trim(strWord(22))

            strWord(23) = Trim(strWord(23))
            blnapCAC = strWord(23)
            strWord(24) = Trim(strWord(24))
            blnclientCAC = strWord(24)
            strWord(25) = Trim(strWord(25))
            intmaxAllowedclients = CInt(strWord(25))

            strWord(40) = Trim(strWord(40))
            blnAnsSel = strWord(40)
            strWord(41) = Trim(strWord(41))
            blnAnsCor = strWord(41)

            Dim sql As String
            ' Twelve ? placeholders, bound by position in the order the AddWithValue calls below
            ' are made; numbers and Booleans are concatenated directly into the statement.
            sql = "insert into tbl_wlans(wlantype,wlanprofname,wlanSSID,wlanid,wlanstatus,radiopolicy,interfacegroup,mcastvlanfeature,broadcastssid,layer2security,macfiltering,wpapolicy,wpa2policy,wpa2encryption,authkeymgmt,pskformat,pskvalue,qosvalue,WMMpolicy,apcac,clientcac,maxallowclient,qid,userstatus,Anscor) values(?,?,?," & intnetid & "," & blnstatus & ",?,?," & blnmcastign & "," & blnbroadign & ",?," & blnmaccfilter & "," & blnetwpapolicy & "," & blnetwpa2policy & ",?,?,?,?,?,?," & blnapCAC & "," & blnclientCAC & "," & intmaxAllowedclients & "," & intQid & "," & blnAnsSel & "," & blnAnsCor & ")"
            sqlins = New OleDbCommand(sql, con)
            sqlins.Parameters.AddWithValue("@wlantype", strwlantype)
            sqlins.Parameters.AddWithValue("@wlanprofname", strnetname)
            sqlins.Parameters.AddWithValue("@wlanSSID", strnetssid)
            sqlins.Parameters.AddWithValue("@radiopolicy", strradiopolicy)
            sqlins.Parameters.AddWithValue("@interfacegroup", strifgrp)
            sqlins.Parameters.AddWithValue("@layer2security", strlayer2sec)
            sqlins.Parameters.AddWithValue("@wpa2encryption", strwpa2encryption)
            sqlins.Parameters.AddWithValue("@authkeymgmt", strauthkey)
            sqlins.Parameters.AddWithValue("@pskformat", strpskformat)
            sqlins.Parameters.AddWithValue("@pskvalue", strpskvalue)
            sqlins.Parameters.AddWithValue("@qosvalue", strntwqosval)
            sqlins.Parameters.AddWithValue("@WMMpolicy", strntwWMMP)
            sqlins.ExecuteNonQuery()
        ElseIf strMode = "enabledisable" Or strMode = "remove" Then
            update_wlantable(strnewline)
        End If


    End Sub
    ''' <summary>
    ''' Reads the same field positions from index 4 as procto_insert_wlantable, so one line layout
    ''' serves both; it writes only status and settings columns and finds the row by untrimmed
    ''' profile name and the current intQid.
    ''' </summary>
    Private Sub update_wlantable(ByVal strnewline As String)
        Dim strWord() As String
        Dim strMode As String
        Dim strwlantype As String = ""
        Dim strnetname As String = ""
        Dim strnetssid As String
        Dim strnetid As String
        Dim intnetid As Integer
        Dim strnetstatus As String
        Dim blnstatus As Boolean
        Dim strradiopolicy As String = ""
        Dim strifgrp As String
        Dim blnbroadign As Boolean
        Dim blnmcastign As Boolean
        Dim strlayer2sec As String
        Dim blnmaccfilter As Boolean
        Dim blnetwpapolicy As Boolean
        Dim blnetwpa2policy As Boolean
        Dim strwpa2encryption As String = ""
        Dim strauthkey As String = ""
        Dim strpskformat As String = ""
        Dim strpskvalue As String = ""
        Dim strntwqosval As String = ""
        Dim strntwWMMP As String = ""
        Dim blnapCAC As Boolean
        Dim blnclientCAC As Boolean
        Dim intmaxAllowedclients As Integer
        Dim blnAnsSel As Boolean
        Dim blnAnsCor As Boolean
        Dim sqlins As OleDb.OleDbCommand

        Dim sql As String
        strWord = Split(strnewline, "#")
        ' Mode is taken from field 3 here, while the caller tested field 2; the value is not used
        ' after this.
        strMode = Trim(strWord(3))
        strwlantype = Trim(strWord(4))
        strnetname = strWord(5)
        strnetssid = Trim(strWord(6))
        strnetid = Trim(strWord(7))
        intnetid = CInt(strnetid)
        strnetstatus = Trim(strWord(8))
        blnstatus = strnetstatus
        strradiopolicy = Trim(strWord(9))
        strifgrp = Trim(strWord(10))
        strWord(11) = Trim(strWord(11))
        blnmcastign = strWord(11)
        strWord(12) = Trim(strWord(12))
        blnbroadign = strWord(12)
        strlayer2sec = Trim(strWord(13))
        strWord(14) = Trim(strWord(14))
        blnmaccfilter = strWord(14)
        strWord(15) = Trim(strWord(15))
        blnetwpapolicy = strWord(15)
        strWord(16) = Trim(strWord(16))
        blnetwpa2policy = strWord(16)
        strwpa2encryption = Trim(strWord(17))
        strauthkey = Trim(strWord(18))
        strpskformat = Trim(strWord(19))
        strpskvalue = Trim(strWord(20))
        strntwqosval = Trim(strWord(21))
        strntwWMMP = Trim(strWord(22))

        strWord(23) = Trim(strWord(23))
        blnapCAC = strWord(23)
        strWord(24) = Trim(strWord(24))
        blnclientCAC = strWord(24)
        strWord(25) = Trim(strWord(25))
        intmaxAllowedclients = CInt(strWord(25))

        strWord(40) = Trim(strWord(40))
        blnAnsSel = strWord(40)
        strWord(41) = Trim(strWord(41))
        blnAnsCor = strWord(41)

        ' Ten placeholders; the last one sits in the WHERE clause, so the profile name must be the
        ' last parameter added.
        sql = "update tbl_wlans set wlanstatus=" & blnstatus & ",radiopolicy=?,interfacegroup=?,mcastvlanfeature =" & blnmcastign & ",broadcastssid=" & blnbroadign & ",layer2security=?,macfiltering=" & blnmaccfilter & ",wpapolicy=" & blnetwpapolicy & ",wpa2policy=" & blnetwpa2policy & ",wpa2encryption=?,authkeymgmt=?,pskformat=?,pskvalue=?,qosvalue=?,WMMpolicy=?,apcac=" & blnapCAC & ",clientcac=" & blnclientCAC & ",maxallowclient=" & intmaxAllowedclients & ",userstatus=" & blnAnsSel & ",Anscor=" & blnAnsCor & " where wlanprofname=? and qid=" & intQid
        sqlins = New OleDbCommand(sql, con)
        sqlins.Parameters.AddWithValue("@radiopolicy", strradiopolicy)
        sqlins.Parameters.AddWithValue("@interfacegroup", strifgrp)
        sqlins.Parameters.AddWithValue("@layer2security", strlayer2sec)
        sqlins.Parameters.AddWithValue("@wpa2encryption", strwpa2encryption)
        sqlins.Parameters.AddWithValue("@authkeymgmt", strauthkey)
        sqlins.Parameters.AddWithValue("@pskformat", strpskformat)
        sqlins.Parameters.AddWithValue("@pskvalue", strpskvalue)
        sqlins.Parameters.AddWithValue("@qosvalue", strntwqosval)
        sqlins.Parameters.AddWithValue("@WMMpolicy", strntwWMMP)
        sqlins.Parameters.AddWithValue("@wlanprofname", strnetname)
        sqlins.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Field layout: 2 a numeric id that must parse but is not stored, 3 interface name, 4 MAC, 5
    ''' port, 6 VLAN, 7 to 12 IP, mask, gateway, two DHCP servers and ACL name, 14 and 15 the flags;
    ''' field 13 is not read.
    ''' </summary>
    Private Sub procto_insertcontrollertable(ByVal strnewline As String)
        Dim strWord() As String
        Dim strintname As String
        Dim stridStr As String
        Dim strmacadd As String
        Dim strPortnumStr As String
        Dim intvlanid As Integer
        Dim stripaddr As String
        Dim strnetmask As String
        Dim strgateway As String
        Dim strprimdhcpadd As String
        Dim strsecdhcpadd As String
        Dim straclname As String
        Dim strAnsSelStr As String
        Dim strAnsCorStr As String
        Dim blnAnsSel As Boolean
        Dim blnAnsCor As Boolean
        Dim sqlins As OleDb.OleDbCommand

        strWord = Split(strnewline, "#")
        strWord(2) = Trim(strWord(2))
        stridStr = strWord(2)
        Dim intid As Integer = CInt(stridStr)
        strintname = Trim(strWord(3))
        strmacadd = Trim(strWord(4))
        strWord(5) = Trim(strWord(5))
        strPortnumStr = strWord(5)
        Dim intportnum As Integer = CInt(strPortnumStr)
        intvlanid = CInt(strWord(6))
        stripaddr = Trim(strWord(7))
        strnetmask = Trim(strWord(8))
        strgateway = Trim(strWord(9))
        strprimdhcpadd = Trim(strWord(10))
        strsecdhcpadd = Trim(strWord(11))
        straclname = Trim(strWord(12))
        strWord(14) = Trim(strWord(14))
        strAnsSelStr = strWord(14)
        blnAnsSel = strAnsSelStr
        strWord(15) = Trim(strWord(15))
        strAnsCorStr = strWord(15)
        blnAnsCor = strAnsCorStr

        ' Port and VLAN are concatenated as numbers; the eight ? values are bound in the order the
        ' parameters are added.
        sqlins = New OleDbCommand("insert into tbl_controller_interfacedetails(int_name,mac_add,port_num,vlan_identifier,ip_add,net_mask,gateway,primarydhcpserver,secdhcpserver,aclname,qid,userstatus,Anscor) values(?,?," & intportnum & "," & intvlanid & ",?,?,?,?,?,?," & intQid & "," & blnAnsSel & "," & blnAnsCor & ")", con)
        sqlins.Parameters.AddWithValue("@int_name", strintname)
        sqlins.Parameters.AddWithValue("@mac_add", strmacadd)
        sqlins.Parameters.AddWithValue("@ip_add", stripaddr)
        sqlins.Parameters.AddWithValue("@net_mask", strnetmask)
        sqlins.Parameters.AddWithValue("@gateway", strgateway)
        sqlins.Parameters.AddWithValue("@primarydhcpserver", strprimdhcpadd)
        sqlins.Parameters.AddWithValue("@secdhcpserver", strsecdhcpadd)
        sqlins.Parameters.AddWithValue("@aclname", straclname)
        sqlins.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Field 3, not field 2, goes into serv_index; field 2 must still parse as an integer. Fields 4
    ''' to 6 are address, secret format and secret text, 7 to 14 the options, and 16 and 17 the
    ''' flags; field 15 is not read.
    ''' </summary>
    Private Sub procto_insertradiustable(ByVal strnewline As String)
        Dim strWord() As String
        Dim strservinds As String
        Dim intservind As Integer
        Dim intportnum As Integer
        Dim strservnw As String
        Dim intservnw As Integer
        Dim strSerAdd As String
        Dim strshareFm As String = ""
        Dim strshareus As String = ""
        Dim blnKeyWrap As Boolean
        Dim blnservstatus As Boolean
        Dim blnrfcsup As Boolean
        Dim blnnetUserAuth As Boolean
        Dim intservtimeout As Integer
        Dim blnManagement As Boolean
        Dim blnIPSECSupport As Boolean
        Dim strAnsSelStr As String
        Dim blnAnsSel As Boolean
        Dim strAnsCorStr As String
        Dim blnAnsCor As Boolean
        Dim sqlins As OleDb.OleDbCommand

        strWord = Split(strnewline, "#")
        strWord(2) = Trim(strWord(2))
        strservinds = strWord(2)
        intservind = CInt(strservinds)
        strWord(3) = Trim(strWord(3))
        strservnw = strWord(3)
        intservnw = CInt(strservnw)
        strSerAdd = Trim(strWord(4))
        strshareFm = Trim(strWord(5))
        strshareus = Trim(strWord(6))
        strWord(7) = Trim(strWord(7))
        blnKeyWrap = strWord(7)
        strWord(8) = Trim(strWord(8))
        intportnum = CInt(strWord(8))
        strWord(9) = Trim(strWord(9))
        blnservstatus = strWord(9)
        strWord(10) = Trim(strWord(10))
        blnrfcsup = strWord(10)
        strWord(11) = Trim(strWord(11))
        intservtimeout = CInt(strWord(11))
        strWord(12) = Trim(strWord(12))
        blnnetUserAuth = strWord(12)
        strWord(13) = Trim(strWord(13))
        blnManagement = strWord(13)
        strWord(14) = Trim(strWord(14))
        blnIPSECSupport = strWord(14)

        strWord(16) = Trim(strWord(16))
        strAnsSelStr = strWord(16)
        blnAnsSel = strAnsSelStr
        strWord(17) = Trim(strWord(17))
        strAnsCorStr = strWord(17)
        blnAnsCor = strAnsCorStr

        ' Only the address and the two secret fields are parameters; the other values are
        ' concatenated in column order.
        sqlins = New OleDbCommand("insert into tbl_radiusauthentication(serv_index,server_address,sharedsecretformat,sharedscrettext, keywrap,portnum,serverstatus,supportrfc,servertimeout,networkuser,Management,ipsec,qid,userstatus,AnsCor) values (" & intservnw & ",?,?,?," & blnKeyWrap & "," & intportnum & "," & blnservstatus & "," & blnrfcsup & "," & intservtimeout & "," & blnnetUserAuth & "," & blnManagement & "," & blnIPSECSupport & "," & intQid & "," & blnAnsSel & "," & blnAnsCor & ")", con)
        sqlins.Parameters.AddWithValue("@server_address", strSerAdd)
        sqlins.Parameters.AddWithValue("@sharedsecretformat", strshareFm)
        sqlins.Parameters.AddWithValue("@sharedscrettext", strshareus)
        sqlins.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Rejoins fields 2 to 4 with "#" and stores them as the current question's answer text; for
    ''' "removewlcdet#x#p#q#r" the stored text is "p#q#r", and fewer than five fields throws.
    ''' </summary>
    Private Sub proctoupdate_wlctable(ByVal strnewline As String)
        Dim strWord() As String
        Dim strtext As String
        strWord = Split(strnewline, "#")
        strtext = strWord(2) & "#" & strWord(3) & "#" & strWord(4)

        'These proccedures will only update the user answer field in the ios table.
        Dim sqlins As OleDb.OleDbCommand

        sqlins = New OleDbCommand("update tbl_wirelesscontroller_qusans set userans=? where qid=" & intQid, con)
        sqlins.Parameters.AddWithValue("@userans", strtext)
        sqlins.ExecuteNonQuery()


    End Sub

    ''' <summary>
    ''' Splitting with a limit of 2 keeps colons inside the note, so "unotes: see a:b" stores "see
    ''' a:b".
    ''' </summary>
    Private Sub procto_insertunotes(ByVal strnline As String)
        Dim strword() As String
        strword = Split(strnline, ":", 2)
        strword(1) = Trim(strword(1))
        Dim strunotes As String
        strunotes = strword(1)
        Dim daadapt As OleDb.OleDbCommand
        strunotes = IIf(IsDBNull(strunotes), "NA", strunotes)
        daadapt = New OleDbCommand("INSERT INTO User_Notes(notesfor_ques,Qid)VALUES (?," & intQid & ")", con)
        daadapt.Parameters.AddWithValue("@notesfor_ques", strunotes)
        daadapt.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Each later line in the file is tied to this question until the next qid line replaces
    ''' intQid.
    ''' </summary>
    Private Sub procto_insertqid(ByVal strnline As String)
        Dim strword() As String
        strword = Split(strnline, ":")
        strword(1) = Trim(strword(1))
        intQid = CShort(strword(1))

        intQidInd = intQidInd + 1

        Dim daadapt As OleDb.OleDbCommand
        ' A new QuestIds row per qid line, with Index giving the question's order in the file.
        daadapt = New OleDbCommand("INSERT INTO QuestIds ([Index],QId) VALUES (" & intQidInd & "," & intQid & ")", con)
        daadapt.ExecuteNonQuery()


    End Sub
    ''' <summary>
    ''' The counter goes up for every ansid line, but a row is written only for S or M types, so
    ''' AnsIds Index values skip numbers: two S answers get 1 and 2, an L answer uses 3 unseen, and
    ''' the next S answer gets 4.
    ''' </summary>
    Private Sub procto_insertansid(ByVal strnline As String)
        Dim strword() As String
        strword = Split(strnline, ":")
        strword(1) = Trim(strword(1))
        Dim lngans As Int16
        lngans = CShort(strword(1))
        intansidind = intansidind + 1
        Dim daadapt As OleDb.OleDbCommand

        If strQType = "S" Or strQType = "M" Then
            daadapt = New OleDbCommand("INSERT INTO AnsIds ([Index],AnsId,Qid) VALUES (" & intansidind & "," & lngans & "," & intQid & ")", con)
            daadapt.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Records a chosen answer id for the current question, only for S or M types; other types keep
    ''' their answers in the type-specific tables below.
    ''' </summary>
    Private Sub procto_insertanssel(ByVal strnline As String)

        Dim strword() As String
        strword = Split(strnline, ":")
        strword(1) = Trim(strword(1))
        Dim sitans As Int16
        sitans = CShort(strword(1))
        Dim daadapt As OleDb.OleDbCommand
        If strQType = "S" Or strQType = "M" Then
            daadapt = New OleDbCommand("INSERT INTO AnsSelected (QId,Answer) VALUES (" & intQid & "," & sitans & ")", con)
            daadapt.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Expects three "#"-separated parts, each "label:number", and uses them by position only:
    ''' "testansid: 2#sub: 1#sel: 1" sets AnsSel to 1 on the row with AnsId 2 and SubQid 1 of the
    ''' current question.
    ''' </summary>
    Private Sub procto_inserttestletanssel(ByVal strnline As String)
        Dim strword() As String
        Dim strword1() As String
        Dim strword2() As String
        Dim strword3() As String
        Dim strans, strsub, strsel As String

        strword = Split(strnline, "#")

        strans = strword(0)
        strsub = strword(1)
        strsel = strword(2)

        Dim lngans As Int16
        Dim lngsub As Int16
        Dim lngsel As Int16
        Dim daadapt As OleDb.OleDbCommand

        strword1 = Split(strans, ":")
        strword1(1) = Trim(strword1(1))
        lngans = CShort(strword1(1))

        strword2 = Split(strsub, ":")
        strword2(1) = Trim(strword2(1))
        lngsub = CShort(strword2(1))

        strword3 = Split(strsel, ":")
        strword3(1) = Trim(strword3(1))
        lngsel = CShort(strword3(1))
        ' Updates an existing row; if no row matches, nothing changes and no error is raised.
        daadapt = New OleDbCommand("update Testlet_ScAns set AnsSel=" & lngsel & " where Qid=" & intQid & " and SubQid=" & lngsub & " and AnsId=" & lngans, con)
        daadapt.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Same three-part layout and matching as procto_inserttestletanssel, applied to Simlet_Ans.
    ''' </summary>
    Private Sub procto_insertsimletanssel(ByVal strnline As String)
        Dim strword() As String
        Dim strword1() As String
        Dim strword2() As String
        Dim strword3() As String
        Dim strans, strsub, strsel As String

        strword = Split(strnline, "#")

        strans = strword(0)
        strsub = strword(1)
        strsel = strword(2)

        Dim lngans As Int16
        Dim lngsub As Int16
        Dim lngsel As Int16
        Dim daadapt As OleDb.OleDbCommand

        strword1 = Split(strans, ":")
        strword1(1) = Trim(strword1(1))
        lngans = CShort(strword1(1))

        strword2 = Split(strsub, ":")
        strword2(1) = Trim(strword2(1))
        lngsub = CShort(strword2(1))

        strword3 = Split(strsel, ":")
        strword3(1) = Trim(strword3(1))
        lngsel = CShort(strword3(1))
        daadapt = New OleDbCommand("update Simlet_Ans set AnsSel=" & lngsel & " where Qid=" & intQid & " and SubQid=" & lngsub & " and AnsId=" & lngans, con)
        daadapt.ExecuteNonQuery()
    End Sub

    Private Sub procto_insertsimucmdtyped(ByVal strnline As String)
        Dim strword() As String
        strword = Split(strnline, ":")
        strword(1) = Trim(strword(1))
        Dim cmndTypedVal As Int16
        Dim daadapt As OleDb.OleDbCommand
        'a particular index command is typed is stored in the form of array in the simulator.bas file
        ' strword(1) is particular index of the commands in user_command_history array and strword(0) identifies it by setting it to Yes
        cmndTypedVal = CShort(strword(1))
        ' yes is Access's Boolean literal; delete_tableentry first resets every row to No, so
        ' after loading only the indexes listed in the file are marked.
        daadapt = New OleDbCommand("UPDATE Simulator_Commands SET CmdTyped  = yes where QId = " & intQid & " and Index = " & cmndTypedVal, con)
        daadapt.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' The second part goes to AnsSel and the third to AnsRand, matched on AnsSrno from the first:
    ''' "dtanssno:4#2#3" gives AnsSel 2 and AnsRand 3 on answer 4.
    ''' </summary>
    Private Sub proctoinsert_dragdroptype2table(ByVal strnline As String)

        Dim strword() As String
        Dim strword1() As String
        Dim strword2() As String
        Dim strword3() As String
        Dim strans, strsub, strsel As String

        strword = Split(strnline, "#")

        strans = strword(0)
        strsub = strword(1)
        strsel = strword(2)

        Dim lngans As Int16
        Dim lngsub As Int16
        Dim lngsel As Int16
        Dim daadapt As OleDb.OleDbCommand

        strword1 = Split(strans, ":")
        strword1(1) = Trim(strword1(1))
        lngans = CShort(strword1(1))

        strword2 = Split(strsub, ":")
        strword2(1) = Trim(strword2(1))
        lngsub = CShort(strword2(1))

        strword3 = Split(strsel, ":")
        strword3(1) = Trim(strword3(1))
        lngsel = CShort(strword3(1))

        ' All three values are Int16 numbers, so nothing here needs quoting.
        daadapt = New OleDbCommand("update DragNDrop set AnsSel=" & lngsub & ",AnsRand=" & lngsel & " where Qid=" & intQid & " and AnsSrno=" & lngans, con)

        daadapt.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Same layout as proctoinsert_dragdroptype2table, but the table is DragDropType1 and its
    ''' columns are named AnsRnd and AnsSrNo.
    ''' </summary>
    Private Sub proctoinsert_dragdroptype1table(ByVal strnline As String)
        Dim strword() As String
        Dim strword1() As String
        Dim strword2() As String
        Dim strword3() As String
        Dim strans, strsub, strsel As String

        strword = Split(strnline, "#")

        strans = strword(0)
        strsub = strword(1)
        strsel = strword(2)

        Dim lngans As Int16
        Dim lngsub As Int16
        Dim lngsel As Int16
        Dim daadapt As OleDb.OleDbCommand

        strword1 = Split(strans, ":")
        strword1(1) = Trim(strword1(1))
        lngans = CShort(strword1(1))

        strword2 = Split(strsub, ":")
        strword2(1) = Trim(strword2(1))
        lngsub = CShort(strword2(1))

        strword3 = Split(strsel, ":")
        strword3(1) = Trim(strword3(1))
        lngsel = CShort(strword3(1))

        daadapt = New OleDbCommand("update DragDropType1 set AnsSel=" & lngsub & ",AnsRnd=" & lngsel & " where Qid=" & intQid & " and AnsSrNo=" & lngans, con)
        daadapt.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Only two parts are used: the first is the AnsInd number, and the second's text after its
    ''' colon is stored as-is in AnsSel through a parameter.
    ''' </summary>
    Private Sub proctoinsert_dragdroptype3table(ByVal strnline As String)
        Dim strword() As String
        Dim strword1() As String
        Dim strword2() As String
        Dim strans, strsub, strin As String

        strword = Split(strnline, "#")

        strans = strword(0)
        strsub = strword(1)

        Dim lngans As Int16
        Dim daadapt As OleDb.OleDbCommand

        strword1 = Split(strans, ":")
        strword1(1) = Trim(strword1(1))
        lngans = CShort(strword1(1))

        strword2 = Split(strsub, ":")
        strword2(1) = Trim(strword2(1))
        strin = strword2(1)

        ' Passing the text as a parameter keeps any quotes in it from reaching the SQL;
        ' delete_tableentry resets this column to null.
        daadapt = New OleDbCommand("update DragNDrop1 set AnsSel=? where Qid=" & intQid & " and AnsInd=" & lngans, con)
        daadapt.Parameters.AddWithValue("@AnsSel", strin)
        daadapt.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Only the text between the first and second colon is used, split on "#" into nine values
    ''' bound in column order; a line with no colon inserts nothing, and fewer than nine values
    ''' throws.
    ''' </summary>
    Private Sub proctoinsert_waptypetable(ByVal strnline As String)
        Dim strinp As String = ""
        Dim strword() As String
        Dim strword1() As String
        strword1 = Split(strnline, ":")
        If UBound(strword1) > 0 Then
            strinp = Trim(strword1(1))
            strword = Split(strinp, "#")

            Dim daadapt As OleDb.OleDbCommand
            ' userstatus is always written as True for these rows.
            daadapt = New OleDbCommand("insert into accpoint_wireless(wireless_conf,wireless_netmode,wireless_netname,wireless_channel,wireless_broadcast,wireless_secmode,wireless_macfilter,hostname,wireless_secpass,qid,userstatus) values(?,?,?,?,?,?,?,?,?," & intQid & "," & True & ")", con)
            For intfield As Integer = 0 To 8
                daadapt.Parameters.AddWithValue("@field" & intfield, strword(intfield))
            Next
            daadapt.ExecuteNonQuery()
        End If
    End Sub
    ''' <summary>
    ''' Skips the first "#" field, which is the keyword, and the last one; each kept field is
    ''' "mac-permit-deny". For "sim1macdet#m1-True-False#m2-False-True#" two rows are inserted.
    ''' </summary>
    Private Sub proctoinsert_macaddfiltertable(ByVal strnline As String)
        Dim strinp As String = ""
        Dim strword() As String
        Dim strword1() As String

        Dim intlen As Integer = 0
        Dim i As Integer = 0
        Dim intn As Integer = 0
        Dim strarr() As String
        Dim devname As String = "AP1"
        ' The array starts with one empty slot and grows by one after each copy, so it always ends
        ' with an unused slot, which the second loop skips.
        strarr = New String(0) {}

        strword = Split(strnline, "#")
        intlen = UBound(strword)
        'for the first field (mac, filterset, Add1), jst try to skip it
        For i = 1 To intlen - 1
            strarr(UBound(strarr)) = strword(i)
            ReDim Preserve strarr(UBound(strarr) + 1)
        Next
        For i = 0 To UBound(strarr) - 1
            strword1 = Split(strarr(i), "-")
            Dim daadapt As OleDb.OleDbCommand
            ' The device name is fixed as AP1, and each entry becomes its own row for the current
            ' question.
            daadapt = New OleDbCommand("insert into accpoint_macfilter(devname,clientmacaddr,permit,deny,qid,userstatus) values('" & devname & "',?,?,?," & intQid & "," & True & ")", con)
            daadapt.Parameters.AddWithValue("@clientmacaddr", strword1(0))
            ' CBool accepts "True", "False" or a number after trimming; an entry with fewer than
            ' three "-" parts throws here.
            daadapt.Parameters.AddWithValue("@permit", CBool(Trim(strword1(1))))
            daadapt.Parameters.AddWithValue("@deny", CBool(Trim(strword1(2))))
            daadapt.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>
    ''' Empties QuestIds, AnsIds, AnsSelected and User_Notes, and resets the selection columns of
    ''' the testlet, simulator, simlet and drag-and-drop tables to 0, No or null.
    ''' </summary>
    Private Sub delete_tableentry()
        'proc to delete the newly loaded table entries else subsequent selection of other save results
        'only gave the first sel results.
        Dim da As OleDb.OleDbCommand

        ' DELETE * is Access syntax; all rows go, not only those of one question.
        da = New OleDbCommand("DELETE * from QuestIds", con)
        da.ExecuteNonQuery()
        da = New OleDbCommand("DELETE * from AnsIds", con)
        da.ExecuteNonQuery()
        da = New OleDbCommand("DELETE * from AnsSelected", con)
        da.ExecuteNonQuery()
        da = New OleDbCommand("delete * from User_Notes", con)
        da.ExecuteNonQuery()

        da = New OleDbCommand("update Testlet_ScAns set AnsSel=0", con)
        da.ExecuteNonQuery()
        da = New OleDbCommand("update Simulator_commands set CmdTyped=No", con)
        da.ExecuteNonQuery()

        da = New OleDbCommand("update Simlet_Ans set AnsSel=0", con)
        da.ExecuteNonQuery()
        da = New OleDbCommand("update DragNDrop set AnsSel=0", con)
        da.ExecuteNonQuery()
        da = New OleDbCommand("update DragNDrop1 set AnsSel=null", con)
        da.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Deletes every selected row: each one's result file is removed from the results folder, then
    ''' its table rows and its grid row.
    ''' </summary>
    Private Sub butdelete_Click(sender As System.Object, e As System.EventArgs) Handles butdelete.Click
        Dim irowind As Integer
        Dim dasel As OleDb.OleDbCommand
        Dim dargsel As OleDb.OleDbDataReader
        Dim introwIndicestemp As Integer = -1
        Dim strfil As String
        If dgsavedres.Rows.Count = 0 Then
            MsgBox("No results to delete")
            Exit Sub
        End If
        ' Asked once before the loop; answering No leaves everything untouched.
        If MsgBox("Do you want to delete a row", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        For i As Integer = dgsavedres.Rows.Count - 1 To 0 Step -1
            ' Rows are visited from the last one back, so removing a row moves none of the rows
            ' still to visit, and the row's place among the query's rows stays its grid index.
            If i < dgsavedres.Rows.Count Then

                If dgsavedres.Rows(i).Selected = True Then
                    'Get the selected rowindex
                    irowind = dgsavedres.CurrentRow.Index
                    introwIndicestemp = i
                    If gblnmuser Then
                        dasel = New OleDb.OleDbCommand("select FileName FROM Muser_ResultsBrief where UserName=? and [Index]=" & gintcid & " order by Index ", con)

                    Else
                        dasel = New OleDb.OleDbCommand("select FileName FROM ResultsBrief where UserName=? and [Index]=" & gintcid, con)
                    End If
                    dasel.Parameters.AddWithValue("@UserName", If(gstrcname, ""))
                    dargsel = dasel.ExecuteReader
                    ' Read is called i+1 times, so for i = 2 the reader ends on the third row, the
                    ' one matching grid row 2; this relies on the query returning rows in grid
                    ' order.
                    For intr As Integer = 0 To i : dargsel.Read() : Next
                    strfil = dargsel.Item("FileName")
                    dargsel.Close()
                    'Get the file name at this row index***************table ResultsBrief
                    Dim strfullFn As String = App_path() & "\results\" & strfil
                    'Delete the file from the file system
                    If IO.File.Exists(strfullFn) = True Then
                        ' The file is deleted only if it exists; a missing file does not stop the
                        ' table row from being removed.
                        IO.File.Delete(strfullFn)
                    End If

                    If gblnmuser Then
                        ' Matches on FileName alone, so every row with that file name is removed,
                        ' whatever its UserName or Index.
                        dasel = New OleDb.OleDbCommand("DELETE from Muser_ResultsBrief where FileName = ? ", con)
                        dasel.Parameters.AddWithValue("@FileName", strfil)
                        dasel.ExecuteNonQuery()
                    Else
                        'Delete the entry from the table***************table ResultsBrief********************
                        dasel = New OleDb.OleDbCommand("DELETE from ResultsBrief where FileName = ? ", con)
                        dasel.Parameters.AddWithValue("@FileName", strfil)
                        dasel.ExecuteNonQuery()
                    End If
                    'Remove the row from DataGridView
                    CType(dgsavedres.Rows(i).DataBoundItem, DataRowView).Delete()


                End If
            End If
        Next

        ' Still -1 means the loop found no selected row, so nothing was deleted.
        If introwIndicestemp = -1 Then
            MsgBox("Please select a row to delete")
            Exit Sub
        Else

        End If


    End Sub

End Class
