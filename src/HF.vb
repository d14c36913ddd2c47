Imports System.IO

''' <summary>Diverse Funktionen.</summary>
Public Class HF

    Public Shared Function sqlDouble(ByVal doubleS As String) As String
        Return Replace(doubleS, ",", ".")
    End Function


    ''' <summary>Repliziert Funktion IIF.</summary>
    ''' <param name="Pruefwert">Wert der auf Nothing zu prüfen ist, falls dieser Nothing ist, wird 0 zurück gegeben, ansonsten der Pruefwert.</param>
    ''' <remarks>Prüft ob ein Nothing geliefert ist. Antwort: Ist 0 int wenn Nothing, sonst Wert. </remarks>
    Public Shared Function donNothingI(Pruefwert) As Integer
        'Repliziert Funktion IIF
        'prüfen welcher Wert geliefert wird
        If Pruefwert Is Nothing Then
            Return 0
        Else
            Try
                ' CInt rounds half to even: 2.5 gives 2 and 3.5 gives 4. Strings are parsed with
                ' the current culture. Anything unconvertible or out of range returns 0.
                donNothingI = CInt(Pruefwert)
            Catch
                donNothingI = 0
            End Try
        End If
    End Function


    ''' <summary>Repliziert Funktion IIF.</summary>
    ''' <param name="Pruefwert">Wert der auf Nothing zu prüfen ist, falls dieser Nothing ist, wird String.empty zurück gegeben, ansonsten der Pruefwert.</param>
    ''' <remarks>Prüft ob ein Nothing geliefert ist. Antwort: Ist String.Empty wenn Nothing, sonst Wert. </remarks>
    Public Shared Function donNothingS(Pruefwert) As String
        'Repliziert Funktion IIF
        'prüfen welcher Wert geliefert wird
        If Pruefwert Is Nothing Then
            Return String.Empty
        Else
            Try
                ' The implicit conversion to String runs inside the Try, so a value that cannot be
                ' converted returns String.Empty.
                Return Pruefwert
            Catch ex As Exception
                Return String.Empty
            End Try
        End If
    End Function


    ''' <summary>Repliziert Funktion IIF.</summary>
    ''' <param name="Pruefwert">Wert der auf Nothing zu prüfen ist, falls dieser Nothing ist, wird 0 zurück gegeben, ansonsten der Pruefwert.</param>
    ''' <remarks>Prüft ob ein Nothing geliefert ist. Antwort: Ist 0 double wenn Nothing, sonst Wert. </remarks>
    Public Shared Function donNothingD(Pruefwert) As Double
        'Repliziert Funktion IIF
        'prüfen welcher Wert geliefert wird
        If Pruefwert Is Nothing Then
            Return 0
        Else
            Try
                ' Strings are parsed with the current culture, so "1,5" only becomes 1.5 under a
                ' culture that uses a comma as decimal separator.
                donNothingD = CDbl(Pruefwert)
            Catch
                donNothingD = 0
            End Try
        End If
    End Function


    Public Shared Function donDBNULLorNothing(ByVal Wert) As Boolean
        If Wert Is Nothing Then Return True
        If Wert Is System.DBNull.Value Then Return True
        Return False
    End Function


    ''' <summary>Ersetzt Integer Setzungen wenn das Feld DBNULL oder Nothing ist.</summary>
    ''' <param name="Pruefwert">In der Datenbank wird DBNull, Nothing liefern. Es wird 0 statt Nothing geliefert werden. </param>
    ''' <remarks>Repliziert Funktion IIF. Prüft ob ein DBNull oder Nothing geliefert ist. Antwort: Ist 0 wenn DBNull oder Nothing, sonst Wert.</remarks>
    Public Shared Function donDBNullorNothingI(ByVal Pruefwert) As Integer
        If Pruefwert Is Nothing Then Return 0
        ' IIf evaluates both branches and returns Object. The conversion to Integer happens on
        ' return, with no Try, so a non-numeric value throws to the caller.
        Return IIf(Pruefwert Is System.DBNull.Value, 0, Pruefwert)
    End Function


    ''' <summary>Ersetzt Shorts Setzungen wenn das Feld DBNULL oder Nothing ist.</summary>
    ''' <param name="Pruefwert">In der Datenbank wird DBNull, Nothing liefern. Es wird 0 statt Nothing geliefert werden. </param>
    ''' <remarks>Repliziert Funktion IIF. Prüft ob ein DBNull oder Nothing geliefert ist. Antwort: Ist 0 wenn DBNull oder Nothing, sonst Wert.</remarks>
    Public Shared Function donDBNullorNothingShort(ByVal Pruefwert) As Int16
        If Pruefwert Is Nothing Then Return 0
        ' Values outside -32768..32767 throw an OverflowException on the conversion to Int16.
        Return IIf(Pruefwert Is System.DBNull.Value, 0, Pruefwert)
    End Function


    ''' <summary>Ersetzt String Setzungen wenn das Feld DBNULL oder Nothing ist.</summary>
    ''' <param name="Pruefwert">In der Datenbank wird DBNull, Nothing liefern. Es wird String.Empty statt Nothing geliefert werden. </param>
    ''' <remarks>Repliziert Funktion IIF. Prüft ob ein DBNull oder Nothing geliefert ist. Antwort: Ist "" wenn DBNull oder Nothing, sonst Wert.</remarks>
    Public Shared Function donDBNullorNothingS(ByVal Pruefwert) As String
        If Pruefwert Is Nothing Then Return String.Empty
        ' Values that are not strings are converted, so 5 becomes "5".
        Return IIf(Pruefwert Is System.DBNull.Value, String.Empty, Pruefwert)
    End Function


    ''' <summary>Ersetzt Double Setzungen wenn das Feld DBNULL oder Nothing ist.</summary>
    ''' <param name="Pruefwert">In der Datenbank wird DBNull, Nothing liefern. Es wird 0 statt Nothing geliefert werden. </param>
    ''' <remarks>Repliziert Funktion IIF. Prüft ob ein DBNull oder Nothing geliefert ist. Antwort: Ist 0 wenn DBNull oder Nothing, sonst Wert.</remarks>
    Public Shared Function donDBNullorNothingD(ByVal Pruefwert) As Double
        If Pruefwert Is Nothing Then Return 0
        Return IIf(Pruefwert Is System.DBNull.Value, 0, Pruefwert)
    End Function


    ''' <summary>Ersetzt Datums Setzungen wenn das Feld DBNULL oder Nothing ist.</summary>
    ''' <param name="Pruefwert">In der Datenbank wird DBNull, Nothing liefern. Es wird ein Datum von 0 ermittelt.</param>
    ''' <remarks>Repliziert Funktion IIF. Prüft ob ein DBNULL oder Nothing geliefert ist. Antwort: Ist das 0 Datum wenn DBNULL oder Nothing, sonst Wert.</remarks>
    Public Shared Function donDBNullorNothingDat(ByVal Pruefwert) As Date
        ' Nothing for a Date is 01.01.0001 00:00:00, which equals Date.MinValue, so Nothing and
        ' DBNull give the same result.
        If Pruefwert Is Nothing Then Return Nothing
        Return IIf(Pruefwert Is System.DBNull.Value, Date.MinValue, Pruefwert)
    End Function


#Region " Public Function donDBNullorNothingP2boolean "
    ''' <summary>Ersetzt teilweise el. Meldungen.</summary>
    ''' <param name="Pruefwert">In der Datenbank wird 1 oder 0 geliefert. Der String wird als 1 oder 0 behandelt. Ist es eine 1 wird true zurück geliefert, ansonsten false.</param>
    ''' <remarks>Prüft ob ein DBNULL bereits übergeben wurde. Liefert False wenn DBNULL vorhanden. </remarks>
    Public Shared Function donDBNullorNothingP2boolean(ByVal Pruefwert) As Boolean
        If Pruefwert Is Nothing Then Return False
        If Pruefwert Is System.DBNull.Value Then Return False
        ' Only a value that converts to exactly 1 gives True. 1.4 rounds to 1 and gives True.
        ' Boolean True converts to -1 and gives False. A non-numeric string throws to the caller.
        Dim i As Integer = CInt(Pruefwert)
        If i = 1 Then
            Return True
        End If
        Return False
    End Function
