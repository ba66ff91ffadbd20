Public Class Class_Registry

    ''' <summary>
    ''' Liest einen Wert des Programms unter Software\Firma\Produkt (HKCU bei CurrentUser=True, sonst HKLM).
    ''' Nothing, wenn Schlüssel oder Wert fehlen.
    ''' </summary>
    Public Shared Function Aus_Registry_lesen(ByVal CurrentUser As Boolean, ByVal Name As String) As Object
        Dim Schluessel As String = "Software\" & My.Application.Info.CompanyName & "\" & My.Application.Info.ProductName
        Dim Root As Microsoft.Win32.RegistryKey
        If CurrentUser Then Root = My.Computer.Registry.CurrentUser Else Root = My.Computer.Registry.LocalMachine

        Using Key As Microsoft.Win32.RegistryKey = Root.OpenSubKey(Schluessel)
            If Key Is Nothing Then Return Nothing
            Return Key.GetValue(Name)
        End Using
    End Function

End Class
