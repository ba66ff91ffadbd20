' Turns starting at logon on or off for the current user by writing a value named after the
' product under the Run registry key. Setting True stores the executable path, and setting False
' stores an empty string instead of deleting the value. The getter returns True only when the
' stored text matches the current executable path exactly, so an entry that points to another
' location reads as False.
Imports Microsoft.Win32

Class clsAutoStart


    Private Reg As RegistryKey
    Private m_AutoStart As Boolean
    Public Property AutoStart() As Boolean
        Set(ByVal Value As Boolean)
            If Value = True Then
                Reg = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                Reg.SetValue(My.Application.Info.ProductName, System.Windows.Forms.Application.ExecutablePath)
            Else
                Reg = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                Reg.SetValue(My.Application.Info.ProductName, "")
            End If
            Reg.Close()
        End Set


        Get
            Dim regValue As Object


            Reg = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            ' With the "" default, a missing value and a cleared value both read as False.
            regValue = Reg.GetValue(My.Application.Info.ProductName, "")
            Reg.Close()

            If regValue Is Nothing OrElse regValue.ToString.Length = 0 Then
                Return False
            ElseIf regValue.ToString = System.Windows.Forms.Application.ExecutablePath Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
End Class
