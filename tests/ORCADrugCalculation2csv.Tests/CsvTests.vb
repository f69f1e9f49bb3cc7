Imports System.IO
Imports ORCA_DrugCalculation2csv

Public Class CsvTests
    Inherits ProgramTest

    Private Shared ReadOnly ShiftJIS As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")

    Public Sub New()
        ' The name holds a comma and quotes, so the CSV must quote it and double its quotes.
        AddCode("620000001", "テスト錠,""A""")
        ' Code 620000001 with quantity 3, given 2 times, so the expected 使用量 is 3 × 2 = 6.
        AddLine(1, "2", 1, "21", Date.Today, 2, "620000001", 3)
    End Sub

    <Fact>
    Public Sub CsvOutputIsNamedByTheSavedTypeAndHoldsTheVisibleColumns()
        strOutForder = OutFolder
        ' Turning off the day and kana columns is why this header has five columns. The START
        ' run's row starts with the date and includes カナ620000001.
        strOut_Day = "0"
        strOut_Kana = "0"
        Put_Sys()
        Dim Main As frmMain = ShowMain()
        Main.cmdSearch.PerformClick()

        For Each Type As String In {"1", "2", "3"}
            strFileNameType = Type
            strFileName = "指定.csv"
            Dim Before As Date = Date.Now
            Main.cmdOUT.PerformClick()
            ' Single also checks that each click writes exactly one file, which the Delete at the
            ' end of the loop keeps true.
            Dim Written As String = Path.GetFileName(Directory.GetFiles(OutFolder).Single())
            Select Case Type
                Case "1" : Assert.Equal(Date.Today.ToString("yyyyMMdd") & ".csv", Written)
                ' Type 2 names the file after the time of writing to the second, so that time must
                ' fall between one second before the click and now.
                Case "2" : Assert.InRange(Date.ParseExact(Written, "yyyyMMddHHmmss'.csv'", Nothing), Before.AddSeconds(-1), Date.Now)
                Case "3" : Assert.Equal("指定.csv", Written)
            End Select
            Assert.Equal({"レセ電算,薬価コード,名称,使用量,単位", "620000001,Y620000001,""テスト錠,""""A"""""",6,錠"},
                         File.ReadAllLines(Path.Combine(OutFolder, Written), ShiftJIS))
            File.Delete(Path.Combine(OutFolder, Written))
        Next
        Assert.Equal(Enumerable.Repeat("ファイルを保存しました。", 3), Messages)
    End Sub

    <Fact>
    Public Sub WithNoFolderSavedCsvOutputWarnsAndWritesNothing()
        Dim Main As frmMain = ShowMain()
        Main.cmdSearch.PerformClick()
        ' Without Put_Sys here, no output folder is saved, so the output only warns.
        Main.cmdOUT.PerformClick()
        Assert.Equal({"ファイル出力先等の指定を行って下さい。"}, Messages)
    End Sub

    <Fact>
    Public Sub AFolderThatCantBeWrittenShowsCantSave()
        ' The folder doesn't exist, so DGV2CSV's StreamWriter throws, and the error is logged
        ' under DGV2CSV エラー.
        strOutForder = Path.Combine(OutFolder, "missing")
        Put_Sys()
        Dim Main As frmMain = ShowMain()
        Main.cmdSearch.PerformClick()
        Main.cmdOUT.PerformClick()
        Assert.Equal({"保存できません。"}, Messages)
        Assert.Contains("DGV2CSV エラー", File.ReadAllText(AppFile(Get_AppExeName2() & ".log")))
    End Sub

    <Fact>
    Public Sub TheStartRunSearchesTodayWritesTheCsvAndCloses()
        strOutForder = OutFolder
        Put_Sys()
        ' On a thread of its own, as My.Application (which keeps the command line) is one per thread.
        Dim Run As New Threading.Thread(Sub()
                                            OnDialog(Of frmKaniPass)(Sub(Pass) Pass.cmdTrial.PerformClick())
                                            Global.ORCA_DrugCalculation2csv.My.MyApplication.Main({"START"})
                                        End Sub)
        Run.Start()
        Run.Join()

        Assert.Equal("START", strStartUpCommand)
        ' No messages and no frmMain left open show that the START run needs no answer beyond the
        ' licence dialog and closes itself.
        Assert.Empty(Messages)
        Assert.Empty(Application.OpenForms.OfType(Of frmMain))
        Assert.Equal("620000001,Y620000001,""テスト錠,""""A"""""",カナ620000001,6,錠".Insert(0, Date.Today.ToString("yyyyMMdd,")),
                     File.ReadAllLines(Path.Combine(OutFolder, Date.Today.ToString("yyyyMMdd") & ".csv"), ShiftJIS)(1))
    End Sub

End Class
