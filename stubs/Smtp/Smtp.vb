' STAND-IN for the SMTP server (smtp.gmail.com by default) that the program mails its alerts and
' test messages through. It listens on 127.0.0.1 at the port given, offers STARTTLS (with the
' certificate in the PFX file given) and AUTH LOGIN, accepts any login, and saves each message it
' accepts as a file in the folder given, its envelope sender and recipients first. The dialogue
' is written to smtp.log in that folder.
'   mono Smtp.exe <port> <folder> <certificate.pfx> <password>
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

Module Smtp

    Dim Carpeta As String
    Dim Certificado As X509Certificate2
    Dim Mensajes As Integer = 0

    Sub Main(ByVal args As String())
        Carpeta = args(1)
        Directory.CreateDirectory(Carpeta)
        Certificado = New X509Certificate2(args(2), args(3))
        Dim escucha As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        escucha.Start()
        Do
            ' Clients are served one at a time, each to the end of its session, unlike
            ' smtp.gmail.com, which takes many at once.
            Dim cliente As TcpClient = escucha.AcceptTcpClient()
            Try
                Atiende(cliente)
            Catch ex As Exception
                Registra("!! " & ex.Message)
            End Try
            cliente.Close()
        Loop
    End Sub

    Sub Registra(ByVal linea As String)
        File.AppendAllText(Path.Combine(Carpeta, "smtp.log"), linea & Environment.NewLine)
    End Sub

    Sub Atiende(ByVal cliente As TcpClient)
        Dim flujo As Stream = cliente.GetStream()
        Dim lector As New StreamReader(flujo, Encoding.ASCII)
        Dim cifrado As Boolean = False
        Dim remitente As String = ""
        Dim destinos As New List(Of String)
        Dim Responde = Sub(texto As String)
                           Registra("S: " & texto)
                           Dim bytes As Byte() = Encoding.ASCII.GetBytes(texto & vbCrLf)
                           flujo.Write(bytes, 0, bytes.Length)
                           flujo.Flush()
                       End Sub
        Responde("220 localhost ESMTP")
        Do
            Dim linea As String = lector.ReadLine()
            If linea Is Nothing Then Exit Do
            Registra("C: " & linea)
            Dim orden As String = linea.ToUpperInvariant()
            If orden.StartsWith("EHLO") Or orden.StartsWith("HELO") Then
                Responde("250-localhost")
                ' Only STARTTLS, then only AUTH LOGIN, is advertised; smtp.gmail.com also lists
                ' extensions such as SIZE and 8BITMIME.
                Responde(If(cifrado, "250 AUTH LOGIN", "250 STARTTLS"))
            ElseIf orden = "STARTTLS" Then
                Responde("220 Ready to start TLS")
                Dim ssl As New SslStream(flujo)
                ssl.AuthenticateAsServer(Certificado, False, SslProtocols.Tls Or SslProtocols.Tls12, False)
                flujo = ssl
                lector = New StreamReader(flujo, Encoding.ASCII)
                cifrado = True
            ElseIf orden.StartsWith("AUTH LOGIN") Then
                If linea.Trim().Length <= 10 Then
                    Responde("334 VXNlcm5hbWU6")
                    Registra("C: " & lector.ReadLine())
                End If
                Responde("334 UGFzc3dvcmQ6")
                Registra("C: " & lector.ReadLine())
                Responde("235 Authentication succeeded")
            ElseIf orden.StartsWith("MAIL FROM:") Then
                remitente = linea.Substring(10).Trim()
                destinos.Clear()
                Responde("250 OK")
            ElseIf orden.StartsWith("RCPT TO:") Then
                destinos.Add(linea.Substring(8).Trim())
                Responde("250 OK")
            ElseIf orden = "DATA" Then
                Responde("354 End data with <CR><LF>.<CR><LF>")
                Dim texto As New StringBuilder()
                texto.AppendLine("X-Envelope-From: " & remitente)
                For Each destino As String In destinos
                    texto.AppendLine("X-Envelope-To: " & destino)
                Next
                Do
                    Dim dato As String = lector.ReadLine()
                    If dato Is Nothing OrElse dato = "." Then Exit Do
                    texto.AppendLine(If(dato.StartsWith(".."), dato.Substring(1), dato))
                Loop
                Mensajes += 1
                File.WriteAllText(Path.Combine(Carpeta, Date.Now.ToString("yyyyMMdd-HHmmss-") & Mensajes.ToString("0000") & ".eml"), texto.ToString())
                Responde("250 OK: queued")
            ElseIf orden = "QUIT" Then
                Responde("221 Bye")
                Exit Do
            ElseIf orden = "RSET" Or orden = "NOOP" Then
                Responde("250 OK")
            Else
                Responde("502 Command not implemented")
            End If
        Loop
    End Sub

End Module
