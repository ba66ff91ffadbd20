''' <summary>
''' Input checks for the dialogs. Each check returns "" when the input fits, otherwise the reason,
''' which has already been shown through Class_Fehler.Validierungsfehler.
''' </summary>
Public Class Validierung1

    ''' <summary>
    ''' Text of ctrl: required (not empty) and min to max characters long. An empty, optional text
    ''' fits. The field name is the control name without its prefix ("txt_Link" gives "Link").
    ''' </summary>
    Public Function Pruefe_Text(ByVal ctrl As Control, ByVal Pflicht As Boolean, _
                                ByVal min As Integer, ByVal max As Integer) As String
        Dim sText As String = ctrl.Text
        Dim nr As Integer = 0
        Dim msg As String = ""

        If Trim(sText) = "" Then
            If Pflicht Then nr = 1 : msg = "Eingabe erforderlich"
        ElseIf Len(sText) < min Then
            nr = 2 : msg = "mindestens " & min.ToString & " Zeichen erforderlich"
        ElseIf Len(sText) > max Then
            nr = 3 : msg = "höchstens " & max.ToString & " Zeichen erlaubt"
        End If

        If msg <> "" Then Class_Fehler.Validierungsfehler(ctrl, nr, Mid(ctrl.Name, 5), msg)
        Return msg
    End Function

End Class
