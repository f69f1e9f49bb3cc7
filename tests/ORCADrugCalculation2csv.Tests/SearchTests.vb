Imports ORCA_DrugCalculation2csv

Public Class SearchTests
    Inherits ProgramTest

    <Fact>
    Public Sub SearchTotalsQuantityTimesTheDaysCountPerDrug()
        AddCode("620000001", "テスト錠")
        AddCode("620000002", "テスト散")
        AddLine(1, "2", 1, "21", Date.Today, 1, "620000001", 2, "620000002", 3)
        AddLine(2, "2", 1, "21", Date.Today, 2, "620000002", 1, "620000001", 1)
        ' Another day of the month and another month are not counted.
        AddLine(3, "2", 1, "21", Date.Today.AddDays(If(Date.Today.Day = 1, 1, -1)), 5, "620000001", 9)
        AddLine(4, "2", 1, "21", Date.Today.AddMonths(-1), 5, "620000001", 9)
        Dim Main As frmMain = ShowMain()

        Main.cmdSearch.PerformClick()

        ' Rows come back ordered by drug code and compared as code=total.
        Assert.Equal({"620000001=4", "620000002=5"}, GridRows(Main))
        ' The group box caption shows the number of grid rows: two drugs here.
        Assert.Equal("検索結果  2件", Main.GroupBox2.Text)
        ' The first row's cells run as follows: the date as yyyyMMdd, the code, the Y-prefixed
        ' code, the name, the kana, the total and the unit.
        Assert.Equal({Date.Today.ToString("yyyyMMdd"), "620000001", "Y620000001", "テスト錠", "カナ620000001", "4", "錠"},
                     Main.dgvData.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(Cell) Cell.Value.ToString).ToArray())
    End Sub

    <Fact>
    Public Sub InOutKubunRangeAndDrugsOnlyEachNarrowTheRows()
        AddCode("620000001", "外来の内服")
        AddCode("620000002", "入院の内服")
        AddCode("640000003", "外来の注射")
        AddCode("140000004", "外来の在宅")
        AddLine(1, "2", 1, "21", Date.Today, 1, "620000001", 1)
        AddLine(1, "1", 2, "21", Date.Today, 1, "620000002", 1)
        AddLine(1, "2", 3, "33", Date.Today, 1, "640000003", 1)
        AddLine(1, "2", 4, "14", Date.Today, 1, "140000004", 1)
        Dim Main As frmMain = ShowMain()

        Main.cmdSearch.PerformClick()
        ' With no filters set, every line shows.
        Assert.Equal({"140000004=1", "620000001=1", "620000002=1", "640000003=1"}, GridRows(Main))

        ' The second AddLine argument decides the filter here: "2" rows count as 外来 and "1" rows
        ' as 入院.
        Main.cmbSGainyu.Text = "外来"
        Main.cmdSearch.PerformClick()
        Assert.Equal({"140000004=1", "620000001=1", "640000003=1"}, GridRows(Main))

        Main.cmbSGainyu.Text = "入院"
        Main.cmdSearch.PerformClick()
        Assert.Equal({"620000002=1"}, GridRows(Main))

        Main.cmbSGainyu.Text = ""
        ' Both ends of the kubun range are kept, so 21 and 33 stay and 14 drops out.
        Main.cmbKubun1.Text = "21-内服"
        Main.cmbKubun2.Text = "33-その他注射"
        Main.cmdSearch.PerformClick()
        Assert.Equal({"620000001=1", "620000002=1", "640000003=1"}, GridRows(Main))

        Main.cmbKubun1.Text = ""
        ' cmbKubun2 is still 33 here while the drug check is on, and the 140000004 row is the one
        ' left out.
        Main.chkDrug.Checked = True
        Main.cmdSearch.PerformClick()
        Assert.Equal({"620000001=1", "620000002=1", "640000003=1"}, GridRows(Main))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub AFailingQueryShowsItsMessageLogsItAndLeavesTheGridEmpty()
        AddCode("620000001", "テスト錠")
        AddLine(1, "2", 1, "21", Date.Today, 1, "620000001", 1)
        Dim Main As frmMain = ShowMain()
        Main.cmdSearch.PerformClick()
        Assert.Single(GridRows(Main))

        ' Renaming the table makes the search query fail. Finally restores the name so the
        ' database stays usable even if the click throws.
        Sql("ALTER TABLE tbl_tensu RENAME TO tbl_tensu_away")
        Try
            Main.cmdSearch.PerformClick()
        Finally
            Sql("ALTER TABLE tbl_tensu_away RENAME TO tbl_tensu")
        End Try

        ' After the failure, the grid no longer holds the row shown before.
        Assert.Empty(GridRows(Main))
        Assert.Equal({NpgsqlErrorMsg}, Messages)
        Assert.Contains("tbl_tensu", NpgsqlErrorMsg)
        ' The failure is also written to the log named after the program's exe.
        Assert.Contains("Execute_QueryNpgSQL エラー", IO.File.ReadAllText(AppFile(Get_AppExeName2() & ".log")))
    End Sub

    <Fact>
    Public Sub ASearchAfterOneWithNoRowsStillWorks()
        Dim Main As frmMain = ShowMain()
        Main.cmdSearch.PerformClick()
        Assert.Equal("検索結果  0件", Main.GroupBox2.Text)

        AddCode("620000001", "テスト錠")
        AddLine(1, "2", 1, "21", Date.Today, 3, "620000001", 2)
        ' A second click must reload the grid even though the first one returned nothing. Three
        ' days of 2 gives 6.
        Main.cmdSearch.PerformClick()

        Assert.Equal({"620000001=6"}, GridRows(Main))
        Assert.Empty(Messages)
    End Sub

End Class
