''' <summary>
''' Holds the program's shared state and helpers: the licence fields, the ORCA connection values
''' kept in an INI file beside the executable, and one Npgsql connection, command and reader reused
''' by every query. Get_Sys_ORCA2 fills the ORCA fields from that file and Put_Sys_ORCA2 writes them
''' back. Create_Connection_Npgsql2 builds a connection string from the same fields.
''' Execute_QueryNpgSQL runs SQL on NpgsqlConn and leaves any results in NpgsqlDataRdr. Failures are
''' logged by Log_Write to a .log file named after the assembly, and DGV2CSV exports a grid's
''' visible columns as Shift_JIS CSV.
''' </summary>
Module basCommon
    ' 簡易パスワード(frmKaniPass)
    Public intFreeDay As Integer = 0
    ''' <summary>
    ''' frmKaniPass shows these two joined by "-", but passes them to Check_Password joined with
    ''' nothing between them.
    ''' </summary>
    Public strProductID1 As String = ""
    Public strProductID2 As String = ""
    Public intPassHoushiki As Integer = 0
    Public strMemberHP As String = ""
    ' -1:終了 0:試用 1:登録済み
    Public intUserComplet As Integer = -1
    Public intDedbugMode As Integer = 0

    Public strStartUpCommand As String = ""
    ''' <summary>
    ''' Auto_Update downloads this page, and on Yes it also opens the page with Process.Start.
    ''' </summary>
    Public strUpdateURL As String = ""

    ' ORCA接続設定
    Public strORCAIPAddress As String = ""
    ''' <summary>
    ''' These defaults match the ones Get_Sys_ORCA2 falls back to when a key is missing from the INI
    ''' file.
    ''' </summary>
    Public strORCAPort As String = "5432"
    Public strORCADBName As String = "orca"
    Public strORCAUser As String = "orca"
    Public strORCAPassword As String = ""

    Public strNpgsqlConnection As String = ""
    ''' <summary>
    ''' Shared by every Execute_QueryNpgSQL call. The caller must create NpgsqlCmd and open
    ''' NpgsqlConn before the first call. NpgsqlDataRdr holds the last reader until the next call
    ''' closes it.
    ''' </summary>
    Public NpgsqlConn As Npgsql.NpgsqlConnection
    Public NpgsqlCmd As Npgsql.NpgsqlCommand
    Public NpgsqlDataRdr As Npgsql.NpgsqlDataReader
    Public NpgsqlConnOpen As Boolean = False
    Public NpgsqlErrorMsg As String = ""

    ''' <summary>
    ''' プログラムのフォルダー(Put_Sysの書き込み先と同じ)
    ''' </summary>
    Public Function Get_AppPath2() As String
        Return Application.StartupPath
    End Function

    Public Function Get_AppPath() As String
        Return Get_AppPath2()
    End Function

    Public Function Get_AppExeName2() As String
        Return My.Application.Info.AssemblyName
    End Function

    ''' <summary>
    ''' 設定ファイル(Get_Sys/Put_Sysと同じ)
    ''' </summary>
    Public Function Get_IniPath() As String
        ' For a program folder C:\App and assembly name Prog this gives C:\App\Prog.ini. Log_Write
        ' uses the same folder and name, ending in .log.
        Return Get_AppPath2() & "\" & Get_AppExeName2() & ".ini"
    End Function

    ''' <summary>
    ''' プログラム名の後の引数を空白区切りで返す
    ''' </summary>
    Public Function Get_CommandLine() As String
        Return String.Join(" ", My.Application.CommandLineArgs)
    End Function

    Public Function Log_Write(ByVal strTitle As String, ByVal strMessage As String) As Integer

        ' Any failure to append, such as a locked file, is swallowed and 0 is returned either way,
        ' so logging never stops the caller.
        Try
            System.IO.File.AppendAllText(Get_AppPath2() & "\" & Get_AppExeName2() & ".log",
                                         Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & strTitle & " " & strMessage & vbCrLf)
        Catch ex As Exception

        End Try

        Return 0

    End Function

    Public Function Get_Sys_ORCA2() As Integer

        Dim iRet As Integer
        ' One buffer serves every read, because GetPrivateProfileString empties it before copying.
        ' With a capacity of 256, values longer than 255 characters are cut.
        Dim Pc As New System.Text.StringBuilder
        Pc.Capacity = 256
        Dim strPath As String = Get_IniPath()
        iRet = GetPrivateProfileString("ORCA", "IPAddress", "", Pc, Pc.Capacity, strPath)
        strORCAIPAddress = Pc.ToString
        iRet = GetPrivateProfileString("ORCA", "Port", "5432", Pc, Pc.Capacity, strPath)
        strORCAPort = Pc.ToString
        iRet = GetPrivateProfileString("ORCA", "DBName", "orca", Pc, Pc.Capacity, strPath)
        strORCADBName = Pc.ToString
        iRet = GetPrivateProfileString("ORCA", "User", "orca", Pc, Pc.Capacity, strPath)
        strORCAUser = Pc.ToString
        iRet = GetPrivateProfileString("ORCA", "Password", "", Pc, Pc.Capacity, strPath)
        strORCAPassword = Pc.ToString

        Return 0

    End Function

    Public Function Put_Sys_ORCA2() As Integer

        Dim iRet As Integer
        Dim strPath As String = Get_IniPath()
        ' The results of the five writes are not checked, so the method returns 0 even when the
        ' file can't be written.
        iRet = WritePrivateProfileString("ORCA", "IPAddress", strORCAIPAddress, strPath)
        iRet = WritePrivateProfileString("ORCA", "Port", strORCAPort, strPath)
        iRet = WritePrivateProfileString("ORCA", "DBName", strORCADBName, strPath)
        iRet = WritePrivateProfileString("ORCA", "User", strORCAUser, strPath)
        iRet = WritePrivateProfileString("ORCA", "Password", strORCAPassword, strPath)

        Return 0

    End Function

    Public Function Create_Connection_Npgsql2() As String

        Dim Builder As New Npgsql.NpgsqlConnectionStringBuilder
        Builder.Host = strORCAIPAddress
        ' A port that isn't a whole number makes Integer.Parse throw here, and this method doesn't
        ' catch it.
        Builder.Port = Integer.Parse(strORCAPort)
        Builder.Database = strORCADBName
        Builder.Username = strORCAUser
        Builder.Password = strORCAPassword

        Return Builder.ConnectionString

    End Function

    ''' <summary>
    ''' SQL実行 intMode 1:NpgsqlDataRdrに読み込む
    ''' </summary>
    ''' <returns>0:正常 -1:エラー(NpgsqlErrorMsgにメッセージ)</returns>
    Public Function Execute_QueryNpgSQL(ByVal strSQL As String, ByVal intMode As Integer) As Integer

        Dim r1 As Integer

        Try
            ' A reader left open by the last search would keep the connection busy.
            If NpgsqlDataRdr IsNot Nothing AndAlso Not NpgsqlDataRdr.IsClosed Then
                NpgsqlDataRdr.Close()
            End If

            ' If NpgsqlCmd was never created, the resulting exception is caught here like any
            ' query error.
            NpgsqlCmd.Connection = NpgsqlConn
            NpgsqlCmd.CommandText = strSQL

            If intMode = 1 Then
                NpgsqlDataRdr = NpgsqlCmd.ExecuteReader()
            End If

        Catch ex As Exception
            NpgsqlErrorMsg = ex.Message
            r1 = Log_Write("Execute_QueryNpgSQL エラー", ex.Message)
            Return -1
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' グリッドの表示列をCSV(Shift_JIS)に書き出す
    ''' </summary>
    ''' <returns>0:正常 -1:エラー</returns>
    Public Function DGV2CSV(ByVal dgv As DataGridView, ByVal strPath As String) As Integer

        Dim r1 As Integer
        Dim Fields As New List(Of String)

        Try
            ' False overwrites any file at strPath. The header and each row follow the grid's
            ' column-collection order, not the display order.
            Using Writer As New System.IO.StreamWriter(strPath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

                For Each Column As DataGridViewColumn In dgv.Columns
                    If Column.Visible Then
                        Fields.Add(CSV_Field(Column.HeaderText))
                    End If
                Next
                Writer.WriteLine(String.Join(",", Fields))

                For Each Row As DataGridViewRow In dgv.Rows
                    Fields.Clear()
                    For Each Column As DataGridViewColumn In dgv.Columns
                        If Column.Visible Then
                            Fields.Add(CSV_Field(Convert.ToString(Row.Cells(Column.Index).Value)))
                        End If
                    Next
                    Writer.WriteLine(String.Join(",", Fields))
                Next

            End Using

        Catch ex As Exception
            r1 = Log_Write("DGV2CSV エラー", ex.Message)
            Return -1
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' Quotes a value only when it holds a comma or a double quote, and doubles each inner quote.
    ''' For example, テスト錠,"A" becomes "テスト錠,""A""".
    ''' </summary>
    Private Function CSV_Field(ByVal strValue As String) As String
        If strValue.IndexOf(",") >= 0 OrElse strValue.IndexOf("""") >= 0 Then
            Return """" & strValue.Replace("""", """""") & """"
        End If
        Return strValue
    End Function

    ''' <summary>
    ''' フォルダー選択 キャンセル時は""
    ''' </summary>
    Public Function Get_Forder(ByVal strTitle As String, ByVal strStartForder As String) As String

        Using Dialog As New FolderBrowserDialog
            Dialog.Description = strTitle
            Dialog.SelectedPath = strStartForder
            If Dialog.ShowDialog() = DialogResult.OK Then
                Return Dialog.SelectedPath
            End If
        End Using

        Return ""

    End Function

    ''' <summary>
    ''' strUpdateURLのページから最新バージョンを読み、このプログラムのバージョンと比べる
    ''' </summary>
    ''' <returns>0:正常 -1:確認できない</returns>
    Public Function Auto_Update() As Integer

        Dim r1 As Integer
        Dim NewVersion As Version = Nothing

        Try
            Dim Page As String
            Using Client As New System.Net.WebClient
                Page = Client.DownloadString(strUpdateURL)
            End Using

            For Each Found As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(Page, "\d+\.\d+\.\d+\.\d+")
                If NewVersion Is Nothing OrElse New Version(Found.Value) > NewVersion Then
                    NewVersion = New Version(Found.Value)
                End If
            Next
            If NewVersion Is Nothing Then
                Throw New Exception("バージョン番号がありません。" & strUpdateURL)
            End If

        Catch ex As Exception
            ' A failed download, a page without any such number, and a number too large for
            ' Version all end here, with one log line, one warning and -1.
            r1 = Log_Write("Auto_Update エラー", ex.Message)
            MessageBox.Show("バージョンアップを確認できません。", "バージョンアップ確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return -1
        End Try

        ' An equal version counts as up to date. Declining the page, or failing to open it, still
        ' returns 0.
        If NewVersion > My.Application.Info.Version Then
            If MessageBox.Show("新しいバージョン " & NewVersion.ToString & " があります。" & vbCrLf & "ページを開きますか？",
                               "バージョンアップ確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Try
                    System.Diagnostics.Process.Start(strUpdateURL)
                Catch ex As Exception
                    r1 = Log_Write("Auto_Update エラー", ex.Message)
                End Try
            End If
        Else
            MessageBox.Show("最新のバージョンです。", "バージョンアップ確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return 0

    End Function

End Module
