''' <summary>
''' Licence dialog that sets intUserComplet for the caller to read after it closes: 試用 sets 0, a
''' password Check_Password accepts sets 1, and any other way out leaves -1. On load it reads the
''' first-run day from the KaniPass section of the INI file, and writes today's date there when the
''' key is absent. 試用 is enabled only while some of the intFreeDay days remain.
''' </summary>
Public Class frmKaniPass

    Private Sub frmKaniPass_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim iRet As Integer
        Dim Pc As New System.Text.StringBuilder
        Pc.Capacity = 256
        Dim strPath As String = Get_IniPath()
        Dim dtFirstDay As Date
        Dim intLeftDay As Integer = 0

        ' Closing the dialog any way but 試用 ends the program.
        intUserComplet = -1

        lblProductID.Text = strProductID1 & "-" & strProductID2

        ' The first start records its day; the trial runs intFreeDay days from it.
        iRet = GetPrivateProfileString("KaniPass", "FirstDay", "", Pc, Pc.Capacity, strPath)
        If Pc.Length = 0 Then
            Pc.Append(Date.Today.ToString("yyyyMMdd"))
            iRet = WritePrivateProfileString("KaniPass", "FirstDay", Pc.ToString, strPath)
        End If

        ' An unreadable or future first day leaves no trial.
        If Date.TryParseExact(Pc.ToString, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, dtFirstDay) AndAlso dtFirstDay <= Date.Today Then
            ' With intFreeDay 30 and a first day 10 days ago, 30 - 10 leaves 20 days. At 35 days
            ' ago, Max(-5, 0) gives 0, which disables 試用.
            intLeftDay = Math.Max(intFreeDay - (Date.Today - dtFirstDay).Days, 0)
        End If

        If intLeftDay > 0 Then
            lblFreeDay.Text = "試用期間の残りは " & intLeftDay.ToString & " 日です。(全 " & intFreeDay.ToString & " 日)"
        Else
            lblFreeDay.Text = "試用期間は終了しました。"
        End If
        cmdTrial.Enabled = (intLeftDay > 0)

    End Sub

    Private Sub cmdTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTrial.Click
        intUserComplet = 0
        Me.Close()
    End Sub

    Private Sub cmdRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegist.Click

        ' A wrong password only shows a warning, so the dialog stays open for another try.
        If Check_Password(strProductID1 & strProductID2, txtPassword.Text) Then
            intUserComplet = 1
            Me.Close()
        Else
            MessageBox.Show("パスワードが違います。", "登録", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub cmdMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMember.Click

        Dim r1 As Integer

        Try
            System.Diagnostics.Process.Start(strMemberHP)
        Catch ex As Exception
            r1 = Log_Write("frmKaniPass エラー", ex.Message)
        End Try

    End Sub

    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub

End Class
