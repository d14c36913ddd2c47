''' <summary>
''' Drives the running program from the test thread through the shared Programm fixture, which
''' starts the program and the Alpha2Stub controller once for the whole class. Because that
''' instance, its panels, the download counters, LoggingAktiv and the controller's values carry over
''' from test to test, each test compares with counts taken just before its action and switches
''' logging to the state it needs. Every read or click on a form goes through P.Ui, so it runs on
''' the program's thread and has finished when the call returns.
''' </summary>
Public Class ProgrammTests
    Implements IClassFixture(Of Programm)

    Private ReadOnly P As Programm

    Public Sub New(ByVal programm As Programm)
        P = programm
    End Sub

    Private Function Downloads(ByVal panel As frmAlphaBase) As Integer
        ' The status text is split at colons and its second piece converted, so a text ending in
        ' ": 3" gives 3; CInt ignores the leading blank.
        Return CInt(P.Ui(Function() panel.SBDownloads.Text).Split(":"c)(1))
    End Function

    ''' <summary>Downloads the file with the panel's download button.</summary>
    Private Function Lade(ByVal datei As String) As frmAlphaBase
        ' Everything happens in one Ui call, so the url points at this fixture's controller and
        ' exactly one radio button is set before the click; callers read the counter and the shown
        ' text right afterwards and rely on the click having finished the download.
        Dim panel As frmAlphaBase = P.Panel
        P.Ui(Sub()
                 panel.coUrl.Text = P.Url
                 panel.rbStatic.Checked = (datei = "static")
                 panel.rbDynamic.Checked = (datei = "dynamic")
                 panel.rbCyclic.Checked = (datei = "cyclic")
                 panel.buDownload.PerformClick()
             End Sub)
        Return panel
    End Function

    Private Function Angezeigt() As String
        Return P.Ui(Function() frmXMLAntwort.fXmlBrowser.teOutput.Text)
    End Function

    Private Sub LoggingAn(ByVal an As Boolean)
        ' LoggingUmschalten flips the state, so it is called only when the wanted state differs;
        ' an unconditional call would switch logging off again.
        If LoggingAktiv <> an Then P.Ui(Sub() fS.LoggingUmschalten())
    End Sub

    Private Function GeloggteStaticXml() As String()
        ' XmlIO.Download names each logged file with a timestamp, an underscore and the url's file
        ' name, so this pattern finds only the static downloads.
        Return Directory.GetFiles(LoggingPath, "*static.xml")
    End Function

    <Fact>
    Public Sub Start_ZeigtHauptfensterMitControlpanel_WeitereAlpha2OeffnetEinZweites()
        Dim menues As String() = P.Ui(Function() fS.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text.Replace("&", "")).ToArray)
        Assert.Equal({"Öffnen", "Optionen", "Fenster", "Hilfe", "Ende"}, menues)
        Dim vorher As Integer = P.Ui(Function() fS.MdiChildren.OfType(Of frmAlphaBase).Count)
        ' Earlier tests may have opened more panels, so only a lower bound holds.
        Assert.True(vorher >= 1)
        P.Ui(Sub() fS.StartToolStripMenuItem.PerformClick())
        Assert.Equal(vorher + 1, P.Ui(Function() fS.MdiChildren.OfType(Of frmAlphaBase).Count))
    End Sub

    <Fact>
    Public Sub Fenster_OrdnetDieFensterVertikalHorizontalUndKaskadiertAn()
        ' A further panel ensures at least two children, so the distinct-position checks can tell
        ' the layouts apart.
        P.Ui(Sub() fS.StartToolStripMenuItem.PerformClick())
        Dim lage = Function(menue As ToolStripMenuItem) P.Ui(Function()
                                                                 menue.PerformClick()
                                                                 Return fS.MdiChildren.Select(Function(f) f.Location).ToArray
                                                             End Function)
        Dim vertikal As Point() = lage(fS.VertikalAnordnenToolStripMenuItem)
        ' Vertical tiling puts all windows on one row, with one shared Y and a different X each;
        ' horizontal tiling is the transpose, and cascading shifts every window in both
        ' directions.
        Assert.Single(vertikal.Select(Function(l) l.Y).Distinct)
        Assert.Equal(vertikal.Length, vertikal.Select(Function(l) l.X).Distinct.Count)
        Dim horizontal As Point() = lage(fS.HorizontalAnordnenToolStripMenuItem)
        Assert.Single(horizontal.Select(Function(l) l.X).Distinct)
        Assert.Equal(horizontal.Length, horizontal.Select(Function(l) l.Y).Distinct.Count)
        Dim kaskadiert As Point() = lage(fS.KaskadiertAnordnenToolStripMenuItem)
        Assert.Equal(kaskadiert.Length, kaskadiert.Select(Function(l) l.X).Distinct.Count)
        Assert.Equal(kaskadiert.Length, kaskadiert.Select(Function(l) l.Y).Distinct.Count)
    End Sub

    <Fact>
    Public Sub UrlListe_KommtAusDerEinstellung_DieErsteIstAktiv()
        Dim panel As New frmAlphaBase
        P.Ui(Sub() F.ShowWindow(panel, True))
        ' The url setting is a semicolon-separated list; the combo box must hold it in the same
        ' order and start on its first entry, which points at this machine.
        Dim urls As String() = Global.Alpha2.My.MySettings.Default.url.Split(";"c)
        Assert.Equal(urls, P.Ui(Function() panel.coUrl.Items.Cast(Of String).ToArray))
        Assert.Equal(urls(0), P.Ui(Function() panel.coUrl.Text))
        Assert.StartsWith("http://127.0.0.1:", urls(0))
    End Sub

    <Fact>
    Public Sub Download_ZeigtDieDateiMitAlpha2ZeitUndZaehlt()
        For Each datei As String In {"static", "dynamic", "cyclic"}
            Dim vorher As Integer = Downloads(P.Panel)
            Dim panel As frmAlphaBase = Lade(datei)
            Assert.Equal(vorher + 1, Downloads(panel))
            Assert.Contains("<ID>EZR000A1</ID>", Angezeigt())
            ' The controller stamps DATETIME with the current time on every GET, so the browser
            ' window's stamp line shows it in that format before the PC time.
            Assert.Matches("^Alpha2 Zeit: \d{4}-\d\d-\d\dT\d\d:\d\d:\d\d / PC Zeit: ", P.Ui(Function() frmXMLAntwort.fXmlBrowser.teZeitStempel.Text))
        Next
    End Sub

    <Fact>
    Public Sub Upload_DesBefehlsImEingabefeld_AendertDenWertDerAlpha2()
        Dim panel As frmAlphaBase = P.Panel
        ' Both replacements set every target of 20.2 or 21.0 in the shown command to 23.5; the
        ' next assertion makes sure at least one was there.
        P.Ui(Sub() panel.teXmlInput.Text = panel.teXmlInput.Text.Replace("<T_TARGET>20.2<", "<T_TARGET>23.5<").Replace("<T_TARGET>21.0<", "<T_TARGET>23.5<"))
        Dim befehl As String = P.Ui(Function() panel.teXmlInput.Text)
        Assert.Contains("<T_TARGET>23.5</T_TARGET>", befehl)
        ' The upload goes through XmlIO directly, and the controller answers with its whole
        ' changed document, whose first heat area must now carry 23.5.
        Dim antwort As String = New XmlIO().Upload(P.Url & "/data/changes.xml", befehl)
        Assert.Equal("23.5", XDocument.Parse(antwort).Descendants("HEATAREA").First.Element("T_TARGET").Value)
        Lade("static")
        Assert.Contains("<T_TARGET>23.5</T_TARGET>", Angezeigt())
    End Sub

    <Fact>
    Public Sub Befehle_NennenJedenHeizbereichMitSeinemWert()
        Dim panel As frmAlphaBase = Lade("static")
        Dim statisch As XDocument = P.Ui(Function() panel.Alpha2Data.xD)
        ' Each index of the command list maps to one field, as in XMLCommand: 0 target
        ' temperature, 1 mode, 2 actual temperature.
        Dim befehle = {New With {.Index = 0, .Feld = "T_TARGET"}, New With {.Index = 1, .Feld = "HEATAREA_MODE"}, New With {.Index = 2, .Feld = "T_ACTUAL"}}
        For Each b In befehle
            Dim text As String = P.Ui(Function()
                                          panel.coBefehlUpload.SelectedIndex = b.Index
                                          Return panel.teXmlInput.Text
                                      End Function)
            Assert.StartsWith("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & "<Devices>", text)
            Dim befehl As XDocument = XDocument.Parse(text)
            Assert.Equal("EZR000A1", befehl.Root.Element("Device").Element("ID").Value)
            ' Heat areas must come in the same order as in the downloaded static.xml, each pairing
            ' its nr with that field's value, and no other element may sit in a heat area.
            Dim erwartet = statisch.Descendants("HEATAREA").Select(Function(h) h.@nr & "=" & h.Element(b.Feld).Value)
            Assert.Equal(erwartet, befehl.Descendants("HEATAREA").Select(Function(h) h.@nr & "=" & h.Element(b.Feld).Value))
            Assert.All(befehl.Descendants("HEATAREA"), Sub(h) Assert.Single(h.Elements))
        Next
    End Sub

    <Fact>
    Public Sub Polling_LaedtSofortUndNachDemIntervall_StopHaeltAn()
        LoggingAn(True)
        Dim panel As frmAlphaBase = P.Panel
        P.Ui(Sub()
                 panel.coUrl.Text = P.Url
                 panel.Ticktime = 10
             End Sub)
        Assert.Equal("Timerintervall: 10 sec", P.Ui(Function() panel.SBTimer.Text))
        Dim vorher As Integer = Downloads(panel)
        P.Ui(Sub() panel.buStartTimer.PerformClick())
        Assert.Equal(vorher + 1, Downloads(panel))
        Assert.False(P.Ui(Function() panel.buStartTimer.Enabled))
        Dim bis As Date = Now.AddSeconds(20)
        ' Waits up to 20 s, twice the interval, for the first tick's download; the loop leaves as
        ' soon as it arrives.
        While Downloads(panel) < vorher + 2 AndAlso Now < bis
            Threading.Thread.Sleep(200)
        End While
        Assert.Equal(vorher + 2, Downloads(panel))
        P.Ui(Sub() panel.buStopTimer.PerformClick())
        Assert.True(P.Ui(Function() panel.buStartTimer.Enabled))
        Assert.False(P.Ui(Function() panel.buStopTimer.Enabled))
    End Sub

    <Fact>
    Public Sub Logging_SpeichertJedenDownloadNurWennAktiv()
        LoggingAn(True)
        Assert.True(Directory.Exists(LoggingPath))
        Dim vorher As Integer = GeloggteStaticXml.Length
        Lade("static")
        Dim dateien As String() = GeloggteStaticXml()
        Assert.Equal(vorher + 1, dateien.Length)
        ' Names begin with the timestamp, so the largest name is the newest file.
        Assert.Matches("^\d{17}_static\.xml$", Path.GetFileName(dateien.Max))
        Assert.Equal("EZR000A1", XDocument.Load(dateien.Max).Root.Element("Device").Element("ID").Value)
        LoggingAn(False)
        Lade("static")
        Assert.Equal(vorher + 1, GeloggteStaticXml.Length)
    End Sub

    <Fact>
    Public Sub CsvExport_SchreibtEineZeileJeGeloggterStaticXml()
        LoggingAn(True)
        Lade("static")
        ' The short pause keeps the two downloads from sharing one stamp and so one log file name.
        Threading.Thread.Sleep(20)
        Lade("static")
        Dim export As New LogToExcel(LoggingPath, "EZR000A1")
        Assert.True(P.Ui(Function() export.ExcelGenerieren()))
        Dim zeilen As String() = File.ReadAllLines(export.Dateiname, Text.Encoding.GetEncoding(1252))
        ' AppPathDon ends with the separator, so GetDirectoryName yields the program folder
        ' itself: the CSV lies directly in it.
        Assert.Equal(Path.GetDirectoryName(AppPathDon), Path.GetDirectoryName(export.Dateiname))
        ' Four leading columns and then sixteen pairs give 36 header fields.
        Assert.Equal(4 + 2 * 16, zeilen(0).Split(";"c).Length)
        Assert.StartsWith("Alpha2_ID;DATETIME;EXCELTIME;SMARTSTART;HEATAREA_NAME;", zeilen(0))
        Assert.Equal(GeloggteStaticXml.Length, zeilen.Length - 1)
        Assert.All(zeilen.Skip(1), Sub(z) Assert.StartsWith("EZR000A1;", z))
    End Sub

    <Fact>
    Public Sub CsvExport_NurDiesesGeraet_DatumUmgestellt_UnlesbaresDatumErsetzt_PunktWirdKomma()
        Dim ordner As String = Path.Combine(AppPathDon, "Export_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(ordner)
        Dim vorlage As XDocument = XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Alpha2Stub.xml"))
        Dim schreibe = Sub(name As String, id As String, zeit As String)
                           vorlage.Root.Element("Device").SetElementValue("ID", id)
                           vorlage.Root.Element("Device").SetElementValue("DATETIME", zeit)
                           vorlage.Save(Path.Combine(ordner, name))
                       End Sub
        schreibe("1_static.xml", "EZR000A1", "2016-01-05T07:08:09")
        schreibe("2_static.xml", "ANDERES", "2016-01-06T07:08:09")
        schreibe("3_static.xml", "EZR000A1", "kein Datum")
        schreibe("4_dynamic.xml", "EZR000A1", "2016-01-07T07:08:09")
        Dim export As New LogToExcel(ordner, "EZR000A1")
        Assert.True(P.Ui(Function() export.ExcelGenerieren()))
        Dim zeilen As String() = File.ReadAllLines(export.Dateiname, Text.Encoding.GetEncoding(1252))
        ' Of the four files only 1 and 3 count: 2 belongs to another device and 4 is no
        ' static.xml, so the header plus two rows make 3 lines.
        Assert.Equal(3, zeilen.Length)
        Assert.StartsWith("EZR000A1;2016-01-05T07:08:09;05.01.2016 07:08:09;0;Wohnzimmer;0;21,4;", zeilen(1))
        ' An unreadable DATETIME stays as text, while EXCELTIME falls back to 01.01.1900 01:01:01.
        Assert.StartsWith("EZR000A1;kein Datum;01.01.1900 01:01:01;0;", zeilen(2))
        Assert.Contains(";Küche;", zeilen(1))
    End Sub

    <Fact>
    Public Sub Fehler_WirdGezaehltUndInsFehlerlogGeschrieben_AuchAusDemGlobalenHandler()
        Dim zahl = Function() CInt(P.Ui(Function() fS.SBFehler.Text).Split("="c)(1))
        Dim vorher As Integer = zahl()
        P.Ui(Sub() HF.FL("Testfehler 4711"))
        Assert.Equal(vorher + 1, zahl())
        Assert.Contains(") Testfehler 4711", FehlerSB.ToString)
        Assert.Contains("Testfehler 4711", File.ReadAllText(FehlerLogDatei))
        ' OnThreadException raises Application.ThreadException on the program's thread, reaching
        ' the handler Main registered, which logs with its own prefix and counts like HF.FL.
        P.Ui(Sub() Application.OnThreadException(New InvalidOperationException("Ausnahme 0815")))
        Assert.Equal(vorher + 2, zahl())
        Assert.Contains("Dons GlobalerExceptionHandler: " & vbCrLf & "System.InvalidOperationException: Ausnahme 0815", File.ReadAllText(FehlerLogDatei))
    End Sub

    <Fact>
    Public Sub XmlAntwort_Browser_SpeichertDasGezeigteDokument_OhneDatetimeNurPcZeit()
        Lade("static")
        P.Ui(Sub() frmXMLAntwort.fXmlBrowser.buBrowser.PerformClick())
        Dim gespeichert As XDocument = XDocument.Load(AppPathDon & "actual_static.xml")
        Assert.Equal("EZR000A1", gespeichert.Root.Element("Device").Element("ID").Value)
        P.Ui(Sub() frmXMLAntwort.fXmlBrowser.xmlAnzeigen(XDocument.Parse("<Devices><Device/></Devices>")))
        Assert.StartsWith("<Devices>", Angezeigt())
        Assert.Matches("^PC Zeit: \d{4}-\d\d-\d\dT\d\d:\d\d:\d\d\.\d{3}$", P.Ui(Function() frmXMLAntwort.fXmlBrowser.teZeitStempel.Text))
    End Sub
End Class

''' <summary>
''' Runs in a class of its own with its own Programm, because Ende closes the program; disposing
''' afterwards only removes the handler and stops the controller, since the thread has already
''' ended.
''' </summary>
Public Class EndeTests

    <Fact>
    Public Sub Ende_SchliesstDasProgramm()
        Using p As New Programm
            p.Ui(Sub() fS.EndeToolStripMenuItem.PerformClick())
            Assert.True(p.Beendet())
        End Using
    End Sub
End Class
