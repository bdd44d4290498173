' Designer half of the main form of a weather-station monitor. Dispose releases the designer's
' component container. The WithEvents fields are the controls: series checkboxes, heater settings,
' three timers, a tray icon and mail fields. The region below holds the form-wide state: file
' paths under the user's Documents folder, log and CSV writers, the sample list, and the arrays
' for model, configuration and telemetry values. Those arrays line up with the letter-code arrays
' that follow them, and the Shared fields are what the reader thread and the form exchange.
Imports System.IO                   'Funciones necesarias para trabajar con archivos
Imports System.Threading            'Funciones necesarias para trabajar con hilos
Imports System.Threading.Thread     'Funciones necesarias para trabajar con hilos

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MeteoWatcherIII
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if releasing the components throws, so the
        ' form's own handle and resources are still freed.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True), not
            ' from finalization; components stays Nothing when the designer added no component
            ' needing it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind these controls' events; reassigning one of these fields
    ''' moves the handlers to the new object.
    ''' </summary>
    Friend WithEvents btnConfGraficas As System.Windows.Forms.Button
    Friend WithEvents chkProgExterno As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisparoRele As System.Windows.Forms.CheckBox
    Friend WithEvents chkViento As System.Windows.Forms.CheckBox
    Friend WithEvents chkLuz As System.Windows.Forms.CheckBox
    Friend WithEvents chkLluvia As System.Windows.Forms.CheckBox
    Friend WithEvents chkRocio As System.Windows.Forms.CheckBox
    Friend WithEvents chkHumedad As System.Windows.Forms.CheckBox
    Friend WithEvents chkTCaja As System.Windows.Forms.CheckBox
    Friend WithEvents chkTAmbiente As System.Windows.Forms.CheckBox
    Friend WithEvents chkTCielo As System.Windows.Forms.CheckBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Temporizador As System.Windows.Forms.Timer
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkGrCalentador As System.Windows.Forms.CheckBox
    Friend WithEvents tbCalentador As System.Windows.Forms.TrackBar
    Friend WithEvents lblCalentador As System.Windows.Forms.Label
    Friend WithEvents lbCalentador As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents udInfCalentador As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents About As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents bxVersion As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents bxFirmware As System.Windows.Forms.TextBox
    Friend WithEvents bxHardware As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents udCalibreLDR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents cbxAuto As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Muestreo As System.Windows.Forms.Timer
    Friend WithEvents chkCalentador As System.Windows.Forms.CheckBox
    Friend WithEvents btnResetConfig As System.Windows.Forms.Button
    Friend WithEvents Inicializa As System.Windows.Forms.Timer
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents udRetardo As System.Windows.Forms.NumericUpDown
    Friend WithEvents MWIII_Icon As System.Windows.Forms.NotifyIcon
    Friend WithEvents chkRun As System.Windows.Forms.CheckBox
    Friend WithEvents chkMini As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Guardar As System.Windows.Forms.TabPage
    Friend WithEvents btnTesteMail As System.Windows.Forms.Button
    Friend WithEvents btnSaveMail As System.Windows.Forms.Button
    Friend WithEvents bxCc As System.Windows.Forms.TextBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents bxTo As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents bxFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents bxPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents bxUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents bxPuertoSMTP As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents bxServerSMTP As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents bxObservatorio As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents chkUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendMail As System.Windows.Forms.CheckBox

