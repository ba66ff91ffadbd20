Public Class Class_Internet_NW

    ''' <summary>
    ''' True, wenn eine Netzwerkverbindung verfügbar ist
    ''' </summary>
    Public Shared Function InternetVerbindung() As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

End Class
