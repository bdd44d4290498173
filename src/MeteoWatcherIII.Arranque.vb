Imports System.Globalization
Imports System.IO.Ports
Imports System.Threading
Imports System.Net
Imports System.IO


Partial Public Class MeteoWatcherIII
    Inherits System.Windows.Forms.Form

    Const version As String = "3.0.6"  'actualiza ventana principal, control de actualizaciones

    'ficheros y directorios

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono raises Load again each time ShowInTaskbar recreates the window; the form loads once.
        Static Cargado As Boolean
        If Cargado Then Exit Sub
        Cargado = True

        Directory.CreateDirectory(Path)                         'crea el directorio para guardar la configuracion
        bxVersion.AppendText("Version: " + version)             'muestra version de software
        bxHardware.AppendText(" ")                              'Borra modelo (lo pide al arduino y lo muestra cuando llega)
        bxFirmware.AppendText(" ")                              'Borra version de firmware (lo pide al arduino y lo muestra cuando llega)

        Call Cambia_controles(False)                            'Deshabilita controles

        ' CInt rounds the stored ticks and radius to whole numbers, while the factor keeps its
        ' decimals.
        udTicks.Value = CInt(config_valor("Anemometro", "Ticks", 2))   'Ticks por vuelta
        udRadio.Value = CInt(config_valor("Anemometro", "Radio", 70))  'radio anemometro
        udFactor.Value = config_valor("Anemometro", "Factor", 3.9)     'factor de corrección viento

        chkExterno.Checked = config_logico("Alerta", "Ejecutar", False) 'ejecucion programa externo
        bxPrograma.Text = config_string("Alerta", "Programa", "")       'programa externo
        ' Leaving here also skips starting the serial reader thread and the Inicializa timer, so
        ' the controls stay disabled.
        If bxPrograma.Text.Length = 0 And chkExterno.Checked Then       'verifica que este definido en la pestaña de alertas
            MsgBox("ERROR: Debe indicar el programa a ejecutar")
            Pestañas.SelectedTab = Alertas
            Exit Sub
        End If

        chkUpdates.Checked = config_logico("Alerta", "Updates", False)  'forzar verificación de actualizaciones
        chkSendMail.Checked = config_logico("Alerta", "SendMail", False) 'envio de alertas via mail
        'parametros de configuración para envio de alerta via mail.
        bxServerSMTP.Text = config_string("Mail", "SMTP", "smtp.gmail.com")    'servidor SMTP
        bxPuertoSMTP.Text = config_string("Mail", "Puerto", "587")             'puerto SMTP
        bxUsername.Text = config_string("Mail", "Username", "usuario@gmail.com") 'username SMTP
        bxPassword.Text = config_string("Mail", "Password", "1234")            'password SMTP
        bxFrom.Text = config_string("Mail", "From", "usuario@gmail.com")       'Dirección que aparece como remitente
        bxTo.Text = config_string("Mail", "To", "usuario@gmail.com")           'Dirección de destino (también sirve para forzar envío en pruebas)
        bxCc.Text = config_string("Mail", "Cc", "")                            'Con Copia (opcional)
        bxObservatorio.Text = config_string("Mail", "Observatorio", "")        'Nombre Observatorio

        'series a mostrar en gráfica
        chkTCielo.Checked = config_logico("Grafica", "TCielo", True)
        chkTAmbiente.Checked = config_logico("Grafica", "TAmbiente", True)
        chkTCaja.Checked = config_logico("Grafica", "TCaja", True)
        chkHumedad.Checked = config_logico("Grafica", "Humedad", True)
        chkRocio.Checked = config_logico("Grafica", "Rocio", True)
        chkLluvia.Checked = config_logico("Grafica", "Lluvia", True)
        chkLuz.Checked = config_logico("Grafica", "Luz", True)
        chkViento.Checked = config_logico("Grafica", "Viento", True)
        chkGrCalentador.Checked = config_logico("Grafica", "Calentador", True)
        chkDisparoRele.Checked = config_logico("Grafica", "Rele", True)
        chkProgExterno.Checked = config_logico("Grafica", "Externo", True)

        'Traza
        If config_logico("Traza", "Traza", True) Then         'comprueba si el fichero de trazas esta marcado para grabar en fichero
            chkTraza.Checked = True
            LogName = String.Format("{0}\MeteoWatcherIII-{1}.log", Path, FechaHora) 'nombre del log
            ' FileMode.Append creates the file if absent and writes after any existing content;
            ' AutoFlush sends each line to disk as it is written.
            Traza = New StreamWriter(New FileStream(LogName, FileMode.Append, FileAccess.Write)) 'Abre el fichero para su escritura
            Traza.AutoFlush = True
            Log = True
            If Log Then
                Traza.WriteLine(DateTime.Now & ": Iniciando Meteo Watcher " & version) 'almacena mensaje de inicio en el fichero
            End If
        Else
            chkTraza.Checked = False
            Traza = Nothing     'no grabar en fichero
            Log = False
        End If

        'csv
        If config_logico("Traza", "CSV", False) Then            'comprueba si el fichero CSV está marcado para grabarse
            chkCSV.Checked = True
            ' The CSV name uses Fecha while the trace uses FechaHora. In Append mode, an existing
            ' CSV keeps its rows, and Carga is given that same file with the Muestras limit.
            CsvName = String.Format("{0}\MeteoWatcherIII-{1}.csv", Path, Fecha) 'fichero CSV
            ' FileShare.Read, Windows' default: Mono's for a writer is None, which keeps Carga out.
            csv = New StreamWriter(New FileStream(CsvName, FileMode.Append, FileAccess.Write, FileShare.Read)) 'Abre el fichero para su escritura
            csv.AutoFlush = True
            Logcsv = True
            Call Grafico.Carga(CsvName, Readings, Muestras)     'si existe y no esta vacio, carga datos en la gráfica.
        Else
            chkCSV.Checked = False
            csv = Nothing
            Logcsv = False      'No grabar en fichero CSV
        End If

        'run
        If config_logico("Windows", "Run", False) Then
            chkRun.Checked = True
            If Log Then
                Traza.WriteLine(DateTime.Now & ": Ejecutar al iniciar Windows")
            End If
        Else
            chkRun.Checked = False
            If Log Then
                Traza.WriteLine(DateTime.Now & ": No ejecutar al iniciar Windows")
            End If
        End If

        'minimizado o normal
        If config_logico("Windows", "Mini", False) Then
            chkMini.Checked = True
            If Log Then
                Traza.WriteLine(DateTime.Now & ": Ejecuta en modo minimizado")
            End If
        Else
            chkMini.Checked = False
            If Log Then
                Traza.WriteLine(DateTime.Now & ": Ejecuta en modo normal")
            End If
        End If

        'Puerto serie
        portcom = config_valor("ComPort", "ComPort", 0)         'Selecciona el puerto COM configurado
        ' COM1 is index 0 in the list; the default 0 gives -1, which clears the selection.
        cbxCOM.SelectedIndex = portcom - 1
        If Not (existeportcom(portcom)) Then                    'Se aborta la ejecucion si el puerto COM no existe
            MsgBox("El puerto COM" & portcom & " no existe")
            If Log Then
                Traza.WriteLine(DateTime.Now & ": El puerto COM" & portcom & " no existe")
            End If
            Pestañas.SelectedTab = Configura                    'para ver la configuración
            ' As with the earlier exit, the reader thread and the initialisation never start, and
            ' the form keeps its controls disabled.
            Exit Sub
        End If

        ' Cleared before the reader thread starts so that thread finds no pending command.
        Enviar_Comando = False
        leer_Arduino.Start()                                    'inicia la ejecucion de la tarea para leer del puerto serie
        ImgName = String.Format("{0}\MeteoWatcherIII.jpg", Path) 'fichero con la grafica generada
        ' The first requests to the station are made from the timer tick, not here, so Form_Load
        ' can return and the form can be shown first.
        Inicializa.Start()                                      ' Hay un tick de temporizador para controlar la pantalla de inicialización
    End Sub

    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The handler finishes with End, which stops the whole process at once, including the
        ' serial reader thread.
        If Log Then
            Traza.WriteLine(DateTime.Now & ": Finalizado Meteo Watcher")
        End If
        End
    End Sub

    Private Sub check_updates()
        'Descarga el fichero de versiones de la web y compara las
        'Versiones de firmware y software disponibles con las descargadas. En caso de que exista
        'una versión más reciente, muestra mensaje de aviso la la ususario
        Dim versionsw As String 'version del software en la web
        Dim versionfw As String 'version del firmware en la web
        Dim Updown As String = "" 'texto descargado de la web

        If Log Then
            Traza.WriteLine(DateTime.Now & ": Verificando la existencia de actualizaciones")
        End If
        ' Any failure, from the network or from parsing, ends the check silently.
        Try
            Dim response As System.Net.HttpWebResponse
            Dim stream As System.IO.Stream
            Dim reader As System.IO.StreamReader
            Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://www.mwiii-updates.example/utilidades/MWIII/versiones.txt")
            request.Credentials = CredentialCache.DefaultCredentials
            response = request.GetResponse()
            stream = response.GetResponseStream()
            reader = New IO.StreamReader(stream)
            Updown = reader.ReadToEnd
            reader.Close()
            stream.Close()
            response.Close()
            ' Only a downloaded file whose first character is "4" is parsed; anything else is
            ' ignored without a message.
            If Updown(0) = "4" Then 'La primera version de esta utilidad es la v4.x.x
                Dim pos, pose As Integer

                ' Fields use the same marker and SearchChar layout as the station's replies, with
                ' Trama_Versiones(0) for firmware and Trama_Versiones(1) for software.
                pos = InStr(1, Updown, Trama_Versiones(0))
                pose = InStr(pos + 1, Updown, SearchChar)
                versionfw = Mid(Updown, pos + 2, pose - pos - 2)
                pos = InStr(1, Updown, Trama_Versiones(1))
                pose = InStr(pos + 1, Updown, SearchChar)
                versionsw = Mid(Updown, pos + 2, pose - pos - 2)
                ' Versions are compared part by part as numbers, so 1.10 is newer than 1.9.
                If (New Version(bxFirmware.Text) < New Version(versionfw)) Then
                    If Log Then
                        Traza.WriteLine(DateTime.Now & ": Existe nueva versión de Firmware")
                    End If
                    MsgBox("Hay disponible una nueva versión del Firmware :  " + versionfw + vbCrLf + "puede descargarla desde " + "http://www.mwiii-updates.example/utilidades/MWIII/MeteoWatcherIII.html")
                End If
                If (New Version(version) < New Version(versionsw)) Then
                    If Log Then
                        Traza.WriteLine(DateTime.Now & ": Existe nueva versión de Software")
                    End If
                    MsgBox("Hay disponible una nueva versión del Software :  " + versionsw + vbCrLf + "puede descargarla desde " + "http://www.mwiii-updates.example/utilidades/MWIII/MeteoWatcherIII.html")
                End If
            End If

        Catch ex As Exception
            'Puede faltar permiso para ejecutar, por proxy, etc. En cualquier caso, esta parte
            'del programa solo es "conveniente" y no imprescindible, por lo que se ignora en
            'cualquier caso
        End Try
    End Sub

    Private Sub Inicializa_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Inicializa.Tick
        'Esta rutina se ejecuta para controlar el final de la inicialización.
        '1 segundo despues de inciar la ejecución, empieza a dar la cara y a tomar datos y registrarlos.
        Inicializa.Stop()
        Call procesa_trama_modelo() 'captura modelo de arduino y version firmware
        procesa_trama_config() 'actuañiza el contenido de todos los controles de la pestaña de configuración
        ' Controls stay disabled from Form_Load until both the model and the configuration have
        ' been read.
        Call Cambia_controles(True) 'Habilita los controles
        If Log Then
            Traza.WriteLine(DateTime.Now & ": Terminada configuracion inicial")
        End If
        ' Sampling and the clock start only after the station has answered both requests.
        Muestreo.Start()            'Arranca las tareas de tomas de muestra y temporizador
        Temporizador.Start()
        If chkMini.Checked = True Then  'Se ejecuta modo minimizado?
            Me.WindowState = FormWindowState.Minimized
            MWIII_Icon.Icon = My.Resources.Meteo_Green
            MWIII_Icon.Visible = True

            MWIII_Icon.BalloonTipIcon = ToolTipIcon.Info
            MWIII_Icon.BalloonTipTitle = "Meteo Watcher III"
            MWIII_Icon.BalloonTipText = "Ejecutando"
            MWIII_Icon.ShowBalloonTip(30000)
            ' While the tray icon is shown, the window is kept out of the taskbar.
            ShowInTaskbar = False
        Else
            Me.WindowState = FormWindowState.Normal
            MWIII_Icon.Visible = False
            ShowInTaskbar = True
        End If
        ' The update check runs after procesa_trama_modelo because it compares against the firmware
        ' text that method writes into bxFirmware.
        If chkUpdates.Checked Then
            Call check_updates() 'Comprueba si hay actualizaciones en la web y muestra error en su caso.
        End If
    End Sub

    'funcion que forma una trama a enviar al arduino y la envia. Espera hasta que recibe contestacion
    Private Function ejecuta_comando(ByVal cmd As String) As String
        Dim Reintentando As Boolean = False
        Dim icono As Boolean = False
        Dim Previa As String
        ' A command sent by an event that the DoEvents below runs while another command waits (a
        ' timer tick, a tab's Enter) waits for that one's reply first, and gives it back after.
        Do While Enviar_Comando
            Thread.Sleep(100)
            Application.DoEvents()
        Loop
        Previa = Trama
        ' The station works with "." as the decimal separator, so any local separator in the
        ' command is changed to "." before sending. In a culture that uses ",", the text "3,9"
        ' goes out as "3.9".
        Comando = cmd.Replace(NumberFormatInfo.CurrentInfo.NumberDecimalSeparator, ".")
        ' Clearing Trama first means only a reply that arrives after this request can end the
        ' outer loop.
        Trama = Nothing
        Do While Trama Is Nothing
            If Log And Reintentando Then
                Traza.WriteLine(DateTime.Now & ": Enviando comando " & cmd)
            End If
            Enviar_Comando = True
            ' Enviar_Comando and Trama are shared with the serial reader thread. This inner loop
            ' ends only when that thread clears the flag. The outer loop repeats the request until
            ' Trama holds a reply, with no limit on time or attempts.
            Do While Enviar_Comando 'espera la ejecución del comando
                Thread.Sleep(500)
                ' While reintentos is above zero, the date and time boxes show the retry warning.
                ' icono records that the warning is up, so the recovery message is written once,
                ' when reintentos returns to zero. Balloons appear only while the window is
                ' minimized.
                If reintentos > 0 Then
                    bxDia.Clear()
                    bxHora.Clear()
                    bxDia.ForeColor = Color.LightCoral
                    bxHora.ForeColor = Color.LightCoral
                    bxDia.AppendText("Reiniciando")
                    bxHora.AppendText("Comunicación")
                    If (Me.WindowState = FormWindowState.Minimized And icono = False) Then
                        MWIII_Icon.Icon = My.Resources.Meteo_Red
                        MWIII_Icon.BalloonTipIcon = ToolTipIcon.Warning
                        MWIII_Icon.BalloonTipTitle = "Meteo Watcher III"
                        MWIII_Icon.BalloonTipText = "Reiniciando Comunicación"
                        MWIII_Icon.ShowBalloonTip(30000)
                    End If
                    icono = True
                ElseIf icono Then
                    bxDia.Clear()
                    bxHora.Clear()
                    bxDia.ForeColor = Color.Green
                    bxHora.ForeColor = Color.Green
                    bxDia.AppendText("Recuperada")
                    bxHora.AppendText("Comunicación")

                    If (Me.WindowState = FormWindowState.Minimized And icono = True) Then
                        MWIII_Icon.Icon = My.Resources.Meteo_Green
                        MWIII_Icon.BalloonTipIcon = ToolTipIcon.Info
                        MWIII_Icon.BalloonTipTitle = "Meteo Watcher III"
                        MWIII_Icon.BalloonTipText = "Recuperada Comunicación"
                        MWIII_Icon.ShowBalloonTip(30000)
                    End If
                    icono = False
                End If
                ' DoEvents keeps the window responsive during the wait, so other UI events,
                ' including tab Enter handlers and timer ticks, can run while a command is
                ' outstanding.
                Application.DoEvents()
            Loop
        Loop
        ' The reply is turned back to the local decimal separator so callers can convert its
        ' fields to Single with the current culture. Where "," is the separator, "3.9" becomes
        ' "3,9".
        Dim Respuesta As String = Trama.Replace(".", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        Trama = Previa
        Return Respuesta
    End Function

    Private Sub procesa_trama_modelo()
        Dim Inicializando As Boolean 'se ha iniciado por completo el watcher?
        Dim respuesta As String = "" 'respuesta de la estación

        Inicializando = True
        Do While Inicializando = True   'Por lo menos una vez se tiene que recoger la versión
            If Log Then
                Traza.WriteLine(DateTime.Now & ": Solicita versión")
            End If
            respuesta = ejecuta_comando("vx")
            ' ejecuta_comando turned "." into the local decimal separator; it is turned back here
            ' so the version text keeps its dots.
            respuesta = respuesta.Replace(NumberFormatInfo.CurrentInfo.NumberDecimalSeparator, ".")
            Inicializando = False
            ' The model reply must start with "1". Any other reply, a missing marker or a missing
            ' separator after a marker makes the loop ask again, with no limit on attempts.
            If respuesta(0) = "1" Then

                Dim pos, pose As Integer
                Dim i As Integer

                For i = 0 To 1
                    pos = InStr(1, respuesta, Trama_Modelo(i))
                    If pos = 0 Then
                        Inicializando = True
                        Modelo(i) = ""
                    Else
                        pose = InStr(pos + 1, respuesta, SearchChar)
                        Try
                            ' A value starts two characters after its marker and ends before the
                            ' next SearchChar. With the marker at position 5 and SearchChar at 12,
                            ' Mid takes 5 characters from position 7. If no SearchChar follows,
                            ' the length is negative and Mid throws, which triggers another
                            ' request.
                            Modelo(i) = Mid(respuesta, pos + 2, pose - pos - 2)
                        Catch ex As Exception
                            Inicializando = True
                        End Try
                    End If
                Next
            Else
                Inicializando = True
            End If
        Loop
        bxHardware.Clear()
        bxHardware.AppendText(Modelo(0))
        If Log Then
            Traza.WriteLine(DateTime.Now & ": Version Hardware " & Modelo(0))
        End If
        bxFirmware.Clear()
        bxFirmware.AppendText(Modelo(1))
        If Log Then
            Traza.WriteLine(DateTime.Now & ": Version Firmware " & Modelo(1))
        End If
    End Sub

    Private Sub procesa_trama_config()
        Dim respuesta As String = "" 'respuesta de la estación
        Dim Inicializando As Boolean 'se ha iniciado por completo el watcher?
        Dim ntrys As Integer  'numero de veces que se intenta recuperar la configuracion del arduino
        Dim pos, pose As Integer
        Dim i As Integer

        Inicializando = True 'tiene que leer del Arduino, no existe fichero
        ntrys = 0
        Do While Inicializando = True
            If Log Then
                Traza.WriteLine(DateTime.Now & ": Solicita configuración")
            End If
            respuesta = ejecuta_comando("rx")
            Inicializando = False
            ' The configuration reply must start with "2" and carry 22 marked fields, indexes 0 to
            ' 21; index 0 is read but not applied below.
            If respuesta(0) = "2" Then
                For i = 0 To 21
                    pos = InStr(1, respuesta, Trama_Config(i))
                    If pos = 0 Then
                        Inicializando = True
                        Configuracion(i) = 0
                    Else
                        pose = InStr(pos + 1, respuesta, SearchChar)
                        Try
                            ' The text is converted to Single with the current culture, which
                            ' relies on the separator change made in ejecuta_comando. Text that
                            ' does not convert throws and causes another request.
                            Configuracion(i) = Mid(respuesta, pos + 2, pose - pos - 2)
                        Catch ex As Exception
                            Inicializando = True
                        End Try
                    End If
                Next
            Else
                Inicializando = True
            End If
            If Inicializando = False Then
                ' Any value a control rejects, such as a SelectedIndex beyond the list or a number
                ' outside a NumericUpDown range, ends up in the Catch. Fields of config assigned
                ' before the failing line keep their new values.
                Try
                    config.modo_auto = (Configuracion(1) <> 0)
                    cbxAuto.SelectedIndex = Configuracion(1)
                    config.use_rele = (Configuracion(2) <> 0)
                    chkRele.Checked = (Configuracion(2) <> 0)
                    config.retardo = Configuracion(3)
                    udRetardo.Value = Configuracion(3)
                    config.s_humedad = (Configuracion(4) <> 0)
                    cbxHumedad.SelectedIndex = Configuracion(4)
                    config.humedad = Configuracion(5)
                    udHumedad.Value = Configuracion(5)
                    config.s_dif_rocio = (Configuracion(6) <> 0)
                    cbxRocio.SelectedIndex = Configuracion(6)
                    config.dif_rocio = Configuracion(7)
                    udRocio.Value = Configuracion(7)
                    config.s_lluvia = (Configuracion(8) <> 0)
                    cbxLluvia.SelectedIndex = Configuracion(8)
                    config.lluvia = Configuracion(9)
                    udLluvia.Value = Configuracion(9)
                    config.s_luz = (Configuracion(10) <> 0)
                    cbxLuz.SelectedIndex = Configuracion(10)
                    config.luz = Configuracion(11)
                    udLuz.Value = Configuracion(11)
                    config.cluz = Configuracion(12)
                    udCalibreLDR.Value = Configuracion(12)
                    config.s_cielo = (Configuracion(13) <> 0)
                    cbxNubes.SelectedIndex = Configuracion(13)
                    config.cielo = Configuracion(14)
                    udNubes.Value = Configuracion(14)
                    config.s_anemometro = (Configuracion(15) <> 0)
                    cbxViento.SelectedIndex = Configuracion(15)
                    ' Wind threshold = 2π × radius / 1000 × (Configuracion(16) / ticks per turn) ×
                    ' 3600 / 1000 × factor, rounded to 2 decimals. With radius 70, 2 ticks, factor
                    ' 3.9 and a value of 10: 0.4398 × 5 × 3.6 × 3.9 ≈ 30.88.
                    config.viento = Math.Round(2 * Math.PI * (udRadio.Value / 1000) * (Configuracion(16) / udTicks.Value) * 3600 / 1000 * CSng(udFactor.Value), 2)
                    udViento.Value = config.viento
                    config.s_calentador = (Configuracion(17) <> 0)
                    chkCalentador.Checked = (Configuracion(17) <> 0)
                    config.infcalentador = Configuracion(18)
                    udInfCalentador.Value = CInt(Configuracion(18))
                    config.supcalentador = Configuracion(19)
                    config.maxlluvia = Configuracion(20)
                    config.rearme = Configuracion(21)
                    udRearme.Value = Configuracion(21)
                Catch ex As Exception
                    ' After two plain retries, the third consecutive failure sends "zx" (restore
                    ' factory values) and restarts the counter, then the configuration is
                    ' requested again.
                    If ntrys < 2 Then
                        ntrys += 1
                    Else
                        ejecuta_comando("zx") 'Restaura los valores de fabrica
                        ntrys = 0
                    End If
                    Inicializando = True
                End Try
            End If
        Loop
    End Sub

    ' Mono raises a page's Enter again on each focus move inside it, and Leave only when the focus
    ' leaves the page; so each page is read once a visit, when it is entered, as on Windows.
    Private Leida As TabPage

    Private Sub Pestaña_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Configura.Leave, Alertas.Leave, Grafica.Leave
        Leida = Nothing
    End Sub

    'envia solicitud para recoger la configuracion actual
    Private Sub Configura_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Configura.Enter
        ' The configuration is re-read from the station each time the tab is entered, so the
        ' controls show the station's current values. Nothing is requested while puertoserie is
        ' Nothing.
        If Leida Is Configura Then Exit Sub
        Leida = Configura
        If puertoserie IsNot Nothing Then
            Call procesa_trama_config() 'actuañiza el contenido de todos los controles de la pestaña de configuración
        End If
    End Sub

    'envia solicitud para recoger la configuracion actual
    Private Sub Alertas_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Alertas.Enter
        If Leida Is Alertas Then Exit Sub
        Leida = Alertas
        If puertoserie IsNot Nothing Then
            Call procesa_trama_config()
        End If
    End Sub

    Private Sub Grafica_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grafica.Enter
        ' Each visit to the tab resets the series checkboxes from the settings file.
        If Leida Is Grafica Then Exit Sub
        Leida = Grafica
        chkTCielo.Checked = config_logico("Grafica", "TCielo", True)
        chkTAmbiente.Checked = config_logico("Grafica", "TAmbiente", True)
        chkTCaja.Checked = config_logico("Grafica", "TCaja", True)
        chkHumedad.Checked = config_logico("Grafica", "Humedad", True)
        chkRocio.Checked = config_logico("Grafica", "Rocio", True)
        chkLluvia.Checked = config_logico("Grafica", "Lluvia", True)
        chkLuz.Checked = config_logico("Grafica", "Luz", True)
        chkViento.Checked = config_logico("Grafica", "Viento", True)
        chkGrCalentador.Checked = config_logico("Grafica", "Calentador", True)
        chkDisparoRele.Checked = config_logico("Grafica", "Rele", True)
        chkProgExterno.Checked = config_logico("Grafica", "Externo", True)
    End Sub

End Class
