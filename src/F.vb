''' <summary>Fenster zeigen und Dateien mit anderen Programmen öffnen.</summary>
Public Class F

    ''' <summary>Zeigt das Fenster, mit AlsMdiKind im Hauptfenster.</summary>
    Public Shared Sub ShowWindow(ByVal Fenster As Form, ByVal AlsMdiKind As Boolean)
        If AlsMdiKind Then Fenster.MdiParent = fS
        Fenster.Show()
    End Sub

    ''' <summary>Öffnet die Datei mit dem Programm; ohne Programm mit dem, das das System dafür vorsieht.</summary>
    Public Shared Sub OeffneProgrammMitDatei(ByVal Datei As String, ByVal Programm As String)
        Try
            If Programm = String.Empty Then
                Process.Start(Datei)
            Else
                Process.Start(Programm, """" & Datei & """")
            End If
        Catch ex As Exception
            FL(ex)
        End Try
    End Sub
End Class
