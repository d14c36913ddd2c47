''' <summary>
''' Windows form that polls a device's XML files over HTTP and uploads command XML to it. A shared
''' XmlIO object does both transfers. DownloadXML parses each fetched file into Alpha2Data, which
''' the command builders later read. Both the manual download button and the periodic timer go
''' through DownloadXML. Ticktime sets the polling interval, but the timer only reads it when
''' started, so a new interval takes effect on the next start. The upload text box starts with a
''' sample document and is overwritten whenever a command is built from downloaded static data.
''' </summary>
Public Class frmAlphaBase

#Region "Declarations"
    Private WithEvents myTimer As New Timer()
    Private xmlIO As New XmlIO
    Friend Alpha2Data As New Alpha2Daten
    Private iAnzahlUploads As Long = 0
    Private iAnzahlDownloads As Long = 0
    Public TimerExitFlag As Boolean = False
    Private _Ticktime As Integer = 60

#End Region


#Region "Properties"
    ''' <summary>
    ''' Polling interval in seconds. Values outside 10 to 2,000,000 show a message and keep the old
    ''' value. The ceiling keeps the later seconds-to-milliseconds product in Integer range:
    ''' 2,000,000 s becomes 2,000,000,000 ms, below the Integer maximum.
    ''' </summary>
    Public Property Ticktime() As Integer
        Get
            Return _Ticktime
        End Get
        Set(value As Integer)
            If value < 10 Then
                MessageBox.Show("Der Mindestwert sind 10 Sekunden", "Abbruch")
                Return
            End If
            If value > 2000000 Then
                MessageBox.Show("Der Höchstwert sind 2.000.000 Sekunden", "Abbruch")
                Return
            End If
            _Ticktime = value
            SetTooltipBuStart()
            SBTimer.Text = "Timerintervall: " & _Ticktime.ToString & " sec"
        End Set
    End Property
#End Region

#Region "Timer"
    ''' <summary>
    ''' Timer downloads pass False so each tick does not bring the output window forward.
    ''' </summary>
    Private Sub TimerEventProcessor(ByVal myObject As Object, ByVal myEventArgs As EventArgs) Handles myTimer.Tick
        DownloadXML(False)
    End Sub

    Private Sub buStartTimer_Click(sender As Object, e As EventArgs) Handles buStartTimer.Click

        If LoggingAktiv = False Then
            Dim antwort As DialogResult = MessageBox.Show("Das Logging ist aktuell noch deaktiviert, soll es aktiviert werden?", "Logging?", MessageBoxButtons.YesNo)
            If antwort = DialogResult.Yes Then
                fS.LoggingUmschalten()
            End If
        End If

        ' One download runs at once, so the first result does not wait a full interval. The
        ' interval is read here: with Ticktime 30 the timer fires every 30000 ms until stopped.
        DownloadXML(False)
        TimerExitFlag = False
        Dim ms As Integer = Ticktime * 1000
        myTimer.Interval = ms
        myTimer.Enabled = True

        ' Starting disables Start and enables Stop. Stopping does the reverse, so only one of the
        ' two is usable at a time.
        buStartTimer.Enabled = Not buStartTimer.Enabled
        buStopTimer.Enabled = Not buStartTimer.Enabled

    End Sub

    Private Sub buStartTimer_MouseUp(sender As Object, e As MouseEventArgs) Handles buStartTimer.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Cancelling the dialog or typing non-numbers makes CInt throw, and the catch reports
            ' it. Numbers out of range are refused inside the Ticktime setter.
            Dim input As String = InputBox("Neues Zeitintervall in Sekunden: ", "Timerintervall", Ticktime.ToString)
            Try
                Ticktime = CInt(input)
            Catch ex As Exception
                MessageBox.Show("Ihre Eingabe läßt sich nicht korrekt interpretieren", "Fehleingabe", MessageBoxButtons.OK)
            End Try
        End If
    End Sub

    Private Sub buStopTimer_Click(sender As Object, e As EventArgs) Handles buStopTimer.Click
        TimerBeenden()
        buStopTimer.Enabled = Not buStopTimer.Enabled
        buStartTimer.Enabled = Not buStopTimer.Enabled
        ' The browser control on the response form is enabled once polling has stopped.
        frmXMLAntwort.fXmlBrowser.Enabled = True
    End Sub

    Private Sub TimerBeenden()
        ' The flag is set before the timer is disabled and stays True until the next start resets
        ' it.
        TimerExitFlag = True
        myTimer.Enabled = False
    End Sub

    Private Sub teDownload_DoubleClick(sender As Object, e As EventArgs) Handles teDownload.DoubleClick
        MessageBox.Show("myTimer.Enabled = " & myTimer.Enabled.ToString)
    End Sub

    Private Sub SetTooltipBuStart()
        ToolTip1.SetToolTip(buStartTimer, "starts the periodical downloadtimer. Intervall is " & Ticktime.ToString & " seconds. Right mousebutton to modifiy the intervall. Attention only restricted functionality.")
    End Sub

    ''' <summary>
    ''' Closing the form stops polling; another window may be active while it polls.
    ''' </summary>
    Private Sub frmAlphaBase_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        TimerBeenden()
    End Sub
#End Region

#Region "Initialisierung"
    Private Sub frmAlphaBase_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Dim xD As XDocument
        Dim ns As XNamespace = XNamespace.Get("")
        Dim elName As XName = ns.GetName("Devices")
        Dim deName As XName = ns.GetName("Device")
        Dim idName As XName = ns.GetName("ID")
        Dim heName As XName = ns.GetName("HEATAREA")
        Dim nrName As XName = ns.GetName("nr")
        Dim taName As XName = ns.GetName("T_TARGET")
        Dim eI As XElement
        Dim dev As XElement
        Dim heat As XElement
        Dim tt As XElement

        ' Builds a sample change document with one device and one heat area target temperature as
        ' the upload text box's starting content.
        xD = New XDocument(New XDeclaration("1.0", "UTF-8", Nothing))
        eI = New XElement(elName)
        dev = New XElement(deName)
        heat = New XElement(idName)
        heat.Add("EZRDON")
        dev.Add(heat)
        heat = New XElement(heName)
        heat.Add(New XAttribute(nrName, "1"))
        tt = New XElement(taName)
        tt.Add("20.2")
        heat.Add(tt)
        dev.Add(heat)
        eI.Add(dev)
        xD.Add(eI)

        With xD
            teXmlInput.Text = .Declaration.ToString & donCRLF & .ToString
            SetTooltipBuStart()
            ' Assigning the property to itself runs the setter, so the tooltip and status bar show
            ' the default 60 seconds at startup.
            Me.Ticktime = Me.Ticktime
        End With

        ComboboxFuellen()

    End Sub

    Private Sub ComboboxFuellen()
        Dim myStringList As String()
        Try
            ' The setting holds semicolon-separated base URLs. An empty setting returns at once
            ' and leaves the combo box unchanged; otherwise the first entry becomes the current
            ' URL.
            Dim URLs As String = My.Settings.url
            If URLs = String.Empty Then Return
            myStringList = URLs.Split(";"c)
            coUrl.Items.Clear()
            coUrl.Items.AddRange(myStringList)
            coUrl.Text = myStringList(0)

        Catch ex As Exception
            FL(ex)
        End Try
    End Sub
#End Region

#Region "Download"
    Private Sub buDownload_Click(sender As System.Object, e As System.EventArgs) Handles buDownload.Click
        DownloadXML(True)
    End Sub

    ''' <summary>
    ''' The chosen radio button decides the file. If none is checked, UrlFile keeps its previous
    ''' value. The document, the response window and the counter are updated only after the download
    ''' and parse both succeed; any failure goes to FL and leaves earlier data in place.
    ''' </summary>
    Private Sub DownloadXML(ByVal AusgabefensterAktiviert As Boolean)
        'Url zun Alpha2 sicher stellen
        Alpha2Data.Url = coUrl.Text

        'URL des Files sicher stellen
        If rbStatic.Checked Then Alpha2Data.UrlFile = Alpha2Data.Url & "/data/static.xml"
        If rbDynamic.Checked Then Alpha2Data.UrlFile = Alpha2Data.Url & "/data/dynamic.xml"
        If rbCyclic.Checked Then Alpha2Data.UrlFile = Alpha2Data.Url & "/data/cyclic.xml"

        Try
            Dim xml As String = xmlIO.Download(Alpha2Data.UrlFile)


            Alpha2Data.xD = XDocument.Parse(xml)

            frmXMLAntwort.ZeigeXML(Alpha2Data.xD, AusgabefensterAktiviert)
            iAnzahlDownloads += 1
            SBDownloads.Text = "Anzahl Downloads: " & iAnzahlDownloads.ToString

        Catch ex As Exception
            FL(ex)
        End Try

    End Sub
