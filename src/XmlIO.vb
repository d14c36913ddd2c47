''' <summary>Holt die XML Dateien der Alpha 2 und sendet ihr Befehle.</summary>
Public Class XmlIO

    ''' <summary>Lädt die Datei unter der URL. Bei aktivem Logging wird sie im Loggingverzeichnis gespeichert, ihr Name endet mit dem der Datei.</summary>
    Public Function Download(ByVal url As String) As String
        Dim xml As String = NeuerClient().DownloadString(url)
        If LoggingAktiv Then
            Dim Datei As String = IO.Path.Combine(LoggingPath, HF.DateiNameGenerieren(HF.Zeitstempel.ganzlang) & "_" & IO.Path.GetFileName(url))
            HF.DateiSchreibeRein(Datei, xml, False, System.Text.Encoding.UTF8)
        End If
        Return xml
    End Function

    ''' <summary>Sendet den XML Befehl per POST und liefert die Antwort der Alpha 2.</summary>
    Public Function Upload(ByVal url As String, ByVal xml As String) As String
        Dim wc As System.Net.WebClient = NeuerClient()
        wc.Headers(System.Net.HttpRequestHeader.ContentType) = "text/xml; charset=utf-8"
        Return wc.UploadString(url, xml)
    End Function

    Private Function NeuerClient() As System.Net.WebClient
        Dim wc As New System.Net.WebClient
        wc.Encoding = System.Text.Encoding.UTF8
        Return wc
    End Function
End Class
