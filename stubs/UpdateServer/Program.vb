' Stand-in for the maker's update server (www.softwarehaus.example), reached as an HTTP proxy.
' Aufruf: mono UpdateServer.exe <Ordner> <Port>   (Port 0 = freien Port wählen)
' Liefert die Datei des Ordners, die wie das letzte Segment des angefragten URL-Pfads heißt, sonst 404.
' Meldet "listening on 127.0.0.1:PORT" und läuft, bis der Prozess beendet wird.

Module Program

    Private sOrdner As String

    Function Main(args As String()) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("Aufruf: UpdateServer.exe <Ordner> <Port>")
            Return 2
        End If
        sOrdner = Path.GetFullPath(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(1)))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port.ToString())
        Console.Out.Flush()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(AddressOf Bearbeiten, client)
        Loop
    End Function

    Private Sub Bearbeiten(state As Object)
        Using client As TcpClient = CType(state, TcpClient)
            Try
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                ' Anfragezeile, z. B. "GET http://www.softwarehaus.example/software/download/update.ini HTTP/1.1"
                Dim zeile As String = reader.ReadLine()
                If zeile Is Nothing Then Exit Sub
                ' Kopfzeilen bis zur Leerzeile überlesen
                Dim kopf As String = reader.ReadLine()
                While kopf IsNot Nothing AndAlso kopf <> ""
                    kopf = reader.ReadLine()
                End While

                Dim teile As String() = zeile.Split(" "c)
                Dim ziel As String = If(teile.Length > 1, teile(1), "")
                Dim pfad As String = ziel
                Dim uri As Uri = Nothing
                If Uri.TryCreate(ziel, UriKind.Absolute, uri) Then pfad = uri.AbsolutePath
                Dim name As String = Uri.UnescapeDataString(pfad.Substring(pfad.LastIndexOf("/"c) + 1))
                Dim datei As String = Path.Combine(sOrdner, name)

                Dim inhalt As Byte()
                Dim status As String
                If name <> "" AndAlso File.Exists(datei) Then
                    inhalt = File.ReadAllBytes(datei)
                    status = "200 OK"
                Else
                    inhalt = Encoding.ASCII.GetBytes("Not Found" & vbCrLf)
                    status = "404 Not Found"
                End If
                Console.WriteLine(zeile & " -> " & status)

                Dim antwort As String = "HTTP/1.0 " & status & vbCrLf &
                    "Content-Length: " & inhalt.Length.ToString() & vbCrLf &
                    "Connection: close" & vbCrLf & vbCrLf
                Dim kopfBytes As Byte() = Encoding.ASCII.GetBytes(antwort)
                stream.Write(kopfBytes, 0, kopfBytes.Length)
                stream.Write(inhalt, 0, inhalt.Length)
                stream.Flush()
            Catch ex As Exception
                Console.Error.WriteLine("Fehler: " & ex.Message)
            End Try
        End Using
    End Sub

End Module