#End Region

#Region "Upload"

    ''' <summary>
    ''' The left button uploads only. Any other button also copies the device's reply to the
    ''' clipboard.
    ''' </summary>
    Private Sub buXmlBefehlSenden_MouseDown(sender As Object, e As MouseEventArgs) Handles buXmlBefehlSenden.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            MakeUpload(False)
        Else
            MakeUpload(True)
        End If

    End Sub

    Private Sub MakeUpload(ByVal MitCopyToClipboard As Boolean)
        ' Uploads always go to changes.xml under the current combo box URL, whichever file was
        ' last downloaded.
        Dim url As String = coUrl.Text & "/data/changes.xml"
        Dim xml As String = teXmlInput.Text
        Try
            Dim antwortXml As String = xmlIO.Upload(url, xml)
            iAnzahlUploads += 1
            SBUploads.Text = "Anzahl Uploads: " & iAnzahlUploads.ToString
            MessageBox.Show("Die Daten sind korrekt übermittelt worden. Antwort der Alpha2: " & donCRLF & donCRLF & antwortXml, "Übermittlungsergebnis")
            If MitCopyToClipboard Then
                My.Computer.Clipboard.SetText(antwortXml)
                MessageBox.Show("Antwort wurde in die Zwischenablage kopiert")
            End If

        Catch ex As Exception
            FL(ex)
        End Try

    End Sub