#End Region

#Region " Public Function donDBNULL "
    ''' <summary>Ersetzt teilweise el. Meldungen.</summary>
    ''' <param name="Wert">In der Datenbank wird 1 oder 0 geliefert. Der String wird als 1 oder 0 behandelt. Ist es eine 1 wird true zurück geliefert, ansonsten false.</param>
    ''' <remarks>Prüft ob ein DBNULL bereits übergeben wurde. Antwort: Ist true wenn DBNULL sonst False.</remarks>
    Public Shared Function donDBNULL(ByVal Wert) As Boolean
        ' Nothing is not DBNull and gives False.
        If Wert Is System.DBNull.Value Then
            Return True
        End If
        Return False
    End Function

#End Region

#Region " Public Function intDBNull "
    ''' <summary>Ersetzt teilweise el. Meldungen.</summary>
    ''' <param name="Pruefwert">In der Datenbank wird DBNull geliefert. Es wird 0 geliefert. </param>
    ''' <remarks>Repliziert Funktion IIF. Prüft ob ein DBNull bereits übergeben wurde. Übergeben wird was liefern welche Zahl bei DBNULL zurückgeliefert werden soll. Antwort: Ist DBNULL wird die Zahl eingesetzt. </remarks>
    Public Shared Function donDBNullI(ByVal Pruefwert) As Integer
        ' Nothing passes through IIf and becomes 0 on the conversion to Integer.
        Return IIf(Pruefwert Is System.DBNull.Value, 0, Pruefwert)
    End Function
