' Acts as the MDI parent window: it opens a frmAlphaBase child on load and from the Start menu,
' tints the MDI client area, and routes menu commands to window layout, the error log, logging,
' statistics export and help. The on/off state of logging lives in the shared LoggingAktiv flag,
' and log files go under LoggingPath. The statistics command reads the newest static.xml in
' LoggingPath to get a device ID, then hands that ID to LogToExcel. Closing the form calls
' donProjectStart.ProgrammEnde.
Imports System.IO
Imports System.Threading
Public Class frmMDI
    Private Sub frmMDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim con As New frmAlphaBase
        F.ShowWindow(con, True)

        ' The area behind the child windows belongs to the MdiClient control, not the form. The
        ' Return leaves the whole Load handler at the first client found, so any code added after
        ' this loop would be skipped.
        For Each ctl In Me.Controls
            If TypeOf (ctl) Is MdiClient Then
                Dim mc As MdiClient = CType(ctl, MdiClient)
                mc.BackColor = Color.FromArgb(210, 229, 242)
                Return
            End If
        Next ctl
    End Sub
    ''' <summary>
    ''' Writes the full exception text to FL under a fixed header, with the header and the text
    ''' separated by donCRLF.
    ''' </summary>
    Friend Sub GlobalerExceptionHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        FL("Dons GlobalerExceptionHandler: " & donCRLF & e.Exception.ToString)
    End Sub

    
    Private Sub frmMDI_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        donProjectStart.ProgrammEnde(False)
    End Sub

    Private Sub StartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartToolStripMenuItem.Click
            Dim con As New frmAlphaBase
            F.ShowWindow(con, True)
    End Sub

    Private Sub EndeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub FehlerdateiÖffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FehlerdateiÖffnenToolStripMenuItem.Click
        ' Sets fS back to black before the error log file is opened.
        fS.ForeColor = Color.Black
        F.OeffneProgrammMitDatei(FehlerLogDatei, "")
    End Sub

    Private Sub AutomatischAnordnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomatischAnordnenToolStripMenuItem.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.ArrangeIcons)
    End Sub

    Private Sub VertikalAnordnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VertikalAnordnenToolStripMenuItem.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
    End Sub

    Private Sub HorizontalAnordnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HorizontalAnordnenToolStripMenuItem.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
    End Sub

    Private Sub KaskadiertAnordnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KaskadiertAnordnenToolStripMenuItem.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
    End Sub


    Private Sub LoggingAktivToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoggingAktivToolStripMenuItem.Click
        LoggingUmschalten()
    End Sub

    ''' <summary>
    ''' Flips LoggingAktiv and mirrors the new value in the menu check mark. The directory is only
    ''' created when logging is switched on and LoggingPath is missing. Switching logging off leaves
    ''' the directory in place.
    ''' </summary>
    Public Sub LoggingUmschalten()
        LoggingAktiv = Not LoggingAktiv
        LoggingAktivToolStripMenuItem.Checked = LoggingAktiv

        If LoggingAktiv = True AndAlso VerzeichnisVorhanden(LoggingPath) = False Then
            VerzeichnisErstellen(LoggingPath, False)
        End If

    End Sub

    Private Sub LoggingverzeichnisÖffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoggingverzeichnisÖffnenToolStripMenuItem.Click
        If VerzeichnisVorhanden(LoggingPath) = False Then
            MessageBox.Show("Es sind noch keine Loggingdaten vorhanden")
        Else
            F.OeffneProgrammMitDatei(LoggingPath, "")
        End If

    End Sub

    Private Sub StatistikToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatistikToolStripMenuItem1.Click
        Dim devicename As String
        Dim Statistics As Integer

        Try
            ' Counts file paths ending in static.xml. If LoggingPath is missing, the exception
            ' goes to the Catch, which logs it through FL and leaves before the cursor is touched.
            Statistics = My.Computer.FileSystem.GetFiles(LoggingPath).Where(Function(file) file.ToString.EndsWith("static.xml")).Count
            If Statistics < 1 Then
                MessageBox.Show("Keine Loggingdaten für ...static.xml vorhanden. Sie müssen erst Loggingdaten erzeugen.", "Abbruch")
                Exit Sub
            End If
            ' Names start with the time stamp, so a descending sort puts the latest static.xml first.
            Dim LastDatei = (From file In My.Computer.FileSystem.GetFiles(LoggingPath)
                Order By file Descending
                Where file.ToString.EndsWith("static.xml")
                Select (file)).First
            Dim xDoc As XDocument = XDocument.Load(LastDatei)
            ' Takes the ID of the first Device under the Devices root. If there is no Device,
            ' First throws and the Catch ends the command.
            devicename = (From X In xDoc.<Devices>.<Device> Select X.<ID>.Value).First()
        Catch ex As Exception
            FL(ex)
            Exit Sub
        End Try

        ' The previous cursor is restored right after ExcelGenerieren and again at the end. The
        ' second restore covers the case where LogToExcel throws.
        Dim Cur As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        Try

            Dim Statistik As New LogToExcel(LoggingPath, devicename)
            Dim Ergebnis As Boolean = Statistik.ExcelGenerieren
            Cursor = Cur
            If Ergebnis = True Then
                MessageBox.Show("Der Export ist ordnungsgemäß für die Alpha2 " & devicename & " erstellt. Die Datei liegt in: " & Statistik.Dateiname)
            Else
                MessageBox.Show("Der Export ist fehlgeschlagen", "Abbruch")
            End If


        Catch ex As Exception
            FL(ex)
        End Try
        Cursor = Cur
    End Sub

    Private Sub frmMDI_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Repaints the form and its children at once on every resize.
        Me.Refresh()
    End Sub

    Private Sub HilfeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HilfeToolStripMenuItem.Click
        Try
            ' The file name is appended directly to AppPathDon, so AppPathDon must already end
            ' with a path separator. Any exception from opening the file is reported as a missing
            ' help file.
            Dim Hilfedatei As String = AppPathDon & "Alpha2_Help.pdf"
            F.OeffneProgrammMitDatei(Hilfedatei, "")
        Catch ex As Exception
            MessageBox.Show("Die Hilfedatei konnte nicht gefunden werden", "Abbruch")
        End Try
    End Sub
End Class
