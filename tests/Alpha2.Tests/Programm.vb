' Runs the program as its Sub Main does, on a thread of its own, against the controller's
' stand-in on a free port; the tests run their steps on the program's thread through Ui.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Programm
    Implements IDisposable

    Public ReadOnly Url As String
    Private ReadOnly _stub As Alpha2Stub.Controller
    Private ReadOnly _thread As New Threading.Thread(AddressOf donProjectStart.Main)

    Public Sub New()
        Dim frei As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        frei.Start()
        Dim port As Integer = CType(frei.LocalEndpoint, Net.IPEndPoint).Port
        frei.Stop()
        Url = "http://127.0.0.1:" & port
        _stub = New Alpha2Stub.Controller(port, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Alpha2Stub.xml"))
        _stub.Start()

        Dim ordner As String = Path.Combine(Path.GetTempPath(), "Alpha2Tests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(ordner)
        AppPathDon = ordner & Path.DirectorySeparatorChar
        FehlerLogDatei = AppPathDon & "Alpha2_Fehler.txt"
        LoggingPath = AppPathDon & "Logging"
        LoggingAktiv = False

        fS = Nothing
        _thread.SetApartmentState(Threading.ApartmentState.STA)
        _thread.Start()
        Dim bis As Date = Now.AddSeconds(30)
        While Not (fS IsNot Nothing AndAlso fS.IsHandleCreated AndAlso Ui(Function() fS.MdiChildren.Length) > 0)
            If Now > bis Then Throw New TimeoutException("Das Hauptfenster kam nicht")
            Threading.Thread.Sleep(100)
        End While
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(fS.Invoke(f), T)
    End Function

    Public Sub Ui(ByVal a As Action)
        fS.Invoke(a)
    End Sub

    ''' <summary>The first control panel.</summary>
    Public ReadOnly Property Panel As frmAlphaBase
        Get
            Return Ui(Function() fS.MdiChildren.OfType(Of frmAlphaBase).First)
        End Get
    End Property

    Public Function Beendet() As Boolean
        Return _thread.Join(10000)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The next start in this test process registers its own handler.
        RemoveHandler Application.ThreadException, AddressOf fS.GlobalerExceptionHandler
        If _thread.IsAlive Then
            Ui(Sub() fS.Close())
            Beendet()
        End If
        _stub.Stop()
    End Sub
End Class
