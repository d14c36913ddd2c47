''' <summary>
''' Checks the HF helpers and the RvF result object against files in a temporary folder, plus the
''' missing-file check of F.OeffneProgrammMitDatei. xUnit builds a new instance for every test, so
''' the field and the constructor give each test its own empty folder. None of these tests needs the
''' running program or the controller.
''' </summary>
Public Class HelferTests

    Private ReadOnly _ordner As String = Path.Combine(Path.GetTempPath(), "Alpha2Helfer_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_ordner)
    End Sub

    <Fact>
    Public Sub DateiNameGenerieren_KurzLangGanzlang()
        ' The stamp lengths are fixed: kurz gives 8 digits, lang 14 and ganzlang 17, with no
        ' separators between them.
        Assert.Matches("^\d{8}$", HF.DateiNameGenerieren(HF.Zeitstempel.kurz))
        Assert.Matches("^\d{14}$", HF.DateiNameGenerieren(HF.Zeitstempel.lang))
        Assert.Matches("^\d{17}$", HF.DateiNameGenerieren(HF.Zeitstempel.ganzlang))
        Assert.StartsWith(Now.ToString("yyyyMMdd"), HF.DateiNameGenerieren(HF.Zeitstempel.lang))
    End Sub

    <Fact>
    Public Sub DateiSchreibeRein_HaengtAnOderUeberschreibt_DateiLesenLiestCodepage1252()
        Dim datei As String = Path.Combine(_ordner, "text.txt")
        Assert.Null(HF.DateiLesen(datei))
        HF.DateiSchreibeRein(datei, "Größe", False)
        HF.DateiSchreibeRein(datei, " 1", True)
        Assert.Equal("Größe 1", HF.DateiLesen(datei))
        ' Seven characters must give seven bytes, so ö and ß take one byte each as in code page
        ' 1252; UTF-8 would have written 9 bytes.
        Assert.Equal(7, New FileInfo(datei).Length)
        HF.DateiSchreibeRein(datei, "neu", False)
        Assert.Equal("neu", HF.DateiLesen(datei))
        Assert.True(HF.DateiVorhandenUndFrei(datei))
        Assert.True(HF.DateiLoeschen(datei))
        Assert.False(HF.DateiVorhanden(datei))
    End Sub

    <Fact>
    Public Sub VerzeichnisErstellen_LegtAnUndLeertAufWunsch()
        Dim verzeichnis As String = Path.Combine(_ordner, "a", "b")
        Assert.False(HF.VerzeichnisVorhanden(verzeichnis))
        Assert.True(HF.VerzeichnisErstellen(verzeichnis, False))
        File.WriteAllText(Path.Combine(verzeichnis, "x.txt"), "x")
        Directory.CreateDirectory(Path.Combine(verzeichnis, "c"))
        ' Calling it again on an existing folder without emptying still returns True and keeps the
        ' file and the subfolder, hence 2 entries.
        Assert.True(HF.VerzeichnisErstellen(verzeichnis, False))
        Assert.Equal(2, Directory.GetFileSystemEntries(verzeichnis).Length)
        Assert.True(HF.VerzeichnisErstellen(verzeichnis, True))
        Assert.True(HF.VerzeichnisVorhanden(verzeichnis))
        Assert.Empty(Directory.GetFileSystemEntries(verzeichnis))
    End Sub

    <Fact>
    Public Sub Umwandlungen_NothingUndDBNull()
        Assert.Equal(0, HF.donNothingI(Nothing))
        ' 2.5 must become 2, not 3, and text that is no number becomes 0 instead of throwing.
        Assert.Equal(2, HF.donNothingI(2.5))
        Assert.Equal(0, HF.donNothingI("kein"))
        Assert.Equal(0.0, HF.donNothingD("kein"))
        Assert.Equal(String.Empty, HF.donNothingS(Nothing))
        Assert.Equal(0, HF.donDBNullorNothingI(DBNull.Value))
        Assert.Equal(String.Empty, HF.donDBNullorNothingS(DBNull.Value))
        Assert.Equal("5", HF.donDBNullorNothingS(5))
        Assert.Equal(Date.MinValue, HF.donDBNullorNothingDat(DBNull.Value))
        ' 40000 exceeds the Short maximum of 32767, so the conversion must throw rather than fall
        ' back to 0.
        Assert.Throws(Of OverflowException)(Function() HF.donDBNullorNothingShort(40000))
        Assert.True(HF.donDBNullorNothingP2boolean("1"))
        ' Only the text "1" counts as true here; the Boolean True itself yields False.
        Assert.False(HF.donDBNullorNothingP2boolean(True))
        Assert.False(HF.donDBNullorNothingP2boolean(DBNull.Value))
        Assert.Null(HF.donDBNullS(Nothing))
        Assert.True(HF.donDBNULL(DBNull.Value))
        Assert.False(HF.donDBNULL(Nothing))
        Assert.Equal("1.5", HF.sqlDouble("1,5"))
    End Sub

    <Fact>
    Public Sub OeffneProgrammMitDatei_FehlendeDateiWirdGemeldet()
        ' F checks for the file before it starts any process, so the empty program name never
        ' matters here.
        Assert.Throws(Of FileNotFoundException)(Sub() F.OeffneProgrammMitDatei(Path.Combine(_ordner, "fehlt.pdf"), ""))
    End Sub

    <Fact>
    Public Sub RvF_ErgebnisZeigtNurGesetzteWerte_AddWertS_Save()
        Dim r As New RvF
        Assert.Equal("Die Operation wurde korrekt ausgeführt.", r.Ergebnis)
        r.OK = False
        r.Fehler = "kaputt"
        r.WertI = 7
        r.AddWertS("a")
        r.AddWertS("b")
        ' False appends without a line break, so "c" joins "b" as "bc".
        r.AddWertS("c", False)
        ' Ergebnis lists the failure headline, Fehler, the WertS lines and then WertI as "Wert =
        ' 7", each on its own line.
        Assert.Equal("Die Operation wurde nicht korrekt ausgeführt!" & vbCrLf & "kaputt" & vbCrLf & "a" & vbCrLf & "bc" & vbCrLf & "Wert = 7", r.Ergebnis)
        Dim datei As String = Path.Combine(_ordner, "rvf.xml")
        r.Save(datei)
        Dim gelesen As RvF = CType(New Xml.Serialization.XmlSerializer(GetType(RvF)).Deserialize(New StringReader(File.ReadAllText(datei))), RvF)
        Assert.False(gelesen.OK)
        Assert.Equal("kaputt", gelesen.Fehler)
        Assert.Equal(7, gelesen.WertI)
    End Sub
End Class