#End Region

#Region " Public Function stringDBNull "
    ''' <summary>Ersetzt teilweise el. Meldungen.</summary>
    ''' <param name="Pruefwert">In der Datenbank wird DBNull geliefert. Es wird ein leerer String geliefert. </param>
    ''' <remarks>Repliziert Funktion IIF. Prüft ob ein DBNull bereits übergeben wurde. Übergeben wird was liefern welche Zahl bei DBNULL zurückgeliefert werden soll. Antwort: Ist DBNULL wird die Zahl eingesetzt. </remarks>
    Public Shared Function donDBNullS(ByVal Pruefwert) As String
        ' Unlike donDBNullorNothingS, Nothing is returned as Nothing, not as String.Empty.
        Return IIf(Pruefwert Is System.DBNull.Value, String.Empty, Pruefwert)
    End Function
#End Region

#Region " Public Function doubleDBNull "
    ''' <summary>Ersetzt teilweise el. Meldungen.</summary>
    ''' <param name="Pruefwert">In der Datenbank wird DBNull geliefert. Es wird 0 geliefert. </param>
    ''' <remarks>Repliziert Funktion IIF. Prüft ob ein DBNull bereits übergeben wurde. Übergeben wird was liefern welche Zahl bei DBNULL zurückgeliefert werden soll. Antwort: Ist DBNULL wird die Zahl eingesetzt. </remarks>
    Public Shared Function donDBNullD(ByVal Pruefwert) As Double
        ' Nothing becomes 0 on the conversion to Double.
        Return IIf(Pruefwert Is System.DBNull.Value, 0, Pruefwert)
    End Function
