''' <summary>
''' Listeneintrag für Komboboxen: Text mit Guid-Schlüssel (DisplayMember "Text1", ValueMember "gZahl")
''' </summary>
Public Class cSG
    Private _Text1 As String
    Private _gZahl As System.Guid

    Public Sub New(ByVal Text1 As String, ByVal gZahl As System.Guid)
        _Text1 = Text1
        _gZahl = gZahl
    End Sub

    Public ReadOnly Property Text1 As String
        Get
            Return _Text1
        End Get
    End Property

    Public ReadOnly Property gZahl As System.Guid
        Get
            Return _gZahl
        End Get
    End Property
End Class
