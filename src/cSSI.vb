''' <summary>
''' Listeneintrag für Komboboxen: Text mit Zahl-Schlüssel (DisplayMember "Text1", ValueMember "iZahl"); den zweiten Text der Aufrufer liest niemand.
''' </summary>
Public Class cSSI
    Private _Text1 As String
    Private _iZahl As Integer

    Public Sub New(ByVal Text1 As String, ByVal Text2 As String, ByVal iZahl As Integer)
        _Text1 = Text1
        _iZahl = iZahl
    End Sub

    Public ReadOnly Property Text1 As String
        Get
            Return _Text1
        End Get
    End Property

    Public ReadOnly Property iZahl As Integer
        Get
            Return _iZahl
        End Get
    End Property
End Class
