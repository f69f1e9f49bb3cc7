Imports System.IO
Imports System.Net
Imports ORCA_DrugCalculation2csv

Public Class HelpTests
    Inherits ProgramTest

    ''' <summary>
    ''' Read from frmMain's assembly, the version that Auto_Update compares against and frmAbout2
    ''' shows.
    ''' </summary>
    Private Shared ReadOnly ProgramVersion As Version = GetType(frmMain).Assembly.GetName().Version

    <Fact>
    Public Sub AboutShowsTheAssemblysTitleVersionAndCopyright()
        Dim Shown As String = ""
        Dim Main As frmMain = ShowMain()
        OnDialog(Of frmAbout2)(Sub(About)
                                   Shown = About.lblTitle.Text & "|" & About.lblVersion.Text & "|" & About.lblCopyright.Text
                                   About.cmdOK.PerformClick()
                               End Sub)
        Main.mnuHelpAbout.PerformClick()
        Assert.Equal("ORCA 使用量集計|バージョン " & ProgramVersion.ToString & "|Copyright © 2015", Shown)
    End Sub

    <Fact>
    Public Sub TheVersionCheckSaysNewerUpToDateOrCantCheck()
        Dim Page As String = Path.Combine(If(Environment.GetEnvironmentVariable("ORCA_UPDATE_DIR"), "/tmp/orca-update"),
                                          "www/update/ORCA_DrugCalculation2csv.html")
        Dim Newer As New Version(ProgramVersion.Major, ProgramVersion.Minor, ProgramVersion.Build + 1, 0)
        Dim Main As frmMain = ShowMain()
        ' Answering No keeps Auto_Update from opening the page.
        MessageAnswer = DialogResult.No

        File.WriteAllText(Page, "<p>1.0.0.0 " & Newer.ToString & "</p>")
        Main.mnuHelpVerup.PerformClick()
        File.WriteAllText(Page, "<p>" & ProgramVersion.ToString & "</p>")
        Main.mnuHelpVerup.PerformClick()
        File.WriteAllText(Page, "<p>no version</p>")
        Main.mnuHelpVerup.PerformClick()
        Dim Proxy As IWebProxy = WebRequest.DefaultWebProxy
        ' A proxy on port 9 makes the download fail. Together with the page holding no version,
        ' this gives the two Auto_Update error lines counted below.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            Main.mnuHelpVerup.PerformClick()
        Finally
            WebRequest.DefaultWebProxy = Proxy
        End Try

        Assert.Equal({"新しいバージョン " & Newer.ToString & " があります。" & vbCrLf & "ページを開きますか？",
                      "最新のバージョンです。", "バージョンアップを確認できません。", "バージョンアップを確認できません。"}, Messages)
        Assert.Equal(2, File.ReadAllLines(AppFile(Get_AppExeName2() & ".log")).Count(Function(Line) Line.Contains("Auto_Update エラー")))
    End Sub

    <Fact>
    Public Sub TheManualMenuIsEnabledOnlyWithManualPdfBesideTheProgram()
        Assert.False(ShowMain().mnuHelpManual.Enabled)
        ' The menu's state is fixed when frmMain is shown, so a second frmMain is needed to see
        ' the new file.
        File.WriteAllText(AppFile("manual.pdf"), "%PDF-1.4")
        Assert.True(ShowMain().mnuHelpManual.Enabled)
    End Sub

End Class
