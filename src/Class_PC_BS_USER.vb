Public Class Class_PC_BS_USER

    ''' <summary>
    ''' Anmeldename des angemeldeten Benutzers
    ''' </summary>
    Public Function Get_UserName() As String
        Return Environment.UserName
    End Function

End Class
