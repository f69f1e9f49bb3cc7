''' <summary>
''' Options dialog that edits shared output settings: on load it copies the shared variables into
''' the controls, and on save it copies the controls back, stores each checkbox as "1" or "0",
''' stores the file-name mode as "1", "2" or "3", and then calls Put_Sys before closing. Cancel
''' closes without touching the shared variables, so edits made in the dialog are discarded. The
''' save routine and the load routine must use the same codes for round-trips to hold.
''' </summary>
Public Class frmOption

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub


    Private Sub cmdSansyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSansyo.Click

        ' The text box changes only when a non-empty folder comes back, so an empty result keeps
        ' the folder already shown.
        Dim wstrForder As String = ""

        '初期フォルダー名の取得
        wstrForder = Get_Forder("CSV出力のフォルダー名", Get_AppPath2())
        If wstrForder.Length > 0 Then
            txtOutForder.Text = wstrForder
        End If

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim Rtn As Integer = 0

        ' Every shared value is overwritten from the controls before Put_Sys is called, so Put_Sys
        ' sees the complete edited set.
        strFN1 = cmbKubun1.Text
        strFN2 = cmbKubun2.Text

        strOutForder = txtOutForder.Text
        '---------------------------------------
        If chkDrug.Checked = True Then
            strDrugOnly = "1"
        Else
            strDrugOnly = "0"
        End If
        '---------------------------------------
        If optName1.Checked = True Then
            '出力日付8桁
            strFileNameType = "1"
            ' The date-based modes clear strFileName so that a name saved earlier in mode "3" does
            ' not remain stored.
            strFileName = ""
        ElseIf optName2.Checked = True Then
            '出力日付14桁
            strFileNameType = "2"
            strFileName = ""
        ElseIf optName3.Checked = True Then
            '指定名称
            strFileNameType = "3"
            strFileName = txtName.Text
        End If

        If chkDay.Checked = True Then
            strOut_Day = "1"
        Else
            strOut_Day = "0"
        End If

        If chkReceCode.Checked = True Then
            strOut_ReceCode = "1"
        Else
            strOut_ReceCode = "0"
        End If

        If chkYakkaCode.Checked = True Then
            strOut_YakkaCode = "1"
        Else
            strOut_YakkaCode = "0"
        End If

        If chkName.Checked = True Then
            strOut_Name = "1"
        Else
            strOut_Name = "0"
        End If

        If chkKana.Checked = True Then
            strOut_Kana = "1"
        Else
            strOut_Kana = "0"
        End If

        If chkRyo.Checked = True Then
            strOut_Ryo = "1"
        Else
            strOut_Ryo = "0"
        End If
        If chkTani.Checked = True Then
            strOut_Tani = "1"
        Else
            strOut_Tani = "0"
        End If

        'システムファイルの更新/書き込み
        Rtn = Put_Sys()

        Me.Close()

    End Sub

    Private Sub frmOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim rtn As Integer = 0

        Me.Icon = frmMain.Icon
        cmbKubun1.Text = strFN1
        cmbKubun2.Text = strFN2
        txtOutForder.Text = strOutForder
        'オプションの書式データをフォームに表示 
        rtn = Set_FormatData(cmbKubun1, cmbKubun2)

        ' Any value other than "1", including an empty string, leaves the box unchecked.
        If strDrugOnly = "1" Then
            chkDrug.Checked = True
        Else
            chkDrug.Checked = False
        End If

        ' A value outside "1" to "3" sets no option button and leaves txtName as it is.
        If strFileNameType = "1" Then
            optName1.Checked = True
            txtName.Text = ""
        ElseIf strFileNameType = "2" Then
            optName2.Checked = True
            txtName.Text = ""
        ElseIf strFileNameType = "3" Then
            optName3.Checked = True
            ' An empty saved name leaves txtName unchanged instead of blanking it.
            If strFileName.Length > 0 Then
                txtName.Text = strFileName
            End If
        End If

        If strOut_Day = "1" Then
            chkDay.Checked = True
        Else
            chkDay.Checked = False
        End If

        If strOut_ReceCode = "1" Then
            chkReceCode.Checked = True
        Else
            chkReceCode.Checked = False
        End If

        If strOut_YakkaCode = "1" Then
            chkYakkaCode.Checked = True
        Else
            chkYakkaCode.Checked = False
        End If

        If strOut_Name = "1" Then
            chkName.Checked = True
        Else
            chkName.Checked = False
        End If

        If strOut_Kana = "1" Then
            chkKana.Checked = True
        Else
            chkKana.Checked = False
        End If

        If strOut_Ryo = "1" Then
            chkRyo.Checked = True
        Else
            chkRyo.Checked = False
        End If
        If strOut_Tani = "1" Then
            chkTani.Checked = True
        Else
            chkTani.Checked = False
        End If

    End Sub

End Class
