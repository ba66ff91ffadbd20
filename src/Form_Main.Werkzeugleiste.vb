' Toolbar and window handlers of the main form: they save and restore the form's placement, launch
' stored links, and line up other programs' windows. Links are read from the shared table ot_Links
' for the tab whose Guid is in SelTab, and database work goes through oDB.Conn. Opening a link
' records the started process's ID in its ot_Links row. The arrange and save handlers match
' windows to rows by that ID first, and otherwise by the file name appearing in the window title.
' Saving positions writes the table back through ot_Links.Daten_Speichern_in_DB.
Imports System.Data.OleDb


Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

 

#Region "Variablen"


    ''' <summary>
    ''' Four integers in left, top, right, bottom order, filled by GetWindowRect when positions are
    ''' saved; width is Right - Left and height is Bottom - Top.
    ''' </summary>
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

#End Region

 
#Region "Unterprogramme"
    ''' <summary>
    ''' Beim Schliessen des Formulars
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Any exception while writing settings is caught and ignored, so it does not stop the form
        ' from closing.
        Try

            ' Only modes 1 and 2 act here. In mode 2, bounds are stored only from a normal window,
            ' so the last normal bounds survive a maximized session. Example: form at Top 50, Left
            ' 100, size 800x600 stores Oben=50, Links=100, Breite=800, Hoehe=600. Modes 0 and 3
            ' store nothing.
            Select Case My.Settings.StartPos
                Case 1  'Maximiert  
                    Me.WindowState = FormWindowState.Maximized
                Case 2  'Üernahme der letzten Einstellung
                    If Me.WindowState = FormWindowState.Maximized Then
                        My.Settings.Maximized = True
                    Else
                        My.Settings.Maximized = False
                        My.Settings.Oben = Me.Top
                        My.Settings.Links = Me.Left
                        My.Settings.Breite = Me.Width
                        My.Settings.Hoehe = Me.Height
                        My.Settings.Splitterdistance = Me.SplitContainer1.SplitterDistance
                    End If
            End Select
        Catch ex As Exception

        End Try

    End Sub

 
    Private Sub TSBut_Explorer_Click(sender As Object, e As EventArgs) Handles TSBut_Explorer.Click
        Try
            ' Starts Windows Explorer with no argument; a failed start is ignored.
            Call Process.Start("explorer.exe")
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TSB_Schloss_Click(sender As Object, e As EventArgs) Handles TSB_Schloss.Click
        Call SchutzDialog()

    End Sub

    Private Sub TSB_expand_Click(sender As Object, e As EventArgs) Handles TSB_expand.Click
        Call Node_erweitern(True)

    End Sub

    Private Sub TSB_Collapse_Click(sender As Object, e As EventArgs) Handles TSB_Collapse.Click
        Call Node_erweitern(False)

    End Sub
    ''' <summary>
    ''' True expands every node of TreeView1 and False collapses every node; both toolbar buttons
    ''' share this.
    ''' </summary>
    Private Sub Node_erweitern(ja As Boolean)
        If ja = True Then
            TreeView1.ExpandAll()
        Else
            TreeView1.CollapseAll()
        End If

    End Sub
    
    ''' <summary>
    ''' Builds a text of the seven links with the highest lon_Aufrufe, one line "path | count" each,
    ''' and shows it in a message box.
    ''' </summary>
    Private Sub TSB_haeufigste_Click(sender As Object, e As EventArgs)
        Dim Liste As String = ""
        Dim RDR As OleDbDataReader

        Dim strSql As String = "SELECT TOP 7 * FROM Links ORDER BY lon_Aufrufe DESC"
        Dim myCmd As New OleDbCommand(strSql, oDB.Conn)

        Try
            ' Opens the connection only when it is not already open; the Finally block closes it
            ' afterwards either way.
            If oDB.Conn.State <> ConnectionState.Open Then oDB.Conn.Open()


            RDR = myCmd.ExecuteReader()
            Using RDR
                Do While RDR.Read
                    ' A row whose path or count cannot be appended raises here and is skipped, so
                    ' one bad row does not end the list.
                    Try
                        Liste += vbCrLf + RDR.Item("txt_UrlPfad") + " | " + RDR.Item("lon_Aufrufe").ToString
                    Catch ex As Exception

                    End Try
                Loop
            End Using

        Finally
            If oDB.Conn.State = ConnectionState.Open Then oDB.Conn.Close()
        End Try

        ' With no rows the message box shows an empty text.
        MessageBox.Show(Liste)

    End Sub
