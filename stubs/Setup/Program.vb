' Stand-in for the maker's setup of Starter (StarterSetup.exe), a host program: it installs nothing, it reports
' that it was started and with which arguments on standard output and, when SETUP_PROTOKOLL names a file,
' appends the arguments there as one line. The update-server stand-in serves it from stubs/UpdateServer/files.
Module Program

    Sub Main(args As String())
        Dim argumente As String = String.Join(" ", args)
        Console.WriteLine("setup: gestartet mit """ & argumente & """")
        Dim protokoll As String = Environment.GetEnvironmentVariable("SETUP_PROTOKOLL")
        If Not String.IsNullOrEmpty(protokoll) Then IO.File.AppendAllText(protokoll, argumente & vbLf)
    End Sub

End Module
