Imports System.Reflection
Imports System.Threading
Imports Ventana = MeteoWatcherIII.MeteoWatcherIII

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<CollectionDefinition("Estacion")>
Public Class EstacionCollection
    Implements ICollectionFixture(Of Estacion)
End Class

''' <summary>
''' Runs the station and SMTP stand-ins, and one MeteoWatcherIII connected to the station as
''' COM3, on a UI thread of its own. The timers keep running, except Muestreo: a test takes a
''' reading with Lectura(), which runs its Tick handler.
''' </summary>
Public Class Estacion
    Implements IDisposable

    Public Shared ReadOnly Raiz As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "mwiii-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Datos As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "MeteoWatcherIII")
    Public ReadOnly Correo As String
    Public Form As Ventana
    Private Bomba As Control
    Private Fallo As Exception
    Private Pendientes As Integer
    Private Socat As Process
    Private ReadOnly Smtp As Process

    Public Sub New()
        Directory.CreateDirectory(Carpeta)
        Directory.SetCurrentDirectory(Carpeta)
        Correo = Path.Combine(Carpeta, "correo")
        Directory.CreateDirectory(Datos)
        File.WriteAllText(Path.Combine(Datos, "MeteoWatcherIII.ini"), "[ComPort]" & vbLf & "ComPort=3" & vbLf)
        Dim listo As New ManualResetEvent(False)
        Dim hilo As New Thread(Sub()
                                   ' An exception on this thread is kept for the test that waits, not left to end the application.
                                   AddHandler Application.ThreadException, Sub(o, a) Fallo = a.Exception
                                   Bomba = New Control()
                                   Bomba.CreateControl()
                                   listo.Set()
                                   Application.Run()
                               End Sub)
        hilo.IsBackground = True
        hilo.Start()
        listo.WaitOne()
        Lecturas()
        IniciaEstacion()
        Smtp = Proceso("mono", Stub("Smtp") & " 2525 " & Correo & " " & Path.Combine(Raiz, "stubs", "Smtp", "localhost.pfx") & " stand-in")
        Form = Ejecuta(Function() New Ventana())
        ' The reader thread never returns; as a background thread it lets the test run end.
        Campo(Of Thread)("leer_Arduino").IsBackground = True
        Ejecuta(Sub() Form.Show())
        Espera(Function() Form.bxHora.Text.Contains(":"), 60)
        Ejecuta(Sub() Form.Muestreo.Stop())
    End Sub

    Public Shared Function Stub(ByVal nombre As String) As String
        Return Path.Combine(Raiz, "stubs", nombre, "bin", "Debug", "net48", nombre & ".exe")
    End Function

    Public Function Proceso(ByVal programa As String, ByVal argumentos As String) As Process
        Return Process.Start(New ProcessStartInfo(programa, argumentos) With {.UseShellExecute = False, .WorkingDirectory = Carpeta})
    End Function

    Public Sub IniciaEstacion()
        Socat = Proceso("socat", "PTY,link=COM3,raw,echo=0 ""EXEC:mono " & Stub("Station") & " lecturas.txt estacion.log""")
        Espera(Function() File.Exists(Path.Combine(Carpeta, "COM3")), 10)
    End Sub

    Public Sub ParaEstacion()
        Socat.Kill()
        Socat.WaitForExit()
    End Sub

    ''' <summary>Writes the station's readings file: the values given over calm, dry, dark ones.</summary>
    Public Sub Lecturas(ParamArray valores As String())
        Dim tabla As New Dictionary(Of String, String) From {
            {"C", "18.5"}, {"T", "12.3"}, {"H", "65"}, {"R", "5.9"}, {"A", "120"}, {"L", "3"}, {"S", "-22.4"},
            {"G", "4"}, {"Y", "0"}, {"D", "0"}, {"P", "0"}, {"O", "0"}}
        Dim extra As New List(Of String)
        For Each v As String In valores
            If v.StartsWith("raw=") Then extra.Add(v) Else tabla(v.Split("="c)(0)) = v.Split("="c)(1)
        Next
        Dim lineas As New List(Of String)(extra)
        For Each par In tabla
            lineas.Add(par.Key & "=" & par.Value)
        Next
        File.WriteAllLines(Path.Combine(Carpeta, "lecturas.txt"), lineas)
    End Sub

    ''' <summary>Takes one reading as a Muestreo tick does.</summary>
    Public Sub Lectura()
        Ejecuta(Sub() Metodo("procesa_trama_telemetria", Nothing, EventArgs.Empty))
    End Sub

    ''' <summary>The commands the station got since the mark, as "cmdx" lines.</summary>
    Public Function Comandos(Optional ByVal desde As Integer = 0) As List(Of String)
        Dim lineas = Lee(Path.Combine(Carpeta, "estacion.log")).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Return lineas.Skip(desde).Select(Function(l) l.Split(" "c)(1)).ToList()
    End Function

    Public Function Traza() As String
        Return Lee(Campo(Of String)("LogName"))
    End Function

    Public Function Ini() As String
        Return Lee(Path.Combine(Datos, "MeteoWatcherIII.ini"))
    End Function

    Public Shared Function Lee(ByVal fichero As String) As String
        ' Read by another process: Mono refuses a second handle on a file the program writes.
        fichero = fichero.Replace("\", "/")
        If Not File.Exists(fichero) Then Return ""
        Using cat As Process = Process.Start(New ProcessStartInfo("cat", """" & fichero & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
            Return cat.StandardOutput.ReadToEnd()
        End Using
    End Function

    Public Function Campo(Of T)(ByVal nombre As String, Optional ByVal objeto As Object = Nothing) As T
        objeto = If(objeto, Form)
        Return CType(objeto.GetType().GetField(nombre, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(objeto), T)
    End Function

    Public Function Metodo(ByVal nombre As String, ParamArray argumentos As Object()) As Object
        Return GetType(Ventana).GetMethod(nombre, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Form, argumentos)
    End Function

    ''' <summary>Runs on the UI thread and waits for it.</summary>
    Public Sub Ejecuta(ByVal accion As Action)
        Ejecuta(Function()
                    accion()
                    Return True
                End Function)
    End Sub

    Public Function Ejecuta(Of T)(ByVal funcion As Func(Of T)) As T
        Dim resultado As IAsyncResult = Bomba.BeginInvoke(funcion)
        If Not resultado.AsyncWaitHandle.WaitOne(90000) Then Throw New TimeoutException("La ventana no responde", Fallo)
        Return CType(Bomba.EndInvoke(resultado), T)
    End Function

    ''' <summary>Opens a tab as a person does; Configura and Alertas read the station's configuration.</summary>
    Public Sub Abre(ByVal pestaña As TabPage)
        Ejecuta(Sub() Form.Pestañas.SelectedTab = pestaña)
    End Sub

    ''' <summary>Presses a button of the open tab; without waiting, for one that opens a modal box.</summary>
    Public Sub Pulsa(ByVal boton As Button, Optional ByVal espera As Boolean = True)
        If espera Then Ejecuta(Sub() boton.PerformClick()) Else Publica(Sub() boton.PerformClick())
    End Sub

    ''' <summary>Restores the station's factory configuration with btnResetConfig.</summary>
    Public Sub Fabrica()
        Abre(Form.Configura)
        Pulsa(Form.btnResetConfig)
    End Sub

    ''' <summary>Runs on the UI thread without waiting, for what opens a modal box.</summary>
    Public Sub Publica(ByVal accion As Action)
        Interlocked.Increment(Pendientes)
        Bomba.BeginInvoke(Sub()
                              Try
                                  accion()
                              Finally
                                  Interlocked.Decrement(Pendientes)
                              End Try
                          End Sub)
    End Sub

    ''' <summary>Waits for what Publica started to end.</summary>
    Public Sub Termina(Optional ByVal segundos As Integer = 20)
        Espera(Function() Pendientes = 0, segundos)
    End Sub

    Public Sub Espera(ByVal condicion As Func(Of Boolean), Optional ByVal segundos As Integer = 20)
        Dim limite As Date = Date.Now.AddSeconds(segundos)
        Do Until Ejecuta(condicion)
            If Date.Now > limite Then Throw New TimeoutException("Condición no cumplida en " & segundos & " s", Fallo)
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Waits for the next message box or file dialog (the framework's own forms), returns it open.</summary>
    Public Function Modal(Optional ByVal segundos As Integer = 20) As Form
        Dim abierto As Form = Nothing
        Espera(Function()
                   abierto = Application.OpenForms.Cast(Of Form).FirstOrDefault(AddressOf EsCaja)
                   Return abierto IsNot Nothing
               End Function, segundos)
        Return abierto
    End Function

    Private Shared Function EsCaja(ByVal f As Form) As Boolean
        Return f.Visible AndAlso f.GetType().Namespace = "System.Windows.Forms"
    End Function

    ''' <summary>Waits for the next message box, closes it and returns its text.</summary>
    Public Function Mensaje(Optional ByVal segundos As Integer = 20) As String
        Dim caja As Form = Modal(segundos)
        Dim texto As String = Campo(Of String)("msgbox_text", caja)
        Ejecuta(Sub() caja.Close())
        ' What opened it goes on: wait for its end, or for the next box it opens.
        Espera(Function() Pendientes = 0 OrElse Application.OpenForms.Cast(Of Form).Any(Function(f) f IsNot caja AndAlso EsCaja(f)))
        Return texto
    End Function

    ''' <summary>Starts a second window with no station behind it: the INI file's port is one with no device.</summary>
    Public Function VentanaSinEstacion() As Ventana
        Dim fichero As String = Path.Combine(Datos, "MeteoWatcherIII.ini")
        ' Nor a CSV: the connected window may hold today's open.
        Dim antes As String = Ini()
        File.WriteAllText(fichero, antes.Replace("ComPort=3", "ComPort=9").Replace("CSV=True", "CSV=False"))
        Thread.Sleep(1100) ' its trace log is named by the second
        Dim otra As Ventana = Ejecuta(Function() New Ventana())
        Publica(Sub() otra.Show())
        Dim texto As String = Mensaje()
        File.WriteAllText(fichero, Ini().Replace("ComPort=9", "ComPort=3").Replace("CSV=False", If(antes.Contains("CSV=True"), "CSV=True", "CSV=False")))
        Assert.Equal("El puerto COM9 no existe", texto)
        Return otra
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Smtp.Kill()
        Socat.Kill()
    End Sub
End Class

