' Holds the application's shared state as module-level fields: the main form reference, data
' access objects, the help file path, sales partner and feature flags, the window start mode and
' the edit-mode enum. It also provides two helpers. One paints a linear gradient bitmap onto a
' panel or label background. The other turns a control's Tag into a value for a data row, with
' type-specific sentinel values mapped to DBNull.
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.VisualBasic


Module M_Prog
    Public MainForm As Form_Main
    Public Programmbezeichnung As String = "ELRADOR Starter"
    Public ProgrammURL As String = "http://www.elrador.example/starter.html"
    Public Const iTestTage As Integer = 10
    Public Entwicklung As Boolean = False
    Public Schutz As Boolean = True

    ''' <summary>
    ''' Both data access objects are created once when the module is first touched and are shared by
    ''' every caller.
    ''' </summary>
    Public oDBank As New DBank
    Public oDB As New Starter.DB.Class_DB_Access
    ''' <summary>
    ''' The help file is expected next to the executable; this path is only combined here, not
    ''' checked for existence.
    ''' </summary>
    Public HilfePfad As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "starter.chm")
   
    Enum VtP
        kein = 0
        WVellavo = 8
        Muster = 10
    End Enum
    Public Vertriebspartner As VtP = VtP.kein
    ''' <summary>
    ''' Values are powers of two so they can be combined with Or, e.g. vea Or dp = 5; std = 0 means
    ''' no flag is set.
    ''' </summary>
    <FlagsAttribute()> _
    Enum PrFunc
        std = 0
        vea = 1
        prof = 2
        dp = 4
    End Enum

    Public Const PRNr As String = "1007"
    Public Const PRVers As String = "01"
    Public Funktion As PrFunc    

    Public DokumentenPfad As String
    Public DST As DataSet
    Public sTest As String
    Enum HauptfensterStartPosition1 As Byte
        Normal = 0
        Maximiert = 1
        LetztePos = 2
    End Enum
    Public HauptfensterStartPosition As HauptfensterStartPosition1 = HauptfensterStartPosition1.Maximiert
    Public Schnellstart As Boolean
    Public Enum eAenderArt As Byte
        Anzeigen = 0
        Neu = 1
        Aendern = 2
        Loeschen = 3
        AnzeigenAendern = 4
        Abbruch = 5
        LN = 6
        Leer = 7
        OK = 8
        aufloesen = 9

    End Enum
    ''' <summary>
    ''' Draws the gradient into a bitmap the size of the panel and assigns it as BackgroundImage,
    ''' with clrPosition used as the brush angle in degrees. Any exception, such as a zero width or
    ''' height, is swallowed and leaves the background unchanged.
    ''' </summary>
    Public Sub SetGradientToPanel(ByRef hPanel As System.Windows.Forms.Panel, ByVal clr1 As System.Drawing.Color, ByVal clr2 As System.Drawing.Color, ByVal clrPosition As Integer)
        Try
            Dim Bitmap As New System.Drawing.Bitmap(hPanel.Width, hPanel.Height)
            Dim G As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Bitmap)
            Using oBrush As New System.Drawing.Drawing2D.LinearGradientBrush(hPanel.ClientRectangle, clr1, clr2, clrPosition)
                G.FillRectangle(oBrush, hPanel.ClientRectangle)
            End Using
            hPanel.BackgroundImage = Bitmap
          
            G.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same gradient rendering as SetGradientToPanel, applied to a Label.
    ''' </summary>
    Public Sub SetGradientToLabel(ByRef hPanel As System.Windows.Forms.Label, ByVal clr1 As System.Drawing.Color, ByVal clr2 As System.Drawing.Color, ByVal clrPosition As Integer)
        Try
            Dim Bitmap As New System.Drawing.Bitmap(hPanel.Width, hPanel.Height)
            Dim G As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Bitmap)
            Using oBrush As New System.Drawing.Drawing2D.LinearGradientBrush(hPanel.ClientRectangle, clr1, clr2, clrPosition)
                G.FillRectangle(oBrush, hPanel.ClientRectangle)
            End Using
            hPanel.BackgroundImage = Bitmap

            G.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the fourth character of the control name as a type marker, e.g. "txtiMenge" gives "i".
    ''' A matching sentinel Tag returns DBNull.Value; names shorter than four characters fall to
    ''' Case Else.
    ''' </summary>
    Function TagToDR(ByVal c As Control) As Object
        Select Case Mid$(c.Name, 4, 1).ToLower
            Case "d"
                ' The literal is midnight of the default date, so an unset date Tag is stored as
                ' null.
                If c.Tag = #12:00:00 AM# Then
                    Return DBNull.Value
                Else
                    Return CDate(c.Tag)
                End If
            Case "w", "p"
                If c.Tag = Double.MinValue Then
                    Return DBNull.Value
                Else
                    Return CDbl(c.Tag)
                End If
            Case "i"
                If c.Tag = Integer.MinValue Then
                    Return DBNull.Value
                Else
                    Return CInt(c.Tag)
                End If
            Case "l"
                If c.Tag = Long.MinValue Then
                    Return DBNull.Value
                Else
                    Return CLng(c.Tag)
                End If
            Case "b"
                ' For Byte the sentinel is 255 rather than the minimum, so 0 remains a storable
                ' value.
                If c.Tag = Byte.MaxValue Then
                    Return DBNull.Value
                Else
                    Return CByte(c.Tag)
                End If
            ' Unknown markers pass the Tag through unconverted.
            Case Else
                Return c.Tag
        End Select
    End Function
End Module
