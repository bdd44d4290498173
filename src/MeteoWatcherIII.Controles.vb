' Event handlers for the main form's settings, alerts, mail and chart tabs, plus small
' text-formatting and program-launch helpers. Most save handlers compare each control with the
' matching field of config. They pass a command string to ejecuta_comando only when the two
' differ, and write the remaining choices to the INI file at CfgPath. The trace writer Traza and
' the CSV writer csv are opened and closed here. The Log and Logcsv flags are set to match, and
' the class checks them before writing. The chart handlers copy eleven checkboxes into graficas
' and hand it, with Readings, Muestras and ImgName, to the Grafico window.
Imports System.Globalization
Imports System.IO
Imports System.IO.Ports
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Security.Permissions
Imports System.Net.Mail


Partial Public Class MeteoWatcherIII
    Inherits System.Windows.Forms.Form

    '' CONFIGURACION
    Private Sub GuardarConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarConfig.Click
        ' Each save handler opens the INI file at CfgPath again, so values written by other
        ' handlers are read back from disk, not from memory.
        Dim ini As IniFile = New IniFile(CfgPath)

        Dim newport As Integer

        Dim oldport As Integer

        ' An empty ComPort entry means no port has been stored yet, so COM1 is assumed. Otherwise
        ' the text is converted implicitly to Integer.
        If ini.ReadValue("ComPort", "ComPort") <> "" Then
            oldport = ini.ReadValue("ComPort", "ComPort")
        Else
            oldport = 1
        End If
        ' The combo index is zero-based, so index 2 stands for COM3.
        newport = cbxCOM.SelectedIndex + 1
        ' An unknown port stops the whole save. The combo goes back to the stored port, and no
        ' setting below is sent or written.
        If Not existeportcom(newport) Then
            MsgBox("El puerto COM" & newport & " no existe")
            If Log Then Traza.WriteLine(DateTime.Now & ": El puerto COM" & newport & " no existe")
            cbxCOM.SelectedIndex = oldport - 1
            Exit Sub
        Else
            ' A changed port is stored and End stops the program at once, so no setting after this
            ' point is sent or stored in this click. The user has to save again after restarting.
            If oldport <> newport Then
                ini.WriteValue("ComPort", "ComPort", newport)
                MsgBox("Ha cambiado el puerto de comunicaciones. Es necesario reininiar Meteo Watcher")
                End
            End If
        End If

        ' Configuramos humedad
        If config.humedad <> udHumedad.Value Then
            ' Each device setting goes out as a two-letter code, the value and a closing "x", so
            ' humidity 85 becomes "sh85x". It is sent only when the control differs from the value
            ' held in config.
            ejecuta_comando("sh" & udHumedad.Value & "x")
        End If

        ' Configuramos rocio
        If config.dif_rocio <> udRocio.Value Then
            ejecuta_comando("sr" & udRocio.Value & "x")
        End If

        ' Configuramos lluvia
        If config.lluvia <> udLluvia.Value Then
            ejecuta_comando("sa" & udLluvia.Value & "x")
        End If

        ' Configuramos luz
        If config.luz <> udLuz.Value Then
            ejecuta_comando("sl" & udLuz.Value & "x")
        End If

        ' Configuramos cielo
        If config.cielo <> udNubes.Value Then
            ejecuta_comando("sc" & udNubes.Value & "x")
        End If

        ' Configuramos viento
        ' Cálculo de nuds

        Dim nuds As Single = Math.Round(udViento.Value * udTicks.Value / (2 * Math.PI * (udRadio.Value / 1000) * 3600 / 1000 * udFactor.Value), 2)
        ' nuds converts the wind threshold before sending: threshold times ticks, divided by
        ' 2π·(radio/1000) times 3600/1000 times the factor. With threshold 30, 2 ticks, radio 70
        ' and factor 1 this is 60 / (0.4398 × 3.6) ≈ 37.89. The comparison uses the raw threshold,
        ' but the converted value is what goes to the device.
        If config.viento <> udViento.Value Then
            ejecuta_comando("sg" & nuds & "x")
        End If

        ' Configuramos el calentador
        If config.s_calentador <> chkCalentador.Checked Then
            ' In VB a checked box converts to -1 and an unchecked one to 0, so the command is
            ' "ae-1x" or "ae0x".
            ejecuta_comando("ae" & CType(chkCalentador.Checked, Integer) & "x")
        End If

        If config.infcalentador <> udInfCalentador.Value Then
            ' Decimal to Integer rounds half to even, so 2.5 is sent as 2 and 3.5 as 4.
            ejecuta_comando("se" & CType(udInfCalentador.Value, Integer) & "x")
        End If

        ' El supinferior del calentador debe ser 100
        If config.supcalentador <> 100 Then
            ejecuta_comando("sf" & 100 & "x")
        End If

        ' Capacidad 20 litros por m2 (10 m3)
        If config.maxlluvia <> 20 Then
            ejecuta_comando("sk" & 20 & "x")
        End If

        ' Configuramos luz
        If config.cluz <> udCalibreLDR.Value Then
            ejecuta_comando("sb" & udCalibreLDR.Value & "x")
        End If

        '' Guardando configuración resto
        ' Tema Anemometro
        ini.WriteValue("Anemometro", "Ticks", udTicks.Value)
        ini.WriteValue("Anemometro", "Radio", udRadio.Value)
        ini.WriteValue("Anemometro", "Factor", udFactor.Value)

        ' Tema Calentador
        ini.WriteValue("Calentador", "Porcentaje", udInfCalentador.Value)

        ' Tema Traza
        If chkTraza.Checked Then
            ini.WriteValue("Traza", "Traza", True)
            ' The trace file is opened only if it is not already open. Append keeps earlier lines
            ' in the file named from Path and FechaHora, and AutoFlush puts each line on disk as
            ' soon as it is written.
            If Traza Is Nothing Then
                LogName = String.Format("{0}\MeteoWatcherIII-{1}.log", Path, FechaHora)
                Traza = New StreamWriter(New FileStream(LogName, FileMode.Append, FileAccess.Write))
                Traza.AutoFlush = True
            End If
            Log = True
        Else
            ini.WriteValue("Traza", "Traza", False)
            ' The writer is closed and set to Nothing, and Log is cleared, so the "If Log Then
            ' Traza.WriteLine" calls in the class stop writing to it.
            If Not Traza Is Nothing Then
                Traza.Close()
                Traza = Nothing
            End If
            Log = False
        End If

        If chkCSV.Checked Then
            ini.WriteValue("Traza", "CSV", True)
            If csv Is Nothing Then
                CsvName = String.Format("{0}\MeteoWatcherIII-{1}.csv", Path, Fecha)
                ' FileShare.Read, Windows' default: Mono's for a writer is None, which keeps Carga out.
                csv = New StreamWriter(New FileStream(CsvName, FileMode.Append, FileAccess.Write, FileShare.Read))
                csv.AutoFlush = True
            End If
            Logcsv = True
            ' Readings is emptied before Grafico.Carga is given the CSV path, so the list starts
            ' empty each time the CSV option is saved.
            Readings.Clear()
            Grafico.Carga(CsvName, Readings, Muestras)
        Else
            ini.WriteValue("Traza", "CSV", False)
            If Not csv Is Nothing Then
                csv.Close()
                csv = Nothing
            End If
            Logcsv = False
        End If

        ' Tema Windows
        Try
            If chkRun.Checked Then
                ini.WriteValue("Windows", "Run", True)
                ' The entry goes under both the current user's Run key and the machine-wide 32-bit
                ' Run key. Writing the machine key normally needs administrator rights; if it
                ' fails, the catch runs after the user-key write has already happened.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "MeteoWatcherIII", Application.ExecutablePath)
                My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Windows\CurrentVersion\Run", "MeteoWatcherIII", Application.ExecutablePath)
            Else
                ini.WriteValue("Windows", "Run", False)
                ' Turning the option off stores an empty value under the same name rather than
                ' deleting it.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "MeteoWatcherIII", "")
                My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Wow6432Node\Microsoft\Windows\CurrentVersion\Run", "MeteoWatcherIII", "")
            End If
        Catch ex As Exception
            If Log Then Traza.WriteLine(DateTime.Now & ": Error modificando el Registro de Windows")
        End Try

        If chkMini.Checked Then
            ini.WriteValue("Windows", "Mini", True)
            ' Minimizing also shows the tray icon with a balloon for 30000 milliseconds and
            ' removes the window's taskbar button.
            WindowState = FormWindowState.Minimized
            MWIII_Icon.Icon = My.Resources.Meteo_Green
            MWIII_Icon.Visible = True
            MWIII_Icon.BalloonTipIcon = ToolTipIcon.Info
            MWIII_Icon.BalloonTipTitle = "Meteo Watcher III"
            MWIII_Icon.BalloonTipText = "Ejecutando"
            MWIII_Icon.ShowBalloonTip(30000)
            ShowInTaskbar = False
        Else
            ini.WriteValue("Windows", "Mini", False)
        End If
        If Log Then Traza.WriteLine(DateTime.Now & ": Terminada reconfiguracion de parametros")
        ' Every path that reaches the end of the save returns to the Watcher tab.
        Pestañas.SelectedTab = Watcher
    End Sub

    Private Sub btnResetConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetConfig.Click
        If Log Then Traza.WriteLine(DateTime.Now & ": Solicita reset de configuración")
        ' The reset command is sent before procesa_trama_config is called, so what that call
        ' handles comes after the reset.
        ejecuta_comando("ex")
        If Log Then Traza.WriteLine(DateTime.Now & ": Solicita configuración")
        procesa_trama_config()
    End Sub

    Function existeportcom(port As Integer) As Boolean
        Dim sPuerto As String
        ' Under Mono, PortName "COMn" opens the device file COMn in the working folder, so that
        ' file counts as the port. On Windows no such file exists.
        Dim exists As Boolean = File.Exists("COM" & port)
        Dim ports As String()
        Dim i As Integer

        ' A port counts as present if the file check above or the system's port list finds it.
        ports = SerialPort.GetPortNames

        For i = 0 To ports.Length - 1
            sPuerto = ports(i)
            ' String.Compare without options is case-sensitive, so only the exact text "COM" plus
            ' the number matches.
            If String.Compare(sPuerto, "COM" & port) = 0 Then
                exists = True
                If Log Then Traza.WriteLine(DateTime.Now & ": Existe COM" & port)
            End If
        Next
        Return exists
    End Function

    Private Sub SalvarAlertas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarAlertas.Click
        Dim ini As IniFile = New IniFile(CfgPath)

        ' Configuramos auto reset
        If CType(config.modo_auto, Int32) * -1 <> cbxAuto.SelectedIndex Then
            ' True converts to -1 and False to 0, and the sign flip turns these into 1 or 0 to
            ' match the combo index. With s_lluvia True and index 1 selected, nothing is sent.
            ejecuta_comando("ar" & cbxAuto.SelectedIndex & "x")
        End If

        ' Salvamos las alertas
        If CType(config.s_cielo, Int32) * -1 <> cbxNubes.SelectedIndex Then
            ejecuta_comando("ac" & cbxNubes.SelectedIndex & "x")
        End If

        If CType(config.s_lluvia, Int32) * -1 <> cbxLluvia.SelectedIndex Then
            ejecuta_comando("aa" & cbxLluvia.SelectedIndex & "x")
        End If

        If CType(config.s_luz, Int32) * -1 <> cbxLuz.SelectedIndex Then
            ejecuta_comando("al" & cbxLuz.SelectedIndex & "x")
        End If

        If CType(config.s_humedad, Int32) * -1 <> cbxHumedad.SelectedIndex Then
            ejecuta_comando("ah" & cbxHumedad.SelectedIndex & "x")
        End If

        If CType(config.s_dif_rocio, Int32) * -1 <> cbxRocio.SelectedIndex Then
            ejecuta_comando("ad" & cbxRocio.SelectedIndex & "x")
        End If

        If CType(config.s_anemometro, Int32) * -1 <> cbxViento.SelectedIndex Then
            ejecuta_comando("ag" & cbxViento.SelectedIndex & "x")
        End If

        ' Configuramos el rele
        If config.rearme <> udRearme.Value Then
            ejecuta_comando("st" & udRearme.Value & "x")
        End If

        If config.use_rele <> chkRele.Checked Then
            ' Same -1/0 conversion as the heater switch, so a checked relay sends "as-1x".
            ejecuta_comando("as" & CType(chkRele.Checked, Integer) & "x")
        End If

        ' Configuramos el programa externo
        If chkExterno.Checked Then
            ' Returning here leaves the alert INI entries unchanged, but the alert and relay
            ' commands above have already gone to the device.
            If bxPrograma.Text.Length = 0 Then
                MsgBox("ERROR: Debe indicar el programa a ejecutar")
                Pestañas.SelectedTab = Alertas
                Exit Sub
            End If
            ini.WriteValue("Alerta", "Ejecutar", True)
            ini.WriteValue("Alerta", "Programa", bxPrograma.Text)
            If config.retardo <> udRetardo.Value Then
                ejecuta_comando("sp" & udRetardo.Value & "x")
            End If
        Else
            ini.WriteValue("Alerta", "Ejecutar", False)
            ' With the external program off, the delay is forced to zero and "sp0x" is sent on
            ' every save, whatever config holds.
            udRetardo.Value = 0
            ejecuta_comando("sp" & udRetardo.Value & "x")
        End If

        If chkSendMail.Checked Then
            ini.WriteValue("Alerta", "SendMail", True)
        Else
            ini.WriteValue("Alerta", "SendMail", False)
        End If

        If chkUpdates.Checked Then
            ini.WriteValue("Alerta", "Updates", True)
        Else
            ini.WriteValue("Alerta", "Updates", False)
        End If

        If Log Then Traza.WriteLine(DateTime.Now & ": Terminada reconfiguracion de alertas")
        Pestañas.SelectedTab = Watcher
    End Sub


    Private Sub SaveMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveMail.Click
        Dim ini As IniFile = New IniFile(CfgPath)

        ' The mail fields are stored exactly as typed, with no checks. TesteMail and SendMail read
        ' the text boxes, not these INI values.
        ini.WriteValue("Mail", "SMTP", bxServerSMTP.Text)
        ini.WriteValue("Mail", "Puerto", bxPuertoSMTP.Text)
        ini.WriteValue("Mail", "Username", bxUsername.Text)
        ini.WriteValue("Mail", "Password", bxPassword.Text)
        ini.WriteValue("Mail", "From", bxFrom.Text)
        ini.WriteValue("Mail", "To", bxTo.Text)
        ini.WriteValue("Mail", "Cc", bxCc.Text)
        ini.WriteValue("Mail", "Observatorio", bxObservatorio.Text)



        If Log Then Traza.WriteLine(DateTime.Now & ": Terminada configuracion de eMail")
        Pestañas.SelectedTab = Watcher
    End Sub

    Private Sub TesteMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTesteMail.Click
        Dim message As MailMessage = New MailMessage
        Dim smtpc As SmtpClient

        Try
            message.From = New MailAddress(bxFrom.Text)
            message.To.Add(bxTo.Text)
            message.Subject = bxObservatorio.Text & " - Meteo Watcher III"
            message.Body = "Esto es una prueba."
            smtpc = New SmtpClient(bxServerSMTP.Text)
            ' Port is text converted implicitly to Integer, so non-numeric text throws and ends in
            ' the generic message below. SSL is enabled on every send.
            smtpc.Port = bxPuertoSMTP.Text
            smtpc.Credentials = New System.Net.NetworkCredential(bxUsername.Text, bxPassword.Text)
            smtpc.EnableSsl = True
            smtpc.Send(message)
            smtpc.Dispose()
            message.Dispose()
        Catch ex As Exception
            MsgBox("Puede existir algún problema en la configuración")
            ' On failure the mail tab stays selected so the fields can be corrected.
            Exit Sub
        End Try
        MsgBox("Mensaje de prueba enviado")
        Pestañas.SelectedTab = Watcher

    End Sub

    ''' <summary>
    ''' Any failure, including bad addresses or port text, is written to the trace only. The caller
    ''' gets no sign that the mail was not sent.
    ''' </summary>
    Private Sub SendMail(ByVal Texto As String)
        Dim message As MailMessage = New MailMessage
        Dim smtpc As SmtpClient

        Try
            message.From = New MailAddress(bxFrom.Text)
            message.To.Add(bxTo.Text)
            message.Subject = bxObservatorio.Text & " - Meteo Watcher III"
            message.Body = Texto
            smtpc = New SmtpClient(bxServerSMTP.Text)
            smtpc.Port = bxPuertoSMTP.Text
            smtpc.Credentials = New System.Net.NetworkCredential(bxUsername.Text, bxPassword.Text)
            smtpc.EnableSsl = True
            ' SmtpClient.Send is synchronous, so the caller waits until the server accepts the
            ' message or an error is raised.
            smtpc.Send(message)
            smtpc.Dispose()
            message.Dispose()
        Catch ex As Exception
            If Log Then Traza.WriteLine(DateTime.Now & ": No se ha podido enviar el correo. Mensaje: " & ex.Message)
            Exit Sub
        End Try

    End Sub

    Private Sub btnConfGraficas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfGraficas.Click
        Dim ini As IniFile = New IniFile(CfgPath)

        ' These entries only store the choices. Drawing reads the checkboxes directly into
        ' graficas in btnGrafica_Click and Timer_Tick.
        If chkTCielo.Checked Then
            ini.WriteValue("Grafica", "TCielo", True)
        Else
            ini.WriteValue("Grafica", "TCielo", False)
        End If

        If chkTAmbiente.Checked Then
            ini.WriteValue("Grafica", "TAmbiente", True)
        Else
            ini.WriteValue("Grafica", "TAmbiente", False)
        End If

        If chkTCaja.Checked Then
            ini.WriteValue("Grafica", "TCaja", True)
        Else
            ini.WriteValue("Grafica", "TCaja", False)
        End If

        If chkHumedad.Checked Then
            ini.WriteValue("Grafica", "Humedad", True)
        Else
            ini.WriteValue("Grafica", "Humedad", False)
        End If

        If chkRocio.Checked Then
            ini.WriteValue("Grafica", "Rocio", True)
        Else
            ini.WriteValue("Grafica", "Rocio", False)
        End If

        If chkLluvia.Checked Then
            ini.WriteValue("Grafica", "Lluvia", True)
        Else
            ini.WriteValue("Grafica", "Lluvia", False)
        End If

        If chkLuz.Checked Then
            ini.WriteValue("Grafica", "Luz", True)
        Else
            ini.WriteValue("Grafica", "Luz", False)
        End If

        If chkViento.Checked Then
            ini.WriteValue("Grafica", "Viento", True)
        Else
            ini.WriteValue("Grafica", "Viento", False)
        End If

        If chkGrCalentador.Checked Then
            ini.WriteValue("Grafica", "Calentador", True)
        Else
            ini.WriteValue("Grafica", "Calentador", False)
        End If

        If chkDisparoRele.Checked Then
            ini.WriteValue("Grafica", "Rele", True)
        Else
            ini.WriteValue("Grafica", "Rele", False)
        End If

        If chkProgExterno.Checked Then
            ini.WriteValue("Grafica", "Externo", True)
        Else
            ini.WriteValue("Grafica", "Externo", False)
        End If

        Pestañas.SelectedTab = Watcher
    End Sub

    Public Function Pd(ByVal n As String, ByVal totalDigits As Integer) As String
        Dim sn As String
        Dim lnn As Integer

        ' Pads n on the left with zeros to totalDigits characters, then swaps the culture's
        ' decimal separator for a dot. Under a comma culture, Pd("3,5", 5) gives "003,5" and then
        ' "003.5"; the separator counts toward the width, and longer input is not cut.
        lnn = Len(n)
        If totalDigits > lnn Then
            sn = StrDup((totalDigits - lnn), "0") & n
        Else
            sn = n
        End If
        sn = sn.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")
        Return sn
    End Function

    Public Function Sd(ByVal n As String, ByVal totalDigits As Integer) As String
        Dim sn As String
        Dim lnn As Integer

        ' Same as Pd but pads with spaces, so Sd("7", 3) gives "  7"; the decimal separator is
        ' again turned into a dot.
        lnn = Len(n)
        If totalDigits > lnn Then
            sn = StrDup((totalDigits - lnn), " ") & n
        Else
            sn = n
        End If
        sn = sn.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")
        Return sn
    End Function

    Public Function ejecuta_programa() As Boolean
        Dim shell As Object
        Try
            ' WScript.Shell is created by late binding, so a missing COM component shows up as an
            ' exception here and the function returns False.
            shell = CreateObject("WScript.Shell")
            If Log Then Traza.WriteLine(DateTime.Now & ": Inicio ejecución " & bxPrograma.Text)
            ' The path is wrapped in quotes so spaces do not split it. Window style 1 shows the
            ' program normally, and True makes Run wait, blocking the calling thread until the
            ' program exits.
            shell.run("""" & bxPrograma.Text & """", 1, True)
            If Log Then Traza.WriteLine(DateTime.Now & ": Finaliza ejecución " & bxPrograma.Text)
            ' True only means the program started and finished; its exit code is not checked.
            Return True
        Catch e As Exception
            If Log Then Traza.WriteLine(DateTime.Now & ": No se ha podido ejecutar " & bxPrograma.Text & ". Mensaje: " & e.Message)
            Return False
        End Try
    End Function

    Private Sub bxPrograma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bxPrograma.Click
        Dim DialogPrograma As New OpenFileDialog

        DialogPrograma.Filter = "Script (*.bat *.exe *.vbs)|*.bat;*.exe;*.vbs|All Files|*.*"
        DialogPrograma.Title = "Usar script"
        DialogPrograma.InitialDirectory = bxPrograma.Text
        DialogPrograma.RestoreDirectory = True

        DialogResult = DialogPrograma.ShowDialog
        If DialogResult = DialogResult.OK Then
            ' The chosen full path replaces the text that ejecuta_programa later runs.
            bxPrograma.Text = DialogPrograma.FileName
        ElseIf DialogResult = DialogResult.Cancel Then
            ' Cancel clears the stored path, so saving alerts with the external program on is
            ' refused until a program is chosen again.
            bxPrograma.Text = ""
            ' Accion canceladda por el usuario
            Exit Sub
        End If

    End Sub


    Private Sub Reset_Click(sender As System.Object, e As System.EventArgs) Handles btnReset.Click
        ' The zero-argument "zx" command is sent and the button turns LightCoral; nothing in this
        ' handler sets the colour back.
        ejecuta_comando("zx")
        btnReset.BackColor = Color.LightCoral
    End Sub

    Private Sub btnGrafica_Click(sender As System.Object, e As System.EventArgs) Handles btnGrafica.Click
        ' The indices 0 to 10 must keep this order, because Timer_Tick fills graficas the same way
        ' and both pass it to Grafico.Dibuja.
        graficas(0) = chkTCielo.Checked
        graficas(1) = chkTAmbiente.Checked
        graficas(2) = chkTCaja.Checked
        graficas(3) = chkHumedad.Checked
        graficas(4) = chkRocio.Checked
        graficas(5) = chkLluvia.Checked
        graficas(6) = chkLuz.Checked
        graficas(7) = chkViento.Checked
        graficas(8) = chkGrCalentador.Checked
        graficas(9) = chkDisparoRele.Checked
        graficas(10) = chkProgExterno.Checked
        ' A hidden chart window is replaced with a new instance, because a form that the user has
        ' closed is disposed and cannot be shown again.
        If Grafico.Visible = False Then
            Grafico = New Dibuja_Grafico
        End If
        Grafico.Dibuja(Readings, Muestras, ImgName, graficas)
        Grafico.Show()
    End Sub


    Private Sub Timer_Tick(sender As System.Object, e As System.EventArgs) Handles Temporizador.Tick
        ' The chart is redrawn on each tick only while its window is open, using the current
        ' checkbox states.
        If Grafico.Visible = True Then
            graficas(0) = chkTCielo.Checked
            graficas(1) = chkTAmbiente.Checked
            graficas(2) = chkTCaja.Checked
            graficas(3) = chkHumedad.Checked
            graficas(4) = chkRocio.Checked
            graficas(5) = chkLluvia.Checked
            graficas(6) = chkLuz.Checked
            graficas(7) = chkViento.Checked
            graficas(8) = chkGrCalentador.Checked
            graficas(9) = chkDisparoRele.Checked
            graficas(10) = chkProgExterno.Checked
            Grafico.Dibuja(Readings, Muestras, ImgName, graficas)
            Grafico.Show()
        End If
    End Sub

    Private Sub tbCalentador_ValueChanged(sender As System.Object, e As System.EventArgs) Handles tbCalentador.Scroll, tbCalentador.ValueChanged
        ' Any change to the trackbar value sends a command, including changes made from code,
        ' because ValueChanged is handled as well as Scroll.
        If tbCalentador.Value > 0 Then
            lbCalentador.Text = "On"
            lbCalentador.BackColor = System.Drawing.Color.LightCoral
            If Log Then Traza.WriteLine(DateTime.Now & ": Encendido calentador al " & tbCalentador.Value & "%")
        Else
            lbCalentador.Text = "Off"
            lbCalentador.BackColor = SystemColors.Control
            If Log Then Traza.WriteLine(DateTime.Now & ": Apagado calentador")
        End If
        lblCalentador.Text = tbCalentador.Value & "%"
        ' The heater level is sent as "h", the percentage and "x", so 40 becomes "h40x" and 0
        ' becomes "h0x".
        ejecuta_comando("h" & tbCalentador.Value & "x")
        End Sub
End Class
