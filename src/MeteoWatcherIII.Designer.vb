Partial Class MeteoWatcherIII
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Pestañas = New System.Windows.Forms.TabControl()
        Me.Watcher = New System.Windows.Forms.TabPage()
        Me.Configura = New System.Windows.Forms.TabPage()
        Me.Alertas = New System.Windows.Forms.TabPage()
        Me.Grafica = New System.Windows.Forms.TabPage()
        Me.Guardar = New System.Windows.Forms.TabPage()
        Me.About = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bxTemp = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.bxHum = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.bxRocio = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.bxSLluvia = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.bxLuz = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.bxTCielo = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.bxAnemometro = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.bxRearme = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.bxLluvia = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.bxClaridad = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.bxCielo = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.bxViento = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.btnRele = New System.Windows.Forms.Button()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.btnExterno = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.tbCalentador = New System.Windows.Forms.TrackBar()
        Me.lbCalentador = New System.Windows.Forms.Label()
        Me.lblCalentador = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.bxDia = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.bxHora = New System.Windows.Forms.TextBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnGrafica = New System.Windows.Forms.Button()
        Me.lblCOM = New System.Windows.Forms.Label()
        Me.cbxCOM = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.udHumedad = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.udRocio = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.udLluvia = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.udLuz = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.udNubes = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.udViento = New System.Windows.Forms.NumericUpDown()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.udTicks = New System.Windows.Forms.NumericUpDown()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.udRadio = New System.Windows.Forms.NumericUpDown()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.udFactor = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.chkCalentador = New System.Windows.Forms.CheckBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.udInfCalentador = New System.Windows.Forms.NumericUpDown()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.udCalibreLDR = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.chkTraza = New System.Windows.Forms.CheckBox()
        Me.chkCSV = New System.Windows.Forms.CheckBox()
        Me.chkRun = New System.Windows.Forms.CheckBox()
        Me.chkMini = New System.Windows.Forms.CheckBox()
        Me.btnGuardarConfig = New System.Windows.Forms.Button()
        Me.btnResetConfig = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cbxHumedad = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cbxRocio = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cbxLluvia = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cbxLuz = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cbxNubes = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cbxViento = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkRele = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbxAuto = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.udRearme = New System.Windows.Forms.NumericUpDown()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.udRetardo = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkExterno = New System.Windows.Forms.CheckBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.bxPrograma = New System.Windows.Forms.Button()
        Me.chkSendMail = New System.Windows.Forms.CheckBox()
        Me.chkUpdates = New System.Windows.Forms.CheckBox()
        Me.btnSalvarAlertas = New System.Windows.Forms.Button()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.chkTCielo = New System.Windows.Forms.CheckBox()
        Me.chkTAmbiente = New System.Windows.Forms.CheckBox()
        Me.chkTCaja = New System.Windows.Forms.CheckBox()
        Me.chkHumedad = New System.Windows.Forms.CheckBox()
        Me.chkRocio = New System.Windows.Forms.CheckBox()
        Me.chkLluvia = New System.Windows.Forms.CheckBox()
        Me.chkLuz = New System.Windows.Forms.CheckBox()
        Me.chkViento = New System.Windows.Forms.CheckBox()
        Me.chkGrCalentador = New System.Windows.Forms.CheckBox()
        Me.chkDisparoRele = New System.Windows.Forms.CheckBox()
        Me.chkProgExterno = New System.Windows.Forms.CheckBox()
        Me.btnConfGraficas = New System.Windows.Forms.Button()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.bxObservatorio = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.bxServerSMTP = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.bxPuertoSMTP = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.bxUsername = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.bxPassword = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.bxFrom = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.bxTo = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.bxCc = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.btnSaveMail = New System.Windows.Forms.Button()
        Me.btnTesteMail = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.bxVersion = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.bxHardware = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.bxFirmware = New System.Windows.Forms.TextBox()
        Me.Inicializa = New System.Windows.Forms.Timer(Me.components)
        Me.Muestreo = New System.Windows.Forms.Timer(Me.components)
        Me.Temporizador = New System.Windows.Forms.Timer(Me.components)
        Me.MWIII_Icon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Pestañas.SuspendLayout()
        Me.Watcher.SuspendLayout()
        Me.Configura.SuspendLayout()
        Me.Alertas.SuspendLayout()
        Me.Grafica.SuspendLayout()
        Me.Guardar.SuspendLayout()
        Me.About.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.tbCalentador, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udHumedad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRocio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLluvia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLuz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udNubes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udViento, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udTicks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRadio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udInfCalentador, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udCalibreLDR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRearme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udRetardo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pestañas
        '
        Me.Pestañas.Controls.Add(Me.Watcher)
        Me.Pestañas.Controls.Add(Me.Configura)
        Me.Pestañas.Controls.Add(Me.Alertas)
        Me.Pestañas.Controls.Add(Me.Grafica)
        Me.Pestañas.Controls.Add(Me.Guardar)
        Me.Pestañas.Controls.Add(Me.About)
        Me.Pestañas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pestañas.SelectedIndex = 0
        Me.Pestañas.Location = New System.Drawing.Point(0, 0)
        Me.Pestañas.Name = "Pestañas"
        Me.Pestañas.Size = New System.Drawing.Size(600, 400)
        Me.Pestañas.TabIndex = 0
        '
        'Watcher
        '
        Me.Watcher.Controls.Add(Me.GroupBox1)
        Me.Watcher.Controls.Add(Me.GroupBox2)
        Me.Watcher.Controls.Add(Me.GroupBox6)
        Me.Watcher.Controls.Add(Me.GroupBox8)
        Me.Watcher.Controls.Add(Me.Label34)
        Me.Watcher.Controls.Add(Me.bxDia)
        Me.Watcher.Controls.Add(Me.Label51)
        Me.Watcher.Controls.Add(Me.bxHora)
        Me.Watcher.Controls.Add(Me.btnReset)
        Me.Watcher.Controls.Add(Me.btnGrafica)
        Me.Watcher.Location = New System.Drawing.Point(4, 22)
        Me.Watcher.Name = "Watcher"
        Me.Watcher.Size = New System.Drawing.Size(592, 374)
        Me.Watcher.TabIndex = 0
        Me.Watcher.Text = "Watcher"
        '
        'Configura
        '
        Me.Configura.Controls.Add(Me.lblCOM)
        Me.Configura.Controls.Add(Me.cbxCOM)
        Me.Configura.Controls.Add(Me.GroupBox4)
        Me.Configura.Controls.Add(Me.GroupBox7)
        Me.Configura.Controls.Add(Me.GroupBox9)
        Me.Configura.Controls.Add(Me.GroupBox10)
        Me.Configura.Controls.Add(Me.GroupBox11)
        Me.Configura.Controls.Add(Me.btnGuardarConfig)
        Me.Configura.Controls.Add(Me.btnResetConfig)
        Me.Configura.Location = New System.Drawing.Point(4, 22)
        Me.Configura.Name = "Configura"
        Me.Configura.Size = New System.Drawing.Size(592, 374)
        Me.Configura.TabIndex = 1
        Me.Configura.Text = "Configuración"
        '
        'Alertas
        '
        Me.Alertas.Controls.Add(Me.GroupBox5)
        Me.Alertas.Controls.Add(Me.GroupBox3)
        Me.Alertas.Controls.Add(Me.chkExterno)
        Me.Alertas.Controls.Add(Me.Label58)
        Me.Alertas.Controls.Add(Me.bxPrograma)
        Me.Alertas.Controls.Add(Me.chkSendMail)
        Me.Alertas.Controls.Add(Me.chkUpdates)
        Me.Alertas.Controls.Add(Me.btnSalvarAlertas)
        Me.Alertas.Location = New System.Drawing.Point(4, 22)
        Me.Alertas.Name = "Alertas"
        Me.Alertas.Size = New System.Drawing.Size(592, 374)
        Me.Alertas.TabIndex = 2
        Me.Alertas.Text = "Alertas"
        '
        'Grafica
        '
        Me.Grafica.Controls.Add(Me.Label59)
        Me.Grafica.Controls.Add(Me.chkTCielo)
        Me.Grafica.Controls.Add(Me.chkTAmbiente)
        Me.Grafica.Controls.Add(Me.chkTCaja)
        Me.Grafica.Controls.Add(Me.chkHumedad)
        Me.Grafica.Controls.Add(Me.chkRocio)
        Me.Grafica.Controls.Add(Me.chkLluvia)
        Me.Grafica.Controls.Add(Me.chkLuz)
        Me.Grafica.Controls.Add(Me.chkViento)
        Me.Grafica.Controls.Add(Me.chkGrCalentador)
        Me.Grafica.Controls.Add(Me.chkDisparoRele)
        Me.Grafica.Controls.Add(Me.chkProgExterno)
        Me.Grafica.Controls.Add(Me.btnConfGraficas)
        Me.Grafica.Location = New System.Drawing.Point(4, 22)
        Me.Grafica.Name = "Grafica"
        Me.Grafica.Size = New System.Drawing.Size(592, 374)
        Me.Grafica.TabIndex = 3
        Me.Grafica.Text = "Gráfica"
        '
        'Guardar
        '
        Me.Guardar.Controls.Add(Me.Label67)
        Me.Guardar.Controls.Add(Me.bxObservatorio)
        Me.Guardar.Controls.Add(Me.Label24)
        Me.Guardar.Controls.Add(Me.bxServerSMTP)
        Me.Guardar.Controls.Add(Me.Label26)
        Me.Guardar.Controls.Add(Me.bxPuertoSMTP)
        Me.Guardar.Controls.Add(Me.Label37)
        Me.Guardar.Controls.Add(Me.bxUsername)
        Me.Guardar.Controls.Add(Me.Label48)
        Me.Guardar.Controls.Add(Me.bxPassword)
        Me.Guardar.Controls.Add(Me.Label49)
        Me.Guardar.Controls.Add(Me.bxFrom)
        Me.Guardar.Controls.Add(Me.Label65)
        Me.Guardar.Controls.Add(Me.bxTo)
        Me.Guardar.Controls.Add(Me.Label66)
        Me.Guardar.Controls.Add(Me.bxCc)
        Me.Guardar.Controls.Add(Me.Label68)
        Me.Guardar.Controls.Add(Me.btnSaveMail)
        Me.Guardar.Controls.Add(Me.btnTesteMail)
        Me.Guardar.Location = New System.Drawing.Point(4, 22)
        Me.Guardar.Name = "Guardar"
        Me.Guardar.Size = New System.Drawing.Size(592, 374)
        Me.Guardar.TabIndex = 4
        Me.Guardar.Text = "Correo"
        '
        'About
        '
        Me.About.Controls.Add(Me.PictureBox1)
        Me.About.Controls.Add(Me.TextBox1)
        Me.About.Controls.Add(Me.TextBox2)
        Me.About.Controls.Add(Me.TextBox3)
        Me.About.Controls.Add(Me.TextBox4)
        Me.About.Controls.Add(Me.bxVersion)
        Me.About.Controls.Add(Me.Label62)
        Me.About.Controls.Add(Me.bxHardware)
        Me.About.Controls.Add(Me.Label63)
        Me.About.Controls.Add(Me.bxFirmware)
        Me.About.Location = New System.Drawing.Point(4, 22)
        Me.About.Name = "About"
        Me.About.Size = New System.Drawing.Size(592, 374)
        Me.About.TabIndex = 5
        Me.About.Text = "Acerca de"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.bxTemp)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.bxHum)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.bxRocio)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.bxSLluvia)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.bxLuz)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.bxTCielo)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.bxAnemometro)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.bxRearme)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 222)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "Lecturas"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Temperatura"
        '
        'bxTemp
        '
        Me.bxTemp.Location = New System.Drawing.Point(120, 20)
        Me.bxTemp.Name = "bxTemp"
        Me.bxTemp.Size = New System.Drawing.Size(80, 20)
        Me.bxTemp.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(204, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "ºC"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Humedad"
        '
        'bxHum
        '
        Me.bxHum.Location = New System.Drawing.Point(120, 45)
        Me.bxHum.Name = "bxHum"
        Me.bxHum.Size = New System.Drawing.Size(80, 20)
        Me.bxHum.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(204, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "%"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Punto de rocío"
        '
        'bxRocio
        '
        Me.bxRocio.Location = New System.Drawing.Point(120, 70)
        Me.bxRocio.Name = "bxRocio"
        Me.bxRocio.Size = New System.Drawing.Size(80, 20)
        Me.bxRocio.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(204, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "ºC"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 98)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(108, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Sensor de lluvia"
        '
        'bxSLluvia
        '
        Me.bxSLluvia.Location = New System.Drawing.Point(120, 95)
        Me.bxSLluvia.Name = "bxSLluvia"
        Me.bxSLluvia.Size = New System.Drawing.Size(80, 20)
        Me.bxSLluvia.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 123)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Luz"
        '
        'bxLuz
        '
        Me.bxLuz.Location = New System.Drawing.Point(120, 120)
        Me.bxLuz.Name = "bxLuz"
        Me.bxLuz.Size = New System.Drawing.Size(80, 20)
        Me.bxLuz.TabIndex = 12
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 148)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "T. Cielo"
        '
        'bxTCielo
        '
        Me.bxTCielo.Location = New System.Drawing.Point(120, 145)
        Me.bxTCielo.Name = "bxTCielo"
        Me.bxTCielo.Size = New System.Drawing.Size(80, 20)
        Me.bxTCielo.TabIndex = 14
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(204, 148)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 13)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "ºC"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(8, 173)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(108, 13)
        Me.Label43.TabIndex = 16
        Me.Label43.Text = "Viento"
        '
        'bxAnemometro
        '
        Me.bxAnemometro.Location = New System.Drawing.Point(120, 170)
        Me.bxAnemometro.Name = "bxAnemometro"
        Me.bxAnemometro.Size = New System.Drawing.Size(80, 20)
        Me.bxAnemometro.TabIndex = 17
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(204, 173)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(40, 13)
        Me.Label44.TabIndex = 18
        Me.Label44.Text = "km/h"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(8, 198)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(108, 13)
        Me.Label41.TabIndex = 19
        Me.Label41.Text = "Rearme"
        '
        'bxRearme
        '
        Me.bxRearme.Location = New System.Drawing.Point(120, 195)
        Me.bxRearme.Name = "bxRearme"
        Me.bxRearme.Size = New System.Drawing.Size(80, 20)
        Me.bxRearme.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(204, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "s"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.bxLluvia)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.bxClaridad)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.bxCielo)
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.bxViento)
        Me.GroupBox2.Location = New System.Drawing.Point(302, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 126)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.Text = "Estado"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 23)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(108, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Lluvia"
        '
        'bxLluvia
        '
        Me.bxLluvia.Location = New System.Drawing.Point(120, 20)
        Me.bxLluvia.Name = "bxLluvia"
        Me.bxLluvia.Size = New System.Drawing.Size(120, 20)
        Me.bxLluvia.TabIndex = 1
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 48)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(108, 13)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Claridad"
        '
        'bxClaridad
        '
        Me.bxClaridad.Location = New System.Drawing.Point(120, 45)
        Me.bxClaridad.Name = "bxClaridad"
        Me.bxClaridad.Size = New System.Drawing.Size(120, 20)
        Me.bxClaridad.TabIndex = 3
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 73)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(108, 13)
        Me.Label38.TabIndex = 4
        Me.Label38.Text = "Cielo"
        '
        'bxCielo
        '
        Me.bxCielo.Location = New System.Drawing.Point(120, 70)
        Me.bxCielo.Name = "bxCielo"
        Me.bxCielo.Size = New System.Drawing.Size(120, 20)
        Me.bxCielo.TabIndex = 5
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(8, 98)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(108, 13)
        Me.Label46.TabIndex = 6
        Me.Label46.Text = "Viento"
        '
        'bxViento
        '
        Me.bxViento.Location = New System.Drawing.Point(120, 95)
        Me.bxViento.Name = "bxViento"
        Me.bxViento.Size = New System.Drawing.Size(120, 20)
        Me.bxViento.TabIndex = 7
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label39)
        Me.GroupBox6.Controls.Add(Me.btnRele)
        Me.GroupBox6.Controls.Add(Me.Label56)
        Me.GroupBox6.Controls.Add(Me.btnExterno)
        Me.GroupBox6.Location = New System.Drawing.Point(302, 136)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(280, 92)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.Text = "Relé y programa externo"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(8, 25)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(108, 13)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Relé de cierre"
        '
        'btnRele
        '
        Me.btnRele.Location = New System.Drawing.Point(120, 20)
        Me.btnRele.Name = "btnRele"
        Me.btnRele.Size = New System.Drawing.Size(120, 23)
        Me.btnRele.TabIndex = 1
        Me.btnRele.Text = "Relé"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(8, 56)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(108, 13)
        Me.Label56.TabIndex = 2
        Me.Label56.Text = "Programa externo"
        '
        'btnExterno
        '
        Me.btnExterno.Location = New System.Drawing.Point(120, 51)
        Me.btnExterno.Name = "btnExterno"
        Me.btnExterno.Size = New System.Drawing.Size(120, 23)
        Me.btnExterno.TabIndex = 3
        Me.btnExterno.Text = "Externo"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.tbCalentador)
        Me.GroupBox8.Controls.Add(Me.lbCalentador)
        Me.GroupBox8.Controls.Add(Me.lblCalentador)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 232)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(290, 96)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.Text = "Calentador"
        '
        'tbCalentador
        '
        Me.tbCalentador.Maximum = 100
        Me.tbCalentador.TickFrequency = 10
        Me.tbCalentador.Location = New System.Drawing.Point(8, 20)
        Me.tbCalentador.Name = "tbCalentador"
        Me.tbCalentador.Size = New System.Drawing.Size(274, 45)
        Me.tbCalentador.TabIndex = 0
        '
        'lbCalentador
        '
        Me.lbCalentador.Location = New System.Drawing.Point(16, 70)
        Me.lbCalentador.Name = "lbCalentador"
        Me.lbCalentador.Size = New System.Drawing.Size(40, 13)
        Me.lbCalentador.TabIndex = 1
        Me.lbCalentador.Text = "Off"
        '
        'lblCalentador
        '
        Me.lblCalentador.Location = New System.Drawing.Point(70, 70)
        Me.lblCalentador.Name = "lblCalentador"
        Me.lblCalentador.Size = New System.Drawing.Size(60, 13)
        Me.lblCalentador.TabIndex = 2
        Me.lblCalentador.Text = "0%"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(310, 240)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(60, 13)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "Fecha"
        '
        'bxDia
        '
        Me.bxDia.Location = New System.Drawing.Point(380, 237)
        Me.bxDia.Name = "bxDia"
        Me.bxDia.Size = New System.Drawing.Size(120, 20)
        Me.bxDia.TabIndex = 5
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(310, 266)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(60, 13)
        Me.Label51.TabIndex = 6
        Me.Label51.Text = "Hora"
        '
        'bxHora
        '
        Me.bxHora.Location = New System.Drawing.Point(380, 263)
        Me.bxHora.Name = "bxHora"
        Me.bxHora.Size = New System.Drawing.Size(120, 20)
        Me.bxHora.TabIndex = 7
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(310, 300)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(120, 23)
        Me.btnReset.TabIndex = 8
        Me.btnReset.Text = "Reset estación"
        '
        'btnGrafica
        '
        Me.btnGrafica.Location = New System.Drawing.Point(440, 300)
        Me.btnGrafica.Name = "btnGrafica"
        Me.btnGrafica.Size = New System.Drawing.Size(120, 23)
        Me.btnGrafica.TabIndex = 9
        Me.btnGrafica.Text = "Gráfica"
        '
        'lblCOM
        '
        Me.lblCOM.Location = New System.Drawing.Point(14, 13)
        Me.lblCOM.Name = "lblCOM"
        Me.lblCOM.Size = New System.Drawing.Size(100, 13)
        Me.lblCOM.TabIndex = 0
        Me.lblCOM.Text = "Puerto COM"
        '
        'cbxCOM
        '
        Me.cbxCOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCOM.Items.AddRange(New Object() {"COM1", "COM2", "COM3", "COM4", "COM5", "COM6", "COM7", "COM8", "COM9", "COM10", "COM11", "COM12", "COM13", "COM14", "COM15", "COM16", "COM17", "COM18", "COM19", "COM20"})
        Me.cbxCOM.Location = New System.Drawing.Point(126, 10)
        Me.cbxCOM.Name = "cbxCOM"
        Me.cbxCOM.Size = New System.Drawing.Size(90, 21)
        Me.cbxCOM.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.udHumedad)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.udRocio)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.udLluvia)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.udLuz)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.udNubes)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label47)
        Me.GroupBox4.Controls.Add(Me.udViento)
        Me.GroupBox4.Controls.Add(Me.Label50)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 38)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(290, 180)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.Text = "Umbrales de alerta"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(108, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Humedad"
        '
        'udHumedad
        '
        Me.udHumedad.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.udHumedad.Location = New System.Drawing.Point(120, 20)
        Me.udHumedad.Name = "udHumedad"
        Me.udHumedad.Size = New System.Drawing.Size(80, 20)
        Me.udHumedad.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(204, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "%"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Margen de rocío"
        '
        'udRocio
        '
        Me.udRocio.DecimalPlaces = 1
        Me.udRocio.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udRocio.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.udRocio.Location = New System.Drawing.Point(120, 46)
        Me.udRocio.Name = "udRocio"
        Me.udRocio.Size = New System.Drawing.Size(80, 20)
        Me.udRocio.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(204, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 13)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "ºC"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(108, 13)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Lluvia"
        '
        'udLluvia
        '
        Me.udLluvia.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.udLluvia.Location = New System.Drawing.Point(120, 72)
        Me.udLluvia.Name = "udLluvia"
        Me.udLluvia.Size = New System.Drawing.Size(80, 20)
        Me.udLluvia.TabIndex = 7
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 101)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(108, 13)
        Me.Label25.TabIndex = 8
        Me.Label25.Text = "Luz"
        '
        'udLuz
        '
        Me.udLuz.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.udLuz.Location = New System.Drawing.Point(120, 98)
        Me.udLuz.Name = "udLuz"
        Me.udLuz.Size = New System.Drawing.Size(80, 20)
        Me.udLuz.TabIndex = 9
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 127)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(108, 13)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "T. Cielo"
        '
        'udNubes
        '
        Me.udNubes.DecimalPlaces = 1
        Me.udNubes.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udNubes.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.udNubes.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.udNubes.Location = New System.Drawing.Point(120, 124)
        Me.udNubes.Name = "udNubes"
        Me.udNubes.Size = New System.Drawing.Size(80, 20)
        Me.udNubes.TabIndex = 11
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(204, 127)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "ºC"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(8, 153)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(108, 13)
        Me.Label47.TabIndex = 13
        Me.Label47.Text = "Viento"
        '
        'udViento
        '
        Me.udViento.DecimalPlaces = 2
        Me.udViento.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.udViento.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.udViento.Location = New System.Drawing.Point(120, 150)
        Me.udViento.Name = "udViento"
        Me.udViento.Size = New System.Drawing.Size(80, 20)
        Me.udViento.TabIndex = 14
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(204, 153)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(40, 13)
        Me.Label50.TabIndex = 15
        Me.Label50.Text = "km/h"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label53)
        Me.GroupBox7.Controls.Add(Me.udTicks)
        Me.GroupBox7.Controls.Add(Me.Label52)
        Me.GroupBox7.Controls.Add(Me.udRadio)
        Me.GroupBox7.Controls.Add(Me.Label54)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.udFactor)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 222)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(290, 100)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.Text = "Anemómetro"
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(8, 23)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(108, 13)
        Me.Label53.TabIndex = 0
        Me.Label53.Text = "Ticks por vuelta"
        '
        'udTicks
        '
        Me.udTicks.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.udTicks.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udTicks.Location = New System.Drawing.Point(120, 20)
        Me.udTicks.Name = "udTicks"
        Me.udTicks.Size = New System.Drawing.Size(80, 20)
        Me.udTicks.TabIndex = 1
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(8, 49)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(108, 13)
        Me.Label52.TabIndex = 2
        Me.Label52.Text = "Radio"
        '
        'udRadio
        '
        Me.udRadio.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.udRadio.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udRadio.Location = New System.Drawing.Point(120, 46)
        Me.udRadio.Name = "udRadio"
        Me.udRadio.Size = New System.Drawing.Size(80, 20)
        Me.udRadio.TabIndex = 3
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(204, 49)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(40, 13)
        Me.Label54.TabIndex = 4
        Me.Label54.Text = "mm"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(8, 75)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(108, 13)
        Me.Label55.TabIndex = 5
        Me.Label55.Text = "Factor"
        '
        'udFactor
        '
        Me.udFactor.DecimalPlaces = 1
        Me.udFactor.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udFactor.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.udFactor.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udFactor.Location = New System.Drawing.Point(120, 72)
        Me.udFactor.Name = "udFactor"
        Me.udFactor.Size = New System.Drawing.Size(80, 20)
        Me.udFactor.TabIndex = 6
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chkCalentador)
        Me.GroupBox9.Controls.Add(Me.Label60)
        Me.GroupBox9.Controls.Add(Me.udInfCalentador)
        Me.GroupBox9.Controls.Add(Me.Label61)
        Me.GroupBox9.Location = New System.Drawing.Point(302, 38)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(280, 72)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.Text = "Calentador"
        '
        'chkCalentador
        '
        Me.chkCalentador.Location = New System.Drawing.Point(10, 19)
        Me.chkCalentador.Name = "chkCalentador"
        Me.chkCalentador.Size = New System.Drawing.Size(200, 17)
        Me.chkCalentador.TabIndex = 0
        Me.chkCalentador.Text = "Calentador automático"
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(8, 45)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(108, 13)
        Me.Label60.TabIndex = 1
        Me.Label60.Text = "Nivel inferior"
        '
        'udInfCalentador
        '
        Me.udInfCalentador.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.udInfCalentador.Location = New System.Drawing.Point(120, 42)
        Me.udInfCalentador.Name = "udInfCalentador"
        Me.udInfCalentador.Size = New System.Drawing.Size(60, 20)
        Me.udInfCalentador.TabIndex = 2
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(184, 45)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(40, 13)
        Me.Label61.TabIndex = 3
        Me.Label61.Text = "%"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label64)
        Me.GroupBox10.Controls.Add(Me.udCalibreLDR)
        Me.GroupBox10.Location = New System.Drawing.Point(302, 114)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(280, 48)
        Me.GroupBox10.TabIndex = 5
        Me.GroupBox10.Text = "Sensor de luz"
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(8, 21)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(108, 13)
        Me.Label64.TabIndex = 0
        Me.Label64.Text = "Calibrado LDR"
        '
        'udCalibreLDR
        '
        Me.udCalibreLDR.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.udCalibreLDR.Location = New System.Drawing.Point(120, 18)
        Me.udCalibreLDR.Name = "udCalibreLDR"
        Me.udCalibreLDR.Size = New System.Drawing.Size(60, 20)
        Me.udCalibreLDR.TabIndex = 1
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.chkTraza)
        Me.GroupBox11.Controls.Add(Me.chkCSV)
        Me.GroupBox11.Controls.Add(Me.chkRun)
        Me.GroupBox11.Controls.Add(Me.chkMini)
        Me.GroupBox11.Location = New System.Drawing.Point(302, 166)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(280, 114)
        Me.GroupBox11.TabIndex = 6
        Me.GroupBox11.Text = "Opciones"
        '
        'chkTraza
        '
        Me.chkTraza.Location = New System.Drawing.Point(10, 19)
        Me.chkTraza.Name = "chkTraza"
        Me.chkTraza.Size = New System.Drawing.Size(250, 17)
        Me.chkTraza.TabIndex = 0
        Me.chkTraza.Text = "Guardar traza"
        '
        'chkCSV
        '
        Me.chkCSV.Location = New System.Drawing.Point(10, 42)
        Me.chkCSV.Name = "chkCSV"
        Me.chkCSV.Size = New System.Drawing.Size(250, 17)
        Me.chkCSV.TabIndex = 1
        Me.chkCSV.Text = "Guardar lecturas en CSV"
        '
        'chkRun
        '
        Me.chkRun.Location = New System.Drawing.Point(10, 65)
        Me.chkRun.Name = "chkRun"
        Me.chkRun.Size = New System.Drawing.Size(250, 17)
        Me.chkRun.TabIndex = 2
        Me.chkRun.Text = "Ejecutar al iniciar Windows"
        '
        'chkMini
        '
        Me.chkMini.Location = New System.Drawing.Point(10, 88)
        Me.chkMini.Name = "chkMini"
        Me.chkMini.Size = New System.Drawing.Size(250, 17)
        Me.chkMini.TabIndex = 3
        Me.chkMini.Text = "Iniciar minimizado"
        '
        'btnGuardarConfig
        '
        Me.btnGuardarConfig.Location = New System.Drawing.Point(302, 296)
        Me.btnGuardarConfig.Name = "btnGuardarConfig"
        Me.btnGuardarConfig.Size = New System.Drawing.Size(130, 23)
        Me.btnGuardarConfig.TabIndex = 7
        Me.btnGuardarConfig.Text = "Guardar"
        '
        'btnResetConfig
        '
        Me.btnResetConfig.Location = New System.Drawing.Point(440, 296)
        Me.btnResetConfig.Name = "btnResetConfig"
        Me.btnResetConfig.Size = New System.Drawing.Size(130, 23)
        Me.btnResetConfig.TabIndex = 8
        Me.btnResetConfig.Text = "Valores de fábrica"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.cbxHumedad)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.cbxRocio)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.cbxLluvia)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.cbxLuz)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.cbxNubes)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Controls.Add(Me.cbxViento)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(290, 186)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.Text = "Alertas"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 23)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(108, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Humedad"
        '
        'cbxHumedad
        '
        Me.cbxHumedad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxHumedad.Items.AddRange(New Object() {"Desactivada", "Activada"})
        Me.cbxHumedad.Location = New System.Drawing.Point(120, 20)
        Me.cbxHumedad.Name = "cbxHumedad"
        Me.cbxHumedad.Size = New System.Drawing.Size(120, 20)
        Me.cbxHumedad.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 50)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(108, 13)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "Punto de rocío"
        '
        'cbxRocio
        '
        Me.cbxRocio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxRocio.Items.AddRange(New Object() {"Desactivada", "Activada"})
        Me.cbxRocio.Location = New System.Drawing.Point(120, 47)
        Me.cbxRocio.Name = "cbxRocio"
        Me.cbxRocio.Size = New System.Drawing.Size(120, 20)
        Me.cbxRocio.TabIndex = 3
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 77)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(108, 13)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "Lluvia"
        '
        'cbxLluvia
        '
        Me.cbxLluvia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLluvia.Items.AddRange(New Object() {"Desactivada", "Activada"})
        Me.cbxLluvia.Location = New System.Drawing.Point(120, 74)
        Me.cbxLluvia.Name = "cbxLluvia"
        Me.cbxLluvia.Size = New System.Drawing.Size(120, 20)
        Me.cbxLluvia.TabIndex = 5
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 104)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(108, 13)
        Me.Label31.TabIndex = 6
        Me.Label31.Text = "Luz"
        '
        'cbxLuz
        '
        Me.cbxLuz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLuz.Items.AddRange(New Object() {"Desactivada", "Activada"})
        Me.cbxLuz.Location = New System.Drawing.Point(120, 101)
        Me.cbxLuz.Name = "cbxLuz"
        Me.cbxLuz.Size = New System.Drawing.Size(120, 20)
        Me.cbxLuz.TabIndex = 7
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 131)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(108, 13)
        Me.Label32.TabIndex = 8
        Me.Label32.Text = "Nubes"
        '
        'cbxNubes
        '
        Me.cbxNubes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxNubes.Items.AddRange(New Object() {"Desactivada", "Activada"})
        Me.cbxNubes.Location = New System.Drawing.Point(120, 128)
        Me.cbxNubes.Name = "cbxNubes"
        Me.cbxNubes.Size = New System.Drawing.Size(120, 20)
        Me.cbxNubes.TabIndex = 9
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(8, 158)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(108, 13)
        Me.Label45.TabIndex = 10
        Me.Label45.Text = "Viento"
        '
        'cbxViento
        '
        Me.cbxViento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxViento.Items.AddRange(New Object() {"Desactivada", "Activada"})
        Me.cbxViento.Location = New System.Drawing.Point(120, 155)
        Me.cbxViento.Name = "cbxViento"
        Me.cbxViento.Size = New System.Drawing.Size(120, 20)
        Me.cbxViento.TabIndex = 11
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkRele)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cbxAuto)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.udRearme)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.udRetardo)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Location = New System.Drawing.Point(302, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 134)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.Text = "Relé"
        '
        'chkRele
        '
        Me.chkRele.Location = New System.Drawing.Point(10, 19)
        Me.chkRele.Name = "chkRele"
        Me.chkRele.Size = New System.Drawing.Size(200, 17)
        Me.chkRele.TabIndex = 0
        Me.chkRele.Text = "Usar relé de cierre"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 45)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(108, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Rearme automático"
        '
        'cbxAuto
        '
        Me.cbxAuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxAuto.Items.AddRange(New Object() {"No", "Sí"})
        Me.cbxAuto.Location = New System.Drawing.Point(120, 42)
        Me.cbxAuto.Name = "cbxAuto"
        Me.cbxAuto.Size = New System.Drawing.Size(80, 20)
        Me.cbxAuto.TabIndex = 2
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 73)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(108, 13)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Tiempo de rearme"
        '
        'udRearme
        '
        Me.udRearme.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.udRearme.Location = New System.Drawing.Point(120, 70)
        Me.udRearme.Name = "udRearme"
        Me.udRearme.Size = New System.Drawing.Size(80, 20)
        Me.udRearme.TabIndex = 4
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(204, 73)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(40, 13)
        Me.Label42.TabIndex = 5
        Me.Label42.Text = "s"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 101)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(108, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Retardo"
        '
        'udRetardo
        '
        Me.udRetardo.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.udRetardo.Location = New System.Drawing.Point(120, 98)
        Me.udRetardo.Name = "udRetardo"
        Me.udRetardo.Size = New System.Drawing.Size(80, 20)
        Me.udRetardo.TabIndex = 7
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(204, 101)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 13)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "s"
        '
        'chkExterno
        '
        Me.chkExterno.Location = New System.Drawing.Point(310, 150)
        Me.chkExterno.Name = "chkExterno"
        Me.chkExterno.Size = New System.Drawing.Size(260, 17)
        Me.chkExterno.TabIndex = 2
        Me.chkExterno.Text = "Ejecutar programa externo"
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(310, 174)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(260, 13)
        Me.Label58.TabIndex = 3
        Me.Label58.Text = "Programa (pulse para elegirlo)"
        '
        'bxPrograma
        '
        Me.bxPrograma.Location = New System.Drawing.Point(310, 192)
        Me.bxPrograma.Name = "bxPrograma"
        Me.bxPrograma.Size = New System.Drawing.Size(260, 23)
        Me.bxPrograma.TabIndex = 4
        Me.bxPrograma.Text = ""
        '
        'chkSendMail
        '
        Me.chkSendMail.Location = New System.Drawing.Point(14, 204)
        Me.chkSendMail.Name = "chkSendMail"
        Me.chkSendMail.Size = New System.Drawing.Size(280, 17)
        Me.chkSendMail.TabIndex = 5
        Me.chkSendMail.Text = "Enviar alertas por correo"
        '
        'chkUpdates
        '
        Me.chkUpdates.Location = New System.Drawing.Point(14, 228)
        Me.chkUpdates.Name = "chkUpdates"
        Me.chkUpdates.Size = New System.Drawing.Size(280, 17)
        Me.chkUpdates.TabIndex = 6
        Me.chkUpdates.Text = "Comprobar actualizaciones al iniciar"
        '
        'btnSalvarAlertas
        '
        Me.btnSalvarAlertas.Location = New System.Drawing.Point(310, 296)
        Me.btnSalvarAlertas.Name = "btnSalvarAlertas"
        Me.btnSalvarAlertas.Size = New System.Drawing.Size(130, 23)
        Me.btnSalvarAlertas.TabIndex = 7
        Me.btnSalvarAlertas.Text = "Guardar"
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(14, 12)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(300, 13)
        Me.Label59.TabIndex = 0
        Me.Label59.Text = "Series que muestra la gráfica"
        '
        'chkTCielo
        '
        Me.chkTCielo.Location = New System.Drawing.Point(20, 38)
        Me.chkTCielo.Name = "chkTCielo"
        Me.chkTCielo.Size = New System.Drawing.Size(180, 17)
        Me.chkTCielo.TabIndex = 1
        Me.chkTCielo.Text = "T. Cielo"
        '
        'chkTAmbiente
        '
        Me.chkTAmbiente.Location = New System.Drawing.Point(20, 63)
        Me.chkTAmbiente.Name = "chkTAmbiente"
        Me.chkTAmbiente.Size = New System.Drawing.Size(180, 17)
        Me.chkTAmbiente.TabIndex = 2
        Me.chkTAmbiente.Text = "T. Ambiente"
        '
        'chkTCaja
        '
        Me.chkTCaja.Location = New System.Drawing.Point(20, 88)
        Me.chkTCaja.Name = "chkTCaja"
        Me.chkTCaja.Size = New System.Drawing.Size(180, 17)
        Me.chkTCaja.TabIndex = 3
        Me.chkTCaja.Text = "T. Caja"
        '
        'chkHumedad
        '
        Me.chkHumedad.Location = New System.Drawing.Point(20, 113)
        Me.chkHumedad.Name = "chkHumedad"
        Me.chkHumedad.Size = New System.Drawing.Size(180, 17)
        Me.chkHumedad.TabIndex = 4
        Me.chkHumedad.Text = "Humedad"
        '
        'chkRocio
        '
        Me.chkRocio.Location = New System.Drawing.Point(20, 138)
        Me.chkRocio.Name = "chkRocio"
        Me.chkRocio.Size = New System.Drawing.Size(180, 17)
        Me.chkRocio.TabIndex = 5
        Me.chkRocio.Text = "Punto de rocío"
        '
        'chkLluvia
        '
        Me.chkLluvia.Location = New System.Drawing.Point(20, 163)
        Me.chkLluvia.Name = "chkLluvia"
        Me.chkLluvia.Size = New System.Drawing.Size(180, 17)
        Me.chkLluvia.TabIndex = 6
        Me.chkLluvia.Text = "Lluvia"
        '
        'chkLuz
        '
        Me.chkLuz.Location = New System.Drawing.Point(220, 38)
        Me.chkLuz.Name = "chkLuz"
        Me.chkLuz.Size = New System.Drawing.Size(180, 17)
        Me.chkLuz.TabIndex = 7
        Me.chkLuz.Text = "Luz"
        '
        'chkViento
        '
        Me.chkViento.Location = New System.Drawing.Point(220, 63)
        Me.chkViento.Name = "chkViento"
        Me.chkViento.Size = New System.Drawing.Size(180, 17)
        Me.chkViento.TabIndex = 8
        Me.chkViento.Text = "Viento"
        '
        'chkGrCalentador
        '
        Me.chkGrCalentador.Location = New System.Drawing.Point(220, 88)
        Me.chkGrCalentador.Name = "chkGrCalentador"
        Me.chkGrCalentador.Size = New System.Drawing.Size(180, 17)
        Me.chkGrCalentador.TabIndex = 9
        Me.chkGrCalentador.Text = "Calentador"
        '
        'chkDisparoRele
        '
        Me.chkDisparoRele.Location = New System.Drawing.Point(220, 113)
        Me.chkDisparoRele.Name = "chkDisparoRele"
        Me.chkDisparoRele.Size = New System.Drawing.Size(180, 17)
        Me.chkDisparoRele.TabIndex = 10
        Me.chkDisparoRele.Text = "Disparo del relé"
        '
        'chkProgExterno
        '
        Me.chkProgExterno.Location = New System.Drawing.Point(220, 138)
        Me.chkProgExterno.Name = "chkProgExterno"
        Me.chkProgExterno.Size = New System.Drawing.Size(180, 17)
        Me.chkProgExterno.TabIndex = 11
        Me.chkProgExterno.Text = "Programa externo"
        '
        'btnConfGraficas
        '
        Me.btnConfGraficas.Location = New System.Drawing.Point(310, 296)
        Me.btnConfGraficas.Name = "btnConfGraficas"
        Me.btnConfGraficas.Size = New System.Drawing.Size(130, 23)
        Me.btnConfGraficas.TabIndex = 12
        Me.btnConfGraficas.Text = "Guardar"
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(14, 17)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(112, 13)
        Me.Label67.TabIndex = 0
        Me.Label67.Text = "Observatorio"
        '
        'bxObservatorio
        '
        Me.bxObservatorio.Location = New System.Drawing.Point(130, 14)
        Me.bxObservatorio.Name = "bxObservatorio"
        Me.bxObservatorio.Size = New System.Drawing.Size(300, 20)
        Me.bxObservatorio.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(14, 44)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(112, 13)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Servidor SMTP"
        '
        'bxServerSMTP
        '
        Me.bxServerSMTP.Location = New System.Drawing.Point(130, 41)
        Me.bxServerSMTP.Name = "bxServerSMTP"
        Me.bxServerSMTP.Size = New System.Drawing.Size(300, 20)
        Me.bxServerSMTP.TabIndex = 3
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(14, 71)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(112, 13)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "Puerto SMTP"
        '
        'bxPuertoSMTP
        '
        Me.bxPuertoSMTP.Location = New System.Drawing.Point(130, 68)
        Me.bxPuertoSMTP.Name = "bxPuertoSMTP"
        Me.bxPuertoSMTP.Size = New System.Drawing.Size(300, 20)
        Me.bxPuertoSMTP.TabIndex = 5
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(14, 98)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(112, 13)
        Me.Label37.TabIndex = 6
        Me.Label37.Text = "Usuario"
        '
        'bxUsername
        '
        Me.bxUsername.Location = New System.Drawing.Point(130, 95)
        Me.bxUsername.Name = "bxUsername"
        Me.bxUsername.Size = New System.Drawing.Size(300, 20)
        Me.bxUsername.TabIndex = 7
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(14, 125)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(112, 13)
        Me.Label48.TabIndex = 8
        Me.Label48.Text = "Contraseña"
        '
        'bxPassword
        '
        Me.bxPassword.Location = New System.Drawing.Point(130, 122)
        Me.bxPassword.Name = "bxPassword"
        Me.bxPassword.Size = New System.Drawing.Size(300, 20)
        Me.bxPassword.TabIndex = 9
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(14, 152)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(112, 13)
        Me.Label49.TabIndex = 10
        Me.Label49.Text = "Remitente"
        '
        'bxFrom
        '
        Me.bxFrom.Location = New System.Drawing.Point(130, 149)
        Me.bxFrom.Name = "bxFrom"
        Me.bxFrom.Size = New System.Drawing.Size(300, 20)
        Me.bxFrom.TabIndex = 11
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(14, 179)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(112, 13)
        Me.Label65.TabIndex = 12
        Me.Label65.Text = "Para"
        '
        'bxTo
        '
        Me.bxTo.Location = New System.Drawing.Point(130, 176)
        Me.bxTo.Name = "bxTo"
        Me.bxTo.Size = New System.Drawing.Size(300, 20)
        Me.bxTo.TabIndex = 13
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(14, 206)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(112, 13)
        Me.Label66.TabIndex = 14
        Me.Label66.Text = "Cc"
        '
        'bxCc
        '
        Me.bxCc.Location = New System.Drawing.Point(130, 203)
        Me.bxCc.Name = "bxCc"
        Me.bxCc.Size = New System.Drawing.Size(300, 20)
        Me.bxCc.TabIndex = 15
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(14, 236)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(560, 13)
        Me.Label68.TabIndex = 16
        Me.Label68.Text = "El servidor debe admitir STARTTLS. Varias direcciones se separan con comas."
        '
        'btnSaveMail
        '
        Me.btnSaveMail.Location = New System.Drawing.Point(310, 296)
        Me.btnSaveMail.Name = "btnSaveMail"
        Me.btnSaveMail.Size = New System.Drawing.Size(130, 23)
        Me.btnSaveMail.TabIndex = 17
        Me.btnSaveMail.Text = "Guardar"
        '
        'btnTesteMail
        '
        Me.btnTesteMail.Location = New System.Drawing.Point(446, 296)
        Me.btnTesteMail.Name = "btnTesteMail"
        Me.btnTesteMail.Size = New System.Drawing.Size(130, 23)
        Me.btnTesteMail.TabIndex = 18
        Me.btnTesteMail.Text = "Enviar prueba"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(14, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(90, 14)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(480, 20)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "Meteo Watcher III"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(90, 40)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(480, 20)
        Me.TextBox2.TabIndex = 2
        Me.TextBox2.Text = "Vigilancia de la estación meteorológica del observatorio"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(90, 66)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(480, 20)
        Me.TextBox3.TabIndex = 3
        Me.TextBox3.Text = "Lecturas, alertas, relé de cierre, gráficas y avisos por correo"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(90, 92)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(480, 20)
        Me.TextBox4.TabIndex = 4
        Me.TextBox4.Text = "Estación: placa Arduino en un puerto serie"
        '
        'bxVersion
        '
        Me.bxVersion.Location = New System.Drawing.Point(90, 130)
        Me.bxVersion.Name = "bxVersion"
        Me.bxVersion.Size = New System.Drawing.Size(200, 20)
        Me.bxVersion.TabIndex = 5
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(14, 163)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(70, 13)
        Me.Label62.TabIndex = 6
        Me.Label62.Text = "Hardware"
        '
        'bxHardware
        '
        Me.bxHardware.Location = New System.Drawing.Point(90, 160)
        Me.bxHardware.Name = "bxHardware"
        Me.bxHardware.Size = New System.Drawing.Size(200, 20)
        Me.bxHardware.TabIndex = 7
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(14, 189)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(70, 13)
        Me.Label63.TabIndex = 8
        Me.Label63.Text = "Firmware"
        '
        'bxFirmware
        '
        Me.bxFirmware.Location = New System.Drawing.Point(90, 186)
        Me.bxFirmware.Name = "bxFirmware"
        Me.bxFirmware.Size = New System.Drawing.Size(200, 20)
        Me.bxFirmware.TabIndex = 9
        '
        'Inicializa
        '
        Me.Inicializa.Interval = 1000
        '
        'Muestreo
        '
        Me.Muestreo.Interval = 1000
        '
        'Temporizador
        '
        Me.Temporizador.Interval = 30000
        '
        'MWIII_Icon
        '
        Me.MWIII_Icon.Text = "Meteo Watcher III"
        '
        'MeteoWatcherIII
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.Pestañas)
        Me.Name = "MeteoWatcherIII"
        Me.Text = "Meteo Watcher III"
        Me.Pestañas.ResumeLayout(False)
        Me.Watcher.ResumeLayout(False)
        Me.Watcher.PerformLayout()
        Me.Configura.ResumeLayout(False)
        Me.Configura.PerformLayout()
        Me.Alertas.ResumeLayout(False)
        Me.Alertas.PerformLayout()
        Me.Grafica.ResumeLayout(False)
        Me.Grafica.PerformLayout()
        Me.Guardar.ResumeLayout(False)
        Me.Guardar.PerformLayout()
        Me.About.ResumeLayout(False)
        Me.About.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.tbCalentador, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udHumedad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRocio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLluvia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLuz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udNubes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udViento, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udTicks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRadio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udInfCalentador, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udCalibreLDR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRearme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udRetardo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Pestañas As System.Windows.Forms.TabControl
    Friend WithEvents Watcher As System.Windows.Forms.TabPage
    Friend WithEvents Configura As System.Windows.Forms.TabPage
    Friend WithEvents lblCOM As System.Windows.Forms.Label
    Friend WithEvents cbxCOM As System.Windows.Forms.ComboBox
    Friend WithEvents btnGuardarConfig As System.Windows.Forms.Button
    Friend WithEvents chkTraza As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents bxRocio As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bxHum As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bxTemp As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents bxLuz As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents bxLluvia As System.Windows.Forms.TextBox
    Friend WithEvents bxTCielo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRele As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents udRocio As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents udHumedad As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents udLluvia As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents udNubes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents udLuz As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents bxCielo As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkCSV As System.Windows.Forms.CheckBox
    Friend WithEvents Alertas As System.Windows.Forms.TabPage
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents btnSalvarAlertas As System.Windows.Forms.Button
    Friend WithEvents cbxNubes As System.Windows.Forms.ComboBox
    Friend WithEvents cbxRocio As System.Windows.Forms.ComboBox
    Friend WithEvents cbxHumedad As System.Windows.Forms.ComboBox
    Friend WithEvents cbxLuz As System.Windows.Forms.ComboBox
    Friend WithEvents cbxLluvia As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents udRearme As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents bxDia As System.Windows.Forms.TextBox
    Friend WithEvents bxSLluvia As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents bxClaridad As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents bxRearme As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRele As System.Windows.Forms.CheckBox
    Friend WithEvents bxViento As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents bxAnemometro As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents cbxViento As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents udViento As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents udRadio As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents udTicks As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents bxHora As System.Windows.Forms.TextBox
    Friend WithEvents udFactor As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents btnExterno As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents chkExterno As System.Windows.Forms.CheckBox
    Friend WithEvents bxPrograma As System.Windows.Forms.Button
    Friend WithEvents btnGrafica As System.Windows.Forms.Button
    Friend WithEvents Grafica As System.Windows.Forms.TabPage
End Class