#End Region

    ''' <summary>
    ''' Without the flag, the error counts as one to be shown, not only logged.
    ''' </summary>
    Public Shared Sub FL(ByVal donException As Exception)
        Fehlerbehandlung(donException.ToString, False)
    End Sub


    Public Shared Sub FL(ByVal donException As Exception, ByVal NurProtokollSchreiben As Boolean)
        Fehlerbehandlung(donException.ToString, NurProtokollSchreiben)
    End Sub

    Public Shared Sub FL(ByVal Fehler As String, ByVal NurProtokollSchreiben As Boolean)
        Fehlerbehandlung(Fehler, NurProtokollSchreiben)
    End Sub

    Public Shared Sub FL(ByVal Fehler As String)
        Fehlerbehandlung(Fehler, False)
    End Sub


    ''' <summary>Schreibt Fehler in ein Log.</summary>
    ''' <remarks>Der String nimmt Fehler Funktionsnamen als String gefolgt von einer kurzen Fehlerbeschreibug auf. Normalerweise Ex.ToString. Bool, Wert ob Fehlermeldung im Hauptprogramm angezeigt werden soll (Immer) oder ob Fehler nur ins Protokoll geschrieben werden soll.</remarks>
    Private Shared Sub Fehlerbehandlung(ByVal derFehler As String, ByVal NurProtokollSchreiben As Boolean)
        ' Static: the counter keeps counting across all calls for as long as the program runs, so
        ' every entry gets a running number.
        Static FehlerStelle As Integer = 0

        'erst Fehler weiter geben, falls Formobjekte nicht gegangen, Log allemal.
        'nach dem Aufruf der Msg FormObjekte setzen und Fehler ausgeben

        FehlerStelle += 1
        ' The memory record and status text are updated before the file write, so they remain even
        ' when writing the log fails.
        FehlerSB.Append(FehlerStelle.ToString & ") " & derFehler & donCRLF)
        fS.SBFehler.Text = "Fehler = " & FehlerStelle.ToString
        If NurProtokollSchreiben = False Then
            ' With NurProtokollSchreiben True the colour is left unchanged; that is the only
            ' difference the flag makes here.
            fS.ForeColor = Color.Red 'auffällig machen
        End If
        Try
            Dim donDateiText As String = Now.ToString & donCRLF & derFehler & donCRLF & donCRLF


            ' Code page 1252. Characters outside it are replaced. AppendAllText creates the log
            ' file if it does not exist.
            File.AppendAllText(FehlerLogDatei, donDateiText, System.Text.Encoding.GetEncoding(1252))
        Catch ex As Exception
            ' A failing log write is shown directly instead of going through FL again, which would
            ' try the same file once more.
            MessageBox.Show("Der Fehler konnte nicht ins Fehlerprotokoll geschrieben werden, weil: " & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Defaults to code page 1252.
    ''' </summary>
    Public Shared Sub DateiSchreibeRein(ByVal DateiName As String, ByVal derText As String, ByVal WennSchonVorhandenAnhaengen As Boolean)
        Dim Encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
        DateiSchreibeRein(DateiName, derText, WennSchonVorhandenAnhaengen, Encoding)
    End Sub

    Public Shared Sub DateiSchreibeRein(ByVal DateiName As String, ByVal derText As String, ByVal WennSchonVorhandenAnhaengen As Boolean, ByVal dasEncoding As System.Text.Encoding)
        Dim fiFile As New FileInfo(DateiName)
        Dim swWriter As StreamWriter = Nothing
        Try
            ' The flag only matters for an existing file: it is appended to or overwritten. A
            ' missing file is created in both branches.
            If fiFile.Exists Then
                swWriter = New StreamWriter(DateiName, WennSchonVorhandenAnhaengen, dasEncoding)
            Else
                swWriter = New StreamWriter(DateiName, False, dasEncoding)
            End If

            swWriter.Write(derText)
            swWriter.Flush()
            swWriter.Close()
        Catch ex As Exception
            FL(ex)
            If IsNothing(swWriter) = False Then
                swWriter.Close()
            End If
        End Try
    End Sub

    ''' <summary>Liest eine Datei ein.</summary>
    ''' <returns>Enthält die Datei wird der Datei inhalt geliefert, sonst leerer String, öffnungsfehler etc wird ins Fehlerlog geschrieben.</returns>
    Public Shared Function DateiLesen(ByVal DateiName As String) As String
        Dim Encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
        ' A missing file returns Nothing from the overload below, not an empty string. A read
        ' error returns String.Empty, so callers have to handle both.
        DateiLesen = DateiLesen(DateiName, Encoding)
    End Function

    ''' <summary>Liest eine Datei ein.</summary>
    ''' <returns>Enthält die Datei wird der Datei inhalt geliefert, sonst Null, öffnungsfehler etc wird ins Fehlerlog geschrieben.</returns>
    Public Shared Function DateiLesen(ByVal Dateiname As String, ByVal ENC As System.Text.Encoding) As String
        Dim streamr As StreamReader = Nothing

        If DateiVorhanden(Dateiname) = False Then
            Return Nothing
        End If

        Try

            ' This constructor also detects a byte order mark, so a UTF-8 file with a BOM is read
            ' as UTF-8 despite the encoding passed in.
            streamr = New StreamReader(Dateiname, ENC)

            DateiLesen = streamr.ReadToEnd

        Catch ex As Exception
            FL(ex)
            DateiLesen = String.Empty
        Finally
            ' Closes the reader on success and on error.
            If streamr IsNot Nothing Then
                streamr.Close()
            End If
        End Try
    End Function

    Public Shared Function DateiVorhanden(ByVal DateiName As String) As Boolean
        Try
            ' An invalid path throws here and is reported as not present.
            Dim fiFile As FileInfo = New FileInfo(DateiName)
            If fiFile.Exists Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function DateiVorhandenUndFrei(ByVal DateiName As String) As Boolean
        Try
            ' FileShare.None fails if any other handle is open on the file. It also fails when the
            ' file is missing or unreadable. The file is closed again at once, so the result only
            ' holds for that moment.
            Using stream As FileStream = File.Open(DateiName, FileMode.Open, FileAccess.Read, FileShare.None)
                Return True
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function DateiLoeschen(ByVal Dateiname As String) As Boolean
        ' An invalid path throws here, outside the Try, to the caller.
        Dim fiFile As FileInfo = New FileInfo(Dateiname)
        Try
            ' FileInfo.Delete does not throw for a missing file, so that case returns True.
            fiFile.Delete()
        Catch
            Return False
        End Try
        Return True
    End Function

    Public Enum Zeitstempel
        kurz
        lang
        ganzlang
    End Enum

    Public Shared Function DateiNameGenerieren(ByVal zeitstempel As Zeitstempel) As String

        Dim jetzt As Date = Now
        ' Local time. kurz gives yyyyMMdd (8 digits), lang adds HHmmss (14), and ganzlang adds fff
        ' (17).
        Dim Zeitstring As String = String.Format("{0:yyy}", jetzt) & String.Format("{0:MM}", jetzt) & String.Format("{0:dd}", jetzt)

        If (zeitstempel = HF.Zeitstempel.lang) Or (zeitstempel = HF.Zeitstempel.ganzlang) Then
            Zeitstring = Zeitstring & String.Format("{0:HH}", jetzt) & String.Format("{0:mm}", jetzt) & String.Format("{0:ss}", jetzt)
        End If

        If zeitstempel = HF.Zeitstempel.ganzlang Then
            Zeitstring = Zeitstring & String.Format("{0:fff}", jetzt)
        End If
        Return Zeitstring
    End Function

    ''' <summary>Prüft ob das Verzeichnis vorhanden ist.</summary>
    Public Shared Function VerzeichnisVorhanden(ByVal VerzeichnisName As String) As Boolean
        ' An invalid path throws to the caller; there is no Try here.
        Dim _DirInfo As New DirectoryInfo(VerzeichnisName)
        If _DirInfo.Exists Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>Erstellt das Verzeichnis. Die Angabe angeben ob ein schon existierendes Verzeichnis samt Inhalt gelöscht werden soll.</summary>
    ''' <param name="FallsSchonDaDannVorhandeneDateienLoeschen">Ist die Angabe True, wird der Inhalt eines vorhandenen Verzeichnisses gelöscht.</param>
    Public Shared Function VerzeichnisErstellen(ByVal VerzeichnisName As String, ByVal FallsSchonDaDannVorhandeneDateienLoeschen As Boolean) As Boolean
        Try
            Dim _DirInfo As New DirectoryInfo(VerzeichnisName)
            If Not _DirInfo.Exists Then
                ' Create also creates missing parent directories.
                _DirInfo.Create()
            Else
                If FallsSchonDaDannVorhandeneDateienLoeschen Then
                    ' quasi Verzeichnis leeren. sicherer als Dir.Delete weil angemeckert wird wenn Pfad/Datei nicht mehr da ist
                    ' deswegen hier sicherstellen das erst mal alles weg ist.
                    For Each f As FileInfo In _DirInfo.GetFiles
                        ' A read-only or locked file throws. The error is logged and False is
                        ' returned with the directory only partly emptied.
                        f.Delete()
                    Next

                    For Each d As DirectoryInfo In _DirInfo.GetDirectories
                        ' True deletes each subdirectory with all its contents.
                        d.Delete(True)
                    Next

                End If

            End If
            ' The directory itself is kept; only its contents are removed.
            Return True
        Catch ex As Exception
            FL(ex)
            Return False
        End Try
    End Function
End Class
