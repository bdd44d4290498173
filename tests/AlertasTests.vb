''' <summary>
''' Tests of the Alertas tab, run against the one window and station that the shared Estacion
''' fixture keeps for all tests. Each test changes controls on the UI thread through Ejecuta, or
''' through Publica when a modal box will open. It then checks the commands in the station's log,
''' the INI file and the trace. Because that state carries over between tests, each test ends by
''' restoring factory values, calm readings or the checkboxes it set.
''' </summary>
<Collection("Estacion")>
Public Class AlertasTests
    Private ReadOnly E As Estacion

    Public Sub New(ByVal estacion As Estacion)
        E = estacion
    End Sub

    <Fact>
    Public Sub GuardarEnviaLasAlertasCambiadasYExigeElPrograma()
        ' Starting from factory values means only the changes made here produce station commands,
        ' so the list compared below is exact.
        E.Fabrica()
        E.Abre(E.Form.Alertas)
        ' The mark is the number of commands logged so far; Comandos(marca) then returns only the
        ' commands sent by this save.
        Dim marca As Integer = E.Comandos().Count
        E.Ejecuta(Sub()
                      E.Form.cbxAuto.Focus()
                      E.Form.cbxAuto.SelectedIndex = 1
                      E.Form.cbxLuz.Focus()
                      E.Form.cbxLuz.SelectedIndex = 1
                      E.Form.udRearme.Focus()
                      E.Form.udRearme.Value = 120
                      E.Form.chkRele.Focus()
                      E.Form.chkRele.Checked = True
                      E.Form.chkExterno.Focus()
                      E.Form.chkExterno.Checked = False
                      E.Form.chkSendMail.Focus()
                      E.Form.chkSendMail.Checked = True
                      E.Form.chkUpdates.Focus()
                      E.Form.chkUpdates.Checked = False
                      E.Form.btnSalvarAlertas.Focus()
                  End Sub)
        E.Pulsa(E.Form.btnSalvarAlertas)
        ' Each changed station setting produces one command, for example udRearme 120 gives
        ' "st120x" and chkRele gives "as-1x". chkSendMail and chkUpdates send nothing and appear
        ' only in the INI, checked below.
        Assert.Equal({"ar1x", "al1x", "st120x", "as-1x", "sp0x"}, E.Comandos(marca))
        Dim ini As String = E.Ini()
        Assert.Contains("Ejecutar=False", ini)
        Assert.Contains("SendMail=True", ini)
        Assert.Contains("Updates=False", ini)

        ' Turning on the external program with an empty path must be refused before anything is
        ' saved.
        E.Abre(E.Form.Alertas)
        E.Ejecuta(Sub()
                      E.Form.chkExterno.Checked = True
                      E.Form.bxPrograma.Text = ""
                  End Sub)
        ' The save opens a message box, so the click is posted without waiting and Mensaje closes
        ' the box.
        E.Pulsa(E.Form.btnSalvarAlertas, False)
        Assert.Equal("ERROR: Debe indicar el programa a ejecutar", E.Mensaje())
        ' After the error the Alertas tab stays selected, so the missing path can be entered.
        E.Espera(Function() E.Form.Pestañas.SelectedTab Is E.Form.Alertas)
        E.Ejecuta(Sub()
                      E.Form.chkExterno.Checked = False
                      E.Form.chkSendMail.Checked = False
                  End Sub)
        ' Resets the relay and mode settings that this test changed on the station.
        E.Fabrica()
    End Sub

    <Fact>
    Public Sub ElDialogoFijaElProgramaOLoBorraAlCancelar()
        Dim programa As String = Path.Combine(E.Carpeta, "programa.sh")
        ' The file only needs to exist so that the open dialog accepts its path.
        File.WriteAllText(programa, "#!/bin/sh" & vbLf)
        E.Abre(E.Form.Alertas)
        ' Clicking the box opens a modal file dialog, which would block Ejecuta, so the click is
        ' posted.
        E.Publica(Sub() E.Form.bxPrograma.PerformClick())
        Dim dialogo As Form = E.Modal()
        E.Ejecuta(Sub()
                      ' The dialog's file name field is the combo box that is still empty; its
                      ' Open button is found by its text.
                      dialogo.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "").Text = programa
                      dialogo.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                  End Sub)
        E.Espera(Function() E.Form.bxPrograma.Text = programa)
        E.Publica(Sub() E.Form.bxPrograma.PerformClick())
        dialogo = E.Modal()
        ' Cancelling the dialog clears the program path instead of keeping the previous one.
        E.Ejecuta(Sub() dialogo.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick())
        E.Espera(Function() E.Form.bxPrograma.Text = "")
    End Sub

    <Fact>
    Public Sub ElDisparoExternoEjecutaElProgramaUnaVezPorDisparo()
        Dim corridas As String = Path.Combine(E.Carpeta, "corridas.txt")
        Dim programa As String = Path.Combine(E.Carpeta, "externo.sh")
        ' Each run appends one line to corridas.txt, so the line count is the number of runs.
        File.WriteAllText(programa, "#!/bin/sh" & vbLf & "echo corrida >> " & corridas & vbLf)
        ' The program is started directly, without a shell, so the script needs its execute bit.
        Process.Start("chmod", "+x " & programa).WaitForExit()
        Dim Corrido = Function() If(File.Exists(corridas), File.ReadAllLines(corridas).Length, 0)
        E.Ejecuta(Sub()
                      E.Form.chkExterno.Checked = True
                      E.Form.bxPrograma.Text = programa
                  End Sub)
        E.Lecturas("P=1")
        E.Lectura()
        ' The count is already 1 right after the reading, which shows that the program runs to its
        ' end during the reading.
        Assert.Equal(1, Corrido())
        Assert.Contains("Inicio ejecución " & programa, E.Traza())
        Assert.Contains("Finaliza ejecución " & programa, E.Traza())
        E.Ejecuta(Sub() Assert.Equal(Color.LightCoral, E.Form.btnExterno.BackColor))
        ' A second reading with P still 1 is the same firing, so the program does not run again.
        E.Lectura()
        Assert.Equal(1, Corrido())
        E.Lecturas("P=0")
        E.Lectura()
        E.Ejecuta(Sub() Assert.Equal(Color.LightGreen, E.Form.btnExterno.BackColor))
        ' After P has dropped to 0, a new rise to 1 is a new firing and gives the second run.
        E.Lecturas("P=1")
        E.Lectura()
        Assert.Equal(2, Corrido())

        E.Ejecuta(Sub() E.Form.bxPrograma.Text = Path.Combine(E.Carpeta, "no-existe"))
        ' P goes back to 0 first so that the next rise to 1 triggers a run with the missing path.
        E.Lecturas("P=0")
        E.Lectura()
        E.Lecturas("P=1")
        E.Lectura()
        Assert.Contains("No se ha podido ejecutar " & Path.Combine(E.Carpeta, "no-existe"), E.Traza())
        E.Ejecuta(Sub() E.Form.chkExterno.Checked = False)
        ' Calm readings again, with P=0, so later tests do not fire the trigger.
        E.Lecturas()
    End Sub
End Class
