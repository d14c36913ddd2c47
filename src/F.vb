''' <summary>Fenster zeigen und Dateien mit anderen Programmen öffnen.</summary>
Public Class F

    ''' <summary>Zeigt das Fenster, mit AlsMdiKind im Hauptfenster.</summary>
    Public Shared Sub ShowWindow(ByVal Fenster As Form, ByVal AlsMdiKind As Boolean)
        If AlsMdiKind Then Fenster.MdiParent = fS
        Fenster.Show()
    End Sub

    ''' <summary>Öffnet die Datei mit dem Programm; ohne Programm mit dem, das das System dafür vorsieht. Fehler gehen an den Aufrufer.</summary>
    Public Shared Sub OeffneProgrammMitDatei(ByVal Datei As String, ByVal Programm As String)
        If Not DateiVorhanden(Datei) AndAlso Not VerzeichnisVorhanden(Datei) Then Throw New IO.FileNotFoundException("Datei nicht gefunden", Datei)
        ' Mono öffnet eine Datei nicht mit dem Programm des Systems; unter Linux tut das xdg-open.
        If Programm = String.Empty AndAlso Environment.OSVersion.Platform = PlatformID.Unix Then Programm = "xdg-open"
        If Programm = String.Empty Then
            Process.Start(Datei)
        Else
            Process.Start(Programm, """" & Datei & """")
        End If
    End Sub
End Class
