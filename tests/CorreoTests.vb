''' <summary>
''' Tests of the mail settings on the Guardar tab, the test message and the mail sent when the relay
''' fires. They run against a local SMTP server on port 2525 that stores each message it receives as
''' an .eml file in E.Correo. Servidor fills in the form, and Mensajes returns the stored messages
''' oldest first. Since earlier tests may already have left messages in the folder, each test
''' compares counts before and after.
''' </summary>
<Collection("Estacion")>
Public Class CorreoTests
    Private ReadOnly E As Estacion

    Public Sub New(ByVal estacion As Estacion)
        E = estacion
    End Sub

    Private Function Mensajes() As String()
        ' No folder yet means no message has been received.
        If Not Directory.Exists(E.Correo) Then Return {}
        ' Ordering by write time makes Last() the newest message.
        Return Directory.GetFiles(E.Correo, "*.eml").OrderBy(Function(f) File.GetLastWriteTime(f)).Select(
            Function(f)
                ' The body of a message with accents comes in base64.
                Dim partes As String() = File.ReadAllText(f).Split({vbLf & vbLf}, 2, StringSplitOptions.None)
                ' Headers and body are split at the first blank line.
                If Not partes(0).Contains("base64") Then Return partes(0) & vbLf & partes(1)
                Return partes(0) & vbLf & Text.Encoding.UTF8.GetString(Convert.FromBase64String(partes(1)))
            End Function).ToArray()
    End Function

    ''' <summary>
    ''' Only fills in the fields; saving or sending is left to the caller's button.
    ''' </summary>
    Private Sub Servidor(ByVal puerto As String)
        E.Abre(E.Form.Guardar)
        E.Ejecuta(Sub()
                      E.Form.bxServerSMTP.Text = "localhost"
                      E.Form.bxPuertoSMTP.Text = puerto
                      E.Form.bxUsername.Text = "observador"
                      E.Form.bxPassword.Text = "secreto"
                      E.Form.bxFrom.Text = "estacion@observatorio.es"
                      E.Form.bxTo.Text = "uno@observatorio.es, dos@observatorio.es"
                      E.Form.bxObservatorio.Text = "Observatorio Sur"
                  End Sub)
    End Sub

    <Fact>
    Public Sub LaConfiguracionDelCorreoSeGuardaYSeLeeAlIniciar()
        Servidor("2525")
        E.Pulsa(E.Form.btnSaveMail)
        Dim ini As String = E.Ini()
        Assert.Contains("[Mail]", ini)
        Assert.Contains("SMTP=localhost", ini)
        Assert.Contains("Observatorio=Observatorio Sur", ini)
        ' The second window reads the mail settings from the INI file when it starts.
        Dim otra = E.VentanaSinEstacion()
        E.Ejecuta(Sub()
                      Assert.Equal("localhost", otra.bxServerSMTP.Text)
                      Assert.Equal("2525", otra.bxPuertoSMTP.Text)
                      Assert.Equal("uno@observatorio.es, dos@observatorio.es", otra.bxTo.Text)
                      otra.Hide()
                  End Sub)
    End Sub

    <Fact>
    Public Sub ElCorreoDePruebaLlegaATodosYUnaMalaConfiguracionSeAvisa()
        Dim antes As Integer = Mensajes().Length
        Servidor("2525")
        ' The result comes in a message box; sending can be slow, so Mensaje waits up to 60
        ' seconds.
        E.Pulsa(E.Form.btnTesteMail, False)
        Assert.Equal("Mensaje de prueba enviado", E.Mensaje(60))
        Dim mensaje As String = Mensajes().Last()
        Assert.Equal(antes + 1, Mensajes().Length)
        ' A single message reaches both addresses in bxTo, one envelope recipient each.
        Assert.Contains("X-Envelope-To: <uno@observatorio.es>", mensaje)
        Assert.Contains("X-Envelope-To: <dos@observatorio.es>", mensaje)
        Assert.Contains("Subject: Observatorio Sur - Meteo Watcher III", mensaje)
        Assert.Contains("Esto es una prueba.", mensaje)

        ' A port that is not a number must give a warning and send no message.
        Servidor("no es un puerto")
        E.Pulsa(E.Form.btnTesteMail, False)
        Assert.Equal("Puede existir algún problema en la configuración", E.Mensaje(60))
        Assert.Equal(antes + 1, Mensajes().Length)
    End Sub

    <Fact>
    Public Sub ElReleDisparadoEnviaUnCorreoPorDisparo()
        Servidor("2525")
        E.Ejecuta(Sub()
                      E.Form.chkRele.Checked = True
                      E.Form.chkSendMail.Checked = True
                  End Sub)
        Dim antes As Integer = Mensajes().Length
        E.Lecturas("D=1")
        E.Lectura()
        E.Ejecuta(Sub() Assert.Equal(Color.LightCoral, E.Form.btnRele.BackColor))
        Assert.Equal(antes + 1, Mensajes().Length)
        Assert.Contains("Alerta: Se ha activado el relé de cierre del observatorio", Mensajes().Last())
        ' A second reading with D still 1 is the same firing, so no new mail is sent.
        E.Lectura()
        Assert.Equal(antes + 1, Mensajes().Length)
        E.Lecturas("D=0")
        E.Lectura()
        E.Ejecuta(Sub() Assert.Equal(Color.LightGreen, E.Form.btnRele.BackColor))
        ' After D has dropped to 0, the next rise sends a second mail.
        E.Lecturas("D=1")
        E.Lectura()
        Assert.Equal(antes + 2, Mensajes().Length)
        E.Ejecuta(Sub()
                      E.Form.chkRele.Checked = False
                      E.Form.chkSendMail.Checked = False
                  End Sub)
        ' Calm readings with D=0 again, so later tests see the relay at rest.
        E.Lecturas()
    End Sub
End Class
