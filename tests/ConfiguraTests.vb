Imports Microsoft.Win32

<Collection("Estacion")>
Public Class ConfiguraTests
    Private ReadOnly E As Estacion

    Public Sub New(ByVal estacion As Estacion)
        E = estacion
    End Sub

    <Fact>
    Public Sub UnPuertoQueNoExisteSeAvisaYElComboVuelve()
        E.Abre(E.Form.Configura)
        ' Index 8 is COM9, since index is port minus one, and COM9 has no device.
        E.Ejecuta(Sub() E.Form.cbxCOM.SelectedIndex = 8)
        ' The error appears in a message box, so the click does not wait.
        E.Pulsa(E.Form.btnGuardarConfig, False)
        Assert.Equal("El puerto COM9 no existe", E.Mensaje())
        ' After the error the combo returns to index 2, COM3, the port of the running station.
        E.Espera(Function() E.Form.cbxCOM.SelectedIndex = 2)
    End Sub

    <Fact>
    Public Sub GuardarEnviaSoloLosUmbralesCambiadosYGuardaElResto()
        ' From factory values, only the thresholds changed here are sent.
        E.Fabrica()
        E.Abre(E.Form.Configura)
        Dim marca As Integer = E.Comandos().Count
        E.Ejecuta(Sub()
                      E.Form.udHumedad.Value = 90
                      E.Form.udRocio.Value = 3.5D
                      E.Form.udNubes.Value = -10.5D
                      E.Form.udTicks.Value = 3
                      E.Form.chkTraza.Checked = False
                      E.Form.chkCSV.Checked = True
                      E.Form.chkRun.Checked = True
                      E.Form.chkMini.Checked = True
                  End Sub)
        E.Pulsa(E.Form.btnGuardarConfig)
        ' Humidity 90, dew 3.5 and clouds -10.5 map to "sh", "sr" and "sc", and decimals use a
        ' point. Ticks and the checkboxes are program settings and are not sent.
        Assert.Equal({"sh90x", "sr3.5x", "sc-10.5x"}, E.Comandos(marca))
        Dim ini As String = E.Ini()
        Assert.Contains("Ticks=3", ini)
        ' Porcentaje is written too, although it was not changed.
        Assert.Contains("Porcentaje=20", ini)
        ' Carriage returns are removed so the section layout matches with either line ending.
        Assert.Contains("[Traza]" & vbLf & "Traza=False" & vbLf & "CSV=True", ini.Replace(vbCr, ""))
        Assert.Contains("Run=True", ini)
        Assert.Contains("Mini=True", ini)
        ' Turning the trace off leaves the trace writer field at Nothing, and turning CSV on opens
        ' the csv writer.
        Assert.Null(E.Campo(Of StreamWriter)("Traza"))
        Assert.NotNull(E.Campo(Of StreamWriter)("csv"))
        ' With Run set, the program's path is registered under the current user's Run key.
        Assert.Equal(Application.ExecutablePath, Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "MeteoWatcherIII", ""))
        E.Ejecuta(Sub()
                      Assert.True(E.Form.MWIII_Icon.Visible)
                      ' With Mini set, the window goes to the tray icon and leaves the taskbar;
                      ' the lines below put it back.
                      Assert.False(E.Form.ShowInTaskbar)
                      E.Form.WindowState = FormWindowState.Normal
                      E.Form.ShowInTaskbar = True
                      E.Form.MWIII_Icon.Visible = False
                  End Sub)
        E.Abre(E.Form.Configura)
        E.Ejecuta(Sub()
                      E.Form.udTicks.Value = 2
                      E.Form.chkTraza.Checked = True
                      E.Form.chkRun.Checked = False
                      E.Form.chkMini.Checked = False
                  End Sub)
        E.Pulsa(E.Form.btnGuardarConfig)
        Assert.NotNull(E.Campo(Of StreamWriter)("Traza"))
        ' After Run is turned off the value still exists but is empty; the default Nothing would
        ' show if it did not exist.
        Assert.Equal("", Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "MeteoWatcherIII", Nothing))
        E.Fabrica()
    End Sub

    <Fact>
    Public Sub RestablecerPideExYVuelveALaConfiguracionDeFabrica()
        E.Abre(E.Form.Configura)
        E.Ejecuta(Sub() E.Form.udLuz.Value = 321)
        E.Pulsa(E.Form.btnGuardarConfig)
        E.Abre(E.Form.Configura)
        ' Opening the tab again reads the configuration back from the station, so 321 is the value
        ' that the station kept.
        E.Ejecuta(Sub() Assert.Equal(321D, E.Form.udLuz.Value))
        Dim marca As Integer = E.Comandos().Count
        E.Fabrica()
        ' The reset first sends "ex"; the station then holds its factory light value, 200, again.
        Assert.Equal("ex", E.Comandos(marca)(0))
        E.Ejecuta(Sub() Assert.Equal(200D, E.Form.udLuz.Value))
    End Sub
End Class
