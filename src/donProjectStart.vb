''' <summary>Start des Programms und die Werte, die alle Teile gemeinsam nutzen.</summary>
Public Module donProjectStart
    Public Const donCRLF As String = vbCrLf
    ''' <summary>Das Hauptfenster.</summary>
    Public fS As frmMDI
    ''' <summary>Alle Fehler seit dem Start, durchnummeriert.</summary>
    Public FehlerSB As New System.Text.StringBuilder
    ''' <summary>Verzeichnis des Programms, endet mit dem Pfadtrenner.</summary>
    Public AppPathDon As String = AppDomain.CurrentDomain.BaseDirectory
    Public FehlerLogDatei As String = AppPathDon & "Alpha2_Fehler.txt"
    Public LoggingAktiv As Boolean = False
    ''' <summary>Verzeichnis der geloggten Downloads.</summary>
    Public LoggingPath As String = AppPathDon & "Logging"

    Public Sub Main()
        Application.EnableVisualStyles()
        fS = New frmMDI
        AddHandler Application.ThreadException, AddressOf fS.GlobalerExceptionHandler
        Application.Run(fS)
    End Sub

    ''' <summary>Beendet das Programm, mit Fehler mit dem Exitcode 1.</summary>
    Public Sub ProgrammEnde(ByVal MitFehler As Boolean)
        If MitFehler Then Environment.ExitCode = 1
        Application.Exit()
    End Sub
End Module
