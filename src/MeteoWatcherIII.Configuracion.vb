' Reads number, true/false and text settings from the INI file at CfgPath, and switches a set of
' form controls on or off together. Each reader opens the file anew on every call, so they can be
' called in any order. The serial port and retry counter are shared, so all instances see one
' value of each.
Imports System
Imports System.IO.Ports
Imports System.Windows
Imports System.Threading
Imports System.Threading.Timer
Imports Microsoft.Win32
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class MeteoWatcherIII
    Inherits System.Windows.Forms.Form


#Region "Variables Globales"

    ''' <summary>
    ''' Starts as Nothing, so code must assign it before using the port.
    ''' </summary>
    Shared puertoserie As SerialPort = Nothing ' Asignación del puerto serie controlado por la aplicación      
    Shared reintentos As Integer = 0

#End Region


#Region "Configuración"
    Function config_valor(Tipo As String, Variable As String, Defecto As Single) As Single
        Dim IniFichero As New IniFile(CfgPath)

        Dim Temp As Single
        ' If reading the key or converting the result to Single throws, the catch writes Defecto
        ' under the same section and key and returns it. For example, Defecto 5 writes 5 and
        ' returns 5, so later calls read the stored value.
        Try
            Temp = IniFichero.ReadValue(Tipo, Variable)
        Catch ex As Exception
            IniFichero.WriteValue(Tipo, Variable, Defecto)
            Temp = Defecto
        End Try

        config_valor = Temp
    End Function

    Function config_logico(Tipo As String, Variable As String, Defecto As Boolean) As Boolean
        Dim IniFichero As New IniFile(CfgPath)

        Dim Temp As Boolean
        ' The same fallback applies to Boolean, so stored text that cannot become a Boolean is
        ' replaced by Defecto.
        Try
            Temp = IniFichero.ReadValue(Tipo, Variable)
        Catch ex As Exception
            IniFichero.WriteValue(Tipo, Variable, Defecto)
            Temp = Defecto
        End Try

        config_logico = Temp
    End Function

    Function config_string(Tipo As String, Variable As String, Defecto As String) As String
        Dim IniFichero As New IniFile(CfgPath)

        Dim Temp As String
        Try
            ' A String needs no numeric conversion, so the fallback mainly covers a failing read.
            Temp = IniFichero.ReadValue(Tipo, Variable)
        Catch ex As Exception
            IniFichero.WriteValue(Tipo, Variable, Defecto)
            Temp = Defecto
        End Try

        config_string = Temp
    End Function

#End Region

#Region "Funciones"
    ''' <summary>
    ''' Passing True enables every listed control and False disables them all, so they always share
    ''' one state.
    ''' </summary>
    Private Sub Cambia_controles(ByVal estado As Boolean)
        btnGrafica.Enabled = estado
        btnReset.Enabled = estado
        tbCalentador.Enabled = estado
        btnConfGraficas.Enabled = estado
        btnSalvarAlertas.Enabled = estado
        btnSaveMail.Enabled = estado
        btnTesteMail.Enabled = estado
        udHumedad.Enabled = estado
        udRocio.Enabled = estado
        udLluvia.Enabled = estado
        udLuz.Enabled = estado
        udNubes.Enabled = estado
        udViento.Enabled = estado
        udTicks.Enabled = estado
        udRadio.Enabled = estado
        udFactor.Enabled = estado
        chkCalentador.Enabled = estado
        udInfCalentador.Enabled = estado
        udCalibreLDR.Enabled = estado
        chkRun.Enabled = estado
        chkMini.Enabled = estado
        chkTraza.Enabled = estado
        chkCSV.Enabled = estado
        btnResetConfig.Enabled = estado
    End Sub

#End Region


End Class
