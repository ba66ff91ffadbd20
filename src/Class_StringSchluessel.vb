Option Explicit On
Option Strict On
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Public Class Class_StringSchluessel

    ''' <summary>
    ''' Encrypts the UTF-8 bytes of mystring with Rijndael under a key that is the MD5 hash of the
    ''' password. It returns Base64 of the random IV followed by the ciphertext, the layout
    ''' entschluesseln expects.
    ''' </summary>
    Public Function verschluesseln(ByVal mystring As String, ByVal pw As String) As String
        Dim oRijndaelManaged As RijndaelManaged = New RijndaelManaged
        Dim oMD5CryptoServiceProvider As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
        ' MD5 yields 16 bytes, so any password gives a 128-bit key.
        Dim bKey() As Byte = oMD5CryptoServiceProvider.ComputeHash(Encoding.UTF8.GetBytes(pw))

        oMD5CryptoServiceProvider.Clear()

        oRijndaelManaged.Key = bKey
        ' A fresh IV per call makes equal inputs encrypt differently; it is stored unencrypted
        ' ahead of the ciphertext so decryption can recover it.
        oRijndaelManaged.GenerateIV()

        Dim bIV() As Byte = oRijndaelManaged.IV

        Dim oMemoryStream As MemoryStream = New MemoryStream
        oMemoryStream.Write(bIV, 0, bIV.Length)

        Dim oCryptoStream As CryptoStream = New CryptoStream(oMemoryStream, _
            oRijndaelManaged.CreateEncryptor, CryptoStreamMode.Write)

        Dim bString() As Byte = Encoding.UTF8.GetBytes(mystring)
        oCryptoStream.Write(bString, 0, bString.Length)
        oCryptoStream.FlushFinalBlock()

        ' ToArray is taken after FlushFinalBlock so the padded last block is included; with the
        ' default 16-byte block and PKCS7 padding, "abc" gives 16 IV bytes plus one 16-byte block,
        ' 32 bytes or 44 Base64 characters.
        Dim bResult() As Byte = oMemoryStream.ToArray
        Dim sResult As String = Convert.ToBase64String(bResult)
        oCryptoStream.Close()
        oRijndaelManaged.Clear()

        ' Clear string. 
        mystring = ""

        Return sResult

    End Function

    Public Function entschluesseln(ByVal mystring As String, ByVal pw As String) As String
        Dim oRijndaelManaged As RijndaelManaged = New RijndaelManaged
        ' Must match the 16-byte IV that verschluesseln writes at the front.
        Dim iIVLength As Integer = 16
        Dim oMD5CryptoServiceProvider As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
        Dim bKey() As Byte = oMD5CryptoServiceProvider.ComputeHash(Encoding.UTF8.GetBytes(pw))
        Try
            oMD5CryptoServiceProvider.Clear()

            Dim bChiper() As Byte = Convert.FromBase64String(mystring)
            Dim oMemoryStream As MemoryStream = New MemoryStream(bChiper)

            Dim bIV(15) As Byte
            oMemoryStream.Read(bIV, 0, iIVLength)

            oRijndaelManaged.IV = bIV
            oRijndaelManaged.Key = bKey

            Dim oCryptoStream As CryptoStream = New CryptoStream(oMemoryStream, _
            oRijndaelManaged.CreateDecryptor, CryptoStreamMode.Read)

            ' Decrypt the message. 
            Dim bMessage(CInt(oMemoryStream.Length - iIVLength)) As Byte
            ' The buffer above is one byte longer than all data after the IV, more than the
            ' unpadded plaintext can need; only the iCount bytes actually read are decoded.
            Dim iCount As Integer = oCryptoStream.Read(bMessage, 0, bMessage.Length)


            Dim i As String = Encoding.UTF8.GetString(bMessage, 0, iCount)
            oCryptoStream.Close()
            oRijndaelManaged.Clear()

            Return i
        Catch ex As Exception
            ' Any exception, for example from malformed Base64 or failed decryption, yields an
            ' empty string, which callers cannot tell apart from an encrypted empty text.
            Return ""
        End Try
    End Function

End Class
