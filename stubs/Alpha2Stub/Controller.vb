' Stand-in for the heating controller (a device, which is not rebuilt). It serves on this machine,
' as 127.0.0.1 and as localhost, the state loaded at start from Alpha2Stub.xml beside it:
' GET /data/static.xml, /data/dynamic.xml and /data/cyclic.xml answer with it and DATETIME set to
' now; POST /data/changes.xml sets each value it carries on the HEATAREA of the same nr and answers
' with the changed document.
' Start: mono Alpha2Stub.exe [port], the port of the program's url setting (8088 by default).
Public Class Controller
    Private ReadOnly _listener As New System.Net.HttpListener
    Private ReadOnly _zustand As XDocument

    Public Sub New(ByVal port As Integer, ByVal datei As String)
        _zustand = XDocument.Load(datei)
        _listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        _listener.Prefixes.Add("http://localhost:" & port & "/")
    End Sub

    Public Shared Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8088)
        Dim ctl As New Controller(port, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Alpha2Stub.xml"))
        ctl.Start()
        Console.WriteLine("Alpha2 stand-in on http://127.0.0.1:" & port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start()
        _listener.Start()
        Dim t As New Threading.Thread(AddressOf Bedienen)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        _listener.Close()
    End Sub

    Private Sub Bedienen()
        While _listener.IsListening
            Dim ctx As System.Net.HttpListenerContext
            Try
                ctx = _listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Dim status As Integer = 200
            Dim antwort As String = String.Empty
            SyncLock _zustand
                Select Case ctx.Request.HttpMethod & " " & ctx.Request.Url.AbsolutePath
                    Case "GET /data/static.xml", "GET /data/dynamic.xml", "GET /data/cyclic.xml"
                        antwort = Zustand()
                    Case "POST /data/changes.xml"
                        Try
                            Aendern(XDocument.Load(ctx.Request.InputStream))
                            antwort = Zustand()
                        Catch ex As Xml.XmlException
                            status = 400
                        End Try
                    Case Else
                        status = 404
                End Select
            End SyncLock
            Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(antwort)
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        End While
    End Sub

    Private Function Zustand() As String
        _zustand.Root.Element("Device").SetElementValue("DATETIME", Now.ToString("yyyy-MM-ddTHH:mm:ss"))
        Return _zustand.Declaration.ToString & vbCrLf & _zustand.ToString
    End Function

    Private Sub Aendern(ByVal befehl As XDocument)
        For Each bereich As XElement In befehl.Descendants("HEATAREA")
            Dim ziel As XElement = _zustand.Descendants("HEATAREA").FirstOrDefault(Function(h) h.@nr = bereich.@nr)
            If ziel Is Nothing Then Continue For
            For Each wert As XElement In bereich.Elements()
                ziel.SetElementValue(wert.Name, wert.Value)
            Next
        Next
    End Sub
End Class
