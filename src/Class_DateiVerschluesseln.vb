Imports System.IO
Imports System
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Text

Class Class_DateiVerschluesseln

  Declare Sub ZeroMemory Lib "kernel32" Alias "RtlZeroMemory" (ByVal addr As IntPtr, ByVal size As Int32)

  Private Function GenerateKey() As String
    ' use Base64 here to make sure every key byte
    ' survives the conversion to a string.
    Using objAes As Aes = Aes.Create()
      Return Convert.ToBase64String(objAes.Key)
    End Using
  End Function
 
  Private Sub EncryptFile(ByVal sInputFilename As String, ByVal sOutputFilename As String, ByVal sKey As String)
    Dim fsInput As New FileStream(sInputFilename, _
        FileMode.Open, FileAccess.Read)
    Dim fsEncrypted As New FileStream(sOutputFilename, _
       FileMode.Create, FileAccess.Write)
    Dim oAes As Aes = Aes.Create()   'using System.Security.Cryptography.Aes
    'Set secret key For AES algorithm.
    oAes.Key = Convert.FromBase64String(sKey)
    'Set a fresh initialization vector and store it in front of the data.
    oAes.GenerateIV()
    fsEncrypted.Write(oAes.IV, 0, oAes.IV.Length)
    'Create an AES encryptor from this instance
    Dim aesencrypt As ICryptoTransform = oAes.CreateEncryptor()
    'Create crypto stream set to read and do a 
    'AES encryption transform on incoming bytes.
    Dim cryptostream As New CryptoStream(fsEncrypted, _
         aesencrypt, CryptoStreamMode.Write)
    'Read contents of the input file.
    Dim bytearrayinput(CInt(fsInput.Length - 1)) As Byte
    fsInput.Read(bytearrayinput, 0, bytearrayinput.Length)
    fsInput.Close()
    'Write the contents of the input file to the crypto stream.
    cryptostream.Write(bytearrayinput, 0, bytearrayinput.Length)
    cryptostream.Close()
  End Sub
  Private Sub DecryptFile(ByVal sInputFilename As String, ByVal sOutputFilename As String, ByVal sKey As String)
    Dim oAes As Aes = Aes.Create()
    'Set secret key For AES algorithm.
    oAes.Key = Convert.FromBase64String(sKey)
    'Create a file stream To read the encrypted file off disk.
    Dim fsread As New FileStream(sInputFilename, _
        FileMode.Open, FileAccess.Read)
    'Read the initialization vector stored in front of the data.
    Dim bIV(oAes.BlockSize \ 8 - 1) As Byte
    fsread.Read(bIV, 0, bIV.Length)
    oAes.IV = bIV
    'Create an AES decryptor from this instance
    Dim aesdecrypt As ICryptoTransform = _
        oAes.CreateDecryptor()
    'Create crypto stream set to read and do a 
    'AES decryption transform on incoming bytes.
    Dim cryptostreamDecr As New CryptoStream(fsread, _
          aesdecrypt, CryptoStreamMode.Read)
    ' Write the decrypted bytes unchanged to the output file.
    Dim fsDecrypted As New FileStream(sOutputFilename, _
        FileMode.Create, FileAccess.Write)
    cryptostreamDecr.CopyTo(fsDecrypted)

    fsDecrypted.Flush()
    fsDecrypted.Close()
    cryptostreamDecr.Close()
  End Sub
  '
  ' Datei verschlüsseln; gibt den Schlüssel zurück, den Datei_entschluesseln braucht
  '
  Public Function Datei_verschluesseln(ByVal pfaddatei As String, ByVal pfaddateivers As String) As String
    ' Einmal-Pad erzeugen
    Dim strOneTimePad As String = GenerateKey()

    ' Einmal-Pad an eine feste Speicherstelle kopieren,
    ' damit es nicht von der .NET-Laufzeitumgebung bewegt
    Dim oneTimeHandle As GCHandle
    oneTimeHandle = GCHandle.Alloc(strOneTimePad, GCHandleType.Pinned)

    ' Datei verschlüsseln
    EncryptFile(pfaddatei, pfaddateivers, strOneTimePad)
    Return strOneTimePad
  End Function
  '
  ' Datei entschlüsseln
  '
  Public Sub Datei_entschluesseln(ByVal pfaddateivers As String, ByVal pfaddatei As String, ByVal strOneTimePad As String)
    ' Einmal-Pad: der Schlüssel, den Datei_verschluesseln zurückgegeben hat

    ' Einmal-Pad an eine feste Speicherstelle kopieren,
    ' damit es nicht von der .NET-Laufzeitumgebung bewegt
    ' wurde. Das Verschlüsselungsprogramm sollte nach dem
    ' Fixieren des Einmal-Pads sicherstellen, dass der Inhalt
    ' des Buffers immer mit Nullen gefüllt wird, bevor 
    ' genügend Speicher freigegeben wird, um die 
    ' Freigabe des belegten Speichers zu erzwingen 
    ' (z.B. durch Aufrufen der Dispose-Methode einer
    ' temporären Instanz einer IDisposable-Klasse).
    ' Für die Verwendung von ZeroMemory muss eine Using-
    ' Anweisung für den System.Runtime.InteropServices-
    ' Namespac hinzugefügt werden.
    Dim oneTimeHandle As GCHandle
    oneTimeHandle = GCHandle.Alloc(strOneTimePad, GCHandleType.Pinned)

    ' Datei entschlüsseln
    DecryptFile(pfaddateivers, pfaddatei, strOneTimePad)

    ' Freigeben des Speichers
    ZeroMemory(oneTimeHandle.AddrOfPinnedObject(), strOneTimePad.Length * 2)
    ' Endgültige Freigabe des Speichers durch die 
    ' Garbage-Collection
    oneTimeHandle.Free()
  End Sub
End Class
