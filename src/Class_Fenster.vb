''' <summary>
''' Binds the controls of a dialog to their Tag, which holds the stored value. TagToSTE copies
''' Tag to the screen, STEtoTag copies the screen back to Tag. TextBox: Text, CheckBox: Checked,
''' ComboBox with "g" at the 4th place of its name (comG...): SelectedValue, other ComboBox: Text.
''' </summary>
Public Class Class_Fenster
    Private frm As Form
    Private bLaden As Boolean = False   ' True while TagToSTE fills the controls

    '-----------------------------------------------------------------
    '--- Ereignisdefinitionen Inhalt Geändert
    Public Event ValueChanged(ByVal obj As System.Object, ByVal data As Boolean)
    Private Geaendert As Boolean = False
    Public Property Inhalt_geaendert() As Boolean
        Get
            Return Geaendert
        End Get
        Set(ByVal value As Boolean)
            Geaendert = value
            RaiseEvent ValueChanged(Me, value)
        End Set
    End Property
    '-----------------------------------------------------------------

    ' Runs from a field initializer, before InitializeComponent: the controls do not exist yet.
    Public Sub New(ByVal f As Form)
        frm = f
    End Sub

    ''' <summary>
    ''' Call after InitializeComponent. Watches the bound controls, so that a change by the user
    ''' sets Inhalt_geaendert.
    ''' </summary>
    Public Sub FormStarten()
        Ueberwachen(frm.Controls)
        Geaendert = False
    End Sub

    Private Sub Ueberwachen(ByVal cc As Control.ControlCollection)
        For Each c As Control In cc
            If TypeOf c Is TextBox Then
                AddHandler c.TextChanged, AddressOf Control_geaendert
            ElseIf TypeOf c Is CheckBox Then
                AddHandler CType(c, CheckBox).CheckedChanged, AddressOf Control_geaendert
            ElseIf TypeOf c Is ComboBox Then
                AddHandler CType(c, ComboBox).SelectedIndexChanged, AddressOf Control_geaendert
            ElseIf c.HasChildren Then
                Ueberwachen(c.Controls)
            End If
        Next
    End Sub

    Private Sub Control_geaendert(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not bLaden Then Inhalt_geaendert = True
    End Sub

    '--- Tag --> Bildschirm (Controls ohne Tag bleiben, wie sie sind)
    Public Sub TagToSTE()
        bLaden = True
        Try
            TagToSTE1(frm.Controls)
        Finally
            bLaden = False
        End Try
    End Sub

    Private Sub TagToSTE1(ByVal cc As Control.ControlCollection)
        For Each c As Control In cc
            If TypeOf c Is TextBox Then
                If c.Tag IsNot Nothing Then c.Text = CStr(c.Tag)
            ElseIf TypeOf c Is CheckBox Then
                If c.Tag IsNot Nothing Then CType(c, CheckBox).Checked = CBool(c.Tag)
            ElseIf TypeOf c Is ComboBox Then
                If c.Tag IsNot Nothing Then TagToSTE_Com(CType(c, ComboBox))
            ElseIf c.HasChildren Then
                TagToSTE1(c.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Selects the entry of the combo whose value is in Tag (comG...: the Guid).
    ''' </summary>
    Public Shared Sub TagToSTE_Com(ByVal com As ComboBox)
        If Mid(com.Name, 4, 1).ToLower = "g" Then
            com.SelectedValue = com.Tag
        Else
            com.Text = CStr(com.Tag)
        End If
    End Sub

    '--- Bildschirm --> Tag
    Public Sub STEtoTag()
        STEtoTag1(frm.Controls)
    End Sub

    Private Sub STEtoTag1(ByVal cc As Control.ControlCollection)
        For Each c As Control In cc
            If TypeOf c Is TextBox Then
                c.Tag = c.Text
            ElseIf TypeOf c Is CheckBox Then
                c.Tag = CType(c, CheckBox).Checked
            ElseIf TypeOf c Is ComboBox Then
                If Mid(c.Name, 4, 1).ToLower = "g" Then
                    c.Tag = CType(c, ComboBox).SelectedValue
                Else
                    c.Tag = c.Text
                End If
            ElseIf c.HasChildren Then
                STEtoTag1(c.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' True: the input fields can only be read (Loeschen, Anzeigen). Buttons stay as they are.
    ''' </summary>
    Public Sub ControlsSperren(ByVal sperren As Boolean)
        Sperren1(frm.Controls, sperren)
    End Sub

    Private Sub Sperren1(ByVal cc As Control.ControlCollection, ByVal sperren As Boolean)
        For Each c As Control In cc
            If TypeOf c Is TextBox Then
                CType(c, TextBox).ReadOnly = sperren
            ElseIf TypeOf c Is CheckBox OrElse TypeOf c Is ComboBox Then
                c.Enabled = Not sperren
            ElseIf c.HasChildren Then
                Sperren1(c.Controls, sperren)
            End If
        Next
    End Sub

    ''' <summary>
    ''' ID (column "ID") of the selected row, Guid.Empty when no row is selected.
    ''' </summary>
    Public Function DGV_GewaehlteZeile_ID(ByVal dgv As DataGridView) As Guid
        If dgv.SelectedRows.Count = 0 Then Return Guid.Empty
        Return CType(dgv.SelectedRows(0).Cells("ID").Value, Guid)
    End Function

End Class
