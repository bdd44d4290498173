''' <summary>
''' Exercises the station's reading path: each test queues frames through the shared Estacion
''' fixture, has the form process them with Lectura, and then checks the form's boxes and colours,
''' the space-separated .dat fields, the rows appended to the CSV and the commands sent back.
''' Comandos is sampled before an action so that Comandos(marca) compares only what that action
''' sent. Tests that change the heater or the anemometer settings put them back at the end, since
''' every test shares one form.
''' </summary>
<Collection("Estacion")>
Public Class LecturasTests
    Private ReadOnly E As Estacion

    Public Sub New(ByVal estacion As Estacion)
        E = estacion
    End Sub

    Private Function Dat() As String()
        ' Splitting on spaces with empty entries dropped makes indexes count fields, so
        ' Skip(4).Take(5) is the fifth to ninth fields.
        Return File.ReadAllText(Path.Combine(E.Datos, "MeteoWatcherIII.dat")).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Sub Anemometro(ByVal ticks As Integer, ByVal radio As Integer, ByVal factor As Decimal)
        E.Ejecuta(Sub()
                      E.Form.udTicks.Value = ticks
                      E.Form.udRadio.Value = radio
                      E.Form.udFactor.Value = factor
                  End Sub)
    End Sub

    <Fact>
    Public Sub DosTiemposDistintosSeMuestranConSusColoresEnElDatYEnElCsv()
        E.Fabrica()
        Anemometro(2, 70, 3.9D)
        E.Ejecuta(Sub() E.Form.chkCSV.Checked = True)
        E.Pulsa(E.Form.btnGuardarConfig)
        ' The CSV's row count is taken before any reading, so only rows added by this test are
        ' examined later.
        Dim csv As String = E.Campo(Of String)("CsvName")
        Dim filas As Integer = Estacion.Lee(csv).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length

        E.Lecturas()
        E.Lectura()
        E.Ejecuta(Sub()
                      ' Boxes show a decimal comma, while the .dat below writes a point for the
                      ' same 12.3.
                      Assert.Equal("12,3", E.Form.bxTemp.Text)
                      Assert.Equal(Color.LightGreen, E.Form.bxHum.BackColor)
                      Assert.Equal(Color.LightGreen, E.Form.bxRocio.BackColor)
                      Assert.Equal("Seco", E.Form.bxLluvia.Text)
                      Assert.Equal("Oscuro", E.Form.bxClaridad.Text)
                      Assert.Equal("Despejado", E.Form.bxCielo.Text)
                      Assert.Equal(Color.LightGreen, E.Form.bxCielo.BackColor)
                      Assert.Equal("12,4", E.Form.bxAnemometro.Text)
                      Assert.Equal("Calma", E.Form.bxViento.Text)
                  End Sub)
        ' With default frames the fourth of these .dat fields, 12.4, matches the anemometer box
        ' above.
        Assert.Equal({"-22.4", "12.3", "18.5", "12.4", "65"}, Dat().Skip(4).Take(5))

        ' Overrides H, R, A, L, S and G in one frame so the humidity, dew point, rain, light, sky
        ' and wind boxes all change state in a single reading.
        E.Lecturas("H=95", "R=11.5", "A=800", "L=600", "S=-5", "G=20")
        E.Lectura()
        E.Ejecuta(Sub()
                      Assert.Equal(Color.LightCoral, E.Form.bxHum.BackColor)
                      Assert.Equal(Color.LightCoral, E.Form.bxRocio.BackColor)
                      Assert.Equal("Lluvia", E.Form.bxLluvia.Text)
                      Assert.Equal(Color.LightCoral, E.Form.bxLluvia.BackColor)
                      Assert.Equal("Luminoso", E.Form.bxClaridad.Text)
                      Assert.Equal("Nublado", E.Form.bxCielo.Text)
                      Assert.Equal("Fuerte", E.Form.bxViento.Text)
                  End Sub)
        Assert.Equal({"-5.0", "12.3", "18.5", "61.8", "95"}, Dat().Skip(4).Take(5))
        ' Two new rows are expected, one per reading, and the second holds the overridden values
        ' with decimal commas from its third field on.
        Dim nuevas = Estacion.Lee(csv).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Skip(filas).ToArray()
        Assert.Equal(2, nuevas.Length)
        Assert.Equal({"-5", "12,3", "18,5", "95", "11,5", "800", "600"}, nuevas(1).Split(";"c).Skip(2).Take(7))
    End Sub

    <Fact>
    Public Sub UnaTramaDeOtroTelescopioOIncompletaSePideDeNuevo()
        ' Three frames are queued: a full one led by 4C instead of the 3C of the accepted frames,
        ' a 3C one cut after H, and a normal one; three tx commands go out and only the third
        ' frame's T=7.5 reaches the box.
        E.Lecturas("raw=4C:1/T:2/H:3/R:4/A:5/L:6/S:7/G:8/X:0/Y:0/D:0/P:0/O:0/", "raw=3C:1/T:2/H:3/", "T=7.5")
        Dim marca As Integer = E.Comandos().Count
        E.Lectura()
        Assert.Equal({"tx", "tx", "tx"}, E.Comandos(marca))
        E.Ejecuta(Sub() Assert.Equal("7,5", E.Form.bxTemp.Text))
    End Sub

    <Fact>
    Public Sub NanSeLeeComoCeroYElVientoPasaDePulsosAKmH()
        ' The expected 22,6 equals 2π × 0.1 × 10 × 3.6, taking the radius of 100 in millimetres,
        ' 10 pulses, one tick per turn and factor 1.
        Anemometro(1, 100, 1D)
        E.Lecturas("T=nan", "G=10")
        E.Lectura()
        E.Ejecuta(Sub()
                      Assert.Equal("0,0", E.Form.bxTemp.Text)
                      Assert.Equal("22,6", E.Form.bxAnemometro.Text)
                  End Sub)
        ' Restores the anemometer settings the other tests' expected values rely on.
        Anemometro(2, 70, 3.9D)
    End Sub

    <Fact>
    Public Sub ElDatUneLluviaYRiesgoDeCondensacion()
        E.Fabrica()
        E.Lecturas()
        E.Lectura()
        ' Default frames give 0 and 0 in fields 12 and 13 and 1 in field 18; H=95 turns the second
        ' to 2 and field 18 to 2; adding A=900 turns the first to 2 as well and field 18 to 3.
        Assert.Equal({"0", "0"}, Dat().Skip(11).Take(2))
        Assert.Equal("1", Dat()(17))
        E.Lecturas("H=95")
        E.Lectura()
        Assert.Equal({"0", "2"}, Dat().Skip(11).Take(2))
        Assert.Equal("2", Dat()(17))
        E.Lecturas("H=95", "A=900")
        E.Lectura()
        Assert.Equal({"2", "2"}, Dat().Skip(11).Take(2))
        Assert.Equal("3", Dat()(17))
    End Sub

    <Fact>
    Public Sub ElCalentadorSeEnviaYLaLecturaMueveElDeslizador()
        Dim marca As Integer = E.Comandos().Count
        ' Moving the slider sends h40x straight away, without waiting for a reading.
        E.Ejecuta(Sub() E.Form.tbCalentador.Value = 40)
        Assert.Contains("h40x", E.Comandos(marca))
        E.Ejecuta(Sub()
                      Assert.Equal("On", E.Form.lbCalentador.Text)
                      Assert.Equal("40%", E.Form.lblCalentador.Text)
                  End Sub)
        ' The X field of this frame is 70, and after the reading the slider shows 70.
        E.Lecturas("raw=3C:1/T:2/H:3/R:4/A:5/L:6/S:7/G:8/X:70/Y:0/D:0/P:0/O:0/")
        E.Lectura()
        E.Ejecuta(Sub() Assert.Equal(70, E.Form.tbCalentador.Value))
        ' Back to 0, which also shows Off, so later tests start with the heater off.
        E.Ejecuta(Sub() E.Form.tbCalentador.Value = 0)
        E.Ejecuta(Sub() Assert.Equal("Off", E.Form.lbCalentador.Text))
    End Sub

    <Fact>
    Public Sub UnaLecturaMientrasElCalentadorEsperaAlEnlaceNoLoPisa()
        E.Lecturas()
        ' The station is stopped so both the heater command and the reading have to wait for the
        ' link.
        E.ParaEstacion()
        Dim marca As Integer = E.Comandos().Count
        ' Both actions are posted without waiting, so the test can watch reintentos rise while
        ' they are held up.
        E.Publica(Sub() E.Form.tbCalentador.Value = 30)
        E.Publica(Sub() E.Metodo("procesa_trama_telemetria", Nothing, EventArgs.Empty))
        E.Espera(Function() E.Campo(Of Integer)("reintentos") > 0, 30)
        E.IniciaEstacion()
        E.Termina(60)
        ' After the station restarts, the queued h30x must go out before tx, and the reading must
        ' not move the slider from 30.
        Assert.Equal({"h30x", "tx"}, E.Comandos(marca))
        E.Ejecuta(Sub() Assert.Equal(30, E.Form.tbCalentador.Value))
        E.Ejecuta(Sub() E.Form.tbCalentador.Value = 0)
    End Sub

    <Fact>
    Public Sub ResetDeLaEstacionPoneElBotonCoralHastaLaSiguienteLectura()
        E.Abre(E.Form.Watcher)
        Dim marca As Integer = E.Comandos().Count
        E.Pulsa(E.Form.btnReset)
        ' The reset command zx is the first one sent; the button stays coral until the next
        ' reading turns it green.
        Assert.Equal("zx", E.Comandos(marca)(0))
        E.Ejecuta(Sub() Assert.Equal(Color.LightCoral, E.Form.btnReset.BackColor))
        E.Lectura()
        E.Ejecuta(Sub() Assert.Equal(Color.LightGreen, E.Form.btnReset.BackColor))
    End Sub
End Class
