' Stand-in for kernel32's GetPrivateProfileString and WritePrivateProfileString, which don't exist
' here: the same call form, reading and writing the INI file (Shift_JIS text) with System.IO.
Public Module PrivateProfile

    Private ReadOnly IniEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    ' Copies the key's value, or lpDefault when the file, the section or the key is missing, into
    ' lpReturnedString, cut to nSize - 1 characters. Returns the number of characters copied.
    Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                            ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer,
                                            ByVal lpFileName As String) As Integer
        Dim Lines As List(Of String) = ReadLines(lpFileName)
        Dim KeyLine As Integer = FindKey(Lines, FindSection(Lines, lpAppName), lpKeyName)
        Dim Value As String = lpDefault
        If KeyLine >= 0 Then
            Value = Lines(KeyLine).Substring(Lines(KeyLine).IndexOf("="c) + 1).Trim()
        End If
        If Value.Length > nSize - 1 Then
            Value = Value.Substring(0, Math.Max(nSize - 1, 0))
        End If
        lpReturnedString.Length = 0
        lpReturnedString.Append(Value)
        Return Value.Length
    End Function

    ' Sets the key's value, creating the file, the section or the key as needed. Returns 1 when
    ' written and 0 when the file can't be written.
    Public Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String,
                                              ByVal lpFileName As String) As Integer
        Try
            Dim Lines As List(Of String) = ReadLines(lpFileName)
            Dim SectionLine As Integer = FindSection(Lines, lpAppName)
            If SectionLine < 0 Then
                Lines.Add("[" & lpAppName & "]")
                SectionLine = Lines.Count - 1
            End If
            Dim KeyLine As Integer = FindKey(Lines, SectionLine, lpKeyName)
            If KeyLine >= 0 Then
                Lines(KeyLine) = lpKeyName & "=" & lpString
            Else
                ' A new key goes at the end of its section.
                Dim InsertAt As Integer = SectionLine + 1
                Do While InsertAt < Lines.Count AndAlso Not Lines(InsertAt).TrimStart().StartsWith("[")
                    InsertAt += 1
                Loop
                Lines.Insert(InsertAt, lpKeyName & "=" & lpString)
            End If
            System.IO.File.WriteAllLines(lpFileName, Lines, IniEncoding)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function ReadLines(ByVal FileName As String) As List(Of String)
        If System.IO.File.Exists(FileName) Then
            Return New List(Of String)(System.IO.File.ReadAllLines(FileName, IniEncoding))
        End If
        Return New List(Of String)
    End Function

    ' Returns the index of the [Section] line, or -1.
    Private Function FindSection(ByVal Lines As List(Of String), ByVal Section As String) As Integer
        For I As Integer = 0 To Lines.Count - 1
            If String.Equals(Lines(I).Trim(), "[" & Section & "]", StringComparison.OrdinalIgnoreCase) Then
                Return I
            End If
        Next
        Return -1
    End Function

    ' Returns the index of the Key= line inside the section that starts at SectionLine, or -1.
    Private Function FindKey(ByVal Lines As List(Of String), ByVal SectionLine As Integer, ByVal Key As String) As Integer
        If SectionLine < 0 Then
            Return -1
        End If
        For I As Integer = SectionLine + 1 To Lines.Count - 1
            Dim Line As String = Lines(I).Trim()
            If Line.StartsWith("[") Then
                Return -1
            End If
            Dim Equal As Integer = Line.IndexOf("="c)
            If Equal > 0 AndAlso String.Equals(Line.Substring(0, Equal).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then
                Return I
            End If
        Next
        Return -1
    End Function

End Module
