''' <summary>Baut aus der static.xml einen Befehl mit einem Wert für jeden Heizbereich der Alpha 2.</summary>
Public Class XMLCommand

    ''' <summary>Art "T" nimmt T_TARGET, "A" T_ACTUAL.</summary>
    Public Function MacheCommandTemp(ByVal xD As XDocument, ByVal Art As String) As String
        Return MacheCommand(xD, If(Art = "T", "T_TARGET", "T_ACTUAL"))
    End Function

    Public Function MacheCommandModus(ByVal xD As XDocument) As String
        Return MacheCommand(xD, "HEATAREA_MODE")
    End Function

    Private Function MacheCommand(ByVal xD As XDocument, ByVal Feld As String) As String
        Dim dev As XElement = xD.<Devices>.<Device>.First
        Dim befehl As New Alpha2Daten
        befehl.xD = <?xml version="1.0" encoding="UTF-8"?>
                    <Devices>
                        <Device>
                            <ID><%= dev.<ID>.Value %></ID>
                            <%= From h In dev.<HEATAREA> Select <HEATAREA nr=<%= h.@nr %>><%= New XElement(Feld, h.Element(Feld).Value) %></HEATAREA> %>
                        </Device>
                    </Devices>
        Return befehl.XMLasString
    End Function
End Class
