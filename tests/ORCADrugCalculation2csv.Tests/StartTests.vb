Imports ORCA_DrugCalculation2csv

Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub FirstStartIsATrialShowingTheMainWindowAsSaved()
        Dim FreeDay As String = ""
        ' The handler runs when the pass dialog opens during startup. It records the product ID
        ' and the remaining days, then picks the trial.
        OnDialog(Of frmKaniPass)(Sub(Pass)
                                     FreeDay = Pass.lblProductID.Text & " " & Pass.lblFreeDay.Text
                                     Pass.cmdTrial.PerformClick()
                                 End Sub)
        ' A saved strOut_Kana of "0" is the only setting changed before start. The fifth grid
        ' column is then expected hidden.
        strOut_Kana = "0"
        Put_Sys()

        Dim Main As frmMain = ShowMain()

        ' On a first start, all 7 trial days remain.
        Assert.Equal("77U-QW 試用期間の残りは 7 日です。(全 7 日)", FreeDay)
        ' Choosing the trial leaves intUserComplet at 0, and the title marks the trial.
        Assert.Equal(0, intUserComplet)
        Assert.Equal("ORCA 使用量集計 - 試用中", Main.Text)
        Assert.Equal({True, True, True, True, False, True, True}, Main.dgvData.Columns.Cast(Of DataGridViewColumn).Select(Function(Column) Column.Visible).ToArray())
        ' Both kubun lists hold the same 21 entries, from 11-初診 to 90-入院 at index 20.
        Assert.Equal(21, Main.cmbKubun1.Items.Count)
        Assert.Equal("11-初診", Main.cmbKubun1.Items(0))
        Assert.Equal("90-入院", Main.cmbKubun2.Items(20))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub PastTheTrialTheDialogEndsTheProgram()
        Dim TrialEnabled As Boolean = True
        ' As frmMain sets it: a first day 7 days ago leaves none of the 7 days.
        intFreeDay = 7
        WritePrivateProfileString("KaniPass", "FirstDay", Date.Today.AddDays(-7).ToString("yyyyMMdd"), Get_IniPath())

        OnDialog(Of frmKaniPass)(Sub(Pass)
                                     TrialEnabled = Pass.cmdTrial.Enabled
                                     Pass.Close()
                                 End Sub)
        ' The dialog is shown on its own, without the main window.
        ShowDialog(New frmKaniPass)

        Assert.False(TrialEnabled)
        ' Closing the dialog without a trial leaves intUserComplet at -1.
        Assert.Equal(-1, intUserComplet)
    End Sub

    <Fact>
    Public Sub ARegistrationPasswordIsRefused()
        Dim StillOpen As Boolean = False
        OnDialog(Of frmKaniPass)(Sub(Pass)
                                     Pass.txtPassword.Text = "77UQW-1234-5678"
                                     Pass.cmdRegist.PerformClick()
                                     ' A refused password keeps the dialog open and intUserComplet
                                     ' at -1. Clicking trial then lets startup go on.
                                     StillOpen = Pass.Visible AndAlso intUserComplet = -1
                                     Pass.cmdTrial.PerformClick()
                                 End Sub)

        Dim Main As frmMain = ShowMain()

        Assert.True(StillOpen)
        Assert.Equal({"パスワードが違います。"}, Messages)
        Assert.EndsWith(" - 試用中", Main.Text)
    End Sub

    <Fact>
    Public Sub EndButtonAndFileMenuCloseTheProgram()
        Dim Main As frmMain = ShowMain()
        Main.cmdEnd.PerformClick()
        Assert.False(Main.Visible)

        ' A fresh main window is shown to test the menu path on its own.
        Main = ShowMain()
        Main.mnuFileEnd.PerformClick()
        Assert.False(Main.Visible)
    End Sub

End Class