#End Region

#Region "Handles"
    Private Sub MacheCommand(ByVal Was As String)

        ' Commands are built from the parsed document, so the last requested file must be
        ' static.xml, compared case-insensitively. Any other file, or none yet, is refused.
        If Alpha2Data.UrlFile = String.Empty OrElse System.IO.Path.GetFileName(Alpha2Data.UrlFile).ToLower <> "static.xml" Then
            MessageBox.Show("Please download the static.xml first", "Abbruch")
            Return
        End If

        Dim xml As String
        Dim command As New XMLCommand
        If Was = "Targettemperature" Then
            ' "T" and "A" pick the temperature variant inside MacheCommandTemp, for the target and
            ' the actual temperature entries.
            xml = command.MacheCommandTemp(Alpha2Data.xD, "T")
        ElseIf Was = "Mode" Then
            xml = command.MacheCommandModus(Alpha2Data.xD)
        ElseIf Was = "Actualtemperature" Then
            xml = command.MacheCommandTemp(Alpha2Data.xD, "A")
        Else
            MessageBox.Show("Auswahl gibt es nicht")
            Return
        End If
        ' The generated XML replaces the text box content. It is only sent when the upload button
        ' is pressed.
        teXmlInput.Text = xml
    End Sub
    Private Sub coBefehlUpload_SelectedIndexChanged(sender As Object, e As EventArgs) Handles coBefehlUpload.SelectedIndexChanged
        MacheCommand(coBefehlUpload.Text)
        ' Focus moves to the send button so the built command can be sent right away.
        buXmlBefehlSenden.Focus()
    End Sub

#End Region

End Class
