' Shows an XML document in one shared form instance. ZeigeXML creates and opens the form when none
' is visible, then passes the document to xmlAnzeigen, which fills the text field and a line
' comparing device time with PC time. The button saves the document shown last to a file and opens
' it with the program associated with that file.
Imports System.Xml

Public Class frmXMLAntwort
    Inherits Alpha2.frmMaster

    Public Shared fXmlBrowser As frmXMLAntwort
    Private _aktXDocument As Xml.Linq.XDocument

    Public Shared Sub ZeigeXML(ByVal Xd As Xml.Linq.XDocument, ByVal FormAenderbar As Boolean)
        If fXmlBrowser Is Nothing OrElse Not fXmlBrowser.Visible Then
            fXmlBrowser = Nothing
            fXmlBrowser = New frmXMLAntwort()
            F.ShowWindow(fXmlBrowser, True)
        End If

        fXmlBrowser.xmlAnzeigen(Xd)
        ' Enabled is set on every call, so the last caller decides whether the form reacts to
        ' input.
        fXmlBrowser.Enabled = FormAenderbar
    End Sub

    Public Sub xmlAnzeigen(ByVal Xd As Xml.Linq.XDocument)
        'XMLNamespace
        Dim nSpace = Xml.Linq.XNamespace.Get("")
        Dim Devices As XName = nSpace.GetName("Devices")
        Dim Device As XName = nSpace.GetName("Device")
        Dim datetime As XName = nSpace.GetName("DATETIME")

        ' Kept so that showXMLinBrowser saves the document shown last.
        _aktXDocument = Xd

        Try
            'XML Document als String umwandeln
            teOutput.Text = If(Xd.Declaration Is Nothing, "", Xd.Declaration.ToString & donCRLF) & Xd.ToString
        Catch ex As Exception
            HF.FL(ex)
        End Try

        Dim jetzt As Date = Now
        ' Builds the local time as year-month-dayThour:minute:second.milliseconds, for comparison
        ' with the device's DATETIME text.
        Dim Zeitstring As String = String.Format("{0:yyy}-", jetzt) & String.Format("{0:MM}-", jetzt) & String.Format("{0:dd}T", jetzt) & String.Format("{0:HH}:", jetzt) & String.Format("{0:mm}:", jetzt) & String.Format("{0:ss}.", jetzt) & String.Format("{0:fff}", jetzt)
        Try
            ' If there is no DATETIME element under Devices/Device, Value is Nothing and ToString
            ' throws, so the catch shows only the PC time.
            Dim zeit As String = Xd.Elements(Devices).Elements(Device).Elements(datetime).Value.ToString
            teZeitStempel.Text = "Alpha2 Zeit: " & zeit & " / PC Zeit: " & Zeitstring
        Catch ex As Exception
            teZeitStempel.Text = "PC Zeit: " & Zeitstring
        End Try
    End Sub

#Region "Formhandling"
    Private Sub frmXMLAntwort_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

#End Region

    Private Sub showXMLinBrowser()
        Try
            Dim Datei As String = AppPathDon & "actual_static.xml"
            _aktXDocument.Save(Datei)
            ' Opens the file with whatever program the system has associated with .xml.
            F.OeffneProgrammMitDatei(Datei, "")
        Catch ex As Exception
            HF.FL(ex)
        End Try
    End Sub
    Private Sub buBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buBrowser.Click
        showXMLinBrowser()
    End Sub
End Class
