' STAND-IN for the observatory's weather station, an Arduino board on a serial port (a device).
' It speaks the station's protocol on stdin and stdout; socat links it to a pseudo-terminal named
' COM<n> in the program's working folder:
'   socat PTY,link=COM3,raw,echo=0 EXEC:"mono Station.exe lecturas.txt estacion.log"
' Each command is its letters and value ended by "x"; each gets one whole frame at once, with no
' line end. It keeps the 22 configuration values and applies each setting command to its field;
' "ex" restores the factory values, "zx" does too and clears the relay. The readings come from
' the key=value text file named first, read again on every "tx" (C T H R A L S G Y D P O; X is
' the heater value set with "h<n>x"). A line raw=<frame> in that file is answered as it stands to
' the next "tx" and then taken out of the file. Every command is written to the log named second.
Imports System.IO
Imports System.Text

Module Station

    ReadOnly Letras As String() = {"I", "M", "C", "P", "h", "H", "r", "R", "a", "A", "l", "L", "B", "s", "S", "g", "G", "x", "X", "Y", "K", "O"}
    ReadOnly Fabrica As String() = {"1", "0", "0", "0", "1", "85", "1", "2.0", "1", "500", "0", "200", "500", "1", "-15.0", "0", "10", "0", "20", "100", "20", "60"}
    ' Orden de ajuste: "sh" cambia H, "ar" cambia M, etc.
    ReadOnly Ajustes As New Dictionary(Of String, String) From {
        {"sh", "H"}, {"sr", "R"}, {"sa", "A"}, {"sl", "L"}, {"sc", "S"}, {"sg", "G"}, {"se", "X"}, {"sf", "Y"}, {"sk", "K"}, {"sb", "B"},
        {"st", "O"}, {"sp", "P"}, {"ar", "M"}, {"ac", "s"}, {"aa", "a"}, {"al", "l"}, {"ah", "h"}, {"ad", "r"}, {"ag", "g"}, {"as", "C"}, {"ae", "x"}}
    ReadOnly Lecturas As String() = {"C", "T", "H", "R", "A", "L", "S", "G", "X", "Y", "D", "P", "O"}

    Dim Configuracion As New Dictionary(Of String, String)
    Dim Calentador As String = "0"
    ' Texto del fichero de lecturas cuando "zx" desarmó el relé: el relé sigue a 0 hasta que cambie.
    Dim ReleDesarmado As String = Nothing

    Sub Main(ByVal args As String())
        Dim fichero As String = args(0)
        Dim registro As String = If(args.Length > 1, args(1), "estacion.log")
        Dim entrada As Stream = Console.OpenStandardInput()
        Dim salida As Stream = Console.OpenStandardOutput()
        Dim comando As New StringBuilder
        Fabricar()
        Do
            Dim b As Integer = entrada.ReadByte()
            If b < 0 Then Exit Do
            If b = 10 Or b = 13 Then Continue Do
            If Chr(b) <> "x"c Then
                comando.Append(Chr(b))
                Continue Do
            End If
            Dim respuesta As String = Responde(comando.ToString(), fichero)
            File.AppendAllText(registro, Date.Now.ToString("HH:mm:ss") & " " & comando.ToString() & "x -> " & respuesta & Environment.NewLine)
            comando.Clear()
            Dim bytes As Byte() = Encoding.ASCII.GetBytes(respuesta)
            salida.Write(bytes, 0, bytes.Length)
            salida.Flush()
        Loop
    End Sub

    Sub Fabricar()
        For i As Integer = 0 To Letras.Length - 1
            Configuracion(Letras(i)) = Fabrica(i)
        Next
    End Sub

    Function Responde(ByVal comando As String, ByVal fichero As String) As String
        If comando = "v" Then Return "1M:Arduino-UNO/F:1.2/"
        If comando = "t" Then Return Telemetria(fichero)
        If comando = "e" Then Fabricar()
        If comando = "z" Then
            Fabricar()
            ReleDesarmado = File.ReadAllText(fichero)
        End If
        If comando.StartsWith("h") Then Calentador = comando.Substring(1)
        If comando.Length > 2 AndAlso Ajustes.ContainsKey(comando.Substring(0, 2)) Then
            Configuracion(Ajustes(comando.Substring(0, 2))) = comando.Substring(2)
        End If
        Dim trama As New StringBuilder("2")
        For Each letra As String In Letras
            trama.Append(letra & ":" & Configuracion(letra) & "/")
        Next
        Return trama.ToString()
    End Function

    Function Telemetria(ByVal fichero As String) As String
        Dim valores As New Dictionary(Of String, String)
        Dim lineas As New List(Of String)(File.ReadAllLines(fichero))
        Dim raw As String = lineas.Find(Function(l) l.StartsWith("raw="))
        If raw IsNot Nothing Then
            lineas.Remove(raw)
            File.WriteAllLines(fichero, lineas)
            Return raw.Substring(4)
        End If
        For Each linea As String In lineas
            If linea.Contains("=") Then valores(linea.Substring(0, linea.IndexOf("="c)).Trim()) = linea.Substring(linea.IndexOf("="c) + 1).Trim()
        Next
        valores("X") = Calentador
        If ReleDesarmado = File.ReadAllText(fichero) Then valores("D") = "0" Else ReleDesarmado = Nothing
        Dim trama As New StringBuilder("3")
        For Each letra As String In Lecturas
            trama.Append(letra & ":" & If(valores.ContainsKey(letra), valores(letra), "0") & "/")
        Next
        Return trama.ToString()
    End Function

End Module
