' Stand-in for the sevLock copy-protection component (trial counting; never registered, refuses every key, reset and extension).
Public Module Lizenz

    Public Enum eUserData
        UserCompany = 2
        UserOtherInfo = 3
    End Enum

    ' 7 = Systemdatum verändert (vom Aufrufer als Zahl geprüft)
    Public Enum eErrorCode
        ErrorCode_RestartExceeded = 1
    End Enum

    Private _LastErrorCode As Integer = 0

    ' Testtage: eine Zeile je Tag (yyyy-MM-dd), an dem das Programm gestartet wurde
    Private Function TageDatei() As String
        Dim CDir As New System.IO.DirectoryInfo(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
        Return System.IO.Path.Combine(CDir.Parent.FullName, "sevlock.dat")
    End Function

    Private Function Tage() As List(Of String)
        Dim Liste As New List(Of String)
        If System.IO.File.Exists(TageDatei) Then
            For Each s As String In System.IO.File.ReadAllLines(TageDatei)
                s = s.Trim
                If s <> "" AndAlso Not Liste.Contains(s) Then Liste.Add(s)
            Next
        End If
        Return Liste
    End Function

    Public Sub sevLock_Init(ByVal User As String, ByRef Err As String, ByVal Key As String)
        _LastErrorCode = 0
    End Sub

    ' keine echte Sicherungs-DLL
    Public Function sevLock_VerifyDLL() As String
        Return ""
    End Function

    ' zählt den heutigen Tag als Testtag; liegt heute vor einem schon gezählten Tag, wurde das
    ' Systemdatum zurückgestellt: Fehler 7, nichts wird gezählt
    Public Function sevLock_StartUp(ByVal ProgNr As String) As Boolean
        Dim Heute As String = Today.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
        If Tage.Exists(Function(Tag) String.CompareOrdinal(Tag, Heute) > 0) Then
            _LastErrorCode = 7
            Return False
        End If
        If Not Tage.Contains(Heute) Then
            System.IO.File.AppendAllText(TageDatei, Heute & Environment.NewLine)
        End If
        Return True
    End Function

    Public Function sevLock_LastErrorCode() As Integer
        Return _LastErrorCode
    End Function

    Public Function sevLock_IsRegistered() As Integer
        Return 0
    End Function

    Public Function sevLock_DaysUsed() As Integer
        Return Tage.Count
    End Function

    Public Function sevLock_HasExpired() As Boolean
        Return sevLock_DaysUsed() > iTestTage
    End Function

    Public Function sevLock_GetUserData(ByVal Art As eUserData) As String
        Return ""
    End Function

    ' jeder Schlüssel wird abgelehnt
    Public Function sevLock_Register(ByVal Key As String) As Boolean
        Return False
    End Function

    ' keine Verlängerung
    Public Function sevLock_ResetData(ByVal Art As Integer, ByVal Anzahl As Integer) As Boolean
        _LastErrorCode = eErrorCode.ErrorCode_RestartExceeded
        Return False
    End Function

    Public Function sevLock_SetExpired(ByVal Abgelaufen As Boolean) As Boolean
        Return False
    End Function

End Module
