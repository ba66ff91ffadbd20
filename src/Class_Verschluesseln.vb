Imports System.IO
Imports System
Imports System.Security.Cryptography
Public Class Class_Verschluesseln

  ''' <summary>
  ''' Writes sData through a StreamWriter into memory, protects those bytes with DPAPI at
  ''' LocalMachine scope and overwrites sFile with the result, so only the same machine can
  ''' unprotect it.
  ''' </summary>
  Public Sub EncryptData(ByVal sData As String, _
                ByVal sFile As String)

    Dim oMemoryStream As New MemoryStream
    Dim oStreamWriter As StreamWriter = New StreamWriter(oMemoryStream)
    oStreamWriter.Write(sData)
    ' Closing the writer flushes its buffer; without it ToArray could miss text.
    oStreamWriter.Close()
    oStreamWriter = Nothing

    Dim oData As Byte() = ProtectedData.Protect( _
      oMemoryStream.ToArray(), _
      Nothing, _
      DataProtectionScope.LocalMachine)

    My.Computer.FileSystem.WriteAllBytes(sFile, oData, False)

  End Sub

  ''' <summary>
  ''' Reverses EncryptData; Unprotect throws if the file was protected on another machine or
  ''' altered.
  ''' </summary>
  Public Function DecryptData(ByVal sFile As String) As String
    Dim oData As Byte() = My.Computer.FileSystem.ReadAllBytes(sFile)

    oData = ProtectedData.Unprotect( _
              oData, _
              Nothing, _
              DataProtectionScope.LocalMachine)

    Dim oMemoryStream As New MemoryStream(oData)
    Dim oStreamReader As StreamReader = New StreamReader(oMemoryStream)
    Return oStreamReader.ReadToEnd()
  End Function

End Class
