''' <summary>
''' Builds a semicolon-separated statistics file from the "static.xml" files in one folder. It keeps
''' only files whose first Device ID equals the ID given to the constructor. ExcelGenerieren runs
''' four steps in fixed order: list the files, write a header sized from the first matching file,
''' append one row per matching file, then save. The steps share fields: _DateienL holds the list,
''' _Excel accumulates the output, and _aktXD is the document last loaded by checkXMLDatei, which
''' the row builders read. A failing step stops the chain with False.
''' </summary>
Public Class LogToExcel
    Private _DateiPfad As String
    Private _DateienL As List(Of String)
    Public DateienInsgesamt As Integer
    Private _DateienVerarbeitet As Integer = 0

    Private _Excel As String
    Private _aktXD As XDocument
    Private _IDAlpha2 As String

    Public Dateiname As String

    Public Sub New(ByVal DateiPfad As String, ByVal IDAlpha2S As String)
        _DateiPfad = DateiPfad
        _IDAlpha2 = IDAlpha2S
    End Sub

    ''' <summary>
    ''' An exception that a step does not catch itself, such as one from ExcelHeader, is logged
    ''' here.
    ''' </summary>
    Public Function ExcelGenerieren() As Boolean
        Try
            If Not DateienSuchen() Then Return False
            If Not ExcelHeader() Then Return False
            If Not AlleXMLDateienVerarbeiten() Then Return False
            If Not SchreibExcelDatei() Then Return False
            Return True
        Catch ex As Exception
            HF.FL(ex)
            Return False
        End Try
    End Function

    Private Function DateienSuchen() As Boolean
        Try
            ' Takes paths ending in "static.xml" (case-sensitive), sorted by path, which fixes the
            ' row order; an empty folder makes the header step fail.
            Dim DateienL = From file In My.Computer.FileSystem.GetFiles(_DateiPfad)
                                    Order By file
                                    Where file.ToString.EndsWith("static.xml")
                                    Select file
            _DateienL = DateienL.ToList

            DateienInsgesamt = DateienL.Count
        Catch ex As Exception
            HF.FL(ex)
            Return False
        End Try
        Return True
    End Function

    Private Function ExcelHeader() As Boolean
        Dim ns As XNamespace = ""
        Dim DeviceS As XName = ns + "Devices"
        Dim HEATAREAS As XName = ns + "HEATAREA"

        Dim AnzahlHeatareas As Integer

        ' These four columns match what MacheDeviceKopf writes: ID, raw DATETIME, reformatted
        ' date, SMARTSTART.
        _Excel = "Alpha2_ID;DATETIME;EXCELTIME;SMARTSTART"
        ' There are sixteen columns per heating area, in the order MacheDeviceRaeume writes them:
        ' eleven HEATAREA elements, the nr attribute, then four HEATCTRL values.
        Dim MergeTempl As String = ";HEATAREA_NAME;HEATAREA_MODE;T_ACTUAL;T_ACTUAL_EXT;T_TARGET;HEATAREA_STATE;PROGRAM_SOURCE;PROGRAM_WEEK;PROGRAM_WEEKEND;T_HEAT_DAY;T_HEAT_NIGHT;HEATAREA_NR;HEATCTRL_HEATAREA_NR;INUSE;ACTOR;HEATCTRL_STATE"

        '01.01.2016 Ermittelt werden wie viele Heatareas es gibt Hier wird auch noch unterstellt das nur eine Datei da ist!
        Dim Datei As String = String.Empty
        Dim Gefunden As Boolean = False
        ' The column groups are counted from the first file whose ID matches, so every row assumes
        ' the same number of HEATAREA elements as that file. Without such a file nothing is written.
        For datnr As Integer = 0 To _DateienL.Count - 1
            Datei = _DateienL.Item(datnr)

            If Me.checkXMLDatei(Datei) Then
                Gefunden = True
                Exit For
            End If
        Next
        If Not Gefunden Then Return False

        ' Counts HEATAREA elements at any depth below Devices; two areas give 4 + 2 × 16 = 36
        ' header columns.
        Dim AnzahlHA = From X In _aktXD.Elements(DeviceS).Descendants(HEATAREAS) Select X

        AnzahlHeatareas = AnzahlHA.Count

        For anzahl As Integer = 1 To AnzahlHeatareas
            _Excel &= MergeTempl
        Next

        _Excel &= donCRLF
        Return True
    End Function

    Private Function AlleXMLDateienVerarbeiten() As Boolean
        Dim Datei As String = String.Empty
        ' Reset because the header pass already counted files.
        _DateienVerarbeitet = 0
        Try
            For Each Datei In _DateienL
                If checkXMLDatei(Datei) Then

                    If Not MacheDeviceKopf() Then Return False
                End If
            Next
        Catch ex As Exception
            HF.FL(ex.ToString & donCRLF & "in XML Datei: " & Datei)
            Return False
        End Try

        Return True
    End Function

    Private Function MacheDeviceKopf() As Boolean
        Dim ns As XNamespace = ""
        Dim DeviceS As XName = ns + "Devices"
        Dim DeviceN As XName = ns + "Device"

        Try
            ' SingleOrDefault throws on several Device elements, and with none X is Nothing, so
            ' reading X.DATETIME throws; both cases return False.
            Dim X = (From e In _aktXD.Elements(DeviceS).Elements(DeviceN)
                        Select ID = e.Element("ID").Value, DATETIME = e.Element("DATETIME").Value, SMARTSTART = e.Element("SMARTSTART").Value).SingleOrDefault

            Dim DatVal As String = X.DATETIME
            Try
                ' Parse uses the current culture, so "2016-01-05T14:03:09" becomes "05.01.2016
                ' 14:03:09". An unparsable value gets a fixed placeholder, which keeps the column
                ' count.
                Dim DateT As DateTime = DateTime.Parse(DatVal)
                DatVal = String.Format("{0:dd}", DateT) & "." & String.Format("{0:MM}", DateT) & "." & String.Format("{0:yyy}", DateT) &
                         " " & String.Format("{0:HH}", DateT) & ":" & String.Format("{0:mm}", DateT) & ":" & String.Format("{0:ss}", DateT)

            Catch ex As Exception
                HF.FL(ex)
                DatVal = "01.01.1900 01:01:01"
            End Try

            ' No line break is added here; MacheDeviceRaeume appends the area columns and ends the
            ' row.
            Dim this As String = X.ID & ";" & X.DATETIME & ";" & DatVal & ";" & X.SMARTSTART
            _Excel &= this
            If Not MacheDeviceRaeume() Then Return False
        Catch ex As Exception
            HF.FL(ex)
            Return False
        End Try
        Return True
    End Function

    Private Function MacheDeviceRaeume() As Boolean
        Dim ns As XNamespace = ""
        Dim DeviceS As XName = ns + "Devices"
        Dim HEATAREAS As XName = ns + "HEATAREA"
        Dim HEATCTRLS As XName = ns + "HEATCTRL"

        Try
            ' Each selected element and the nr attribute must exist, since .Value on a missing one
            ' throws.
            Dim XH = From XE In _aktXD.Elements(DeviceS).Descendants(HEATAREAS)
                        Select HEATAREA_NAME = XE.Element("HEATAREA_NAME").Value,
                               HEATAREA_MODE = XE.Element("HEATAREA_MODE").Value,
                               T_ACTUAL = XE.Element("T_ACTUAL").Value,
                               T_ACTUAL_EXT = XE.Element("T_ACTUAL_EXT").Value,
                               T_TARGET = XE.Element("T_TARGET").Value,
                               HEATAREA_STATE = XE.Element("HEATAREA_STATE").Value,
                               PROGRAM_SOURCE = XE.Element("PROGRAM_SOURCE").Value,
                               PROGRAM_WEEK = XE.Element("PROGRAM_WEEK").Value,
                               PROGRAM_WEEKEND = XE.Element("PROGRAM_WEEKEND").Value,
                               T_HEAT_DAY = XE.Element("T_HEAT_DAY").Value,
                               T_HEAT_NIGHT = XE.Element("T_HEAT_NIGHT").Value,
                               HEATAREA_NR_Attribut = XE.Attribute("nr").Value

            For Each X In XH
                Dim this As String = ";" & X.HEATAREA_NAME & ";" & X.HEATAREA_MODE & ";" & X.T_ACTUAL & ";" & X.T_ACTUAL_EXT & ";" & X.T_TARGET & ";" & X.HEATAREA_STATE & ";" & X.PROGRAM_SOURCE &
                    ";" & X.PROGRAM_WEEK & ";" & X.PROGRAM_WEEKEND & ";" & X.T_HEAT_DAY & ";" & X.T_HEAT_NIGHT & ";" & X.HEATAREA_NR_Attribut

                ' Only the first HEATCTRL whose nr equals the area's nr is used; with none, XR1 is
                ' Nothing and the next line throws.
                Dim XR = From XE In _aktXD.Elements(DeviceS).Descendants(HEATCTRLS)
                            Where XE.Attribute("nr") = X.HEATAREA_NR_Attribut
                            Select INUSE = XE.Element("INUSE").Value,
                                ACTOR = XE.Element("ACTOR").Value,
                                HEATCTRL_STATE = XE.Element("HEATCTRL_STATE").Value,
                                HEATCTRL_HEATAREA_NR = XE.Element("HEATAREA_NR").Value

                Dim XR1 = XR.FirstOrDefault
                this = this & ";" & XR1.HEATCTRL_HEATAREA_NR & ";" & XR1.INUSE & ";" & XR1.ACTOR & ";" & XR1.HEATCTRL_STATE
                ' Turns dots into commas in the area columns only, so temperatures read as
                ' decimals in comma-decimal spreadsheets. Dots in names change too, while the date
                ' keeps its dots.
                this = this.Replace(".", ",")
                _Excel &= this
            Next
            _Excel &= donCRLF

        Catch ex As Exception
            HF.FL(ex)
            Return False
        End Try
        Return True
    End Function

    Private Function SchreibExcelDatei() As Boolean
        Try
            ' Dateiname stays readable by the caller after a successful write.
            Me.Dateiname = AppPathDon & HF.DateiNameGenerieren(HF.Zeitstempel.lang) & "_" & _IDAlpha2 & "_Statistik.csv"
            HF.DateiSchreibeRein(Me.Dateiname, _Excel, False)
            Return True
        Catch ex As Exception
            HF.FL(ex)
            Return False
        End Try
    End Function


    Private Function checkXMLDatei(ByVal XMLdat As String) As Boolean
        Dim ns As XNamespace = ""
        Dim DeviceS As XName = ns + "Devices"
        Dim DeviceN As XName = ns + "Device"
        Dim ID As XName = ns + "ID"

        ' Counts before loading, so files that do not match still advance the progress number.
        _DateienVerarbeitet += 1


        ' Replaces _aktXD even on a mismatch; callers read it only after True.
        _aktXD = XDocument.Load(XMLdat)

        ' Only the first Device's ID is checked; First throws when there is no Device, and the
        ' caller gets that exception.
        Dim IDtmp = (From e In _aktXD.Elements(DeviceS).Elements(DeviceN)
                                Select e.Elements(ID).Value).First

        If IDtmp = _IDAlpha2 Then
            fS.SBStatistikAnzahl.Text = "Export: " & _DateienVerarbeitet.ToString & " / " & DateienInsgesamt.ToString

            ' Every 100th counted file lets the UI handle pending messages, so the status text
            ' repaints.
            If _DateienVerarbeitet Mod 100 = 0 Then System.Windows.Forms.Application.DoEvents()
            Return True
        Else
            Return False
        End If
    End Function

End Class
