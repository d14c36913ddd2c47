''' <summary>
''' Carries an operation's outcome: a success flag, an error text and optional values of four types,
''' each starting at a sentinel meaning "not set". Ergebnis builds a German message from the set
''' parts, and Save writes the public fields as indented UTF-8 XML.
''' </summary>
<Serializable()>
Public Class RvF
    Public OK As Boolean = True
    Public Fehler As String = String.Empty
    Public WertS As String = String.Empty
    ''' <summary>
    ''' A real value equal to its sentinel (MinValue or the default Date) is left out of Ergebnis.
    ''' </summary>
    Public WertI As Integer = Integer.MinValue
    Public WertD As Double = Double.MinValue
    Public WertDat As Date = Nothing

    Public Function Ergebnis() As String
        Dim ret As String
        If Me.OK Then
            ret = "Die Operation wurde korrekt ausgeführt."
        Else
            ret = "Die Operation wurde nicht korrekt ausgeführt!"
        End If
        ' Each part that is set adds its own line after the status sentence.
        If Me.Fehler <> String.Empty Then
            ret &= donCRLF & Me.Fehler
        End If
        If Me.WertS <> String.Empty Then
            ret &= donCRLF & Me.WertS
        End If
        If Me.WertI <> Integer.MinValue Then
            ret &= donCRLF & "Wert = " & Me.WertI.ToString
        End If
        If Me.WertD <> Double.MinValue Then
            ret &= donCRLF & "Wert = " & Me.WertD.ToString
        End If
        If Me.WertDat <> Nothing Then
            ret &= donCRLF & "Datum = " & Me.WertDat.ToString
        End If
        Return ret
    End Function

    ''' <summary>
    ''' With MitEnter, the text goes on a new line unless WertS is empty; otherwise it is appended
    ''' directly.
    ''' </summary>
    Public Sub AddWertS(ByVal weitererWertS As String, Optional ByVal MitEnter As Boolean = True)
        If MitEnter Then
            If Me.WertS = String.Empty Then
                Me.WertS = weitererWertS
            Else
                Me.WertS &= donCRLF & weitererWertS
            End If
        Else
            Me.WertS &= weitererWertS
        End If
    End Sub

    Public Sub Save(ByVal PfadDateiName As String)
        Dim writer As System.Xml.XmlTextWriter
        Try
            Dim mySerializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(RvF))
            ' Create the writer
            writer = New System.Xml.XmlTextWriter(PfadDateiName, New System.Text.UTF8Encoding())
            writer.Formatting = System.Xml.Formatting.Indented
            ' Serialize the object
            mySerializer.Serialize(writer, Me)
        Catch ex As Exception
            ' Errors are only logged, so the caller gets no sign of a failed save.
            HF.FL(ex)
        Finally
            If Not writer Is Nothing Then
                writer.Close()
            End If
        End Try
    End Sub
End Class
