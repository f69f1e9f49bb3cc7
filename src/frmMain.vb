' Builds a per-code usage list for one day from the PostgreSQL database through Npgsql, shows it
' in dgvData and writes it to a CSV file. Create_SQL turns the chosen date, category range, ward
' type and drug-only check into one five-branch UNION ALL query. Set_Data runs that query and sums
' quantity times count for each code into the grid. File_Out passes the grid to DGV2CSV under a
' name picked by strFileNameType. The load handler must run first, because it builds the grid
' columns and opens the shared connection; with the START word on the command line, Timer1 runs
' search and export once and closes the form.
Imports System.Drawing.Printing
Imports Npgsql
Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Five near-identical SELECTs, one for each numbered code slot (srycd1 to srycd5, with the
    ''' matching srysuryo and srykaisu). Each aliases its slot to DCode, DSURYO and DKAISU so the
    ''' UNION ALL branches line up column for column. YID keeps rows from different slots distinct
    ''' under DISTINCT: zainum 3, rennum 2, slot 4 gives 3*10000+2*10+4 = 30024.
    ''' </summary>
    Dim strWSelect1 As String = "SELECT DISTINCT tbl_ptnum.ptnum," & _
                       " tbl_sryact.nyugaikbn, tbl_sryact.ptid," & _
                       " tbl_sryact.sryka, tbl_sryact.srysyukbn," & _
                       " tbl_sryacct_main.srykbn, tbl_sryact.zainum," & _
                       " tbl_sryacct_main.sryym, tbl_sryact.srycd1 AS DCode," & _
                       " tbl_tensu.name AS Dname, tbl_sryact.srysuryo1 AS DSURYO," & _
                       " tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu1 AS DKAISU," & _
                       " tbl_sryact.zainum*10000+tbl_sryact.rennum*10+1 AS YID," & _
                       "tbl_tensu.kananame AS Dkana,tbl_tensu.ten AS Dten,tbl_tensu.yakkakjncd"


    Dim strWSelect2 As String = "SELECT DISTINCT tbl_ptnum.ptnum," & _
                                " tbl_sryact.nyugaikbn, tbl_sryact.ptid," & _
                                " tbl_sryact.sryka, tbl_sryact.srysyukbn," & _
                                " tbl_sryacct_main.srykbn, tbl_sryact.zainum," & _
                                " tbl_sryacct_main.sryym, tbl_sryact.srycd2 AS DCode," & _
                                " tbl_tensu.name AS Dname, tbl_sryact.srysuryo2 AS DSURYO," & _
                                " tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu2 AS DKAISU," & _
                                " tbl_sryact.zainum*10000+tbl_sryact.rennum*10+2 AS YID," & _
                                "tbl_tensu.kananame AS Dkana,tbl_tensu.ten AS Dten,tbl_tensu.yakkakjncd"

    Dim strWSelect3 As String = "SELECT DISTINCT tbl_ptnum.ptnum," & _
                                " tbl_sryact.nyugaikbn, tbl_sryact.ptid," & _
                                " tbl_sryact.sryka, tbl_sryact.srysyukbn," & _
                                " tbl_sryacct_main.srykbn, tbl_sryact.zainum," & _
                                " tbl_sryacct_main.sryym, tbl_sryact.srycd3 AS DCode," & _
                                " tbl_tensu.name AS Dname, tbl_sryact.srysuryo3 AS DSURYO," & _
                                " tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu3 AS DKAISU," & _
                                " tbl_sryact.zainum*10000+tbl_sryact.rennum*10+3 AS YID," & _
                                "tbl_tensu.kananame AS Dkana,tbl_tensu.ten AS Dten,tbl_tensu.yakkakjncd"

    Dim strWSelect4 As String = "SELECT DISTINCT tbl_ptnum.ptnum," & _
                                " tbl_sryact.nyugaikbn, tbl_sryact.ptid," & _
                                " tbl_sryact.sryka, tbl_sryact.srysyukbn," & _
                                " tbl_sryacct_main.srykbn, tbl_sryact.zainum," & _
                                " tbl_sryacct_main.sryym, tbl_sryact.srycd4 AS DCode," & _
                                " tbl_tensu.name AS Dname, tbl_sryact.srysuryo4 AS DSURYO," & _
                                " tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu4 AS DKAISU," & _
                                " tbl_sryact.zainum*10000+tbl_sryact.rennum*10+4 AS YID," & _
                                "tbl_tensu.kananame AS Dkana,tbl_tensu.ten AS Dten,tbl_tensu.yakkakjncd"

    Dim strWSelect5 As String = "SELECT DISTINCT tbl_ptnum.ptnum," & _
                                " tbl_sryact.nyugaikbn, tbl_sryact.ptid," & _
                                " tbl_sryact.sryka, tbl_sryact.srysyukbn," & _
                                " tbl_sryacct_main.srykbn, tbl_sryact.zainum," & _
                                " tbl_sryacct_main.sryym, tbl_sryact.srycd5 AS DCode," & _
                                " tbl_tensu.name AS Dname, tbl_sryact.srysuryo5 AS DSURYO," & _
                                " tbl_tensu.taniname AS Dtani, tbl_sryact.srykaisu5 AS DKAISU," & _
                                " tbl_sryact.zainum*10000+tbl_sryact.rennum*10+5 AS YID," & _
                                 "tbl_tensu.kananame AS Dkana,tbl_tensu.ten AS Dten,tbl_tensu.yakkakjncd"

    ''' <summary>
    ''' Each FROM joins tbl_tensu on the same slot as its SELECT, so Dname, Dten and yakkakjncd
    ''' describe that slot's code. tbl_sryacct_main must match on all five keys, and tbl_ptnum
    ''' supplies ptnum.
    ''' </summary>
    Dim strWFrom1 As String = " FROM ((tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd1=tbl_tensu.srycd) INNER JOIN tbl_sryacct_main ON (tbl_sryact.ptid=tbl_sryacct_main.ptid) AND (tbl_sryact.nyugaikbn=tbl_sryacct_main.nyugaikbn) AND (tbl_sryact.sryka=tbl_sryacct_main.sryka) AND (tbl_sryact.sryym=tbl_sryacct_main.sryym) AND (tbl_sryact.zainum=tbl_sryacct_main.zainum)) INNER JOIN tbl_ptnum ON tbl_sryact.ptid=tbl_ptnum.ptid"
    Dim strWFrom2 As String = " FROM ((tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd2=tbl_tensu.srycd) INNER JOIN tbl_sryacct_main ON (tbl_sryact.ptid=tbl_sryacct_main.ptid) AND (tbl_sryact.nyugaikbn=tbl_sryacct_main.nyugaikbn) AND (tbl_sryact.sryka=tbl_sryacct_main.sryka) AND (tbl_sryact.sryym=tbl_sryacct_main.sryym) AND (tbl_sryact.zainum=tbl_sryacct_main.zainum)) INNER JOIN tbl_ptnum ON tbl_sryact.ptid=tbl_ptnum.ptid"
    Dim strWFrom3 As String = " FROM ((tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd3=tbl_tensu.srycd) INNER JOIN tbl_sryacct_main ON (tbl_sryact.ptid=tbl_sryacct_main.ptid) AND (tbl_sryact.nyugaikbn=tbl_sryacct_main.nyugaikbn) AND (tbl_sryact.sryka=tbl_sryacct_main.sryka) AND (tbl_sryact.sryym=tbl_sryacct_main.sryym) AND (tbl_sryact.zainum=tbl_sryacct_main.zainum)) INNER JOIN tbl_ptnum ON tbl_sryact.ptid=tbl_ptnum.ptid"
    Dim strWFrom4 As String = " FROM ((tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd4=tbl_tensu.srycd) INNER JOIN tbl_sryacct_main ON (tbl_sryact.ptid=tbl_sryacct_main.ptid) AND (tbl_sryact.nyugaikbn=tbl_sryacct_main.nyugaikbn) AND (tbl_sryact.sryka=tbl_sryacct_main.sryka) AND (tbl_sryact.sryym=tbl_sryacct_main.sryym) AND (tbl_sryact.zainum=tbl_sryacct_main.zainum)) INNER JOIN tbl_ptnum ON tbl_sryact.ptid=tbl_ptnum.ptid"
    Dim strWFrom5 As String = " FROM ((tbl_sryact INNER JOIN tbl_tensu ON tbl_sryact.srycd5=tbl_tensu.srycd) INNER JOIN tbl_sryacct_main ON (tbl_sryact.ptid=tbl_sryacct_main.ptid) AND (tbl_sryact.nyugaikbn=tbl_sryacct_main.nyugaikbn) AND (tbl_sryact.sryka=tbl_sryacct_main.sryka) AND (tbl_sryact.sryym=tbl_sryacct_main.sryym) AND (tbl_sryact.zainum=tbl_sryacct_main.zainum)) INNER JOIN tbl_ptnum ON tbl_sryact.ptid=tbl_ptnum.ptid"

    ''' <summary>
    ''' These are only starting values; Create_SQL overwrites all five on every call from chkDrug,
    ''' either with the code-begins-with-6 filter or with empty strings.
    ''' </summary>
    Dim strWWHERE1 As String = " AND tbl_sryact.srycd1 Like '6%'"
    Dim strWWHERE2 As String = " AND tbl_sryact.srycd2 Like '6%'"
    Dim strWWHERE3 As String = " AND tbl_sryact.srycd3 Like '6%'"
    Dim strWWHERE4 As String = " AND tbl_sryact.srycd4 Like '6%'"
    Dim strWWHERE5 As String = " AND tbl_sryact.srycd5 Like '6%'"

    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ファイル出力
    ''' </summary>
    Private Sub cmdOUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOUT.Click

        Try
            ' Without an output folder nothing is written and File_Out is never called.
            If strOutForder.Length = 0 Then
                MessageBox.Show("ファイル出力先等の指定を行って下さい。", "設定確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' File_Out also returns 0 when the grid has no rows, so the saved message appears then
            ' too.
            Dim r1 As Integer = File_Out()

            If r1 = 0 Then
                MessageBox.Show("ファイルを保存しました。", "保存完了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("保存できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        Dim r1 As Integer
        ' Create_SQL returns an empty string when it fails, so Set_Data is skipped and the grid
        ' keeps its earlier rows.
        Dim wWSQL As String = Create_SQL()

        If wWSQL.Length > 0 Then
            r1 = Set_Data(wWSQL)
        End If

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim r1 As Integer
        Dim wStr As String

        Try
            intFreeDay = 7
            strProductID1 = "77U"
            strProductID2 = "QW"
            intPassHoushiki = 1

            strMemberHP = "http://www.vendor.example/pass/member_orca_drugcalculation2csv.htm"
            ' frmKaniPass is modal, so the rest of the load waits until it closes; intUserComplet
            ' is checked after the command line is read.
            Dim frmKaniPass1 As New frmKaniPass()
            frmKaniPass1.ShowInTaskbar = False
            frmKaniPass1.ShowDialog(Me)
            frmKaniPass1.Dispose()


            ' If the command line holds the token Debug55, both flags are set to 1 and the token
            ' is removed. Whatever remains, trimmed, becomes strStartUpCommand; for example
            ' "Debug55 START" leaves "START".
            wStr = Get_CommandLine()

            If wStr.Length > 0 Then
                If wStr.IndexOf("Debug55") >= 0 Then
                    intUserComplet = 1
                    intDedbugMode = 1
                    wStr = wStr.Replace("Debug55", "").Trim
                End If
            End If

            strStartUpCommand = wStr

            ' A value of -1 ends the whole process with End. A value of 0 keeps it running but
            ' adds the 試用中 suffix to the title.
            If intUserComplet = -1 Then

                End

            ElseIf intUserComplet = 0 Then
                Me.Text = Me.Text & " - 試用中"
            End If


            r1 = Get_Sys()

            ' Set_Grid reads the strOut_* settings only here; later changes do not alter column
            ' visibility until the grid is built again.
            r1 = Set_Grid()
            r1 = Get_Sys_ORCA2()
            ' The manual menu is enabled or disabled once at load, from whether manual.pdf exists
            ' at that moment.
            Me.mnuHelpManual.Enabled = IO.File.Exists(Get_AppPath() & "\manual.pdf")

            ' With no address configured, the settings dialog opens before the connection string
            ' is built, so the first run can still connect.
            If strORCAIPAddress.Length = 0 Then
                MessageBox.Show("ORCAの接続設定を行って下さい。", "初回起動", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmORCASetting2_2.ShowDialog(Me)
            End If

            ' The connection opened here stays open and is shared for later queries; if Open
            ' throws, the controls below are not initialised.
            strNpgsqlConnection = Create_Connection_Npgsql2()
            NpgsqlConn = New NpgsqlConnection(strNpgsqlConnection)
            NpgsqlCmd = New NpgsqlCommand
            NpgsqlConn.Open()

            ' Today is the default target date; Create_SQL reads this control's text.
            txtSDay1.Value = Date.Today
            r1 = Get_FormatData()
            r1 = Set_FormatData(cmbKubun1, cmbKubun2)

            ' The saved category range is restored as combo text, which Create_SQL splits on "-".
            cmbKubun1.Text = strFN1
            cmbKubun2.Text = strFN2

            chkDrug.Checked = ("1" = strDrugOnly)

            ' START mode starts minimised and lets Timer1 do the search and export, so the form
            ' can finish loading first.
            If strStartUpCommand = "START" Then
                Me.WindowState = FormWindowState.Minimized
                Timer1.Enabled = True
            End If

        Catch ex As Exception
            ' A failed connection is recognised by its message text and recorded in
            ' NpgsqlConnOpen; any other error shows its own message.
            If ex.Message.IndexOf("接続の確立に失敗") >= 0 Then
                MessageBox.Show("ORCAに接続できません。", "ORCA接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                NpgsqlConnOpen = False
            Else
                MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End Try

    End Sub

    Private Sub mnuFileEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileEnd.Click
        Me.Close()
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click

        Dim frmAbout2 As New frmAbout2
        frmAbout2.ShowInTaskbar = False
        frmAbout2.ShowDialog(Me)
        frmAbout2.Dispose()
    End Sub

    Private Sub mnuHelpManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpManual.Click
        ' Opens the PDF with the program the system associates with the file.
        System.Diagnostics.Process.Start(Get_AppPath2() & "\manual.pdf")
    End Sub

    Private Sub mnuHelpVerUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpVerup.Click
        Dim r As Integer = 0
        ' Auto_Update is called right after strUpdateURL is set for it.
        strUpdateURL = "http://www.vendor.example/update/ORCA_DrugCalculation2csv.html"
        ' 自動更新を開始します。 
        r = Auto_Update()
    End Sub

    Private Sub mnuToolOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolOption.Click
        Dim frmOption As New frmOption
        frmOption.ShowInTaskbar = False
        frmOption.ShowDialog(Me)
        frmOption.Dispose()
    End Sub

    Private Sub mnuToolORCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolORCA.Click
        ' This local instance hides the default form instance used in the load handler; it is
        ' disposed after the modal dialog closes.
        Dim frmORCASetting2_2 As New frmORCASetting2_2
        frmORCASetting2_2.ShowInTaskbar = False
        frmORCASetting2_2.ShowDialog(Me)
        frmORCASetting2_2.Dispose()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim r1 As Integer
        ' Disabling the timer first makes this unattended run happen only once.
        Timer1.Enabled = False
        Dim wWSQL As String = Create_SQL()

        If wWSQL.Length > 0 Then
            r1 = Set_Data(wWSQL)
        End If

        ' The export runs even when the query could not be built, so it writes whatever rows the
        ' grid holds, and then the form closes.
        r1 = File_Out()
        Me.Close()

    End Sub

    ''' <summary>
    ''' 検索SQL
    ''' </summary>
    Private Function Create_SQL() As String

        Dim wAry As String()
        Dim wAry2 As String()

        Dim wDay As String = ""
        Dim wY As String = ""
        Dim wD As String = ""

        Dim wWSQL As String = ""
        Dim wWHere As String = ""
        Dim wKaisu As String = ""

        Dim r1 As Integer

        Try

            ' The date text loses its slashes: "2012/07/05" becomes "20120705", wY "201207", and
            ' wD "5", because Integer.Parse drops the leading zero. That picks the column day_5,
            ' read as Kaisu. Text shorter than eight digits makes Substring throw, and the method
            ' returns "".
            wDay = txtSDay1.Text.Replace("/", "")

            wY = wDay.Substring(0, 6)
            wD = Integer.Parse(wDay.Substring(6, 2)).ToString
            wKaisu = ",tbl_sryacct_main.day_" & wD & " AS Kaisu"

            ' The month filter is string equality on sryym, and only tbl_tensu rows whose
            ' yukoedymd is '99999999' take part.
            wWHere = " WHERE tbl_sryacct_main.sryym='" & wY & "'"
            wWHere &= " AND tbl_tensu.yukoedymd='99999999'" '20110208追加

            If cmbKubun1.Text.Length > 0 AndAlso cmbKubun2.Text.Length > 0 Then

                ' Only the part before the first "-" of each combo text is used; "21-xx" gives
                ' '21'. Single quotes are doubled before being placed in the literal.
                wAry = cmbKubun1.Text.Split("-")
                wAry2 = cmbKubun2.Text.Split("-")
                wWHere &= " AND tbl_sryact.srykbn between '" & wAry(0).Replace("'", "''") & "' And '" & wAry2(0).Replace("'", "''") & "'"

            Else
                ' With either combo empty, the range falls back to '11' through '99'.
                wWHere &= " AND tbl_sryact.srykbn between '11' And '99'"

            End If

            ' Rows with zero or negative use on the chosen day are left out, so every summed count
            ' is positive.
            wWHere &= " AND  tbl_sryacct_main.day_" & wD & ">0"


            ' 外来 filters nyugaikbn to '2' and 入院 to '1'; any other text, or none, applies no ward
            ' filter.
            If cmbSGainyu.Text.Length > 0 Then
                If cmbSGainyu.Text = "外来" Then
                    wWHere &= " AND tbl_sryact.nyugaikbn='2'"

                ElseIf cmbSGainyu.Text = "入院" Then
                    wWHere &= " AND tbl_sryact.nyugaikbn='1'"

                End If

            End If

            '20120723薬品のみ
            If chkDrug.Checked = False Then
                ' The slot filters are reset on every call, so unchecking chkDrug after a
                ' drug-only search does not leave the old filter in place.
                strWWHERE1 = ""
                strWWHERE2 = ""
                strWWHERE3 = ""
                strWWHERE4 = ""
                strWWHERE5 = ""
            Else
                strWWHERE1 = " AND tbl_sryact.srycd1 Like '6%'"
                strWWHERE2 = " AND tbl_sryact.srycd2 Like '6%'"
                strWWHERE3 = " AND tbl_sryact.srycd3 Like '6%'"
                strWWHERE4 = " AND tbl_sryact.srycd4 Like '6%'"
                strWWHERE5 = " AND tbl_sryact.srycd5 Like '6%'"
            End If


            ' All five branches share wKaisu and wWHere and differ only in slot. The final ORDER
            ' BY dcode sorts the combined result, and Set_Data's grouping depends on that order.
            wWSQL = strWSelect1 &
                        wKaisu &
                        strWFrom1 &
                        wWHere &
                        strWWHERE1 &
                        " UNION ALL " &
                        strWSelect2 &
                        wKaisu &
                        strWFrom2 &
                        wWHere &
                        strWWHERE2 &
                        " UNION ALL " &
                        strWSelect3 &
                        wKaisu &
                        strWFrom3 &
                        wWHere &
                        strWWHERE3 &
                        " UNION ALL " &
                        strWSelect4 &
                        wKaisu &
                        strWFrom4 &
                        wWHere &
                        strWWHERE4 &
                        " UNION ALL " &
                        strWSelect5 &
                        wKaisu &
                        strWFrom5 &
                        wWHere &
                        strWWHERE5 &
                        " ORDER BY dcode"

        Catch ex As Exception
            ' On any failure the query text is cleared and the error is logged, so callers see an
            ' empty string.
            wWSQL = ""
            r1 = Log_Write("Create_SQL エラー", ex.Message)
        End Try

        Return wWSQL

    End Function

    Private Function File_Out() As Integer

        Dim r1 As Integer
        Dim intRtn As Integer = 0

        Dim strFolder As String

        Try
            ' An empty grid writes no file and still returns 0.
            If dgvData.Rows.Count > 0 Then

                strFolder = ""
                ' Type 1 names the file by date, so a second export on the same day reuses the
                ' name; type 2 adds the time; type 3 uses the fixed strFileName.
                If strFileNameType = "1" Then
                    strFolder = strOutForder & "\" & Date.Now.ToString("yyyyMMdd") & ".csv"

                ElseIf strFileNameType = "2" Then
                    strFolder = strOutForder & "\" & Date.Now.ToString("yyyyMMddHHmmss") & ".csv"

                ElseIf strFileNameType = "3" Then
                    strFolder = strOutForder & "\" & strFileName
                End If

                ' DGV2CSV's return value becomes this method's result, and cmdOUT_Click treats
                ' only 0 as saved.
                r1 = DGV2CSV(dgvData, strFolder)

                intRtn = r1

            Else
                intRtn = 0
            End If

        Catch ex As Exception
            ' The exception is logged and -1 is returned, so the caller reports it as not saved.
            r1 = Log_Write("File_Out エラー", ex.Message)
            intRtn = -1

        End Try

        Return intRtn

    End Function

    ''' <summary>
    ''' 明細カウント抽出
    ''' </summary>
    Private Function Set_Data(ByVal strWWSQL As String) As Integer

        Dim intRtn As Integer = 0

        ' TCount1 marks the first record, TCount2 is the index of the last grid row written
        ' (starting at -1), NRec counts output rows, and wCount1 shows that a group is still
        ' waiting to be written after the loop.
        Dim wRowH As Integer = 0
        Dim wCount1 As Integer = 0
        Dim TCount1 As Integer = 1
        Dim TCount2 As Integer = 0

        Dim NRec As Integer = 0

        Dim wAry(10) As String

        Dim wDCode As String = ""

        Dim dblCount As Decimal = 0

        Dim r1 As Integer

        Try
            Cursor.Current = Cursors.WaitCursor

            With dgvData
                .Visible = False

                ' The loop removes row 0 once for each row counted at the start, which empties the
                ' grid while it is hidden.
                If .Rows.Count > 0 Then
                    For wRowH = 1 To .Rows.Count
                        .Rows.RemoveAt(0)
                    Next
                End If

                .Visible = True
            End With


            ' Execute_QueryNpgSQL returns -1 on failure, and NpgsqlErrorMsg holds the text to
            ' show; in START mode nothing is shown.
            intRtn = Execute_QueryNpgSQL(strWWSQL, 1)

            If intRtn = -1 Then

                'エラー
                If strStartUpCommand = "START" Then
                Else
                    MessageBox.Show(NpgsqlErrorMsg, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Return -1
            End If


            ' Results come through the shared NpgsqlDataRdr; with no rows the grid stays empty and
            ' the count reads 0.
            If NpgsqlDataRdr Is Nothing = False AndAlso NpgsqlDataRdr.HasRows Then

                TCount2 = -1
                NRec = 0
                dgvData.Visible = False

                Do While NpgsqlDataRdr.Read
                    ' The first record only seeds the pending group; the comparison below then
                    ' matches it, so its quantity times count is added to the starting zero.
                    If TCount1 = 1 Then
                        wDCode = NpgsqlDataRdr.Item("dcode").ToString.Trim
                        wAry(1) = txtSDay1.Text.Replace("/", "")
                        wAry(2) = NpgsqlDataRdr.Item("dcode").ToString.Trim
                        wAry(3) = NpgsqlDataRdr.Item("yakkakjncd").ToString.Trim
                        wAry(4) = NpgsqlDataRdr.Item("dname").ToString.Trim
                        wAry(5) = NpgsqlDataRdr.Item("dkana").ToString.Trim
                        wAry(6) = "0"
                        wAry(7) = NpgsqlDataRdr.Item("dtani").ToString.Trim
                        TCount1 = 0
                        wCount1 = 1
                    End If

                    ' Rows arrive sorted by dcode, so equal codes are next to each other. For
                    ' A(2×3), A(1×2), B(0.5×4), A adds up to 8; when B appears, A's row is written
                    ' with 8, and B starts at 2.
                    If wDCode = NpgsqlDataRdr.Item("dcode").ToString.Trim Then
                        dblCount += (NpgsqlDataRdr.Item("dsuryo") * NpgsqlDataRdr.Item("kaisu"))
                    Else
                        ' A new code closes the pending group: its total goes into the next grid
                        ' row, and then wAry and dblCount are reset from the current record.
                        TCount2 += 1

                        With dgvData
                            .Rows.Add()
                            wAry(6) = dblCount.ToString
                            .Rows(TCount2).Cells(0).Value = wAry(1)
                            .Rows(TCount2).Cells(1).Value = wAry(2)
                            .Rows(TCount2).Cells(2).Value = wAry(3)
                            .Rows(TCount2).Cells(3).Value = wAry(4)
                            .Rows(TCount2).Cells(4).Value = wAry(5)
                            .Rows(TCount2).Cells(5).Value = wAry(6)
                            .Rows(TCount2).Cells(6).Value = wAry(7)
                        End With

                        NRec += 1
                        wDCode = NpgsqlDataRdr.Item("dcode").ToString.Trim
                        wAry(1) = txtSDay1.Text.Replace("/", "")
                        wAry(2) = NpgsqlDataRdr.Item("dcode").ToString.Trim
                        wAry(3) = NpgsqlDataRdr.Item("yakkakjncd").ToString.Trim
                        wAry(4) = NpgsqlDataRdr.Item("dname").ToString.Trim
                        wAry(5) = NpgsqlDataRdr.Item("dkana").ToString.Trim
                        wAry(6) = "0"
                        wAry(7) = NpgsqlDataRdr.Item("dtani").ToString.Trim

                        ' The new group starts with this record's own product rather than zero,
                        ' because this record is not added again in this pass.
                        dblCount = NpgsqlDataRdr.Item("dsuryo") * NpgsqlDataRdr.Item("kaisu")
                        wCount1 = 1

                    End If

                    ' DoEvents runs for each record, so the window keeps repainting during long
                    ' reads.
                    Application.DoEvents()
                Loop

                ' The last group is never closed inside the loop, so it is written here; wCount1
                ' is 1 whenever at least one record was read.
                If wCount1 = 1 Then
                    TCount2 += 1
                    With dgvData
                        .Rows.Add()
                        wAry(6) = dblCount.ToString
                        .Rows(TCount2).Cells(0).Value = wAry(1)
                        .Rows(TCount2).Cells(1).Value = wAry(2)
                        .Rows(TCount2).Cells(2).Value = wAry(3)
                        .Rows(TCount2).Cells(3).Value = wAry(4)
                        .Rows(TCount2).Cells(4).Value = wAry(5)
                        .Rows(TCount2).Cells(5).Value = wAry(6)
                        .Rows(TCount2).Cells(6).Value = wAry(7)
                    End With
                    NRec += 1
                End If

                dgvData.Visible = True

                NpgsqlDataRdr.Close()
            End If

            ' NRec is the number of distinct codes written, not the number of database rows.
            GroupBox2.Text = "検索結果  " & NRec.ToString & "件"

            intRtn = 0

        Catch ex As Exception
            dgvData.Visible = True
            Cursor.Current = Cursors.Default
            r1 = Log_Write("Set_Data エラー", ex.Message)

            If strStartUpCommand = "START" Then
            Else
                MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            intRtn = -1

        End Try
        Cursor.Current = Cursors.Default
        Return intRtn

    End Function


#Region "データグリッド操作"


    ''' <summary>
    ''' グリッドにフォーム設定
    ''' </summary>
    ''' <returns>0:正常</returns>
    Private Function Set_Grid() As Integer

        Dim intRtn As Integer = 0

        Cursor.Current = Cursors.WaitCursor

        Try
            With dgvData
                .Visible = False
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' Column positions 0 to 6 must match the cell indexes Set_Data writes: date, code,
                ' yakkakjncd, name, kana, total quantity and unit.
                .Columns.Add("column1", "対象日")
                .Columns.Item(0).HeaderText = "対象日"
                .Columns.Item(0).Width = 80 ' 上塗り
                .Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Each column is shown only when its strOut_* setting is "1"; hidden columns still
                ' get values in Set_Data.
                .Columns.Item(0).Visible = (strOut_Day = "1")

                .Columns.Add("column2", "レセ電算")
                .Columns.Item(1).HeaderText = "レセ電算"
                .Columns.Item(1).Width = 100
                .Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns.Item(1).Visible = (strOut_ReceCode = "1")


                .Columns.Add("column3", "薬価コード")
                .Columns.Item(2).HeaderText = "薬価コード"
                .Columns.Item(2).Width = 100
                .Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns.Item(2).Visible = (strOut_YakkaCode = "1")

                .Columns.Add("column4", "名称")
                .Columns.Item(3).HeaderText = "名称"
                .Columns.Item(3).Width = 190
                .Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns.Item(3).Visible = (strOut_Name = "1")

                .Columns.Add("column5", "フリガナ")
                .Columns.Item(4).HeaderText = "フリガナ"
                .Columns.Item(4).Width = 160
                .Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns.Item(4).Visible = (strOut_Kana = "1")


                .Columns.Add("column6", "使用量")
                .Columns.Item(5).HeaderText = "使用量"
                .Columns.Item(5).Width = 80
                .Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                .Columns.Item(5).Visible = (strOut_Ryo = "1")

                .Columns.Add("column7", "単位")
                .Columns.Item(6).HeaderText = "単位"
                .Columns.Item(6).Width = 80
                .Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns.Item(6).Visible = (strOut_Tani = "1")

            End With

            ' Turning off sorting keeps the dcode order that Set_Data builds.
            For Each column As DataGridViewColumn In dgvData.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            dgvData.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvData.Visible = True
            intRtn = 0

        Catch ex As Exception
            intRtn = Log_Write("Set_Grid エラー", ex.Message)
            If strStartUpCommand = "START" Then
            Else
                MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            intRtn = -1
        End Try

        Return intRtn

    End Function

#End Region

End Class
