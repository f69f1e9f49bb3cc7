Imports ORCA_DrugCalculation2csv

Public Class OptionTests
    Inherits ProgramTest

    <Fact>
    Public Sub SaveWritesTheSettingsThatGetSysReadsBackAndCancelWritesNothing()
        strOutForder = OutFolder
        Put_Sys()
        Dim Main As frmMain = ShowMain()
        Dim Shown As String = ""
        OnDialog(Of frmOption)(Sub(Options)
                                   ' Checks the starting state: the folder saved by Put_Sys, with
                                   ' optName1 and chkKana checked.
                                   Shown = Options.txtOutForder.Text & "|" & Options.optName1.Checked.ToString & "|" & Options.chkKana.Checked.ToString
                                   Options.cmbKubun1.Text = "21-内服"
                                   Options.cmbKubun2.Text = "23-外用"
                                   Options.chkDrug.Checked = True
                                   Options.optName3.Checked = True
                                   Options.txtName.Text = "out.csv"
                                   Options.chkKana.Checked = False
                                   Options.cmdSave.PerformClick()
                               End Sub)
        Main.mnuToolOption.PerformClick()
        Assert.Equal(OutFolder & "|True|True", Shown)

        ' Setting other values first shows that Get_Sys read each field back from the file rather
        ' than leaving it unchanged.
        strFN1 = "" : strFN2 = "" : strDrugOnly = "0" : strFileNameType = "1" : strFileName = "" : strOut_Kana = "1"
        Get_Sys()
        ' chkDrug gives "1", optName3 gives "3" and the cleared chkKana gives "0". strOut_Tani is
        ' "1" because chkTani was not touched.
        Assert.Equal({"21-内服", "23-外用", "1", "3", "out.csv", OutFolder, "0", "1"},
                     {strFN1, strFN2, strDrugOnly, strFileNameType, strFileName, strOutForder, strOut_Kana, strOut_Tani})

        Dim Saved As String = IO.File.ReadAllText(Get_IniPath())
        OnDialog(Of frmOption)(Sub(Options)
                                   Options.txtOutForder.Text = "/elsewhere"
                                   Options.chkTani.Checked = False
                                   Options.cmdCancel.PerformClick()
                               End Sub)
        Main.mnuToolOption.PerformClick()
        ' Cancel must leave both the file text and strOutForder exactly as they were.
        Assert.Equal(Saved, IO.File.ReadAllText(Get_IniPath()))
        Assert.Equal(OutFolder, strOutForder)
    End Sub

    <Fact>
    Public Sub BrowsePicksTheFolderOrKeepsTheTextWhenCancelled()
        Dim Picked As String = ""
        Dim Kept As String = ""
        Dim Title As String = ""
        ' The folder dialog is matched by its form type name; its first Label carries the title
        ' passed to the browse.
        Handlers("DialogForm") = Sub(Browser)
                                     Title = Browser.Controls.OfType(Of Label).First().Text
                                     Browser.AcceptButton.PerformClick()
                                 End Sub
        OnDialog(Of frmOption)(Sub(Options)
                                   Options.txtOutForder.Text = "/before"
                                   Options.cmdSansyo.PerformClick()
                                   Picked = Options.txtOutForder.Text
                                   ' Swapping the handler before the second browse makes that
                                   ' dialog cancel.
                                   Handlers("DialogForm") = Sub(Browser) Browser.CancelButton.PerformClick()
                                   Options.cmdSansyo.PerformClick()
                                   Kept = Options.txtOutForder.Text
                                   Options.cmdCancel.PerformClick()
                               End Sub)

        ' frmOption is shown on its own, without frmMain.
        ShowDialog(New frmOption)

        Assert.Equal("CSV出力のフォルダー名", Title)
        Assert.Equal(Get_AppPath2(), Picked)
        ' Accepting yields the program folder in place of /before, and cancelling leaves that text
        ' unchanged.
        Assert.Equal(Picked, Kept)
    End Sub

End Class