#Region "Variables globales"
    Private Const Depuracion = False

    ''' <summary>
    ''' Built with a literal backslash, so it assumes Windows separators. CfgPath and DPath read
    ''' this field in their initializers, which works only because VB runs field initializers in
    ''' declaration order.
    ''' </summary>
    Dim Path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\MeteoWatcherIII"
    Dim CfgPath As String = Path + "\MeteoWatcherIII.ini"
    ''' <summary>
    ''' Both strings are fixed once when the form is built and are not refreshed. The four-digit
    ''' year and 24-hour HH keep the values in chronological order when sorted as text.
    ''' </summary>
    Dim FechaHora As String = Date.Now.ToString("yyyyMMdd-HHmmss") 'Cadena con fecha y hora Año, mes, día, hora, minutos y segundos
    Dim Fecha As String = Date.Now.ToString("yyyyMMdd")             'Cadena con fecha
    ''' <summary>
    ''' A Date literal, month first whatever the regional settings. 30/12/1899 is the OLE
    ''' Automation day zero, and every timestamp here is counted from it.
    ''' </summary>
    Dim FechaCero As Date = #12/30/1899#                            'Fecha primera celda de conteo de calendario
    ''' <summary>
    ''' Data file beside the .ini in the same folder, so both depend on Path being set first.
    ''' </summary>
    Dim DPath As String = Path + "\MeteoWatcherIII.dat"
    Dim LogName As String   'Nombre del archivo de traza
    Dim CsvName As String
    Dim ImgName As String
    ''' <summary>
    ''' Both writers stay Nothing until assigned, so any write must first check they have been
    ''' opened.
    ''' </summary>
    Dim Traza As StreamWriter
    Dim csv As StreamWriter
    Dim Restablecer As UInt16 = 0
    ''' <summary>
    ''' Declared without a type, so it holds the Long from DateDiff: whole seconds since FechaCero
    ''' at construction time. For example, noon of the day after FechaCero gives 86400 + 43200 =
    ''' 129600.
    ''' </summary>
    Dim H_Previa = DateDiff(DateInterval.Second, FechaCero, Date.Now)
    Dim H_Actual
    Dim portcom As Integer

    'Creación del proceso de lectura del Arduino
    Dim leer_Arduino As New System.Threading.Thread(AddressOf leerArduino)
    ''' <summary>
    ''' Shared gives one copy for every form instance, which is how a background thread and the form
    ''' can see the same frame text, command and send flag.
    ''' </summary>
    Shared Trama As String
    Shared Comando As String
    Shared Enviar_Comando As Boolean
    Dim Log As Boolean = True
    Dim Logcsv As Boolean = True

    'Parámetros del modelo actual
    Dim Readings As New List(Of Reading)
    Const Muestras As Integer = 2880
    Dim Grafico As New Dibuja_Grafico
    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds 11 flags, indexes 0 to 10.
    ''' </summary>
    Dim graficas(10) As Boolean

    ''' <summary>
    ''' Sizes are upper bounds that match the code arrays below: 2 model entries for Trama_Modelo,
    ''' 22 configuration values for Trama_Config and 13 telemetry values for Trama_Telemetria.
    ''' Adding a code letter means enlarging the matching array.
    ''' </summary>
    Dim Modelo(1) As String         'Almacena el modelo y la versión del firmware
    Dim Configuracion(21) As Single 'Almacena la configuración del modelo obtenida
    Dim Telemetria(12) As Single    'Almacena la telemetría actual 

    Dim programa_ejecutado As Boolean = False
    Dim enviado_mail As Boolean = False

    Dim Trama_Versiones() As Char = {"F"c, "S"c}
    Dim Trama_Modelo() As Char = {"M"c, "F"c}
    ''' <summary>
    ''' Codes are case-sensitive: "h" and "H", "s" and "S", and others are distinct entries at
    ''' different indexes.
    ''' </summary>
    Dim Trama_Config() As Char = {"I"c, "M"c, "C"c, "P"c, "h"c, "H"c, "r"c, "R"c, "a"c, "A"c, "l"c, "L"c, "B"c, "s"c, "S"c, "g"c, "G"c, "x"c, "X"c, "Y"c, "K"c, "O"c}
    Dim Trama_Telemetria() As Char = {"C"c, "T"c, "H"c, "R"c, "A"c, "L"c, "S"c, "G"c, "X"c, "Y"c, "D"c, "P"c, "O"c}

    ''' <summary>
    ''' The Char literal widens to a one-character String "/".
    ''' </summary>
    Dim SearchChar As String = "/"c  'Trozo de cadena para separar el Modelo y Versión

    Dim config As Configure_t
#End Region

    ''' <summary>
    ''' Field initializers run before this body, so the paths, arrays and thread object already
    ''' exist when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
