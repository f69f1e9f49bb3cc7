''' <summary>
''' Edits the shared ORCA connection fields. Load copies them into the text boxes. Save trims every
''' value except the password, stores them in the shared fields and writes them with Put_Sys_ORCA2.
''' Cancel closes and leaves both the fields and the file unchanged.
''' </summary>
Public Class frmORCASetting2_2

    Private Sub frmORCASetting2_2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtIPAddress.Text = strORCAIPAddress
        txtPort.Text = strORCAPort
        txtDBName.Text = strORCADBName
        txtUser.Text = strORCAUser
        txtPassword.Text = strORCAPassword
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim Rtn As Integer = 0

        strORCAIPAddress = txtIPAddress.Text.Trim
        strORCAPort = txtPort.Text.Trim
        strORCADBName = txtDBName.Text.Trim
        strORCAUser = txtUser.Text.Trim
        strORCAPassword = txtPassword.Text

        Rtn = Put_Sys_ORCA2()

        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
