Imports System.IO


Partial Public Class MeteoWatcherIII
    Inherits System.Windows.Forms.Form


    Private Sub procesa_trama_telemetria(ByVal sender As Object, ByVal e As System.EventArgs) Handles Muestreo.Tick

        Dim hora As String
        Dim dia As String

        Dim crocio As Integer = 1
        Dim intensidad As Single
        Dim temperatura As Single
        Dim dewpoint As Single
        Dim humedad As Single
        Dim chumedad As Integer = 1
        Dim lluvia As Integer = 1
        Dim cnubes As Integer = 1
        Dim Slluvia As Single
        Dim luz As Single
        Dim Aviento As Single
        Dim cluz As Integer = 1
        Dim vviento As Integer = 1
        Dim precalentador As Single
        Dim rele As Object
        Dim rearme As Object
        Dim externo As Object
        Dim Tcielo As Single
        Dim ptr1 As Integer
        Dim ptr2 As Integer
        Dim TelPrincipal As Boolean
        Dim respuesta As String

        Dim velviento As Single


        TelPrincipal = True
        respuesta = ""

        'bucle que solicita la trama de telemetria

        'La trama de telemetría es una cadena de caracteres de longitud fija y dentro de esta 
        'cadena los valores se separan por el delimitador SearchChar
        'La trama se compone de los siguientes elementos:
        '   temperatura, temperatura_sensor_lluvia, humedad, dewpoint, *V_lluvia, piranometro, temperatura_cielo
        '   vel_viento, temperatura calentador, rele, trama_externa, *trama seco_lluvia, ciclo


        Muestreo.Interval = 30000

        ' Each pass sends "tx" again. The loop ends only when a frame starts with "3" and all 13
        ' tags are found and read without an exception.
        While TelPrincipal

            If Log Then

                Traza.WriteLine(Date.Now & ": Solicita telemetría")

            End If

            respuesta = ejecuta_comando("tx")
            ' This is cleared before parsing. Any missing tag, bad value or secondary-telescope
            ' frame sets it back to True, so the whole frame is requested again rather than
            ' half-used.
            TelPrincipal = False

            'Sólo se procesa la trama si los datos provienen del telescopio principal, es decir, la cadena comienza por "3"
            If respuesta(0) = "3" Then

                ' There are 13 fields, and index i matches both Trama_Telemetria(i) and
                ' Telemetria(i).
                For i = 0 To 12

                    'buscar la palabra correspondiente al tipo de dato buscado
                    ptr1 = InStr(1, respuesta, Trama_Telemetria(i))

                    If ptr1 = 0 Then

                        'Si no se ha encontrado no puede procesarse la trama
                        TelPrincipal = True
                        ' A missing field is zeroed, but the frame is still retried because
                        ' TelPrincipal is set.
                        Telemetria(i) = 0

                    Else

                        'buscar el puntero al siguiente delimitador de trama
                        ptr2 = InStr(ptr1 + 1, respuesta, SearchChar)

                        'extrae el dato correspondiente a la subcadena contenida entre los delimitadores de trama
                        ' Protección ante valores NAN devueltos por el telescopio
                        Try
                            ' The value starts two characters after where the tag begins and runs
                            ' up to the next SearchChar. For example, a tag at position 5 and a
                            ' delimiter at 10 give Mid(..., 7, 3). With no delimiter after the
                            ' tag, ptr2 is 0 and the length is negative, so Mid throws and the
                            ' catch requests the frame again.
                            If (Mid(respuesta, ptr1 + 2, ptr2 - ptr1 - 2)) = "nan" Then
                                ' A "nan" from the station is stored as 0 instead of failing the
                                ' conversion.
                                Telemetria(i) = 0
                            Else
                                Telemetria(i) = Mid(respuesta, ptr1 + 2, ptr2 - ptr1 - 2)
                            End If
                        Catch ex As Exception
                            TelPrincipal = True
                        End Try

                    End If

                Next

            Else

                'Si los datos provienen de un telescopio secundario no se procesan para no dar errores
                TelPrincipal = True

            End If

        End While


        'Asigna los datos almacenados en la trama a variables de trabajo. 
        '    etemperatura, etemperatura_sensor_lluvia, ehumedad, edewpoint, *ev_rele_lluvia, epiranometro, etemperatura_cielo, 
        '    evel_viento, etemperatura_calentador, erele, etrama_externa, *etrama_seco_lluvia)
        '*sólo en ev_rele_lluvia y en etrama_seco_lluvia luego ajustamos esta información

        intensidad = Telemetria(0)

        'representar temperatura
        bxTemp.Clear()
        temperatura = Telemetria(1)
        ' The last FormatNumber argument turns off digit grouping, so 1234.5 shows as "1234.5"
        ' with no thousands separator.
        bxTemp.AppendText(FormatNumber(temperatura, 1, , , False))


        'representa humedad
        bxHum.Clear()
        humedad = Telemetria(2)
        bxHum.AppendText(humedad)

        'considerar si hay riesgo de condensación según umbral

        If humedad < udHumedad.Value Then

            ' The state codes are 1 for good and 2 for condensation risk. Light, clouds, wind and
            ' rain use 3 for the bad state.
            chumedad = 1

            Select Case cbxHumedad.SelectedIndex

                Case 0
                    bxHum.BackColor = Color.White

                Case 1
                    bxHum.BackColor = Color.LightGreen

            End Select

        Else
            chumedad = 2

            Select Case cbxHumedad.SelectedIndex

                Case 0

                    bxHum.BackColor = Color.White

                Case 1
                    bxHum.BackColor = Color.LightCoral

            End Select

        End If


        'representa punto de rocio
        bxRocio.Clear()
        dewpoint = Telemetria(3)
        bxRocio.AppendText(FormatNumber(dewpoint, 1, , , False))

        'considerar si hay riesgo de condensación según umbral
        'Los umbrales afectan a la diferencia entre la temperatura ambiente y el punto de rocío
        'primero se normaliza el punto de rocío, haciéndole un offset en funcion de la temperatura
        If (dewpoint + udRocio.Value) < temperatura Then

            ' crocio holds the dew-point state: 1 for no risk, 2 for risk.
            crocio = 1

            Select Case cbxRocio.SelectedIndex

                Case 0
                    bxRocio.BackColor = Color.White

                Case 1
                    bxRocio.BackColor = Color.LightGreen

            End Select

        Else
            crocio = 2

            Select Case cbxRocio.SelectedIndex

                Case 0
                    bxRocio.BackColor = Color.White

                Case 1
                    bxRocio.BackColor = Color.LightCoral

            End Select

        End If

        'Lee el estado del sensor de lluvia
        'comprueba el estado de los sensores

        'Representa voltaje del sensor analógico de lluvia
        bxLluvia.Clear()
        bxSLluvia.Clear()
        Slluvia = Telemetria(4)

        bxSLluvia.AppendText(Slluvia)

        If Slluvia < udLluvia.Value Then

            lluvia = 1
            bxLluvia.AppendText("Seco")

            Select Case cbxLluvia.SelectedIndex

                Case 0
                    bxLluvia.BackColor = Color.White

                Case 1
                    bxLluvia.BackColor = Color.LightGreen

            End Select

        Else
            lluvia = 3
            bxLluvia.AppendText("Lluvia")

            Select Case cbxLluvia.SelectedIndex

                Case 0

                    bxLluvia.BackColor = Color.White

                Case 1
                    bxLluvia.BackColor = Color.LightCoral

            End Select

        End If


        'considerar si hay riesgo de condensación según umbral

        If lluvia < 3 Then
            ' Rain (3) is kept. A dry reading becomes 2 when humidity or the dew margin shows
            ' condensation risk, so 1 means dry and no risk.
            If (chumedad = 2 Or crocio = 2) Then
                lluvia = 2
            End If
        End If


        'representa intensidad luminosa
        bxLuz.Clear()
        bxClaridad.Clear()
        luz = Telemetria(5)

        ' Negative light readings are shown and logged as 0.
        If luz < 0 Then luz = 0

        bxLuz.AppendText(FormatNumber(luz, 1, , , False))

        If luz < udLuz.Value Then
            cluz = 1
            bxClaridad.AppendText("Oscuro")
            Select Case cbxLuz.SelectedIndex

                Case 0

                    bxClaridad.BackColor = Color.White

                Case 1
                    bxClaridad.BackColor = Color.LightGreen

            End Select

        Else
            cluz = 3
            bxClaridad.AppendText("Luminoso")

            Select Case cbxLuz.SelectedIndex

                Case 0

                    bxClaridad.BackColor = Color.White

                Case 1

                    bxClaridad.BackColor = Color.LightCoral

            End Select

        End If


        'representa temperatura del cielo
        bxTCielo.Clear()
        bxCielo.Clear()
        Tcielo = Telemetria(6)
        bxTCielo.AppendText(FormatNumber(Tcielo, 1, , , False))

        'Comprueba el estado de nubes
        If Tcielo < udNubes.Value Then
            cnubes = 1

            bxCielo.AppendText("Despejado")

            Select Case cbxNubes.SelectedIndex

                Case 0
                    bxCielo.BackColor = Color.White

                Case 1
                    bxCielo.BackColor = Color.LightGreen

            End Select

        Else
            cnubes = 3
            bxCielo.AppendText("Nublado")

            Select Case cbxNubes.SelectedIndex

                Case 0

                    bxCielo.BackColor = Color.White

                Case 1
                    bxCielo.BackColor = Color.LightCoral

            End Select

        End If

        'representa viento
        bxAnemometro.Clear()
        bxViento.Clear()
        Aviento = Telemetria(7)

        'convierte Hz a Km/h

        velviento = Math.PI * 2 * (udRadio.Value / 1000) * (Aviento / udTicks.Value) * 3600 / 1000 * CSng(udFactor.Value)
        velviento = Math.Round(velviento, 1)

        bxAnemometro.AppendText(FormatNumber(velviento, 1, , , False))

        If velviento < udViento.Value Then

            vviento = 1
            bxViento.AppendText("Calma")

            Select Case cbxViento.SelectedIndex

                Case 0

                    bxViento.BackColor = Color.White

                Case 1
                    bxViento.BackColor = Color.LightGreen

            End Select

        Else
            vviento = 3
            bxViento.AppendText("Fuerte")

            Select Case cbxViento.SelectedIndex

                Case 0

                    bxViento.BackColor = Color.White

                Case 1
                    bxViento.BackColor = Color.LightCoral

            End Select

        End If

        'Lee el regulador PWM del calentador
        precalentador = Telemetria(8)
        ' A TrackBar throws ArgumentOutOfRangeException for a value outside its Minimum to Maximum
        ' range.
        tbCalentador.Value = precalentador


        'Lee estado del rele
        rearme = 0

        ' Re-arm is 1 when either field 9 or field 10 is nonzero.
        If Telemetria(9) <> 0 Or Telemetria(10) <> 0 Then
            rearme = 1
        End If

        rele = Telemetria(10)

        ' rele holds Telemetria(10), so any nonzero value counts as tripped.
        If rele Then
            If chkRele.Checked Then
                btnRele.BackColor = Color.LightCoral

                'Envia el correo si está activada la opción
                'Solamente una vez se pondrá "enviado_mail" a 'true'
                If enviado_mail = False And chkRele.Checked And chkSendMail.Checked Then

                    SendMail("Alerta: Se ha activado el relé de cierre del observatorio")
                    enviado_mail = True

                End If

            Else

                btnRele.BackColor = Color.LightGray
            End If

        Else

            ''Si desarma el relé también pone "enviado_mail" a false, de manera que siempre que se accione uno nuevo mandará otro correo
            If chkRele.Checked Then
                btnRele.BackColor = Color.LightGreen
                enviado_mail = False
            Else
                btnRele.BackColor = Color.LightGray
            End If

        End If

        'accion sobre lluvia
        'trega la trama binaria procedente del programa externo

        externo = Telemetria(11) 'trama respuesta del programa auxiliar (0/1), 

        ' Field 11 is the 0/1 reply from the auxiliary program. Any nonzero value counts as
        ' active.
        If externo Then

            If chkExterno.Checked Then
                btnExterno.BackColor = Color.LightCoral
                'Ejecuta el programa
                If programa_ejecutado = False Then
                    ' The result is stored, so a launch that returns False is tried again on the
                    ' next tick. After a True result it waits until field 11 drops to 0.
                    programa_ejecutado = ejecuta_programa()
                End If

            Else
                btnExterno.BackColor = Color.LightGray
            End If

        Else

            'actualiza indicador de estado
            If chkExterno.Checked Then
                programa_ejecutado = False
                btnExterno.BackColor = Color.LightGreen
            Else
                btnExterno.BackColor = Color.LightGray
            End If

        End If

        'Actualizar datos en el fichero de texto

        Using datafile As StreamWriter = New StreamWriter(New FileStream(DPath, FileMode.OpenOrCreate, FileAccess.Write))

            datafile.Write(Year(Now) & "-" & _
             Pd(Month(Now), 2) & "-" & _
             Pd(DatePart(DateInterval.Day, Now), 2) & " ")

            datafile.Write(Pd(Hour(Now), 2) & ":" & _
                           Pd(Minute(Now), 2) & ":" & _
                           Pd(Second(Now), 2) & ".00" & " C K ")

            ' colocar en cada fila los datos de temperatura del cielo
            datafile.Write(Sd(FormatNumber(Tcielo, 1, , , False), 6) & " ")

            'Escribir temperatura
            datafile.Write(Sd(FormatNumber(temperatura, 1, , , False), 6) & " ")

            ' colocar en cada fila los datos de medida de intensidad
            datafile.Write(Sd(FormatNumber(intensidad, 1, , , False), 6) & " ")

            'colocar los datos sobre la intensidad del viento
            datafile.Write(Sd(FormatNumber(velviento, 1, , , False), 6) & " ")

            ' colocar en cada fila los datos de HumeDad
            datafile.Write(Sd(FormatNumber(humedad, 0, , , False), 3) & " ")

            ' colocar en cada fila los datos del punto de rocio
            datafile.Write(Sd(FormatNumber(dewpoint, 1, , , False), 6) & " ")

            'colocar los datos sobre la intensidad del calentador
            datafile.Write(Sd(FormatNumber(CInt(precalentador), 0, , , False), 3) & " ")

            'Si se detecta lluvia el campo vale 2 si no vale 0
            If lluvia = 3 Then   'si detecta lluvia
                ' The rain field is 2 only for rain (lluvia = 3). Risk-only states (2) write 0
                ' here.
                datafile.Write(Sd(FormatNumber(2, 0, , , False), 1) & " ")
            Else
                datafile.Write(Sd(FormatNumber(0, 0, , , False), 1) & " ")
            End If

            'Indica si hay riesgo de condensación por humedad
            If chumedad = 2 Then
                datafile.Write(Sd(FormatNumber(2, 0, , , False), 1) & " ")
            Else
                datafile.Write(Sd(FormatNumber(0, 0, , , False), 1) & " ")
            End If

            ' Diferencia tiempo dato previo con dato medido -- colocar los segundos

            H_Actual = DateDiff(DateInterval.Second, FechaCero, Date.Now())
            ' This is the number of seconds since the previous write. H_Previa is updated only
            ' after it is written.
            datafile.Write(Pd(FormatNumber(H_Actual - H_Previa, 0, , , False), 5) & " ")
            H_Previa = H_Actual


            ' Diferencia tiempo entre muestras - colocar tiempo_final - tiempo_inicial en días

            datafile.Write(Pd(FormatNumber((DateDiff(DateInterval.Second, FechaCero, Date.Now()) / (24 * 3600)), 5, , , False), 12) & " ")

            'indica calidad del cielo 
            datafile.Write(Sd(FormatNumber(cnubes, 0, , , False), 1) & " ")

            'indica el estado del viento
            datafile.Write(Sd(FormatNumber(vviento, 0, , , False), 1) & " ")

            'indica si llueve
            datafile.Write(Sd(FormatNumber(lluvia, 0, , , False), 1) & " ")

            'indica el estado de la luz ambiente
            datafile.Write(Sd(FormatNumber(cluz, 0, , , False), 1) & " ")

            'Escribe el estado de rearme del relé
            datafile.Write(Sd(FormatNumber(rearme, 0, , , False), 1) & " ")
            ' The second copy has no trailing space and is the last field of the line.
            datafile.Write(Sd(FormatNumber(rearme, 0, , , False), 1))


        End Using

        'Cambiamos el color del botón reset a verde para indicar que ya se puede resetear
        btnReset.BackColor = Color.LightGreen

        'Refrescar fecha y hora de lectura
        bxDia.Clear()
        bxHora.Clear()
        bxDia.ForeColor = Color.DimGray
        bxHora.ForeColor = Color.DimGray
        bxDia.AppendText(Date.Now.ToString("yyyy-MM-dd"))
        bxHora.AppendText(Date.Now.ToString("HH:mm:ss"))

        'Lee si el relé está activado o desactivado

        bxRearme.Clear()
        bxRearme.AppendText(Telemetria(12))

        dia = Date.Now.ToString("yyyy-MM-dd")
        hora = Date.Now.ToString("HH:mm:ss")

        ' Semicolons separate the fields because the numbers are turned into text with the current
        ' culture, whose decimal mark may be a comma.
        If Logcsv Then

            csv.WriteLine(dia & ";" & _
                          hora & ";" & _
                          Tcielo & ";" & _
                          temperatura & ";" & _
                          intensidad & ";" & _
                          humedad & ";" & _
                          dewpoint & ";" & _
                          Slluvia & ";" & _
                          luz & ";" & _
                          velviento & ";" & _
                          CInt(precalentador) & ";" & _
                          Telemetria(10) & ";" & _
                          Telemetria(11))

        End If

        'Inserta los datos en la coleccion readings
        If Readings.Count > Muestras Then
            Readings.RemoveAt(0)
        End If

        'limitar la intensidad lumínica
        If luz > 100 Then luz = 100

        ' The 0/1 flags from fields 10 and 11 are stored as 0 or 100.
        Readings.Add(New Reading(hora, Tcielo, temperatura, intensidad, humedad, dewpoint, Slluvia, luz, velviento, precalentador, Telemetria(10) * 100, Telemetria(11) * 100))

    End Sub

    Private Sub MeteoWatcherIII_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            MWIII_Icon.Icon = My.Resources.Meteo_Green
            MWIII_Icon.Visible = True
            MWIII_Icon.BalloonTipIcon = ToolTipIcon.Info
            MWIII_Icon.BalloonTipTitle = "Meteo Watcher III"
            MWIII_Icon.BalloonTipText = "Ejecutando"
            ' The balloon is asked to stay up for 30000 ms. The window leaves the taskbar until
            ' the tray icon is double-clicked.
            MWIII_Icon.ShowBalloonTip(30000)
            Me.ShowInTaskbar = False

        End If
    End Sub

    Private Sub MWIII_Icon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MWIII_Icon.DoubleClick
        ' This restores the window and swaps the tray icon back for the taskbar button.
        Me.WindowState = FormWindowState.Normal
        MWIII_Icon.Visible = False
        Me.ShowInTaskbar = True

    End Sub

    ''' <summary>
    ''' This is a worker loop that never returns. It waits for Enviar_Comando, sends Comando,
    ''' collects the reply into Trama and then clears the flag.
    ''' </summary>
    Private Sub leerArduino()
        Const tam_bufer As Integer = 256
        Dim Serie_enabled As Boolean = False

        Dim pos, leidos As Integer
        ' The array has tam_bufer + 1 elements, but each Read asks for at most tam_bufer characters.
        Dim bufer(tam_bufer) As Char

        'Repite el bucle una y otra vez, conectando y desconectando el puerto según haya sido actualizado o no
        'Se actualizará la trama actualizando la cadena TE a leer
        'En el doble bucle sólo se leerán datos del puerto serie cuando Habilitar_Puerto sea True
        'y al terminar la lécutra se pasará automáticamente a false
        'Ojo!!!! si lo activamos permanentemente lee y si lo desactivamos secuestra el puerto xD
        'gestiona errores de comunicaciones

        Do
            Try

                While Enviar_Comando = False
                    Threading.Thread.Sleep(100)
                End While

                ' Trama is cleared so that a failed attempt never leaves the previous reply in
                ' place.
                Trama = Nothing

                'hemos envia el comando y ponemos hay que recuperar el contenido
                'Si puertoserie pide que configure
                If puertoserie Is Nothing Then

                    If Log Then

                        Traza.WriteLine(Date.Now & ": Ard - Configurando COM" & portcom & " Intento: " & reintentos)

                    End If

                    puertoserie = New IO.Ports.SerialPort

                    puertoserie.PortName = "COM" & portcom
                    ' Individual port reads time out after 10 s.
                    puertoserie.ReadTimeout = 10000
                    puertoserie.Open()

                    If Log Then

                        Traza.WriteLine(Date.Now & ": Ard - Conectado COM" & portcom)

                    End If

                End If

                ' Both buffers are emptied so bytes left from an earlier command cannot end up at
                ' the start of this reply.
                puertoserie.DiscardOutBuffer()
                puertoserie.DiscardInBuffer()

                puertoserie.Write(Comando)

                ' se hace una pausa de 100 ms para que el sistema pueda recibir  datos del puerto serie
                Threading.Thread.Sleep(100)

                'Se espera la llegada de datos hasta 100 iteraciones y finalmente se lee el puerto hasta vaciado de buffer
                pos = 0

                ' This waits for the first byte for up to 100 passes of 100 ms, about 10 s after
                ' the initial 100 ms pause.
                While puertoserie.BytesToRead <= 0 And pos < 100

                    pos = pos + 1
                    If Log And Serie_enabled Then

                        Traza.WriteLine(Date.Now & ": Esperando datos ")

                    End If

                    Threading.Thread.Sleep(100)

                End While

                If pos >= 100 Then

                    Throw New TimeoutException

                End If

                ' Reading continues while bytes keep arriving, with 100 ms between reads, so a
                ' reply split across chunks is joined. A gap longer than 100 ms ends the frame.
                While puertoserie.BytesToRead > 0

                    ' Mono's Read(Char()) waits until every character asked for has come, so only
                    ' those already waiting are asked for, as Windows returns them.
                    leidos = puertoserie.Read(bufer, 0, Math.Min(tam_bufer, puertoserie.BytesToRead))
                    Trama = Trama + New String(bufer, 0, leidos)

                    If Log And Serie_enabled Then

                        Traza.WriteLine(Date.Now & ": Leyendo datos")

                    End If

                    Threading.Thread.Sleep(100)

                End While

                If Log Then

                    Traza.Write(Date.Now & ": Trama: " & Trama)

                End If

                reintentos = 0

                ' This is cleared only on success. On any failure it stays True, so the loop
                ' reopens the port and sends the same Comando again.
                Enviar_Comando = False

            Catch ex As Exception

                ' Respuesta cuando no se obtienen datos o falla la comunicación
                ' Que cierre el puerto y lo intente nuevamente (bucle infinito)

                Try

                    Threading.Thread.Sleep(1000)
                    puertoserie.Close()
                    puertoserie = Nothing

                    If Log Then

                        Traza.WriteLine(Date.Now & ": Ard - Desconectando puerto")

                    End If

                Catch ex0 As Exception

                    If Log Then

                        Traza.WriteLine(Date.Now & ": Ard - ERROR DESTRUYENDO PUERTO - " & ex0.Message)

                    End If

                End Try

                reintentos = reintentos + 1

                'Por si no hubiera devuelto da la cadena vacía
                Trama = Nothing

            Finally

                'Si se alcanzan 10 reintentos termina el programa
                If reintentos >= 10 Then
                    ' reintentos counts consecutive failures and is reset on each good read. The
                    ' tenth failure in a row ends the whole process with End.
                    MsgBox("Error severo en comunicaciones. Finalizando aplicación.")

                    If Log Then

                        Traza.WriteLine(Date.Now & ": Ard - Error severo en comunicaciones. Finalizando aplicación.")

                    End If

                    End

                End If

            End Try

        Loop

    End Sub

    Public Structure Configure_t
        Public modo_auto As Boolean
        Public use_rele As Boolean
        Public retardo As Integer
        Public s_cielo As Boolean
        Public cielo As Single
        Public s_lluvia As Boolean
        Public lluvia As Integer
        Public s_luz As Boolean
        Public luz As Single
        Public cluz As Integer
        Public s_humedad As Boolean
        Public humedad As Integer
        Public s_dif_rocio As Boolean
        Public dif_rocio As Single
        Public s_anemometro As Boolean
        Public viento As Single
        Public s_calentador As Boolean
        Public infcalentador As Integer
        Public supcalentador As Integer
        Public maxlluvia As Integer
        Public rearme As Integer
    End Structure

End Class
