Imports System.Net.Sockets

<Collection("Estacion")>
Public Class VentanaTests
    Private ReadOnly E As Estacion

    Public Sub New(ByVal estacion As Estacion)
        E = estacion
    End Sub

    ''' <summary>
    ''' Runs the start's second half (Inicializa's tick), waits for it to end and stops Muestreo
    ''' again, which the tick restarts.
    ''' </summary>
    Private Sub Inicializa()
        E.Publica(Sub() E.Metodo("Inicializa_Tick", Nothing, EventArgs.Empty))
        E.Termina()
        ' Stopping Muestreo keeps its timer from starting readings on the shared form after this
        ' helper returns.
        E.Ejecuta(Sub() E.Form.Muestreo.Stop())
    End Sub

    <Fact>
    Public Sub LasActualizacionesSeAvisanSoloSiSonMasNuevas()
        Dim web As String = Path.Combine(E.Carpeta, "web")
        Dim versiones As String = Path.Combine(web, "utilidades", "MWIII", "versiones.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(versiones))
        ' The served file offers firmware 1.3 and software 3.1.0, read by the form from a local
        ' python3 http.server on port 80.
        File.WriteAllText(versiones, "4F:1.3/S:3.1.0/")
        Dim servidor As Process = E.Proceso("python3", "-m http.server 80 --bind 127.0.0.1 --directory " & web)
        ' A refused connection throws SocketException and counts as not ready, so the tick starts
        ' only once the server accepts connections.
        E.Espera(Function()
                     Try
                         Using cliente As New TcpClient("127.0.0.1", 80)
                             Return True
                         End Using
                     Catch ex As SocketException
                         Return False
                     End Try
                 End Function)
        E.Ejecuta(Sub() E.Form.chkUpdates.Checked = True)
        E.Publica(Sub() E.Metodo("Inicializa_Tick", Nothing, EventArgs.Empty))
        ' One message per newer version is expected, firmware first and then software, and each is
        ' also written to the trace.
        Assert.Equal("Hay disponible una nueva versión del Firmware :  1.3" & vbCrLf & "puede descargarla desde http://www.mwiii-updates.example/utilidades/MWIII/MeteoWatcherIII.html", E.Mensaje())
        Assert.StartsWith("Hay disponible una nueva versión del Software :  3.1.0", E.Mensaje())
        Assert.Contains("Existe nueva versión de Firmware", E.Traza())
        Assert.Contains("Existe nueva versión de Software", E.Traza())

        File.WriteAllText(versiones, "4F:1.2/S:3.0.6/")
        ' Inicializa then runs with lower versions served and again after the server is killed and
        ' has exited, and the tick must end in both cases.
        Inicializa()
        servidor.Kill()
        servidor.WaitForExit()
        Inicializa()
        ' Cleared so later starts on the shared form do not query updates.
        E.Ejecuta(Sub() E.Form.chkUpdates.Checked = False)
    End Sub

    <Fact>
    Public Sub MinimizadaVaALaBandejaYElDobleClicLaDevuelve()
        ' Without a window manager Xvfb does not minimize a window, so the tray is reached as at a
        ' start with the Mini option.
        E.Ejecuta(Sub() E.Form.chkMini.Checked = True)
        ' Inicializa applies chkMini as a start would, putting the form in the tray and out of the
        ' taskbar.
        Inicializa()
        E.Ejecuta(Sub()
                      Assert.True(E.Form.MWIII_Icon.Visible)
                      Assert.False(E.Form.ShowInTaskbar)
                      ' The double-click handler is called directly and must restore the Normal
                      ' state, hide the icon and show the taskbar entry again.
                      E.Metodo("MWIII_Icon_DoubleClick", Nothing, EventArgs.Empty)
                      Assert.Equal(FormWindowState.Normal, E.Form.WindowState)
                      Assert.False(E.Form.MWIII_Icon.Visible)
                      Assert.True(E.Form.ShowInTaskbar)
                      E.Form.chkMini.Checked = False
                  End Sub)
    End Sub

    <Fact>
    Public Sub SinEnlaceAvisaQueReiniciaYLuegoQueSeRecupera()
        E.Lecturas()
        ' With the station stopped, the posted reading cannot get a frame and the date and time
        ' boxes must show Reiniciando and Comunicación.
        E.ParaEstacion()
        E.Publica(Sub() E.Metodo("procesa_trama_telemetria", Nothing, EventArgs.Empty))
        E.Espera(Function() E.Form.bxDia.Text = "Reiniciando" AndAlso E.Form.bxHora.Text = "Comunicación", 30)
        E.IniciaEstacion()
        ' Once the station is back, the date box must change to Recuperada, and the trace must
        ' record the port being disconnected.
        E.Espera(Function() E.Form.bxDia.Text = "Recuperada", 30)
        E.Termina()
        Assert.Contains("Ard - Desconectando puerto", E.Traza())
    End Sub
End Class
