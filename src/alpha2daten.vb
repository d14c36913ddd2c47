''' <summary>
''' Holds two address strings and an XML document, rendered by XMLasString as declaration, line
''' break, then body.
''' </summary>
Public Class Alpha2Daten
    Public Property Url As String
    Public Property UrlFile As String
    Public Property xD As Xml.Linq.XDocument

    Public ReadOnly Property XMLasString As String
        Get
            XMLasString = xD.Declaration.ToString & donCRLF & xD.ToString()
        End Get
    End Property
End Class