#End Region

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Each click switches between a sizable border and no border at all.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs)
        If Me.FormBorderStyle = FormBorderStyle.Sizable Then
            Me.FormBorderStyle = FormBorderStyle.None
        Else
            Me.FormBorderStyle = FormBorderStyle.Sizable
        End If

    End Sub

    ''' <summary>
    ''' Toggles between a thin strip and full height. Example: sizable at height 560 becomes 65; the
    ''' next click sees 65 &lt; 66 and sets 560. Without a border the strip is 5 pixels high.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs)
        Dim num As Integer = IIf(Me.FormBorderStyle = FormBorderStyle.None, 5, 65)
        If Me.Height < 66 Then
            Me.Height = 560
        Else
            Me.Height = num
        End If

    End Sub


    ''' <summary>
    ''' Applies the StartPos placement, then sends the form behind other windows and minimizes it.
    ''' Mode 0 moves it to the screen's top-left corner. Mode 2 restores the stored bounds, and
    ''' restores the splitter only when a positive distance was stored.
    ''' </summary>
    Private Sub ToolStripButton4_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton4.Click

        Select Case My.Settings.StartPos
            Case 0  'Nicht setzen
                Me.WindowState = FormWindowState.Normal
                Me.StartPosition = FormStartPosition.Manual
                Me.Top = 0
                Me.Left = 0
            Case 1  'Maximiert  
                Me.WindowState = FormWindowState.Maximized
            Case 2  'Üernahme der letzten Einstellung
                If My.Settings.Maximized Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    Me.WindowState = FormWindowState.Normal
                    Me.StartPosition = FormStartPosition.Manual

                    Me.Top = My.Settings.Oben
                    Me.Left = My.Settings.Links
                    Me.Width = My.Settings.Breite
                    Me.Height = My.Settings.Hoehe
                    If My.Settings.Splitterdistance > 0 Then _
                      Me.SplitContainer1.SplitterDistance = My.Settings.Splitterdistance
                End If

            Case 3 ' Nach unten rechts 
                Me.WindowState = FormWindowState.Normal
                Me.StartPosition = FormStartPosition.Manual
                ' Puts the bottom edge on the working area's bottom and the left edge on its left
                ' edge. Example: working area top 0 and height 1040 with a form height of 300
                ' gives Top 740.
                Me.Top = My.Computer.Screen.WorkingArea.Top + My.Computer.Screen.WorkingArea.Height - Me.Height
                Me.Left = My.Computer.Screen.WorkingArea.Left

        End Select
        Me.SendToBack()
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Toggles always-on-top; the button image shows the new state, and both directions beep.
    ''' </summary>
    Private Sub TSB_TopMost_Click(sender As Object, e As EventArgs) Handles TSB_TopMost.Click
       
        If Me.TopMost Then
            Me.TSB_TopMost.Image = My.Resources.SendToBackHS
            Me.TopMost = False
            Beep()
        Else
            Me.TSB_TopMost.Image = My.Resources.BringToFrontHS
            Me.TopMost = True
            Beep()
        End If
    End Sub
  

    ''' <summary>
    ''' The form's width changes by the splitter distance, so the right panel keeps roughly its
    ''' width. Example: width 1000 with a splitter at 250 becomes 750 when hidden and 1000 again
    ''' when shown.
    ''' </summary>
    Private Sub TSB_BaumSichtbar_Click(sender As Object, e As EventArgs) Handles TSB_BaumSichtbar.Click
        If Me.SplitContainer1.Panel1Collapsed Then
            Me.SplitContainer1.Panel1Collapsed = False
            Me.Width = Me.Width + Me.SplitContainer1.SplitterDistance

        Else
            Me.SplitContainer1.Panel1Collapsed = True
            Me.Width = Me.Width - Me.SplitContainer1.SplitterDistance

        End If

    End Sub

    Private Sub TSMI_alle_oeffnen_Click(sender As Object, e As EventArgs) Handles TSMI_alle_oeffnen.Click
        
        ' Uses its own table object, not ot_Links. The query takes unblocked links of the selected
        ' tab in lon_lfdNr order, with SelTab written as an Access Guid literal, and opens each
        ' one in that order.
        Dim LinksDT As New Class_DBTabelle("Links", oDB.Conn)

        LinksDT.DT_aus_DB_fuellen("SELECT * FROM Links WHERE id__idRegister={Guid {" & SelTab.ToString & "}} AND jn__Gesperrt=False ORDER BY lon_lfdNr", False)
        For Each R As DataRow In LinksDT.Get_DT.Rows
            OeffneLink(R.Item("txt_UrlPfad"))
        Next

    End Sub

    ''' <summary>
    ''' Öffnet Hyperlinks, starten Programme
    ''' </summary>
    ''' <param name="URL"></param>
    ''' <remarks></remarks>
    Private Sub OeffneLink(URL As String)

        Dim Prozess As Process

        ' Three routes are possible: a program with parameters, a folder opened in Explorer, or
        ' anything else started through the shell. Every route that succeeds ends at the counter
        ' update.
        Try
            'testen ob die ganze Sache mit Prameter ist
            If URL.ToLower.Trim.Contains(".exe ") Then
                'Prüfen ob die Datei vorhanden ist
                Dim komplett As String = URL.ToLower.Trim
                ' InStr is 1-based. Example: "C:\Tools\App.exe -x" gives position 13, so datei =
                ' "C:\Tools\App.exe" (16 characters) and parameter = "-x" (from character 17,
                ' trimmed).
                Dim position As Integer = InStr(komplett, ".exe")
                Dim datei As String = Mid(URL.Trim, 1, position + 3).Trim
                Dim parameter As String = Mid(URL.Trim, position + 4).Trim
                'Existiert die Datei
                If parameter = "" Then GoTo WeiterLabel
                Dim prog As String = System.IO.Path.GetFileName(datei)

                Dim Pfad As String = System.IO.Path.GetDirectoryName(datei)


                Dim pInfo As New ProcessStartInfo()
                pInfo.Arguments = parameter
                ' The program is started by its file name, with its own folder as the working
                ' directory. Both keep the case of the stored text; only ".exe" is searched in
                ' the lower-cased copy.
                pInfo.FileName = prog
                pInfo.WorkingDirectory = Pfad


                Prozess = Process.Start(pInfo)
                '
                Call AufrufInDTaufnehmen(Prozess, URL)

                ' Skips the other start routes and goes straight to the counter update.
                GoTo Weiterdo
            End If

WeiterLabel:
            Dim FI As System.IO.FileInfo

            Try
                ' When the text cannot form a FileInfo, it goes straight to the shell start.
                FI = New System.IO.FileInfo(URL.Trim())
            Catch ex As Exception
                GoTo WeiterLabel2
            End Try

            ' A path without extension is treated as a folder and opened with Explorer. Example:
            ' "C:\Daten" becomes explorer.exe with argument "C:\Daten".
            If FI.Extension = "" Then

                Dim pInfo As New ProcessStartInfo()
                pInfo.Arguments = FI.FullName
                pInfo.FileName = "explorer.exe"
                pInfo.WorkingDirectory = FI.FullName

                Prozess = Process.Start(pInfo)
                '
                Call AufrufInDTaufnehmen(Prozess, URL)

                GoTo Weiterdo

            End If
WeiterLabel2:
            ' The shell opens the text with its associated program. Process.Start can return
            ' Nothing when no new process is started, which AufrufInDTaufnehmen checks.
            Prozess = Process.Start(URL)

           Call AufrufInDTaufnehmen(Prozess, URL)
Weiterdo:

            ' Counts the call on every row with exactly this path. Quotes are doubled so a path
            ' containing an apostrophe stays one SQL string literal. This line is reached only
            ' after a start succeeded.
            Class_DBCmd.db_ExecuteNonQuery("UPDATE Links SET lon_Aufrufe=lon_Aufrufe+1 WHERE txt_UrlPfad='" & URL.Replace("'", "''") & "'", oDB.Conn)
        Catch ex As Exception
            ' A failed start or update shows the message plus the link in a short notice, and the
            ' counter is not raised.
            Dim k As New Form_Kurzhinweis()
            k.Aufruf(ex.Message & vbCrLf & URL, 2, 2)

        End Try


    End Sub
    ''' <summary>
    ''' Shows the links table in a modal grid, then lists all current window titles.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim F_DGV As New Form_DataGridView(ot_Links.Get_DT)
        F_DGV.ShowDialog()
        Call FenstertitelAnzeigen()

    End Sub

#Region "Zeiger auf DB"
    ''' <summary>
    ''' Each row of ot_Links whose txt_UrlPfad equals pfad exactly gets the process ID, its name and
    ''' at most 100 characters of its window title. The arrange and save handlers match on this ID
    ''' first. The change is made only in the in-memory table.
    ''' </summary>
    Private Sub AufrufInDTaufnehmen(pr As Process, pfad As String)


        For Each D As DataRow In ot_Links.Get_DT.Rows

            If D("txt_UrlPfad") = pfad Then
                If Not IsNothing(pr) Then

                    ' Reading properties of a process that has already exited can raise; with
                    ' Resume Next each failing assignment is skipped and the rest are still tried.
                    On Error Resume Next
                    D("lon_processID") = pr.Id
                    D("txt_S1") = pr.ProcessName
                    D("txt_S2") = Strings.Left(pr.MainWindowTitle, 100)
                    On Error GoTo 0
                End If
            End If
        Next

    End Sub
