' Stand-in for the maker's licence service, which checks a registration password and can't be had
' here: it refuses every password.
Public Module KaniPassServer

    Public Function Check_Password(ByVal strProductID As String, ByVal strPassword As String) As Boolean
        Return False
    End Function

End Module
