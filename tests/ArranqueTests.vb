Imports Ventana = MeteoWatcherIII.MeteoWatcherIII

<Collection("Estacion")>
Public Class ArranqueTests
    Private ReadOnly E As Estacion

    Public Sub New(ByVal estacion As Estacion)
        E = estacion
    End Sub

    <Fact>
    Public Sub SinEstacionAvisaYDejaLosControlesDeshabilitados()
        ' VentanaSinEstacion has already checked the "port does not exist" message and returns the
        ' window still open.
        Dim otra As Ventana = E.VentanaSinEstacion()
        E.Espera(Function() otra.Visible)
        E.Ejecuta(Sub()
                      Assert.Equal("Version: 3.0.6", otra.bxVersion.Text)
                      ' Without a station the window opens on Configura, and the controls that
                      ' depend on the station stay disabled.
                      Assert.Same(otra.Configura, otra.Pestañas.SelectedTab)
                      Assert.False(otra.btnGrafica.Enabled)
                      Assert.False(otra.btnSalvarAlertas.Enabled)
                      Assert.False(otra.udHumedad.Enabled)
                      otra.Hide()
                  End Sub)
    End Sub

    <Fact>
    Public Sub LaVentanaSeCreaConElMesDelante()
        E.Ejecuta(Sub()
                      Dim cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                      ' Building the window under en-US, which writes dates month first, must not
                      ' throw; the culture is restored afterwards.
                      Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                      Try
                          Call New Ventana().Dispose()
                      Finally
                          Threading.Thread.CurrentThread.CurrentCulture = cultura
                      End Try
                  End Sub)
    End Sub

    <Fact>
    Public Sub ConEstacionMuestraSuModeloYSuConfiguracion()
        E.Ejecuta(Sub()
                      ' Hardware and firmware are taken from the station's answer to "v",
                      ' "1M:Arduino-UNO/F:1.2/".
                      Assert.Equal("Arduino-UNO", E.Form.bxHardware.Text)
                      Assert.Equal("1.2", E.Form.bxFirmware.Text)
                      Assert.True(E.Form.btnGuardarConfig.Enabled)
                      Assert.True(E.Form.tbCalentador.Enabled)
                  End Sub)
        Assert.Contains("Terminada configuracion inicial", E.Traza())
        ' "vx" asks for the version and "rx" for the configuration frame during the initial setup.
        Assert.Contains("vx", E.Comandos())
        Assert.Contains("rx", E.Comandos())
    End Sub

    <Fact>
    Public Sub ElIniDaElValorPorDefectoLoGuardaYLeeLoGuardado()
        ' Writes directly to the same INI file that the window reads.
        Dim ini As New MeteoWatcherIII.IniFile(System.IO.Path.Combine(E.Datos, "MeteoWatcherIII.ini"))
        ini.WriteValue("Prueba", "Texto", "hola")
        ini.WriteValue("Prueba", "Malo", "no es número")
        ini.WriteValue("Prueba", "Malo2", "no es número")
        E.Ejecuta(Sub()
                      ' A missing key returns the default and also writes it, so the next read
                      ' finds 2.5 and ignores the new default 7.
                      Assert.Equal(2.5!, E.Form.config_valor("Prueba", "Falta", 2.5!))
                      ' The stored text "2,5" shows that the value is written with a comma as its
                      ' decimal separator.
                      Assert.Equal("2,5", ini.ReadValue("Prueba", "Falta"))
                      Assert.Equal(2.5!, E.Form.config_valor("Prueba", "Falta", 7))
                      Assert.True(E.Form.config_logico("Prueba", "Logico", True))
                      Assert.Equal("True", ini.ReadValue("Prueba", "Logico"))
                      ' Text that is not a number or a boolean gives back the caller's default.
                      Assert.Equal(3.0!, E.Form.config_valor("Prueba", "Malo", 3))
                      Assert.False(E.Form.config_logico("Prueba", "Malo2", False))
                      Assert.Equal("hola", E.Form.config_string("Prueba", "Texto", "otro"))
                  End Sub)
        ini.WriteValue("Prueba", "Texto", "adiós")
        Assert.Equal("adiós", ini.ReadValue("Prueba", "Texto"))
        ' A section that does not exist reads as an empty string.
        Assert.Equal("", ini.ReadValue("Otra", "Texto"))
    End Sub
End Class
