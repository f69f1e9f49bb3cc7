''' <summary>
''' Loads a list of numbered category entries from a comma-separated Shift_JIS file into shared
''' arrays, and fills two combo boxes from them in "number-name" form. It also keeps the program's
''' options in public fields, loading and saving them in the "Option" section of an INI file named
''' after the executable. Get_FormatData must run before Set_FormatData, since the combo boxes are
''' built only from intKubunNameCount and the two arrays. Get_Sys and Put_Sys read and write the
''' same keys, so a saved value comes back as the same field on the next load.
''' </summary>
Module basORCA_DrugCalculation2csv
    ''' <summary>
    ''' strFN1 and strFN2 are stored under the keys StartKubun and EndKubun.
    ''' </summary>
    Public strFN1 As String = ""
    Public strFN2 As String = ""
    Public strDrugOnly As String = "0"
    Public strFileNameType As String = "1"
    Public strFileName As String = ""
    Public strOutForder As String = ""
    Public strOut_Day As String = "1"
    Public strOut_ReceCode As String = "1"
    Public strOut_YakkaCode As String = "1"
    Public strOut_Name As String = "1"
    Public strOut_Kana As String = "1"
    Public strOut_Ryo As String = "1"
    Public strOut_Tani As String = "1"

    ''' <summary>
    ''' Slots 0 to 100 exist, but data starts at index 1, so at most 100 rows fit.
    ''' </summary>
    Public strKubunNumber(100) As String
    Public strKubunName(100) As String
    Public intKubunNameCount As Integer = 0

    Public Function Get_FormatData() As Integer

        Dim intCount As Integer = 0
        Dim strFileName As String = Get_AppPath2() & "\fndata.dat"
        Dim J As Integer = 0
        Dim Entries As FileIO.TextFieldParser = Nothing

        Try

            intKubunNameCount = 0
            For intCount = 0 To 100
                strKubunNumber(intCount) = ""
                strKubunName(intCount) = ""
            Next intCount

            Dim CurrentRow As String()

            ' The parser is opened inside Try, so a missing or unreadable file lands in the Catch
            ' with a count of 0.
            Entries = New Microsoft.VisualBasic.FileIO.TextFieldParser(strFileName, System.Text.Encoding.GetEncoding("Shift_JIS"))
            Entries.TextFieldType = FileIO.FieldType.Delimited
            Entries.SetDelimiters(",")

            Do Until Entries.EndOfData
                CurrentRow = Entries.ReadFields()
                ' J is raised before storing, so the first row goes to index 1 and J ends equal to
                ' the row count; a 101st row overflows the array and throws.
                J = J + 1
                ' Each row needs at least two fields, or the read of CurrentRow(1) throws and the
                ' whole load is treated as a failure.
                strKubunNumber(J) = CurrentRow(0)
                strKubunName(J) = CurrentRow(1)
                ' Lets the form keep handling messages while rows are read.
                Application.DoEvents()
            Loop

            intKubunNameCount = J

        Catch ex As Exception

            ' After a failure the count is 0, so Set_FormatData adds nothing, though rows read
            ' before the error stay in the arrays.
            intKubunNameCount = 0
            Return 1

        Finally
            If Entries IsNot Nothing Then Entries.Close()
        End Try

    End Function

    ''' <summary>
    ''' On success the function returns the Integer default of 0, and it returns 1 on failure.
    ''' </summary>
    Public Function Get_Sys() As Integer

        Dim iRet As Integer
        Dim Pc As New System.Text.StringBuilder
        Pc.Capacity = 256
        Dim strApPath As String
        Dim strPath As String
        strApPath = Get_AppPath2()
        If Not strApPath.EndsWith("\") Then
            strApPath = strApPath + "\"
        End If
        strPath = strApPath & Get_AppExeName2() & ".ini"
        ' One 256-character buffer is reused for every key, so each read replaces the last value,
        ' and a longer value is cut short by the API.
        iRet = GetPrivateProfileString("Option", "StartKubun", "", Pc, Pc.Capacity, strPath)
        strFN1 = Pc.ToString
        iRet = GetPrivateProfileString("Option", "EndKubun", "", Pc, Pc.Capacity, strPath)
        strFN2 = Pc.ToString
        iRet = GetPrivateProfileString("Option", "DrugOnly", "0", Pc, Pc.Capacity, strPath)
        strDrugOnly = Pc.ToString
        iRet = GetPrivateProfileString("Option", "FileNameType", "1", Pc, Pc.Capacity, strPath)
        strFileNameType = Pc.ToString
        iRet = GetPrivateProfileString("Option", "FileName", "", Pc, Pc.Capacity, strPath)
        strFileName = Pc.ToString
        iRet = GetPrivateProfileString("Option", "SaveForder", "", Pc, Pc.Capacity, strPath)
        strOutForder = Pc.ToString

        iRet = GetPrivateProfileString("Option", "Out_Day", "1", Pc, Pc.Capacity, strPath)
        strOut_Day = Pc.ToString
        iRet = GetPrivateProfileString("Option", "Out_ReceCode", "1", Pc, Pc.Capacity, strPath)
        strOut_ReceCode = Pc.ToString
        iRet = GetPrivateProfileString("Option", "Out_YakkaCode", "1", Pc, Pc.Capacity, strPath)
        strOut_YakkaCode = Pc.ToString
        iRet = GetPrivateProfileString("Option", "Out_Name", "1", Pc, Pc.Capacity, strPath)
        strOut_Name = Pc.ToString
        iRet = GetPrivateProfileString("Option", "Out_Kana", "1", Pc, Pc.Capacity, strPath)
        strOut_Kana = Pc.ToString
        iRet = GetPrivateProfileString("Option", "Out_Ryo", "1", Pc, Pc.Capacity, strPath)
        strOut_Ryo = Pc.ToString
        iRet = GetPrivateProfileString("Option", "Out_Tani", "1", Pc, Pc.Capacity, strPath)
        strOut_Tani = Pc.ToString

        ' The API results in iRet are never checked, so this always returns 0, even if the file is
        ' missing and only defaults were read.
        Return 0

    End Function

    Public Function Put_Sys() As Integer

        Dim iRet As Integer
        Dim strApPath As String
        Dim strPath As String
        ' The path is built from Application.StartupPath plus the exe name, and the same keys as
        ' Get_Sys are written.
        strApPath = Application.StartupPath
        If Not strApPath.EndsWith("\") Then
            strApPath = strApPath + "\"
        End If
        strPath = strApPath & Get_AppExeName2() & ".ini"
        iRet = WritePrivateProfileString("Option", "StartKubun", strFN1, strPath)
        iRet = WritePrivateProfileString("Option", "EndKubun", strFN2, strPath)
        iRet = WritePrivateProfileString("Option", "DrugOnly", strDrugOnly, strPath)
        iRet = WritePrivateProfileString("Option", "FileNameType", strFileNameType, strPath)
        iRet = WritePrivateProfileString("Option", "FileName", strFileName, strPath)
        iRet = WritePrivateProfileString("Option", "SaveForder", strOutForder, strPath)

        iRet = WritePrivateProfileString("Option", "Out_Day", strOut_Day, strPath)
        iRet = WritePrivateProfileString("Option", "Out_ReceCode", strOut_ReceCode, strPath)
        iRet = WritePrivateProfileString("Option", "Out_YakkaCode", strOut_YakkaCode, strPath)
        iRet = WritePrivateProfileString("Option", "Out_Name", strOut_Name, strPath)
        iRet = WritePrivateProfileString("Option", "Out_Kana", strOut_Kana, strPath)
        iRet = WritePrivateProfileString("Option", "Out_Ryo", strOut_Ryo, strPath)
        iRet = WritePrivateProfileString("Option", "Out_Tani", strOut_Tani, strPath)

        Return 0

    End Function

    Function Set_FormatData(ByVal objComb1 As System.Windows.Forms.ComboBox, ByVal objComb2 As System.Windows.Forms.ComboBox) As Integer

        Dim J As Integer = 0
        Set_FormatData = 0

        Try

            ' Both lists are cleared first, so repeated calls do not duplicate entries.
            objComb1.Items.Clear()
            objComb2.Items.Clear()

            For J = 1 To intKubunNameCount
                ' For example, a row "11,Foo" shows as "11-Foo" in both boxes.
                objComb1.Items.Add(strKubunNumber(J) & "-" & strKubunName(J))                    ' 診療区分数分ループ
                objComb2.Items.Add(strKubunNumber(J) & "-" & strKubunName(J))                    ' 診療区分数分ループ
            Next

        Catch ex As Exception

            ' Returns -1 on an exception and 0 otherwise, the value set through the function name
            ' at the start.
            Return -1

        Finally

        End Try

    End Function


End Module