#End Region

    ''' <summary>
    ''' For every process with a window title, each row of the selected tab is checked; matching
    ''' windows are moved and resized to the stored values. Rows lacking any of the four numeric
    ''' values are left alone.
    ''' </summary>
    Private Sub TSB_anordnen_Click(sender As Object, e As EventArgs) Handles TSB_anordnen.Click

        For Each PR As Process In System.Diagnostics.Process.GetProcesses()
            If PR.MainWindowTitle <> String.Empty Then

                'Where Prozess
                For Each Zeile As DataRow In ot_Links.Get_DT.Rows
                    ' Rows belonging to other tabs are skipped by comparing their register Guid
                    ' with SelTab.
                    If SelTab <> Zeile.Item("id__idRegister") Then Continue For

                    'Ist der Prozess vorhanden
                    If Not IsDBNull(Zeile("lon_processID")) AndAlso PR.Id = Zeile("lon_processID") Then
                        ' The window handle is looked up by title with FindWindow rather than
                        ' taken from the process.
                        Dim PH As IntPtr = FindWindow(Nothing, PR.MainWindowTitle)

                        Try
                            If IsNumeric(Zeile("lon_X")) AndAlso IsNumeric(Zeile("lon_Y")) AndAlso
                                        IsNumeric(Zeile("lon_breite")) AndAlso IsNumeric(Zeile("lon_hoehe")) Then

                                ' The stored width and height are passed as the new window size.
                                SetWindowPos(PH, CType(HWND_NOTOPMOST, IntPtr), Zeile("lon_X"), Zeile("lon_Y"), Zeile("lon_breite"), Zeile("lon_hoehe"), SWP_SHOWWINDOW)

                            End If
                        Catch ex As Exception

                        End Try

                    Else 'Wenn es keine ID gibt, oder das Fenster noch nicht vorhanden ist
                        ' For "c:\docs\plan.xlsx" the window title must contain "plan". A row with an
                        ' empty name part matches no window.
                        If IO.Path.GetFileNameWithoutExtension(Zeile("txt_urlpfad")) <> "" AndAlso InStr(PR.MainWindowTitle, IO.Path.GetFileNameWithoutExtension(Zeile("txt_urlpfad"))) > 0 Then

                            ' Same handle lookup as above, for windows matched by file name
                            ' instead of process ID.
                            Dim PH As IntPtr = FindWindow(Nothing, PR.MainWindowTitle)

                            Try
                                If IsNumeric(Zeile("lon_X")) AndAlso IsNumeric(Zeile("lon_Y")) AndAlso
                                       IsNumeric(Zeile("lon_breite")) AndAlso IsNumeric(Zeile("lon_hoehe")) Then _
                                      SetWindowPos(PH, CType(HWND_NOTOPMOST, IntPtr), Zeile("lon_X"), Zeile("lon_Y"), Zeile("lon_breite"), Zeile("lon_hoehe"), SWP_SHOWWINDOW)

                            Catch ex As Exception

                            End Try

                        Else

                        End If
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Aktuelle Fensterpositionen in der DT speichern
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSB_PositionSpeichern_Click(sender As Object, e As EventArgs) Handles TSB_PositionSpeichern.Click
        ' Two separate rectangles receive the window bounds: one for the process-ID match and one
        ' for the file-name match.
        Dim wRect As New RECT()
        Dim wRect2 As New RECT()

        ' Cancel leaves the table untouched; only OK continues.
        If MessageBox.Show("Position der Fenster speichern?" & vbCrLf & vbCrLf &
                        "Beachten Sie, dass die Fenster richtig positioniert sind und im Starter der entsprechende Tab aktiviert ist. " &
                        "Nur die Position dieser Fenster werden gespeichert. ", "Speichern", MessageBoxButtons.OKCancel) = DialogResult.Cancel _
                        Then Exit Sub

        Dim AnzahlFenster As Integer = 0 'Anzahl der gespeicherten Fenster

        For Each PR As Process In System.Diagnostics.Process.GetProcesses()
            If PR.MainWindowTitle <> String.Empty Then

                'Where Prozess
                For Each Zeile As DataRow In ot_Links.Get_DT.Rows

                    ' Only rows of the selected tab are updated.
                    If SelTab <> Zeile.Item("id__idRegister") Then Continue For

                    'Ist der Prozess vorhanden
                    If Not IsDBNull(Zeile("lon_processID")) AndAlso PR.Id = Zeile("lon_processID") Then
                        Dim PH As IntPtr = FindWindow(Nothing, PR.MainWindowTitle)

                        ' A window partly off-screen is clamped to 0 at left or top, while width
                        ' and height come from the unclamped rectangle. Example: left -8, top -8,
                        ' right 1928, bottom 1048 stores X=0, Y=0, width 1936, height 1056.
                        GetWindowRect(PH, wRect)
                        Zeile("lon_X") = wRect.Left
                        If wRect.Left < 0 Then Zeile("lon_X") = 0
                        Zeile("lon_Y") = wRect.Top
                        If wRect.Top < 0 Then Zeile("lon_Y") = 0


                        Zeile("lon_breite") = wRect.Right - wRect.Left
                        Zeile("lon_hoehe") = wRect.Bottom - wRect.Top

                        AnzahlFenster += 1
                    Else 'Wenn es keine ID gibt, oder das Fenster noch nicht vorhanden ist
                        ' If several windows match one row, each overwrites it, so the last
                        ' process in GetProcesses order wins.
                        If IO.Path.GetFileNameWithoutExtension(Zeile("txt_urlpfad")) <> "" AndAlso InStr(PR.MainWindowTitle, IO.Path.GetFileNameWithoutExtension(Zeile("txt_urlpfad"))) > 0 Then

                            Dim PH As IntPtr = FindWindow(Nothing, PR.MainWindowTitle)

                            GetWindowRect(PH, wRect2)
                            Zeile("lon_X") = wRect2.Left
                            If wRect2.Left < 0 Then Zeile("lon_X") = 0
                            Zeile("lon_Y") = wRect2.Top
                            If wRect2.Top < 0 Then Zeile("lon_Y") = 0


                            Zeile("lon_breite") = wRect2.Right - wRect2.Left
                            Zeile("lon_hoehe") = wRect2.Bottom - wRect2.Top

                            AnzahlFenster += 1

                        Else

                        End If
                    End If
                Next
            End If
        Next
        ' Writes the updated positions from ot_Links back to the database.
        Call ot_Links.Daten_Speichern_in_DB()

    End Sub


    ''' <summary>
    ''' Rebuilds StringListe and alleStrings from every process that has a window title. Each line
    ''' reads "title / name /ID: n", and the whole text is shown in a message box.
    ''' </summary>
    Friend Sub FenstertitelAnzeigen()

        StringListe.Clear()
        alleStrings = ""
        For Each PR As Process In System.Diagnostics.Process.GetProcesses()
            If PR.MainWindowTitle <> String.Empty Then
                StringListe.Add(PR.MainWindowTitle)
                alleStrings += vbCrLf & PR.MainWindowTitle & " / " & PR.ProcessName & " /ID: " & PR.Id.ToString
            End If
        Next

        MessageBox.Show(alleStrings)

    End Sub


End Class
