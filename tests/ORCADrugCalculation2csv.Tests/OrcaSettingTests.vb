Imports ORCA_DrugCalculation2csv

Public Class OrcaSettingTests
    Inherits ProgramTest

    <Fact>
    Public Sub FirstStartAsksForTheSettingsSavesThemAndConnects()
        ' With no INI file there is no IP address, so showing frmMain first asks for the
        ' connection settings, which gives the message asserted below.
        IO.File.Delete(Get_IniPath())
        OnDialog(Of frmORCASetting2_2)(Sub(Setting)
                                           Setting.txtIPAddress.Text = "127.0.0.1"
                                           ' Only the address, port and password are entered, so
                                           ' DBName and User keep their default of orca.
                                           Setting.txtPort.Text = DbPort
                                           Setting.txtPassword.Text = "secret"
                                           Setting.cmdSave.PerformClick()
                                       End Sub)
        AddCode("620000001", "テスト錠")
        AddLine(1, "2", 1, "21", Date.Today, 1, "620000001", 1)

        Dim Main As frmMain = ShowMain()
        Main.cmdSearch.PerformClick()

        Assert.Equal({"ORCAの接続設定を行って下さい。"}, Messages)
        ' A grid row of 620000001=1 (quantity 1 given once) shows that the saved settings were
        ' used to connect.
        Assert.Equal({"620000001=1"}, GridRows(Main))
        strORCAIPAddress = ""
        strORCAPassword = ""
        ' Clearing the fields before reading shows that the address and password came back from
        ' the file.
        Get_Sys_ORCA2()
        ' NpgsqlConnectionStringBuilder lists Host, Port, Database, Username and Password in this
        ' order.
        Assert.Equal("Host=127.0.0.1;Port=" & DbPort & ";Database=orca;Username=orca;Password=secret", Create_Connection_Npgsql2())
    End Sub

    <Fact>
    Public Sub TheToolsMenuShowsTheSavedSettingsAndCancelKeepsThem()
        Dim Shown As String = ""
        Dim Main As frmMain = ShowMain()
        Dim Saved As String = IO.File.ReadAllText(Get_IniPath())
        OnDialog(Of frmORCASetting2_2)(Sub(Setting)
                                           Shown = Setting.txtIPAddress.Text & ":" & Setting.txtPort.Text & "/" & Setting.txtDBName.Text & "/" & Setting.txtUser.Text
                                           Setting.txtIPAddress.Text = "192.0.2.1"
                                           Setting.cmdCancel.PerformClick()
                                       End Sub)

        Main.mnuToolORCA.PerformClick()

        Assert.Equal("127.0.0.1:" & DbPort & "/orca/orca", Shown)
        ' Cancel must leave both the shared address and the file as they were before the change to
        ' 192.0.2.1.
        Assert.Equal("127.0.0.1", strORCAIPAddress)
        Assert.Equal(Saved, IO.File.ReadAllText(Get_IniPath()))
    End Sub

End Class
