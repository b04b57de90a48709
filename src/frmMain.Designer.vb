Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tmrConnect = New System.Windows.Forms.Timer(Me.components)
        Me.lblSimObject = New System.Windows.Forms.Label()
        Me.grpButtons = New System.Windows.Forms.GroupBox()
        Me.lblNoData = New System.Windows.Forms.Label()
        Me.btnTraffic = New System.Windows.Forms.Button()
        Me.btnFacilities = New System.Windows.Forms.Button()
        Me.chkTopmost = New System.Windows.Forms.CheckBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.lblStatusDisplay = New System.Windows.Forms.Label()
        Me.btnAll = New System.Windows.Forms.Button()
        Me.lblDisplaying = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.tmrPause = New System.Windows.Forms.Timer(Me.components)
        Me.pnlSimObject = New System.Windows.Forms.Panel()
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.grpAircraft = New System.Windows.Forms.GroupBox()
        Me.cboStatusLatLon = New System.Windows.Forms.ComboBox()
        Me.lblStatusLatlon = New System.Windows.Forms.Label()
        Me.cboBaro = New System.Windows.Forms.ComboBox()
        Me.lblBaro = New System.Windows.Forms.Label()
        Me.cboAltitude = New System.Windows.Forms.ComboBox()
        Me.lblAlt = New System.Windows.Forms.Label()
        Me.cboSpeedValue = New System.Windows.Forms.ComboBox()
        Me.lblASValue = New System.Windows.Forms.Label()
        Me.grpAMD = New System.Windows.Forms.GroupBox()
        Me.cboAMRateValue = New System.Windows.Forms.ComboBox()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.lblWeight = New System.Windows.Forms.Label()
        Me.cboAMWeight = New System.Windows.Forms.ComboBox()
        Me.lblAMWeight = New System.Windows.Forms.Label()
        Me.cboAMSpeed = New System.Windows.Forms.ComboBox()
        Me.lblAMSpeed = New System.Windows.Forms.Label()
        Me.cboAMArea = New System.Windows.Forms.ComboBox()
        Me.lblAMArea = New System.Windows.Forms.Label()
        Me.grpGPS = New System.Windows.Forms.GroupBox()
        Me.cboGPSLatLon = New System.Windows.Forms.ComboBox()
        Me.lblGPSLatLon = New System.Windows.Forms.Label()
        Me.cboGPSdistance = New System.Windows.Forms.ComboBox()
        Me.lblGPSdistance = New System.Windows.Forms.Label()
        Me.cboGPSvs = New System.Windows.Forms.ComboBox()
        Me.lblGPSvs = New System.Windows.Forms.Label()
        Me.cboGPSalt = New System.Windows.Forms.ComboBox()
        Me.lblGPSalt = New System.Windows.Forms.Label()
        Me.cboGPSspeed = New System.Windows.Forms.ComboBox()
        Me.lblGPSspeed = New System.Windows.Forms.Label()
        Me.grpAvionics = New System.Windows.Forms.GroupBox()
        Me.cboAvionicsAlt = New System.Windows.Forms.ComboBox()
        Me.lblAvionicsAlt = New System.Windows.Forms.Label()
        Me.cboAvionicsLatLon = New System.Windows.Forms.ComboBox()
        Me.lblAvLatLon = New System.Windows.Forms.Label()
        Me.cboAvionicsDist = New System.Windows.Forms.ComboBox()
        Me.lblAvionicsDist = New System.Windows.Forms.Label()
        Me.cboAvionicsASI = New System.Windows.Forms.ComboBox()
        Me.lblAvionicsASI = New System.Windows.Forms.Label()
        Me.grpLights = New System.Windows.Forms.GroupBox()
        Me.cboLightsAngles = New System.Windows.Forms.ComboBox()
        Me.lblLightsAngles = New System.Windows.Forms.Label()
        Me.grpHeli = New System.Windows.Forms.GroupBox()
        Me.cboHeliangles = New System.Windows.Forms.ComboBox()
        Me.lblHeliangle = New System.Windows.Forms.Label()
        Me.cboHeliPressure = New System.Windows.Forms.ComboBox()
        Me.lblHeliPressure = New System.Windows.Forms.Label()
        Me.cboHeliTemp = New System.Windows.Forms.ComboBox()
        Me.lblHeliTemp = New System.Windows.Forms.Label()
        Me.grpAutopilot = New System.Windows.Forms.GroupBox()
        Me.cboAPvs = New System.Windows.Forms.ComboBox()
        Me.lblAPverticalspeed = New System.Windows.Forms.Label()
        Me.cboAPaltitude = New System.Windows.Forms.ComboBox()
        Me.lblAPaltitude = New System.Windows.Forms.Label()
        Me.cboAPspeed = New System.Windows.Forms.ComboBox()
        Me.lblAPspeed = New System.Windows.Forms.Label()
        Me.grpRecip = New System.Windows.Forms.GroupBox()
        Me.cboRecipAirpressure = New System.Windows.Forms.ComboBox()
        Me.lblRecipAirPressure = New System.Windows.Forms.Label()
        Me.cboRecipPressure = New System.Windows.Forms.ComboBox()
        Me.cboRecipTemp = New System.Windows.Forms.ComboBox()
        Me.lblPressure = New System.Windows.Forms.Label()
        Me.lblTemp = New System.Windows.Forms.Label()
        Me.grpTurbine = New System.Windows.Forms.GroupBox()
        Me.cboTurbThrust = New System.Windows.Forms.ComboBox()
        Me.lblTurbThrust = New System.Windows.Forms.Label()
        Me.cboTurbTemp = New System.Windows.Forms.ComboBox()
        Me.lblTempr = New System.Windows.Forms.Label()
        Me.cboTurbPressure = New System.Windows.Forms.ComboBox()
        Me.lblPress = New System.Windows.Forms.Label()
        Me.cboTurbQty = New System.Windows.Forms.ComboBox()
        Me.lblOP = New System.Windows.Forms.Label()
        Me.grpProps = New System.Windows.Forms.GroupBox()
        Me.cboPropThrust = New System.Windows.Forms.ComboBox()
        Me.lblThrust = New System.Windows.Forms.Label()
        Me.cboPropAngles = New System.Windows.Forms.ComboBox()
        Me.lblAngles = New System.Windows.Forms.Label()
        Me.grpSurfaces = New System.Windows.Forms.GroupBox()
        Me.cboAngles = New System.Windows.Forms.ComboBox()
        Me.lblSurfaceAngles = New System.Windows.Forms.Label()
        Me.grpRacing = New System.Windows.Forms.GroupBox()
        Me.cboRacingFuel = New System.Windows.Forms.ComboBox()
        Me.lblFuel = New System.Windows.Forms.Label()
        Me.grpFuel = New System.Windows.Forms.GroupBox()
        Me.cboOIlTemp = New System.Windows.Forms.ComboBox()
        Me.lblFuelTemp = New System.Windows.Forms.Label()
        Me.cboFuelPress = New System.Windows.Forms.ComboBox()
        Me.lblFuelPress = New System.Windows.Forms.Label()
        Me.cboFuelWeight = New System.Windows.Forms.ComboBox()
        Me.lblFuelWeight = New System.Windows.Forms.Label()
        Me.lblFuelAs = New System.Windows.Forms.Label()
        Me.cboFuelQty = New System.Windows.Forms.ComboBox()
        Me.grpUndercarriage = New System.Windows.Forms.GroupBox()
        Me.cboUCPressure = New System.Windows.Forms.ComboBox()
        Me.lblUCPressure = New System.Windows.Forms.Label()
        Me.grpCabin = New System.Windows.Forms.GroupBox()
        Me.cboCabinDiff = New System.Windows.Forms.ComboBox()
        Me.lblCabinDiff = New System.Windows.Forms.Label()
        Me.cboCabinRate = New System.Windows.Forms.ComboBox()
        Me.lblCabinRate = New System.Windows.Forms.Label()
        Me.cboCabinAltitude = New System.Windows.Forms.ComboBox()
        Me.lblCabinAltitude = New System.Windows.Forms.Label()
        Me.grpAirEnv = New System.Windows.Forms.GroupBox()
        Me.cboEnvAlt = New System.Windows.Forms.ComboBox()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.cboAirEnvTemp = New System.Windows.Forms.ComboBox()
        Me.lblAirEnvTemp = New System.Windows.Forms.Label()
        Me.cboAirEnvPressure = New System.Windows.Forms.ComboBox()
        Me.lblAirEnvPressure = New System.Windows.Forms.Label()
        Me.cboAirEnvWindspeed = New System.Windows.Forms.ComboBox()
        Me.lblAirEnv = New System.Windows.Forms.Label()
        Me.grpTime = New System.Windows.Forms.GroupBox()
        Me.lblEpoch = New System.Windows.Forms.Label()
        Me.cboEpochTime = New System.Windows.Forms.ComboBox()
        Me.grpCarrier = New System.Windows.Forms.GroupBox()
        Me.cboCarrierRelSpeed = New System.Windows.Forms.ComboBox()
        Me.lblRelSpeed = New System.Windows.Forms.Label()
        Me.grpGlider = New System.Windows.Forms.GroupBox()
        Me.cboGliderAngle = New System.Windows.Forms.ComboBox()
        Me.lblGliderAngle = New System.Windows.Forms.Label()
        Me.cboGliderSpeed = New System.Windows.Forms.ComboBox()
        Me.lblGliderSpeed = New System.Windows.Forms.Label()
        Me.grpBlank = New System.Windows.Forms.GroupBox()
        Me.dgLatLonAlt = New System.Windows.Forms.DataGridView()
        Me.cl2Source = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cl2Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboPage = New System.Windows.Forms.ComboBox()
        Me.dgData = New System.Windows.Forms.DataGridView()
        Me.clSource = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clData1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clData2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clData3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clData4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlFacilities = New System.Windows.Forms.Panel()
        Me.pnlAirportDetails = New System.Windows.Forms.Panel()
        Me.grpDetails = New System.Windows.Forms.GroupBox()
        Me.lblMagvar = New System.Windows.Forms.Label()
        Me.lstLights = New System.Windows.Forms.ListBox()
        Me.lblLIghting = New System.Windows.Forms.Label()
        Me.lstRwy = New System.Windows.Forms.ListBox()
        Me.lblFacRwy = New System.Windows.Forms.Label()
        Me.lstILS = New System.Windows.Forms.ListBox()
        Me.lblILS = New System.Windows.Forms.Label()
        Me.lblLatLonAlt = New System.Windows.Forms.Label()
        Me.lblBGL = New System.Windows.Forms.Label()
        Me.lblAirportName = New System.Windows.Forms.Label()
        Me.lblRwySelect = New System.Windows.Forms.Label()
        Me.cboFacRwy = New System.Windows.Forms.ComboBox()
        Me.lstICAO = New System.Windows.Forms.ListBox()
        Me.grpFacilities = New System.Windows.Forms.GroupBox()
        Me.btnDatabase = New System.Windows.Forms.Button()
        Me.cboFacAirDetail = New System.Windows.Forms.ComboBox()
        Me.lblFacAirport = New System.Windows.Forms.Label()
        Me.cboFacAlt = New System.Windows.Forms.ComboBox()
        Me.cboFacLatLon = New System.Windows.Forms.ComboBox()
        Me.lblFacAlt = New System.Windows.Forms.Label()
        Me.lblLatLon = New System.Windows.Forms.Label()
        Me.cboFacilities = New System.Windows.Forms.ComboBox()
        Me.dgFacilities = New System.Windows.Forms.DataGridView()
        Me.clFacSource = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clFacData1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clFacData2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clFacData3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clFacData4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clFacData5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clFacData6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lstAirport = New System.Windows.Forms.ListBox()
        Me.lstComp = New System.Windows.Forms.ListBox()
        Me.lstWpt = New System.Windows.Forms.ListBox()
        Me.lstNDB = New System.Windows.Forms.ListBox()
        Me.lstVOR = New System.Windows.Forms.ListBox()
        Me.lstTacan = New System.Windows.Forms.ListBox()
        Me.tmrUpdateCheck = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTraffic = New System.Windows.Forms.Panel()
        Me.btnTfrSelect = New System.Windows.Forms.Button()
        Me.lblTfrSelect = New System.Windows.Forms.Label()
        Me.grpUpdate = New System.Windows.Forms.GroupBox()
        Me.btnTrafficUpdate = New System.Windows.Forms.Button()
        Me.rbManUpdate = New System.Windows.Forms.RadioButton()
        Me.rbFastUpdate = New System.Windows.Forms.RadioButton()
        Me.rbMedUpdate = New System.Windows.Forms.RadioButton()
        Me.rbSlowUpdate = New System.Windows.Forms.RadioButton()
        Me.clbTraffic = New System.Windows.Forms.CheckedListBox()
        Me.grpTraffic = New System.Windows.Forms.GroupBox()
        Me.cboTfrSpeed = New System.Windows.Forms.ComboBox()
        Me.lblTfrSpeed = New System.Windows.Forms.Label()
        Me.udRadius = New System.Windows.Forms.NumericUpDown()
        Me.lblSetRadius = New System.Windows.Forms.Label()
        Me.cboTfrRadius = New System.Windows.Forms.ComboBox()
        Me.lblRadius = New System.Windows.Forms.Label()
        Me.cboTrfAlt = New System.Windows.Forms.ComboBox()
        Me.cboTrfLatLon = New System.Windows.Forms.ComboBox()
        Me.lblTrfDistance = New System.Windows.Forms.Label()
        Me.lblTrfLatLon = New System.Windows.Forms.Label()
        Me.dgTraffic = New System.Windows.Forms.DataGridView()
        Me.clTfrData6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTfrData1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTfrData2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTrfData3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTfrData4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTfrData5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTfrData9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTrfData10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTrfData9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTfrData8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clTfrData7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tmrPingTraffic = New System.Windows.Forms.Timer(Me.components)
        Me.tmrConnectionCheck = New System.Windows.Forms.Timer(Me.components)
        Me.grpButtons.SuspendLayout()
        Me.pnlSimObject.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        Me.grpAircraft.SuspendLayout()
        Me.grpAMD.SuspendLayout()
        Me.grpGPS.SuspendLayout()
        Me.grpAvionics.SuspendLayout()
        Me.grpLights.SuspendLayout()
        Me.grpHeli.SuspendLayout()
        Me.grpAutopilot.SuspendLayout()
        Me.grpRecip.SuspendLayout()
        Me.grpTurbine.SuspendLayout()
        Me.grpProps.SuspendLayout()
        Me.grpSurfaces.SuspendLayout()
        Me.grpRacing.SuspendLayout()
        Me.grpFuel.SuspendLayout()
        Me.grpUndercarriage.SuspendLayout()
        Me.grpCabin.SuspendLayout()
        Me.grpAirEnv.SuspendLayout()
        Me.grpTime.SuspendLayout()
        Me.grpCarrier.SuspendLayout()
        Me.grpGlider.SuspendLayout()
        CType(Me.dgLatLonAlt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFacilities.SuspendLayout()
        Me.pnlAirportDetails.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        Me.grpFacilities.SuspendLayout()
        CType(Me.dgFacilities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTraffic.SuspendLayout()
        Me.grpUpdate.SuspendLayout()
        Me.grpTraffic.SuspendLayout()
        CType(Me.udRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgTraffic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrConnect
        '
        Me.tmrConnect.Interval = 500
        '
        'lblSimObject
        '
        Me.lblSimObject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSimObject.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSimObject.Location = New System.Drawing.Point(15, 16)
        Me.lblSimObject.Name = "lblSimObject"
        Me.lblSimObject.Size = New System.Drawing.Size(897, 24)
        Me.lblSimObject.TabIndex = 38
        '
        'grpButtons
        '
        Me.grpButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpButtons.Controls.Add(Me.lblNoData)
        Me.grpButtons.Controls.Add(Me.btnTraffic)
        Me.grpButtons.Controls.Add(Me.btnFacilities)
        Me.grpButtons.Controls.Add(Me.chkTopmost)
        Me.grpButtons.Controls.Add(Me.btnConnect)
        Me.grpButtons.Controls.Add(Me.lblStatusDisplay)
        Me.grpButtons.Controls.Add(Me.btnAll)
        Me.grpButtons.Controls.Add(Me.lblDisplaying)
        Me.grpButtons.Controls.Add(Me.btnNew)
        Me.grpButtons.Controls.Add(Me.btnQuit)
        Me.grpButtons.ForeColor = System.Drawing.Color.MediumBlue
        Me.grpButtons.Location = New System.Drawing.Point(15, 48)
        Me.grpButtons.Name = "grpButtons"
        Me.grpButtons.Size = New System.Drawing.Size(141, 524)
        Me.grpButtons.TabIndex = 40
        Me.grpButtons.TabStop = False
        Me.grpButtons.Text = "Status"
        '
        'lblNoData
        '
        Me.lblNoData.BackColor = System.Drawing.Color.OrangeRed
        Me.lblNoData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNoData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoData.ForeColor = System.Drawing.Color.Black
        Me.lblNoData.Location = New System.Drawing.Point(7, 257)
        Me.lblNoData.Name = "lblNoData"
        Me.lblNoData.Size = New System.Drawing.Size(124, 54)
        Me.lblNoData.TabIndex = 69
        Me.lblNoData.Text = "No data for one or more object requests"
        Me.lblNoData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNoData.Visible = False
        '
        'btnTraffic
        '
        Me.btnTraffic.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTraffic.Enabled = False
        Me.btnTraffic.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.btnTraffic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTraffic.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnTraffic.Location = New System.Drawing.Point(7, 219)
        Me.btnTraffic.Name = "btnTraffic"
        Me.btnTraffic.Size = New System.Drawing.Size(124, 27)
        Me.btnTraffic.TabIndex = 44
        Me.btnTraffic.Text = "Traffic"
        Me.btnTraffic.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTraffic.UseVisualStyleBackColor = False
        '
        'btnFacilities
        '
        Me.btnFacilities.BackColor = System.Drawing.Color.Gainsboro
        Me.btnFacilities.Enabled = False
        Me.btnFacilities.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.btnFacilities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFacilities.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnFacilities.Location = New System.Drawing.Point(7, 183)
        Me.btnFacilities.Name = "btnFacilities"
        Me.btnFacilities.Size = New System.Drawing.Size(124, 27)
        Me.btnFacilities.TabIndex = 43
        Me.btnFacilities.Text = "Facilities"
        Me.btnFacilities.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFacilities.UseVisualStyleBackColor = False
        '
        'chkTopmost
        '
        Me.chkTopmost.AutoSize = True
        Me.chkTopmost.Location = New System.Drawing.Point(12, 88)
        Me.chkTopmost.Name = "chkTopmost"
        Me.chkTopmost.Size = New System.Drawing.Size(108, 19)
        Me.chkTopmost.TabIndex = 42
        Me.chkTopmost.Text = "Force Topmost"
        Me.chkTopmost.UseVisualStyleBackColor = True
        '
        'btnConnect
        '
        Me.btnConnect.BackColor = System.Drawing.Color.ForestGreen
        Me.btnConnect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConnect.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.btnConnect.Location = New System.Drawing.Point(7, 53)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(124, 27)
        Me.btnConnect.TabIndex = 41
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConnect.UseVisualStyleBackColor = False
        '
        'lblStatusDisplay
        '
        Me.lblStatusDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatusDisplay.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblStatusDisplay.Location = New System.Drawing.Point(11, 21)
        Me.lblStatusDisplay.Name = "lblStatusDisplay"
        Me.lblStatusDisplay.Size = New System.Drawing.Size(120, 23)
        Me.lblStatusDisplay.TabIndex = 40
        Me.lblStatusDisplay.Text = "Not connected"
        Me.lblStatusDisplay.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnAll
        '
        Me.btnAll.BackColor = System.Drawing.Color.Gainsboro
        Me.btnAll.Enabled = False
        Me.btnAll.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.btnAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAll.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnAll.Location = New System.Drawing.Point(7, 147)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(124, 27)
        Me.btnAll.TabIndex = 39
        Me.btnAll.Text = "SimObject"
        Me.btnAll.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAll.UseVisualStyleBackColor = False
        '
        'lblDisplaying
        '
        Me.lblDisplaying.Location = New System.Drawing.Point(9, 126)
        Me.lblDisplaying.Name = "lblDisplaying"
        Me.lblDisplaying.Size = New System.Drawing.Size(120, 18)
        Me.lblDisplaying.TabIndex = 38
        Me.lblDisplaying.Text = "Display:"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Gainsboro
        Me.btnNew.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnNew.Location = New System.Drawing.Point(7, 350)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(124, 27)
        Me.btnNew.TabIndex = 32
        Me.btnNew.Text = " New Instance"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.BackColor = System.Drawing.Color.DarkRed
        Me.btnQuit.FlatAppearance.BorderColor = System.Drawing.Color.DarkRed
        Me.btnQuit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuit.ForeColor = System.Drawing.Color.White
        Me.btnQuit.Location = New System.Drawing.Point(7, 492)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(124, 27)
        Me.btnQuit.TabIndex = 29
        Me.btnQuit.Text = " Quit"
        Me.btnQuit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnQuit.UseVisualStyleBackColor = False
        '
        'tmrPause
        '
        Me.tmrPause.Interval = 500
        '
        'pnlSimObject
        '
        Me.pnlSimObject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlSimObject.Controls.Add(Me.pnlOptions)
        Me.pnlSimObject.Controls.Add(Me.dgLatLonAlt)
        Me.pnlSimObject.Controls.Add(Me.cboPage)
        Me.pnlSimObject.Controls.Add(Me.dgData)
        Me.pnlSimObject.Location = New System.Drawing.Point(162, 43)
        Me.pnlSimObject.Name = "pnlSimObject"
        Me.pnlSimObject.Size = New System.Drawing.Size(760, 530)
        Me.pnlSimObject.TabIndex = 41
        Me.pnlSimObject.Visible = False
        '
        'pnlOptions
        '
        Me.pnlOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlOptions.Controls.Add(Me.grpAircraft)
        Me.pnlOptions.Controls.Add(Me.grpAMD)
        Me.pnlOptions.Controls.Add(Me.grpGPS)
        Me.pnlOptions.Controls.Add(Me.grpAvionics)
        Me.pnlOptions.Controls.Add(Me.grpLights)
        Me.pnlOptions.Controls.Add(Me.grpHeli)
        Me.pnlOptions.Controls.Add(Me.grpAutopilot)
        Me.pnlOptions.Controls.Add(Me.grpRecip)
        Me.pnlOptions.Controls.Add(Me.grpTurbine)
        Me.pnlOptions.Controls.Add(Me.grpProps)
        Me.pnlOptions.Controls.Add(Me.grpSurfaces)
        Me.pnlOptions.Controls.Add(Me.grpRacing)
        Me.pnlOptions.Controls.Add(Me.grpFuel)
        Me.pnlOptions.Controls.Add(Me.grpUndercarriage)
        Me.pnlOptions.Controls.Add(Me.grpCabin)
        Me.pnlOptions.Controls.Add(Me.grpAirEnv)
        Me.pnlOptions.Controls.Add(Me.grpTime)
        Me.pnlOptions.Controls.Add(Me.grpCarrier)
        Me.pnlOptions.Controls.Add(Me.grpGlider)
        Me.pnlOptions.Controls.Add(Me.grpBlank)
        Me.pnlOptions.Location = New System.Drawing.Point(596, 4)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Size = New System.Drawing.Size(157, 526)
        Me.pnlOptions.TabIndex = 49
        Me.pnlOptions.Visible = False
        '
        'grpAircraft
        '
        Me.grpAircraft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpAircraft.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpAircraft.Controls.Add(Me.cboStatusLatLon)
        Me.grpAircraft.Controls.Add(Me.lblStatusLatlon)
        Me.grpAircraft.Controls.Add(Me.cboBaro)
        Me.grpAircraft.Controls.Add(Me.lblBaro)
        Me.grpAircraft.Controls.Add(Me.cboAltitude)
        Me.grpAircraft.Controls.Add(Me.lblAlt)
        Me.grpAircraft.Controls.Add(Me.cboSpeedValue)
        Me.grpAircraft.Controls.Add(Me.lblASValue)
        Me.grpAircraft.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpAircraft.Location = New System.Drawing.Point(9, 1)
        Me.grpAircraft.Name = "grpAircraft"
        Me.grpAircraft.Size = New System.Drawing.Size(140, 523)
        Me.grpAircraft.TabIndex = 47
        Me.grpAircraft.TabStop = False
        Me.grpAircraft.Text = "Display"
        Me.grpAircraft.Visible = False
        '
        'cboStatusLatLon
        '
        Me.cboStatusLatLon.BackColor = System.Drawing.Color.White
        Me.cboStatusLatLon.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboStatusLatLon.FormattingEnabled = True
        Me.cboStatusLatLon.Location = New System.Drawing.Point(12, 200)
        Me.cboStatusLatLon.Name = "cboStatusLatLon"
        Me.cboStatusLatLon.Size = New System.Drawing.Size(120, 23)
        Me.cboStatusLatLon.TabIndex = 8
        '
        'lblStatusLatlon
        '
        Me.lblStatusLatlon.AutoSize = True
        Me.lblStatusLatlon.Location = New System.Drawing.Point(9, 180)
        Me.lblStatusLatlon.Name = "lblStatusLatlon"
        Me.lblStatusLatlon.Size = New System.Drawing.Size(58, 15)
        Me.lblStatusLatlon.TabIndex = 9
        Me.lblStatusLatlon.Text = "Lat-lon in"
        '
        'cboBaro
        '
        Me.cboBaro.BackColor = System.Drawing.Color.White
        Me.cboBaro.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboBaro.FormattingEnabled = True
        Me.cboBaro.Location = New System.Drawing.Point(12, 150)
        Me.cboBaro.Name = "cboBaro"
        Me.cboBaro.Size = New System.Drawing.Size(120, 23)
        Me.cboBaro.TabIndex = 6
        '
        'lblBaro
        '
        Me.lblBaro.AutoSize = True
        Me.lblBaro.Location = New System.Drawing.Point(9, 130)
        Me.lblBaro.Name = "lblBaro"
        Me.lblBaro.Size = New System.Drawing.Size(78, 15)
        Me.lblBaro.TabIndex = 7
        Me.lblBaro.Text = "Barometer in"
        '
        'cboAltitude
        '
        Me.cboAltitude.BackColor = System.Drawing.Color.White
        Me.cboAltitude.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAltitude.FormattingEnabled = True
        Me.cboAltitude.Location = New System.Drawing.Point(12, 98)
        Me.cboAltitude.Name = "cboAltitude"
        Me.cboAltitude.Size = New System.Drawing.Size(120, 23)
        Me.cboAltitude.TabIndex = 4
        '
        'lblAlt
        '
        Me.lblAlt.AutoSize = True
        Me.lblAlt.Location = New System.Drawing.Point(9, 78)
        Me.lblAlt.Name = "lblAlt"
        Me.lblAlt.Size = New System.Drawing.Size(60, 15)
        Me.lblAlt.TabIndex = 5
        Me.lblAlt.Text = "Altitude in"
        '
        'cboSpeedValue
        '
        Me.cboSpeedValue.BackColor = System.Drawing.Color.White
        Me.cboSpeedValue.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboSpeedValue.FormattingEnabled = True
        Me.cboSpeedValue.Location = New System.Drawing.Point(10, 48)
        Me.cboSpeedValue.Name = "cboSpeedValue"
        Me.cboSpeedValue.Size = New System.Drawing.Size(120, 23)
        Me.cboSpeedValue.TabIndex = 0
        '
        'lblASValue
        '
        Me.lblASValue.AutoSize = True
        Me.lblASValue.Location = New System.Drawing.Point(7, 28)
        Me.lblASValue.Name = "lblASValue"
        Me.lblASValue.Size = New System.Drawing.Size(68, 15)
        Me.lblASValue.TabIndex = 1
        Me.lblASValue.Text = "Airspeed in"
        '
        'grpAMD
        '
        Me.grpAMD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpAMD.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpAMD.Controls.Add(Me.cboAMRateValue)
        Me.grpAMD.Controls.Add(Me.lblRate)
        Me.grpAMD.Controls.Add(Me.lblWeight)
        Me.grpAMD.Controls.Add(Me.cboAMWeight)
        Me.grpAMD.Controls.Add(Me.lblAMWeight)
        Me.grpAMD.Controls.Add(Me.cboAMSpeed)
        Me.grpAMD.Controls.Add(Me.lblAMSpeed)
        Me.grpAMD.Controls.Add(Me.cboAMArea)
        Me.grpAMD.Controls.Add(Me.lblAMArea)
        Me.grpAMD.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpAMD.Location = New System.Drawing.Point(9, 1)
        Me.grpAMD.Name = "grpAMD"
        Me.grpAMD.Size = New System.Drawing.Size(140, 523)
        Me.grpAMD.TabIndex = 59
        Me.grpAMD.TabStop = False
        Me.grpAMD.Text = "Display"
        Me.grpAMD.Visible = False
        '
        'cboAMRateValue
        '
        Me.cboAMRateValue.BackColor = System.Drawing.Color.White
        Me.cboAMRateValue.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAMRateValue.FormattingEnabled = True
        Me.cboAMRateValue.Location = New System.Drawing.Point(12, 202)
        Me.cboAMRateValue.Name = "cboAMRateValue"
        Me.cboAMRateValue.Size = New System.Drawing.Size(120, 23)
        Me.cboAMRateValue.TabIndex = 8
        '
        'lblRate
        '
        Me.lblRate.AutoSize = True
        Me.lblRate.Location = New System.Drawing.Point(9, 182)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(104, 15)
        Me.lblRate.TabIndex = 9
        Me.lblRate.Text = "Ascent/Descent in"
        '
        'lblWeight
        '
        Me.lblWeight.AutoSize = True
        Me.lblWeight.Location = New System.Drawing.Point(9, 128)
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Size = New System.Drawing.Size(58, 15)
        Me.lblWeight.TabIndex = 7
        Me.lblWeight.Text = "Weight in"
        '
        'cboAMWeight
        '
        Me.cboAMWeight.BackColor = System.Drawing.Color.White
        Me.cboAMWeight.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAMWeight.FormattingEnabled = True
        Me.cboAMWeight.Location = New System.Drawing.Point(12, 149)
        Me.cboAMWeight.Name = "cboAMWeight"
        Me.cboAMWeight.Size = New System.Drawing.Size(120, 23)
        Me.cboAMWeight.TabIndex = 6
        '
        'lblAMWeight
        '
        Me.lblAMWeight.AutoSize = True
        Me.lblAMWeight.Location = New System.Drawing.Point(9, 130)
        Me.lblAMWeight.Name = "lblAMWeight"
        Me.lblAMWeight.Size = New System.Drawing.Size(58, 15)
        Me.lblAMWeight.TabIndex = 7
        Me.lblAMWeight.Text = "Weight in"
        '
        'cboAMSpeed
        '
        Me.cboAMSpeed.BackColor = System.Drawing.Color.White
        Me.cboAMSpeed.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAMSpeed.FormattingEnabled = True
        Me.cboAMSpeed.Location = New System.Drawing.Point(12, 98)
        Me.cboAMSpeed.Name = "cboAMSpeed"
        Me.cboAMSpeed.Size = New System.Drawing.Size(120, 23)
        Me.cboAMSpeed.TabIndex = 4
        '
        'lblAMSpeed
        '
        Me.lblAMSpeed.AutoSize = True
        Me.lblAMSpeed.Location = New System.Drawing.Point(9, 78)
        Me.lblAMSpeed.Name = "lblAMSpeed"
        Me.lblAMSpeed.Size = New System.Drawing.Size(56, 15)
        Me.lblAMSpeed.TabIndex = 5
        Me.lblAMSpeed.Text = "Speed in"
        '
        'cboAMArea
        '
        Me.cboAMArea.BackColor = System.Drawing.Color.White
        Me.cboAMArea.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAMArea.FormattingEnabled = True
        Me.cboAMArea.Location = New System.Drawing.Point(10, 48)
        Me.cboAMArea.Name = "cboAMArea"
        Me.cboAMArea.Size = New System.Drawing.Size(120, 23)
        Me.cboAMArea.TabIndex = 0
        '
        'lblAMArea
        '
        Me.lblAMArea.AutoSize = True
        Me.lblAMArea.Location = New System.Drawing.Point(7, 28)
        Me.lblAMArea.Name = "lblAMArea"
        Me.lblAMArea.Size = New System.Drawing.Size(45, 15)
        Me.lblAMArea.TabIndex = 1
        Me.lblAMArea.Text = "Area in"
        '
        'grpGPS
        '
        Me.grpGPS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpGPS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpGPS.Controls.Add(Me.cboGPSLatLon)
        Me.grpGPS.Controls.Add(Me.lblGPSLatLon)
        Me.grpGPS.Controls.Add(Me.cboGPSdistance)
        Me.grpGPS.Controls.Add(Me.lblGPSdistance)
        Me.grpGPS.Controls.Add(Me.cboGPSvs)
        Me.grpGPS.Controls.Add(Me.lblGPSvs)
        Me.grpGPS.Controls.Add(Me.cboGPSalt)
        Me.grpGPS.Controls.Add(Me.lblGPSalt)
        Me.grpGPS.Controls.Add(Me.cboGPSspeed)
        Me.grpGPS.Controls.Add(Me.lblGPSspeed)
        Me.grpGPS.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpGPS.Location = New System.Drawing.Point(9, 1)
        Me.grpGPS.Name = "grpGPS"
        Me.grpGPS.Size = New System.Drawing.Size(140, 523)
        Me.grpGPS.TabIndex = 54
        Me.grpGPS.TabStop = False
        Me.grpGPS.Text = "Display"
        Me.grpGPS.Visible = False
        '
        'cboGPSLatLon
        '
        Me.cboGPSLatLon.BackColor = System.Drawing.Color.White
        Me.cboGPSLatLon.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboGPSLatLon.FormattingEnabled = True
        Me.cboGPSLatLon.Location = New System.Drawing.Point(12, 252)
        Me.cboGPSLatLon.Name = "cboGPSLatLon"
        Me.cboGPSLatLon.Size = New System.Drawing.Size(120, 23)
        Me.cboGPSLatLon.TabIndex = 10
        '
        'lblGPSLatLon
        '
        Me.lblGPSLatLon.AutoSize = True
        Me.lblGPSLatLon.Location = New System.Drawing.Point(9, 232)
        Me.lblGPSLatLon.Name = "lblGPSLatLon"
        Me.lblGPSLatLon.Size = New System.Drawing.Size(58, 15)
        Me.lblGPSLatLon.TabIndex = 11
        Me.lblGPSLatLon.Text = "Lat-lon in"
        '
        'cboGPSdistance
        '
        Me.cboGPSdistance.BackColor = System.Drawing.Color.White
        Me.cboGPSdistance.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboGPSdistance.FormattingEnabled = True
        Me.cboGPSdistance.Location = New System.Drawing.Point(12, 201)
        Me.cboGPSdistance.Name = "cboGPSdistance"
        Me.cboGPSdistance.Size = New System.Drawing.Size(120, 23)
        Me.cboGPSdistance.TabIndex = 8
        '
        'lblGPSdistance
        '
        Me.lblGPSdistance.AutoSize = True
        Me.lblGPSdistance.Location = New System.Drawing.Point(9, 181)
        Me.lblGPSdistance.Name = "lblGPSdistance"
        Me.lblGPSdistance.Size = New System.Drawing.Size(68, 15)
        Me.lblGPSdistance.TabIndex = 9
        Me.lblGPSdistance.Text = "Distance in"
        '
        'cboGPSvs
        '
        Me.cboGPSvs.BackColor = System.Drawing.Color.White
        Me.cboGPSvs.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboGPSvs.FormattingEnabled = True
        Me.cboGPSvs.Location = New System.Drawing.Point(12, 150)
        Me.cboGPSvs.Name = "cboGPSvs"
        Me.cboGPSvs.Size = New System.Drawing.Size(120, 23)
        Me.cboGPSvs.TabIndex = 6
        '
        'lblGPSvs
        '
        Me.lblGPSvs.AutoSize = True
        Me.lblGPSvs.Location = New System.Drawing.Point(9, 130)
        Me.lblGPSvs.Name = "lblGPSvs"
        Me.lblGPSvs.Size = New System.Drawing.Size(97, 15)
        Me.lblGPSvs.TabIndex = 7
        Me.lblGPSvs.Text = "Vertical speed in"
        '
        'cboGPSalt
        '
        Me.cboGPSalt.BackColor = System.Drawing.Color.White
        Me.cboGPSalt.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboGPSalt.FormattingEnabled = True
        Me.cboGPSalt.Location = New System.Drawing.Point(12, 98)
        Me.cboGPSalt.Name = "cboGPSalt"
        Me.cboGPSalt.Size = New System.Drawing.Size(120, 23)
        Me.cboGPSalt.TabIndex = 4
        '
        'lblGPSalt
        '
        Me.lblGPSalt.AutoSize = True
        Me.lblGPSalt.Location = New System.Drawing.Point(9, 78)
        Me.lblGPSalt.Name = "lblGPSalt"
        Me.lblGPSalt.Size = New System.Drawing.Size(60, 15)
        Me.lblGPSalt.TabIndex = 5
        Me.lblGPSalt.Text = "Altitude in"
        '
        'cboGPSspeed
        '
        Me.cboGPSspeed.BackColor = System.Drawing.Color.White
        Me.cboGPSspeed.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboGPSspeed.FormattingEnabled = True
        Me.cboGPSspeed.Location = New System.Drawing.Point(10, 48)
        Me.cboGPSspeed.Name = "cboGPSspeed"
        Me.cboGPSspeed.Size = New System.Drawing.Size(120, 23)
        Me.cboGPSspeed.TabIndex = 0
        '
        'lblGPSspeed
        '
        Me.lblGPSspeed.AutoSize = True
        Me.lblGPSspeed.Location = New System.Drawing.Point(7, 28)
        Me.lblGPSspeed.Name = "lblGPSspeed"
        Me.lblGPSspeed.Size = New System.Drawing.Size(95, 15)
        Me.lblGPSspeed.TabIndex = 1
        Me.lblGPSspeed.Text = "Groundspeed in"
        '
        'grpAvionics
        '
        Me.grpAvionics.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpAvionics.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpAvionics.Controls.Add(Me.cboAvionicsAlt)
        Me.grpAvionics.Controls.Add(Me.lblAvionicsAlt)
        Me.grpAvionics.Controls.Add(Me.cboAvionicsLatLon)
        Me.grpAvionics.Controls.Add(Me.lblAvLatLon)
        Me.grpAvionics.Controls.Add(Me.cboAvionicsDist)
        Me.grpAvionics.Controls.Add(Me.lblAvionicsDist)
        Me.grpAvionics.Controls.Add(Me.cboAvionicsASI)
        Me.grpAvionics.Controls.Add(Me.lblAvionicsASI)
        Me.grpAvionics.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpAvionics.Location = New System.Drawing.Point(9, 1)
        Me.grpAvionics.Name = "grpAvionics"
        Me.grpAvionics.Size = New System.Drawing.Size(140, 523)
        Me.grpAvionics.TabIndex = 63
        Me.grpAvionics.TabStop = False
        Me.grpAvionics.Text = "Display"
        Me.grpAvionics.Visible = False
        '
        'cboAvionicsAlt
        '
        Me.cboAvionicsAlt.BackColor = System.Drawing.Color.White
        Me.cboAvionicsAlt.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAvionicsAlt.FormattingEnabled = True
        Me.cboAvionicsAlt.Location = New System.Drawing.Point(12, 193)
        Me.cboAvionicsAlt.Name = "cboAvionicsAlt"
        Me.cboAvionicsAlt.Size = New System.Drawing.Size(120, 23)
        Me.cboAvionicsAlt.TabIndex = 8
        '
        'lblAvionicsAlt
        '
        Me.lblAvionicsAlt.AutoSize = True
        Me.lblAvionicsAlt.Location = New System.Drawing.Point(9, 173)
        Me.lblAvionicsAlt.Name = "lblAvionicsAlt"
        Me.lblAvionicsAlt.Size = New System.Drawing.Size(60, 15)
        Me.lblAvionicsAlt.TabIndex = 9
        Me.lblAvionicsAlt.Text = "Altitude in"
        '
        'cboAvionicsLatLon
        '
        Me.cboAvionicsLatLon.BackColor = System.Drawing.Color.White
        Me.cboAvionicsLatLon.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAvionicsLatLon.FormattingEnabled = True
        Me.cboAvionicsLatLon.Location = New System.Drawing.Point(12, 144)
        Me.cboAvionicsLatLon.Name = "cboAvionicsLatLon"
        Me.cboAvionicsLatLon.Size = New System.Drawing.Size(120, 23)
        Me.cboAvionicsLatLon.TabIndex = 6
        '
        'lblAvLatLon
        '
        Me.lblAvLatLon.AutoSize = True
        Me.lblAvLatLon.Location = New System.Drawing.Point(9, 124)
        Me.lblAvLatLon.Name = "lblAvLatLon"
        Me.lblAvLatLon.Size = New System.Drawing.Size(62, 15)
        Me.lblAvLatLon.TabIndex = 7
        Me.lblAvLatLon.Text = "Lat-Lon in"
        '
        'cboAvionicsDist
        '
        Me.cboAvionicsDist.BackColor = System.Drawing.Color.White
        Me.cboAvionicsDist.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAvionicsDist.FormattingEnabled = True
        Me.cboAvionicsDist.Location = New System.Drawing.Point(12, 95)
        Me.cboAvionicsDist.Name = "cboAvionicsDist"
        Me.cboAvionicsDist.Size = New System.Drawing.Size(120, 23)
        Me.cboAvionicsDist.TabIndex = 4
        '
        'lblAvionicsDist
        '
        Me.lblAvionicsDist.AutoSize = True
        Me.lblAvionicsDist.Location = New System.Drawing.Point(9, 75)
        Me.lblAvionicsDist.Name = "lblAvionicsDist"
        Me.lblAvionicsDist.Size = New System.Drawing.Size(68, 15)
        Me.lblAvionicsDist.TabIndex = 5
        Me.lblAvionicsDist.Text = "Distance in"
        '
        'cboAvionicsASI
        '
        Me.cboAvionicsASI.BackColor = System.Drawing.Color.White
        Me.cboAvionicsASI.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAvionicsASI.FormattingEnabled = True
        Me.cboAvionicsASI.Location = New System.Drawing.Point(10, 48)
        Me.cboAvionicsASI.Name = "cboAvionicsASI"
        Me.cboAvionicsASI.Size = New System.Drawing.Size(120, 23)
        Me.cboAvionicsASI.TabIndex = 0
        '
        'lblAvionicsASI
        '
        Me.lblAvionicsASI.AutoSize = True
        Me.lblAvionicsASI.Location = New System.Drawing.Point(7, 28)
        Me.lblAvionicsASI.Name = "lblAvionicsASI"
        Me.lblAvionicsASI.Size = New System.Drawing.Size(56, 15)
        Me.lblAvionicsASI.TabIndex = 1
        Me.lblAvionicsASI.Text = "Speed in"
        '
        'grpLights
        '
        Me.grpLights.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpLights.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpLights.Controls.Add(Me.cboLightsAngles)
        Me.grpLights.Controls.Add(Me.lblLightsAngles)
        Me.grpLights.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpLights.Location = New System.Drawing.Point(9, 1)
        Me.grpLights.Name = "grpLights"
        Me.grpLights.Size = New System.Drawing.Size(140, 523)
        Me.grpLights.TabIndex = 65
        Me.grpLights.TabStop = False
        Me.grpLights.Text = "Display"
        '
        'cboLightsAngles
        '
        Me.cboLightsAngles.AccessibleRole = System.Windows.Forms.AccessibleRole.ScrollBar
        Me.cboLightsAngles.BackColor = System.Drawing.Color.White
        Me.cboLightsAngles.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboLightsAngles.FormattingEnabled = True
        Me.cboLightsAngles.Location = New System.Drawing.Point(10, 48)
        Me.cboLightsAngles.Name = "cboLightsAngles"
        Me.cboLightsAngles.Size = New System.Drawing.Size(120, 23)
        Me.cboLightsAngles.TabIndex = 0
        '
        'lblLightsAngles
        '
        Me.lblLightsAngles.AutoSize = True
        Me.lblLightsAngles.Location = New System.Drawing.Point(7, 28)
        Me.lblLightsAngles.Name = "lblLightsAngles"
        Me.lblLightsAngles.Size = New System.Drawing.Size(57, 15)
        Me.lblLightsAngles.TabIndex = 1
        Me.lblLightsAngles.Text = "Angles in"
        '
        'grpHeli
        '
        Me.grpHeli.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpHeli.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpHeli.Controls.Add(Me.cboHeliangles)
        Me.grpHeli.Controls.Add(Me.lblHeliangle)
        Me.grpHeli.Controls.Add(Me.cboHeliPressure)
        Me.grpHeli.Controls.Add(Me.lblHeliPressure)
        Me.grpHeli.Controls.Add(Me.cboHeliTemp)
        Me.grpHeli.Controls.Add(Me.lblHeliTemp)
        Me.grpHeli.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpHeli.Location = New System.Drawing.Point(9, 1)
        Me.grpHeli.Name = "grpHeli"
        Me.grpHeli.Size = New System.Drawing.Size(140, 523)
        Me.grpHeli.TabIndex = 57
        Me.grpHeli.TabStop = False
        Me.grpHeli.Text = "Display"
        Me.grpHeli.Visible = False
        '
        'cboHeliangles
        '
        Me.cboHeliangles.BackColor = System.Drawing.Color.White
        Me.cboHeliangles.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboHeliangles.FormattingEnabled = True
        Me.cboHeliangles.Location = New System.Drawing.Point(12, 150)
        Me.cboHeliangles.Name = "cboHeliangles"
        Me.cboHeliangles.Size = New System.Drawing.Size(120, 23)
        Me.cboHeliangles.TabIndex = 6
        '
        'lblHeliangle
        '
        Me.lblHeliangle.AutoSize = True
        Me.lblHeliangle.Location = New System.Drawing.Point(9, 130)
        Me.lblHeliangle.Name = "lblHeliangle"
        Me.lblHeliangle.Size = New System.Drawing.Size(57, 15)
        Me.lblHeliangle.TabIndex = 7
        Me.lblHeliangle.Text = "Angles in"
        '
        'cboHeliPressure
        '
        Me.cboHeliPressure.BackColor = System.Drawing.Color.White
        Me.cboHeliPressure.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboHeliPressure.FormattingEnabled = True
        Me.cboHeliPressure.Location = New System.Drawing.Point(12, 98)
        Me.cboHeliPressure.Name = "cboHeliPressure"
        Me.cboHeliPressure.Size = New System.Drawing.Size(120, 23)
        Me.cboHeliPressure.TabIndex = 4
        '
        'lblHeliPressure
        '
        Me.lblHeliPressure.AutoSize = True
        Me.lblHeliPressure.Location = New System.Drawing.Point(9, 78)
        Me.lblHeliPressure.Name = "lblHeliPressure"
        Me.lblHeliPressure.Size = New System.Drawing.Size(69, 15)
        Me.lblHeliPressure.TabIndex = 5
        Me.lblHeliPressure.Text = "Pressure in"
        '
        'cboHeliTemp
        '
        Me.cboHeliTemp.BackColor = System.Drawing.Color.White
        Me.cboHeliTemp.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboHeliTemp.FormattingEnabled = True
        Me.cboHeliTemp.Location = New System.Drawing.Point(10, 48)
        Me.cboHeliTemp.Name = "cboHeliTemp"
        Me.cboHeliTemp.Size = New System.Drawing.Size(120, 23)
        Me.cboHeliTemp.TabIndex = 0
        '
        'lblHeliTemp
        '
        Me.lblHeliTemp.AutoSize = True
        Me.lblHeliTemp.Location = New System.Drawing.Point(7, 28)
        Me.lblHeliTemp.Name = "lblHeliTemp"
        Me.lblHeliTemp.Size = New System.Drawing.Size(91, 15)
        Me.lblHeliTemp.TabIndex = 1
        Me.lblHeliTemp.Text = "Temperature in"
        '
        'grpAutopilot
        '
        Me.grpAutopilot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpAutopilot.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpAutopilot.Controls.Add(Me.cboAPvs)
        Me.grpAutopilot.Controls.Add(Me.lblAPverticalspeed)
        Me.grpAutopilot.Controls.Add(Me.cboAPaltitude)
        Me.grpAutopilot.Controls.Add(Me.lblAPaltitude)
        Me.grpAutopilot.Controls.Add(Me.cboAPspeed)
        Me.grpAutopilot.Controls.Add(Me.lblAPspeed)
        Me.grpAutopilot.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpAutopilot.Location = New System.Drawing.Point(9, 1)
        Me.grpAutopilot.Name = "grpAutopilot"
        Me.grpAutopilot.Size = New System.Drawing.Size(140, 523)
        Me.grpAutopilot.TabIndex = 56
        Me.grpAutopilot.TabStop = False
        Me.grpAutopilot.Text = "Display"
        Me.grpAutopilot.Visible = False
        '
        'cboAPvs
        '
        Me.cboAPvs.BackColor = System.Drawing.Color.White
        Me.cboAPvs.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAPvs.FormattingEnabled = True
        Me.cboAPvs.Location = New System.Drawing.Point(12, 150)
        Me.cboAPvs.Name = "cboAPvs"
        Me.cboAPvs.Size = New System.Drawing.Size(120, 23)
        Me.cboAPvs.TabIndex = 6
        '
        'lblAPverticalspeed
        '
        Me.lblAPverticalspeed.AutoSize = True
        Me.lblAPverticalspeed.Location = New System.Drawing.Point(9, 130)
        Me.lblAPverticalspeed.Name = "lblAPverticalspeed"
        Me.lblAPverticalspeed.Size = New System.Drawing.Size(97, 15)
        Me.lblAPverticalspeed.TabIndex = 7
        Me.lblAPverticalspeed.Text = "Vertical speed in"
        '
        'cboAPaltitude
        '
        Me.cboAPaltitude.BackColor = System.Drawing.Color.White
        Me.cboAPaltitude.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAPaltitude.FormattingEnabled = True
        Me.cboAPaltitude.Location = New System.Drawing.Point(12, 98)
        Me.cboAPaltitude.Name = "cboAPaltitude"
        Me.cboAPaltitude.Size = New System.Drawing.Size(120, 23)
        Me.cboAPaltitude.TabIndex = 4
        '
        'lblAPaltitude
        '
        Me.lblAPaltitude.AutoSize = True
        Me.lblAPaltitude.Location = New System.Drawing.Point(9, 78)
        Me.lblAPaltitude.Name = "lblAPaltitude"
        Me.lblAPaltitude.Size = New System.Drawing.Size(60, 15)
        Me.lblAPaltitude.TabIndex = 5
        Me.lblAPaltitude.Text = "Altitude in"
        '
        'cboAPspeed
        '
        Me.cboAPspeed.BackColor = System.Drawing.Color.White
        Me.cboAPspeed.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAPspeed.FormattingEnabled = True
        Me.cboAPspeed.Location = New System.Drawing.Point(10, 48)
        Me.cboAPspeed.Name = "cboAPspeed"
        Me.cboAPspeed.Size = New System.Drawing.Size(120, 23)
        Me.cboAPspeed.TabIndex = 0
        '
        'lblAPspeed
        '
        Me.lblAPspeed.AutoSize = True
        Me.lblAPspeed.Location = New System.Drawing.Point(7, 28)
        Me.lblAPspeed.Name = "lblAPspeed"
        Me.lblAPspeed.Size = New System.Drawing.Size(56, 15)
        Me.lblAPspeed.TabIndex = 1
        Me.lblAPspeed.Text = "Speed in"
        '
        'grpRecip
        '
        Me.grpRecip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpRecip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpRecip.Controls.Add(Me.cboRecipAirpressure)
        Me.grpRecip.Controls.Add(Me.lblRecipAirPressure)
        Me.grpRecip.Controls.Add(Me.cboRecipPressure)
        Me.grpRecip.Controls.Add(Me.cboRecipTemp)
        Me.grpRecip.Controls.Add(Me.lblPressure)
        Me.grpRecip.Controls.Add(Me.lblTemp)
        Me.grpRecip.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpRecip.Location = New System.Drawing.Point(9, 1)
        Me.grpRecip.Name = "grpRecip"
        Me.grpRecip.Size = New System.Drawing.Size(140, 523)
        Me.grpRecip.TabIndex = 49
        Me.grpRecip.TabStop = False
        Me.grpRecip.Text = "Display"
        Me.grpRecip.Visible = False
        '
        'cboRecipAirpressure
        '
        Me.cboRecipAirpressure.BackColor = System.Drawing.Color.White
        Me.cboRecipAirpressure.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboRecipAirpressure.FormattingEnabled = True
        Me.cboRecipAirpressure.Location = New System.Drawing.Point(11, 48)
        Me.cboRecipAirpressure.Name = "cboRecipAirpressure"
        Me.cboRecipAirpressure.Size = New System.Drawing.Size(120, 23)
        Me.cboRecipAirpressure.TabIndex = 6
        '
        'lblRecipAirPressure
        '
        Me.lblRecipAirPressure.AutoSize = True
        Me.lblRecipAirPressure.Location = New System.Drawing.Point(9, 27)
        Me.lblRecipAirPressure.Name = "lblRecipAirPressure"
        Me.lblRecipAirPressure.Size = New System.Drawing.Size(85, 15)
        Me.lblRecipAirPressure.TabIndex = 7
        Me.lblRecipAirPressure.Text = "Air pressure in"
        '
        'cboRecipPressure
        '
        Me.cboRecipPressure.BackColor = System.Drawing.Color.White
        Me.cboRecipPressure.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboRecipPressure.FormattingEnabled = True
        Me.cboRecipPressure.Location = New System.Drawing.Point(11, 97)
        Me.cboRecipPressure.Name = "cboRecipPressure"
        Me.cboRecipPressure.Size = New System.Drawing.Size(120, 23)
        Me.cboRecipPressure.TabIndex = 2
        '
        'cboRecipTemp
        '
        Me.cboRecipTemp.BackColor = System.Drawing.Color.White
        Me.cboRecipTemp.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboRecipTemp.FormattingEnabled = True
        Me.cboRecipTemp.Location = New System.Drawing.Point(11, 145)
        Me.cboRecipTemp.Name = "cboRecipTemp"
        Me.cboRecipTemp.Size = New System.Drawing.Size(120, 23)
        Me.cboRecipTemp.TabIndex = 0
        '
        'lblPressure
        '
        Me.lblPressure.AutoSize = True
        Me.lblPressure.Location = New System.Drawing.Point(7, 77)
        Me.lblPressure.Name = "lblPressure"
        Me.lblPressure.Size = New System.Drawing.Size(122, 15)
        Me.lblPressure.TabIndex = 3
        Me.lblPressure.Text = "Hydraulic pressure in"
        '
        'lblTemp
        '
        Me.lblTemp.AutoSize = True
        Me.lblTemp.Location = New System.Drawing.Point(5, 125)
        Me.lblTemp.Name = "lblTemp"
        Me.lblTemp.Size = New System.Drawing.Size(91, 15)
        Me.lblTemp.TabIndex = 1
        Me.lblTemp.Text = "Temperature in"
        '
        'grpTurbine
        '
        Me.grpTurbine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpTurbine.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpTurbine.Controls.Add(Me.cboTurbThrust)
        Me.grpTurbine.Controls.Add(Me.lblTurbThrust)
        Me.grpTurbine.Controls.Add(Me.cboTurbTemp)
        Me.grpTurbine.Controls.Add(Me.lblTempr)
        Me.grpTurbine.Controls.Add(Me.cboTurbPressure)
        Me.grpTurbine.Controls.Add(Me.lblPress)
        Me.grpTurbine.Controls.Add(Me.cboTurbQty)
        Me.grpTurbine.Controls.Add(Me.lblOP)
        Me.grpTurbine.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpTurbine.Location = New System.Drawing.Point(9, 1)
        Me.grpTurbine.Name = "grpTurbine"
        Me.grpTurbine.Size = New System.Drawing.Size(140, 523)
        Me.grpTurbine.TabIndex = 52
        Me.grpTurbine.TabStop = False
        Me.grpTurbine.Text = "Display"
        Me.grpTurbine.Visible = False
        '
        'cboTurbThrust
        '
        Me.cboTurbThrust.BackColor = System.Drawing.Color.White
        Me.cboTurbThrust.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboTurbThrust.FormattingEnabled = True
        Me.cboTurbThrust.Location = New System.Drawing.Point(12, 193)
        Me.cboTurbThrust.Name = "cboTurbThrust"
        Me.cboTurbThrust.Size = New System.Drawing.Size(120, 23)
        Me.cboTurbThrust.TabIndex = 8
        '
        'lblTurbThrust
        '
        Me.lblTurbThrust.AutoSize = True
        Me.lblTurbThrust.Location = New System.Drawing.Point(9, 173)
        Me.lblTurbThrust.Name = "lblTurbThrust"
        Me.lblTurbThrust.Size = New System.Drawing.Size(54, 15)
        Me.lblTurbThrust.TabIndex = 9
        Me.lblTurbThrust.Text = "Thrust in"
        '
        'cboTurbTemp
        '
        Me.cboTurbTemp.BackColor = System.Drawing.Color.White
        Me.cboTurbTemp.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboTurbTemp.FormattingEnabled = True
        Me.cboTurbTemp.Location = New System.Drawing.Point(12, 145)
        Me.cboTurbTemp.Name = "cboTurbTemp"
        Me.cboTurbTemp.Size = New System.Drawing.Size(120, 23)
        Me.cboTurbTemp.TabIndex = 6
        '
        'lblTempr
        '
        Me.lblTempr.AutoSize = True
        Me.lblTempr.Location = New System.Drawing.Point(9, 125)
        Me.lblTempr.Name = "lblTempr"
        Me.lblTempr.Size = New System.Drawing.Size(91, 15)
        Me.lblTempr.TabIndex = 7
        Me.lblTempr.Text = "Temperature in"
        '
        'cboTurbPressure
        '
        Me.cboTurbPressure.BackColor = System.Drawing.Color.White
        Me.cboTurbPressure.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboTurbPressure.FormattingEnabled = True
        Me.cboTurbPressure.Location = New System.Drawing.Point(12, 97)
        Me.cboTurbPressure.Name = "cboTurbPressure"
        Me.cboTurbPressure.Size = New System.Drawing.Size(120, 23)
        Me.cboTurbPressure.TabIndex = 4
        '
        'lblPress
        '
        Me.lblPress.AutoSize = True
        Me.lblPress.Location = New System.Drawing.Point(9, 77)
        Me.lblPress.Name = "lblPress"
        Me.lblPress.Size = New System.Drawing.Size(69, 15)
        Me.lblPress.TabIndex = 5
        Me.lblPress.Text = "Pressure in"
        '
        'cboTurbQty
        '
        Me.cboTurbQty.BackColor = System.Drawing.Color.White
        Me.cboTurbQty.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboTurbQty.FormattingEnabled = True
        Me.cboTurbQty.Location = New System.Drawing.Point(12, 48)
        Me.cboTurbQty.Name = "cboTurbQty"
        Me.cboTurbQty.Size = New System.Drawing.Size(120, 23)
        Me.cboTurbQty.TabIndex = 2
        '
        'lblOP
        '
        Me.lblOP.AutoSize = True
        Me.lblOP.Location = New System.Drawing.Point(9, 28)
        Me.lblOP.Name = "lblOP"
        Me.lblOP.Size = New System.Drawing.Size(75, 15)
        Me.lblOP.TabIndex = 3
        Me.lblOP.Text = "Quantities in"
        '
        'grpProps
        '
        Me.grpProps.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpProps.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpProps.Controls.Add(Me.cboPropThrust)
        Me.grpProps.Controls.Add(Me.lblThrust)
        Me.grpProps.Controls.Add(Me.cboPropAngles)
        Me.grpProps.Controls.Add(Me.lblAngles)
        Me.grpProps.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpProps.Location = New System.Drawing.Point(9, 1)
        Me.grpProps.Name = "grpProps"
        Me.grpProps.Size = New System.Drawing.Size(140, 523)
        Me.grpProps.TabIndex = 51
        Me.grpProps.TabStop = False
        Me.grpProps.Text = "Display"
        Me.grpProps.Visible = False
        '
        'cboPropThrust
        '
        Me.cboPropThrust.BackColor = System.Drawing.Color.White
        Me.cboPropThrust.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboPropThrust.FormattingEnabled = True
        Me.cboPropThrust.Location = New System.Drawing.Point(12, 96)
        Me.cboPropThrust.Name = "cboPropThrust"
        Me.cboPropThrust.Size = New System.Drawing.Size(120, 23)
        Me.cboPropThrust.TabIndex = 2
        '
        'lblThrust
        '
        Me.lblThrust.AutoSize = True
        Me.lblThrust.Location = New System.Drawing.Point(9, 76)
        Me.lblThrust.Name = "lblThrust"
        Me.lblThrust.Size = New System.Drawing.Size(54, 15)
        Me.lblThrust.TabIndex = 3
        Me.lblThrust.Text = "Thrust in"
        '
        'cboPropAngles
        '
        Me.cboPropAngles.BackColor = System.Drawing.Color.White
        Me.cboPropAngles.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboPropAngles.FormattingEnabled = True
        Me.cboPropAngles.Location = New System.Drawing.Point(10, 48)
        Me.cboPropAngles.Name = "cboPropAngles"
        Me.cboPropAngles.Size = New System.Drawing.Size(120, 23)
        Me.cboPropAngles.TabIndex = 0
        '
        'lblAngles
        '
        Me.lblAngles.AutoSize = True
        Me.lblAngles.Location = New System.Drawing.Point(7, 28)
        Me.lblAngles.Name = "lblAngles"
        Me.lblAngles.Size = New System.Drawing.Size(57, 15)
        Me.lblAngles.TabIndex = 1
        Me.lblAngles.Text = "Angles in"
        '
        'grpSurfaces
        '
        Me.grpSurfaces.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpSurfaces.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpSurfaces.Controls.Add(Me.cboAngles)
        Me.grpSurfaces.Controls.Add(Me.lblSurfaceAngles)
        Me.grpSurfaces.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpSurfaces.Location = New System.Drawing.Point(9, 1)
        Me.grpSurfaces.Name = "grpSurfaces"
        Me.grpSurfaces.Size = New System.Drawing.Size(140, 523)
        Me.grpSurfaces.TabIndex = 62
        Me.grpSurfaces.TabStop = False
        Me.grpSurfaces.Text = "Display"
        Me.grpSurfaces.Visible = False
        '
        'cboAngles
        '
        Me.cboAngles.BackColor = System.Drawing.Color.White
        Me.cboAngles.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAngles.FormattingEnabled = True
        Me.cboAngles.Location = New System.Drawing.Point(10, 48)
        Me.cboAngles.Name = "cboAngles"
        Me.cboAngles.Size = New System.Drawing.Size(120, 23)
        Me.cboAngles.TabIndex = 0
        '
        'lblSurfaceAngles
        '
        Me.lblSurfaceAngles.AutoSize = True
        Me.lblSurfaceAngles.Location = New System.Drawing.Point(7, 28)
        Me.lblSurfaceAngles.Name = "lblSurfaceAngles"
        Me.lblSurfaceAngles.Size = New System.Drawing.Size(57, 15)
        Me.lblSurfaceAngles.TabIndex = 1
        Me.lblSurfaceAngles.Text = "Angles in"
        '
        'grpRacing
        '
        Me.grpRacing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpRacing.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpRacing.Controls.Add(Me.cboRacingFuel)
        Me.grpRacing.Controls.Add(Me.lblFuel)
        Me.grpRacing.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpRacing.Location = New System.Drawing.Point(9, 1)
        Me.grpRacing.Name = "grpRacing"
        Me.grpRacing.Size = New System.Drawing.Size(140, 523)
        Me.grpRacing.TabIndex = 50
        Me.grpRacing.TabStop = False
        Me.grpRacing.Text = "Display"
        Me.grpRacing.Visible = False
        '
        'cboRacingFuel
        '
        Me.cboRacingFuel.BackColor = System.Drawing.Color.White
        Me.cboRacingFuel.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboRacingFuel.FormattingEnabled = True
        Me.cboRacingFuel.Location = New System.Drawing.Point(10, 48)
        Me.cboRacingFuel.Name = "cboRacingFuel"
        Me.cboRacingFuel.Size = New System.Drawing.Size(120, 23)
        Me.cboRacingFuel.TabIndex = 0
        '
        'lblFuel
        '
        Me.lblFuel.AutoSize = True
        Me.lblFuel.Location = New System.Drawing.Point(7, 28)
        Me.lblFuel.Name = "lblFuel"
        Me.lblFuel.Size = New System.Drawing.Size(59, 15)
        Me.lblFuel.TabIndex = 1
        Me.lblFuel.Text = "Nitrous in"
        '
        'grpFuel
        '
        Me.grpFuel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpFuel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpFuel.Controls.Add(Me.cboOIlTemp)
        Me.grpFuel.Controls.Add(Me.lblFuelTemp)
        Me.grpFuel.Controls.Add(Me.cboFuelPress)
        Me.grpFuel.Controls.Add(Me.lblFuelPress)
        Me.grpFuel.Controls.Add(Me.cboFuelWeight)
        Me.grpFuel.Controls.Add(Me.lblFuelWeight)
        Me.grpFuel.Controls.Add(Me.lblFuelAs)
        Me.grpFuel.Controls.Add(Me.cboFuelQty)
        Me.grpFuel.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpFuel.Location = New System.Drawing.Point(9, 1)
        Me.grpFuel.Name = "grpFuel"
        Me.grpFuel.Size = New System.Drawing.Size(140, 523)
        Me.grpFuel.TabIndex = 46
        Me.grpFuel.TabStop = False
        Me.grpFuel.Text = "Display"
        Me.grpFuel.Visible = False
        '
        'cboOIlTemp
        '
        Me.cboOIlTemp.BackColor = System.Drawing.Color.White
        Me.cboOIlTemp.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboOIlTemp.FormattingEnabled = True
        Me.cboOIlTemp.Location = New System.Drawing.Point(12, 201)
        Me.cboOIlTemp.Name = "cboOIlTemp"
        Me.cboOIlTemp.Size = New System.Drawing.Size(120, 23)
        Me.cboOIlTemp.TabIndex = 10
        '
        'lblFuelTemp
        '
        Me.lblFuelTemp.AutoSize = True
        Me.lblFuelTemp.Location = New System.Drawing.Point(9, 183)
        Me.lblFuelTemp.Name = "lblFuelTemp"
        Me.lblFuelTemp.Size = New System.Drawing.Size(91, 15)
        Me.lblFuelTemp.TabIndex = 11
        Me.lblFuelTemp.Text = "Temperature in"
        '
        'cboFuelPress
        '
        Me.cboFuelPress.BackColor = System.Drawing.Color.White
        Me.cboFuelPress.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboFuelPress.FormattingEnabled = True
        Me.cboFuelPress.Location = New System.Drawing.Point(12, 150)
        Me.cboFuelPress.Name = "cboFuelPress"
        Me.cboFuelPress.Size = New System.Drawing.Size(120, 23)
        Me.cboFuelPress.TabIndex = 8
        '
        'lblFuelPress
        '
        Me.lblFuelPress.AutoSize = True
        Me.lblFuelPress.Location = New System.Drawing.Point(9, 130)
        Me.lblFuelPress.Name = "lblFuelPress"
        Me.lblFuelPress.Size = New System.Drawing.Size(69, 15)
        Me.lblFuelPress.TabIndex = 9
        Me.lblFuelPress.Text = "Pressure in"
        '
        'cboFuelWeight
        '
        Me.cboFuelWeight.BackColor = System.Drawing.Color.White
        Me.cboFuelWeight.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboFuelWeight.FormattingEnabled = True
        Me.cboFuelWeight.Location = New System.Drawing.Point(12, 98)
        Me.cboFuelWeight.Name = "cboFuelWeight"
        Me.cboFuelWeight.Size = New System.Drawing.Size(120, 23)
        Me.cboFuelWeight.TabIndex = 6
        '
        'lblFuelWeight
        '
        Me.lblFuelWeight.AutoSize = True
        Me.lblFuelWeight.Location = New System.Drawing.Point(9, 78)
        Me.lblFuelWeight.Name = "lblFuelWeight"
        Me.lblFuelWeight.Size = New System.Drawing.Size(58, 15)
        Me.lblFuelWeight.TabIndex = 7
        Me.lblFuelWeight.Text = "Weight in"
        '
        'lblFuelAs
        '
        Me.lblFuelAs.AutoSize = True
        Me.lblFuelAs.Location = New System.Drawing.Point(7, 26)
        Me.lblFuelAs.Name = "lblFuelAs"
        Me.lblFuelAs.Size = New System.Drawing.Size(64, 15)
        Me.lblFuelAs.TabIndex = 1
        Me.lblFuelAs.Text = "Quantity in"
        '
        'cboFuelQty
        '
        Me.cboFuelQty.BackColor = System.Drawing.Color.White
        Me.cboFuelQty.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboFuelQty.FormattingEnabled = True
        Me.cboFuelQty.Location = New System.Drawing.Point(10, 47)
        Me.cboFuelQty.Name = "cboFuelQty"
        Me.cboFuelQty.Size = New System.Drawing.Size(120, 23)
        Me.cboFuelQty.TabIndex = 0
        '
        'grpUndercarriage
        '
        Me.grpUndercarriage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpUndercarriage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpUndercarriage.Controls.Add(Me.cboUCPressure)
        Me.grpUndercarriage.Controls.Add(Me.lblUCPressure)
        Me.grpUndercarriage.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpUndercarriage.Location = New System.Drawing.Point(9, 1)
        Me.grpUndercarriage.Name = "grpUndercarriage"
        Me.grpUndercarriage.Size = New System.Drawing.Size(140, 523)
        Me.grpUndercarriage.TabIndex = 48
        Me.grpUndercarriage.TabStop = False
        Me.grpUndercarriage.Text = "Display"
        Me.grpUndercarriage.Visible = False
        '
        'cboUCPressure
        '
        Me.cboUCPressure.BackColor = System.Drawing.Color.White
        Me.cboUCPressure.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboUCPressure.FormattingEnabled = True
        Me.cboUCPressure.Location = New System.Drawing.Point(10, 48)
        Me.cboUCPressure.Name = "cboUCPressure"
        Me.cboUCPressure.Size = New System.Drawing.Size(120, 23)
        Me.cboUCPressure.TabIndex = 0
        '
        'lblUCPressure
        '
        Me.lblUCPressure.AutoSize = True
        Me.lblUCPressure.Location = New System.Drawing.Point(7, 28)
        Me.lblUCPressure.Name = "lblUCPressure"
        Me.lblUCPressure.Size = New System.Drawing.Size(69, 15)
        Me.lblUCPressure.TabIndex = 1
        Me.lblUCPressure.Text = "Pressure in"
        '
        'grpCabin
        '
        Me.grpCabin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpCabin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpCabin.Controls.Add(Me.cboCabinDiff)
        Me.grpCabin.Controls.Add(Me.lblCabinDiff)
        Me.grpCabin.Controls.Add(Me.cboCabinRate)
        Me.grpCabin.Controls.Add(Me.lblCabinRate)
        Me.grpCabin.Controls.Add(Me.cboCabinAltitude)
        Me.grpCabin.Controls.Add(Me.lblCabinAltitude)
        Me.grpCabin.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpCabin.Location = New System.Drawing.Point(9, 1)
        Me.grpCabin.Name = "grpCabin"
        Me.grpCabin.Size = New System.Drawing.Size(140, 523)
        Me.grpCabin.TabIndex = 55
        Me.grpCabin.TabStop = False
        Me.grpCabin.Text = "Display"
        Me.grpCabin.Visible = False
        '
        'cboCabinDiff
        '
        Me.cboCabinDiff.BackColor = System.Drawing.Color.White
        Me.cboCabinDiff.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboCabinDiff.FormattingEnabled = True
        Me.cboCabinDiff.Location = New System.Drawing.Point(12, 150)
        Me.cboCabinDiff.Name = "cboCabinDiff"
        Me.cboCabinDiff.Size = New System.Drawing.Size(120, 23)
        Me.cboCabinDiff.TabIndex = 6
        '
        'lblCabinDiff
        '
        Me.lblCabinDiff.AutoSize = True
        Me.lblCabinDiff.Location = New System.Drawing.Point(9, 130)
        Me.lblCabinDiff.Name = "lblCabinDiff"
        Me.lblCabinDiff.Size = New System.Drawing.Size(79, 15)
        Me.lblCabinDiff.TabIndex = 7
        Me.lblCabinDiff.Text = "Differential in"
        '
        'cboCabinRate
        '
        Me.cboCabinRate.BackColor = System.Drawing.Color.White
        Me.cboCabinRate.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboCabinRate.FormattingEnabled = True
        Me.cboCabinRate.Location = New System.Drawing.Point(12, 98)
        Me.cboCabinRate.Name = "cboCabinRate"
        Me.cboCabinRate.Size = New System.Drawing.Size(120, 23)
        Me.cboCabinRate.TabIndex = 4
        '
        'lblCabinRate
        '
        Me.lblCabinRate.AutoSize = True
        Me.lblCabinRate.Location = New System.Drawing.Point(9, 78)
        Me.lblCabinRate.Name = "lblCabinRate"
        Me.lblCabinRate.Size = New System.Drawing.Size(103, 15)
        Me.lblCabinRate.TabIndex = 5
        Me.lblCabinRate.Text = "Rate of change in"
        '
        'cboCabinAltitude
        '
        Me.cboCabinAltitude.BackColor = System.Drawing.Color.White
        Me.cboCabinAltitude.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboCabinAltitude.FormattingEnabled = True
        Me.cboCabinAltitude.Location = New System.Drawing.Point(10, 48)
        Me.cboCabinAltitude.Name = "cboCabinAltitude"
        Me.cboCabinAltitude.Size = New System.Drawing.Size(120, 23)
        Me.cboCabinAltitude.TabIndex = 0
        '
        'lblCabinAltitude
        '
        Me.lblCabinAltitude.AutoSize = True
        Me.lblCabinAltitude.Location = New System.Drawing.Point(7, 28)
        Me.lblCabinAltitude.Name = "lblCabinAltitude"
        Me.lblCabinAltitude.Size = New System.Drawing.Size(95, 15)
        Me.lblCabinAltitude.TabIndex = 1
        Me.lblCabinAltitude.Text = "Cabin altitude in"
        '
        'grpAirEnv
        '
        Me.grpAirEnv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpAirEnv.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpAirEnv.Controls.Add(Me.cboEnvAlt)
        Me.grpAirEnv.Controls.Add(Me.lblHeight)
        Me.grpAirEnv.Controls.Add(Me.cboAirEnvTemp)
        Me.grpAirEnv.Controls.Add(Me.lblAirEnvTemp)
        Me.grpAirEnv.Controls.Add(Me.cboAirEnvPressure)
        Me.grpAirEnv.Controls.Add(Me.lblAirEnvPressure)
        Me.grpAirEnv.Controls.Add(Me.cboAirEnvWindspeed)
        Me.grpAirEnv.Controls.Add(Me.lblAirEnv)
        Me.grpAirEnv.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpAirEnv.Location = New System.Drawing.Point(9, 1)
        Me.grpAirEnv.Name = "grpAirEnv"
        Me.grpAirEnv.Size = New System.Drawing.Size(140, 523)
        Me.grpAirEnv.TabIndex = 53
        Me.grpAirEnv.TabStop = False
        Me.grpAirEnv.Text = "Display"
        Me.grpAirEnv.Visible = False
        '
        'cboEnvAlt
        '
        Me.cboEnvAlt.BackColor = System.Drawing.Color.White
        Me.cboEnvAlt.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboEnvAlt.FormattingEnabled = True
        Me.cboEnvAlt.Location = New System.Drawing.Point(12, 205)
        Me.cboEnvAlt.Name = "cboEnvAlt"
        Me.cboEnvAlt.Size = New System.Drawing.Size(120, 23)
        Me.cboEnvAlt.TabIndex = 8
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Location = New System.Drawing.Point(9, 185)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(60, 15)
        Me.lblHeight.TabIndex = 9
        Me.lblHeight.Text = "Altitude in"
        '
        'cboAirEnvTemp
        '
        Me.cboAirEnvTemp.BackColor = System.Drawing.Color.White
        Me.cboAirEnvTemp.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAirEnvTemp.FormattingEnabled = True
        Me.cboAirEnvTemp.Location = New System.Drawing.Point(12, 150)
        Me.cboAirEnvTemp.Name = "cboAirEnvTemp"
        Me.cboAirEnvTemp.Size = New System.Drawing.Size(120, 23)
        Me.cboAirEnvTemp.TabIndex = 6
        '
        'lblAirEnvTemp
        '
        Me.lblAirEnvTemp.AutoSize = True
        Me.lblAirEnvTemp.Location = New System.Drawing.Point(9, 130)
        Me.lblAirEnvTemp.Name = "lblAirEnvTemp"
        Me.lblAirEnvTemp.Size = New System.Drawing.Size(91, 15)
        Me.lblAirEnvTemp.TabIndex = 7
        Me.lblAirEnvTemp.Text = "Temperature in"
        '
        'cboAirEnvPressure
        '
        Me.cboAirEnvPressure.BackColor = System.Drawing.Color.White
        Me.cboAirEnvPressure.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAirEnvPressure.FormattingEnabled = True
        Me.cboAirEnvPressure.Location = New System.Drawing.Point(12, 98)
        Me.cboAirEnvPressure.Name = "cboAirEnvPressure"
        Me.cboAirEnvPressure.Size = New System.Drawing.Size(120, 23)
        Me.cboAirEnvPressure.TabIndex = 4
        '
        'lblAirEnvPressure
        '
        Me.lblAirEnvPressure.AutoSize = True
        Me.lblAirEnvPressure.Location = New System.Drawing.Point(9, 78)
        Me.lblAirEnvPressure.Name = "lblAirEnvPressure"
        Me.lblAirEnvPressure.Size = New System.Drawing.Size(69, 15)
        Me.lblAirEnvPressure.TabIndex = 5
        Me.lblAirEnvPressure.Text = "Pressure in"
        '
        'cboAirEnvWindspeed
        '
        Me.cboAirEnvWindspeed.BackColor = System.Drawing.Color.White
        Me.cboAirEnvWindspeed.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboAirEnvWindspeed.FormattingEnabled = True
        Me.cboAirEnvWindspeed.Location = New System.Drawing.Point(10, 48)
        Me.cboAirEnvWindspeed.Name = "cboAirEnvWindspeed"
        Me.cboAirEnvWindspeed.Size = New System.Drawing.Size(120, 23)
        Me.cboAirEnvWindspeed.TabIndex = 0
        '
        'lblAirEnv
        '
        Me.lblAirEnv.AutoSize = True
        Me.lblAirEnv.Location = New System.Drawing.Point(7, 28)
        Me.lblAirEnv.Name = "lblAirEnv"
        Me.lblAirEnv.Size = New System.Drawing.Size(82, 15)
        Me.lblAirEnv.TabIndex = 1
        Me.lblAirEnv.Text = "Windspeed in"
        '
        'grpTime
        '
        Me.grpTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpTime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpTime.Controls.Add(Me.lblEpoch)
        Me.grpTime.Controls.Add(Me.cboEpochTime)
        Me.grpTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpTime.Location = New System.Drawing.Point(9, 1)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(140, 523)
        Me.grpTime.TabIndex = 60
        Me.grpTime.TabStop = False
        Me.grpTime.Text = "Display"
        Me.grpTime.Visible = False
        '
        'lblEpoch
        '
        Me.lblEpoch.AutoSize = True
        Me.lblEpoch.Location = New System.Drawing.Point(7, 28)
        Me.lblEpoch.Name = "lblEpoch"
        Me.lblEpoch.Size = New System.Drawing.Size(82, 15)
        Me.lblEpoch.TabIndex = 2
        Me.lblEpoch.Text = "Epoch time in"
        '
        'cboEpochTime
        '
        Me.cboEpochTime.BackColor = System.Drawing.Color.White
        Me.cboEpochTime.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboEpochTime.FormattingEnabled = True
        Me.cboEpochTime.Location = New System.Drawing.Point(10, 48)
        Me.cboEpochTime.Name = "cboEpochTime"
        Me.cboEpochTime.Size = New System.Drawing.Size(120, 23)
        Me.cboEpochTime.TabIndex = 1
        '
        'grpCarrier
        '
        Me.grpCarrier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpCarrier.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpCarrier.Controls.Add(Me.cboCarrierRelSpeed)
        Me.grpCarrier.Controls.Add(Me.lblRelSpeed)
        Me.grpCarrier.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpCarrier.Location = New System.Drawing.Point(9, 1)
        Me.grpCarrier.Name = "grpCarrier"
        Me.grpCarrier.Size = New System.Drawing.Size(140, 523)
        Me.grpCarrier.TabIndex = 61
        Me.grpCarrier.TabStop = False
        Me.grpCarrier.Text = "Display"
        Me.grpCarrier.Visible = False
        '
        'cboCarrierRelSpeed
        '
        Me.cboCarrierRelSpeed.BackColor = System.Drawing.Color.White
        Me.cboCarrierRelSpeed.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboCarrierRelSpeed.FormattingEnabled = True
        Me.cboCarrierRelSpeed.Location = New System.Drawing.Point(10, 48)
        Me.cboCarrierRelSpeed.Name = "cboCarrierRelSpeed"
        Me.cboCarrierRelSpeed.Size = New System.Drawing.Size(120, 23)
        Me.cboCarrierRelSpeed.TabIndex = 0
        '
        'lblRelSpeed
        '
        Me.lblRelSpeed.AutoSize = True
        Me.lblRelSpeed.Location = New System.Drawing.Point(7, 28)
        Me.lblRelSpeed.Name = "lblRelSpeed"
        Me.lblRelSpeed.Size = New System.Drawing.Size(101, 15)
        Me.lblRelSpeed.TabIndex = 1
        Me.lblRelSpeed.Text = "Relative speed in"
        '
        'grpGlider
        '
        Me.grpGlider.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpGlider.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpGlider.Controls.Add(Me.cboGliderAngle)
        Me.grpGlider.Controls.Add(Me.lblGliderAngle)
        Me.grpGlider.Controls.Add(Me.cboGliderSpeed)
        Me.grpGlider.Controls.Add(Me.lblGliderSpeed)
        Me.grpGlider.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpGlider.Location = New System.Drawing.Point(9, 1)
        Me.grpGlider.Name = "grpGlider"
        Me.grpGlider.Size = New System.Drawing.Size(140, 523)
        Me.grpGlider.TabIndex = 64
        Me.grpGlider.TabStop = False
        Me.grpGlider.Text = "Display"
        Me.grpGlider.Visible = False
        '
        'cboGliderAngle
        '
        Me.cboGliderAngle.BackColor = System.Drawing.Color.White
        Me.cboGliderAngle.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboGliderAngle.FormattingEnabled = True
        Me.cboGliderAngle.Location = New System.Drawing.Point(12, 98)
        Me.cboGliderAngle.Name = "cboGliderAngle"
        Me.cboGliderAngle.Size = New System.Drawing.Size(120, 23)
        Me.cboGliderAngle.TabIndex = 4
        '
        'lblGliderAngle
        '
        Me.lblGliderAngle.AutoSize = True
        Me.lblGliderAngle.Location = New System.Drawing.Point(9, 78)
        Me.lblGliderAngle.Name = "lblGliderAngle"
        Me.lblGliderAngle.Size = New System.Drawing.Size(51, 15)
        Me.lblGliderAngle.TabIndex = 5
        Me.lblGliderAngle.Text = "Angle in"
        '
        'cboGliderSpeed
        '
        Me.cboGliderSpeed.BackColor = System.Drawing.Color.White
        Me.cboGliderSpeed.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboGliderSpeed.FormattingEnabled = True
        Me.cboGliderSpeed.Location = New System.Drawing.Point(10, 48)
        Me.cboGliderSpeed.Name = "cboGliderSpeed"
        Me.cboGliderSpeed.Size = New System.Drawing.Size(120, 23)
        Me.cboGliderSpeed.TabIndex = 0
        '
        'lblGliderSpeed
        '
        Me.lblGliderSpeed.AutoSize = True
        Me.lblGliderSpeed.Location = New System.Drawing.Point(7, 28)
        Me.lblGliderSpeed.Name = "lblGliderSpeed"
        Me.lblGliderSpeed.Size = New System.Drawing.Size(56, 15)
        Me.lblGliderSpeed.TabIndex = 1
        Me.lblGliderSpeed.Text = "Speed in"
        '
        'grpBlank
        '
        Me.grpBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.grpBlank.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBlank.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpBlank.Location = New System.Drawing.Point(9, 1)
        Me.grpBlank.Name = "grpBlank"
        Me.grpBlank.Size = New System.Drawing.Size(140, 523)
        Me.grpBlank.TabIndex = 58
        Me.grpBlank.TabStop = False
        Me.grpBlank.Visible = False
        '
        'dgLatLonAlt
        '
        Me.dgLatLonAlt.AllowUserToResizeColumns = False
        Me.dgLatLonAlt.AllowUserToResizeRows = False
        Me.dgLatLonAlt.BackgroundColor = System.Drawing.Color.Ivory
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgLatLonAlt.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.dgLatLonAlt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLatLonAlt.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cl2Source, Me.cl2Data})
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgLatLonAlt.DefaultCellStyle = DataGridViewCellStyle20
        Me.dgLatLonAlt.Enabled = False
        Me.dgLatLonAlt.GridColor = System.Drawing.Color.DimGray
        Me.dgLatLonAlt.Location = New System.Drawing.Point(392, 35)
        Me.dgLatLonAlt.MultiSelect = False
        Me.dgLatLonAlt.Name = "dgLatLonAlt"
        Me.dgLatLonAlt.ReadOnly = True
        Me.dgLatLonAlt.RowHeadersVisible = False
        Me.dgLatLonAlt.RowHeadersWidth = 51
        Me.dgLatLonAlt.RowTemplate.Height = 24
        Me.dgLatLonAlt.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgLatLonAlt.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgLatLonAlt.ShowEditingIcon = False
        Me.dgLatLonAlt.ShowRowErrors = False
        Me.dgLatLonAlt.Size = New System.Drawing.Size(178, 160)
        Me.dgLatLonAlt.TabIndex = 48
        Me.dgLatLonAlt.Visible = False
        '
        'cl2Source
        '
        Me.cl2Source.HeaderText = " "
        Me.cl2Source.MinimumWidth = 90
        Me.cl2Source.Name = "cl2Source"
        Me.cl2Source.ReadOnly = True
        Me.cl2Source.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cl2Source.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cl2Source.Width = 90
        '
        'cl2Data
        '
        Me.cl2Data.HeaderText = ""
        Me.cl2Data.MinimumWidth = 90
        Me.cl2Data.Name = "cl2Data"
        Me.cl2Data.ReadOnly = True
        Me.cl2Data.Width = 90
        '
        'cboPage
        '
        Me.cboPage.BackColor = System.Drawing.Color.White
        Me.cboPage.Enabled = False
        Me.cboPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboPage.ForeColor = System.Drawing.Color.DarkRed
        Me.cboPage.FormattingEnabled = True
        Me.cboPage.Location = New System.Drawing.Point(9, 11)
        Me.cboPage.MaxDropDownItems = 10
        Me.cboPage.Name = "cboPage"
        Me.cboPage.Size = New System.Drawing.Size(582, 23)
        Me.cboPage.Sorted = True
        Me.cboPage.TabIndex = 46
        Me.cboPage.Text = "Select Page"
        Me.cboPage.Visible = False
        '
        'dgData
        '
        Me.dgData.AllowUserToResizeColumns = False
        Me.dgData.AllowUserToResizeRows = False
        Me.dgData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgData.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.dgData.BackgroundColor = System.Drawing.Color.Ivory
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.dgData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clSource, Me.clData1, Me.clData2, Me.clData3, Me.clData4})
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.Color.LightGoldenrodYellow
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgData.DefaultCellStyle = DataGridViewCellStyle26
        Me.dgData.GridColor = System.Drawing.Color.DimGray
        Me.dgData.Location = New System.Drawing.Point(9, 35)
        Me.dgData.MultiSelect = False
        Me.dgData.Name = "dgData"
        Me.dgData.ReadOnly = True
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgData.RowHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.dgData.RowHeadersVisible = False
        Me.dgData.RowHeadersWidth = 51
        Me.dgData.RowTemplate.Height = 24
        Me.dgData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgData.Size = New System.Drawing.Size(582, 492)
        Me.dgData.TabIndex = 47
        Me.dgData.Visible = False
        '
        'clSource
        '
        Me.clSource.HeaderText = " "
        Me.clSource.MinimumWidth = 200
        Me.clSource.Name = "clSource"
        Me.clSource.ReadOnly = True
        Me.clSource.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clSource.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clSource.Width = 200
        '
        'clData1
        '
        Me.clData1.HeaderText = ""
        Me.clData1.MinimumWidth = 90
        Me.clData1.Name = "clData1"
        Me.clData1.ReadOnly = True
        Me.clData1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clData1.Width = 90
        '
        'clData2
        '
        Me.clData2.HeaderText = ""
        Me.clData2.MinimumWidth = 90
        Me.clData2.Name = "clData2"
        Me.clData2.ReadOnly = True
        Me.clData2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clData2.Width = 90
        '
        'clData3
        '
        Me.clData3.HeaderText = ""
        Me.clData3.MinimumWidth = 90
        Me.clData3.Name = "clData3"
        Me.clData3.ReadOnly = True
        Me.clData3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clData3.Width = 90
        '
        'clData4
        '
        Me.clData4.HeaderText = ""
        Me.clData4.MinimumWidth = 90
        Me.clData4.Name = "clData4"
        Me.clData4.ReadOnly = True
        Me.clData4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clData4.Width = 90
        '
        'pnlFacilities
        '
        Me.pnlFacilities.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlFacilities.Controls.Add(Me.pnlAirportDetails)
        Me.pnlFacilities.Controls.Add(Me.grpFacilities)
        Me.pnlFacilities.Controls.Add(Me.cboFacilities)
        Me.pnlFacilities.Controls.Add(Me.dgFacilities)
        Me.pnlFacilities.Location = New System.Drawing.Point(162, 43)
        Me.pnlFacilities.Name = "pnlFacilities"
        Me.pnlFacilities.Size = New System.Drawing.Size(760, 530)
        Me.pnlFacilities.TabIndex = 42
        Me.pnlFacilities.Visible = False
        '
        'pnlAirportDetails
        '
        Me.pnlAirportDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlAirportDetails.Controls.Add(Me.grpDetails)
        Me.pnlAirportDetails.Controls.Add(Me.lstICAO)
        Me.pnlAirportDetails.Location = New System.Drawing.Point(9, 35)
        Me.pnlAirportDetails.Name = "pnlAirportDetails"
        Me.pnlAirportDetails.Size = New System.Drawing.Size(582, 494)
        Me.pnlAirportDetails.TabIndex = 61
        Me.pnlAirportDetails.Visible = False
        '
        'grpDetails
        '
        Me.grpDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpDetails.Controls.Add(Me.lblMagvar)
        Me.grpDetails.Controls.Add(Me.lstLights)
        Me.grpDetails.Controls.Add(Me.lblLIghting)
        Me.grpDetails.Controls.Add(Me.lstRwy)
        Me.grpDetails.Controls.Add(Me.lblFacRwy)
        Me.grpDetails.Controls.Add(Me.lstILS)
        Me.grpDetails.Controls.Add(Me.lblILS)
        Me.grpDetails.Controls.Add(Me.lblLatLonAlt)
        Me.grpDetails.Controls.Add(Me.lblBGL)
        Me.grpDetails.Controls.Add(Me.lblAirportName)
        Me.grpDetails.Controls.Add(Me.lblRwySelect)
        Me.grpDetails.Controls.Add(Me.cboFacRwy)
        Me.grpDetails.Location = New System.Drawing.Point(84, -1)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(497, 493)
        Me.grpDetails.TabIndex = 1
        Me.grpDetails.TabStop = False
        Me.grpDetails.Visible = False
        '
        'lblMagvar
        '
        Me.lblMagvar.AutoSize = True
        Me.lblMagvar.Location = New System.Drawing.Point(9, 63)
        Me.lblMagvar.Name = "lblMagvar"
        Me.lblMagvar.Size = New System.Drawing.Size(112, 15)
        Me.lblMagvar.TabIndex = 15
        Me.lblMagvar.Text = "Magnetic Variation:"
        '
        'lstLights
        '
        Me.lstLights.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstLights.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstLights.ForeColor = System.Drawing.Color.DarkRed
        Me.lstLights.FormattingEnabled = True
        Me.lstLights.ItemHeight = 15
        Me.lstLights.Location = New System.Drawing.Point(263, 155)
        Me.lstLights.Name = "lstLights"
        Me.lstLights.Size = New System.Drawing.Size(218, 272)
        Me.lstLights.TabIndex = 14
        '
        'lblLIghting
        '
        Me.lblLIghting.AutoSize = True
        Me.lblLIghting.Location = New System.Drawing.Point(260, 135)
        Me.lblLIghting.Name = "lblLIghting"
        Me.lblLIghting.Size = New System.Drawing.Size(98, 15)
        Me.lblLIghting.TabIndex = 13
        Me.lblLIghting.Text = "Runway Lighting"
        '
        'lstRwy
        '
        Me.lstRwy.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstRwy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstRwy.ForeColor = System.Drawing.Color.DarkRed
        Me.lstRwy.FormattingEnabled = True
        Me.lstRwy.ItemHeight = 15
        Me.lstRwy.Location = New System.Drawing.Point(12, 155)
        Me.lstRwy.Name = "lstRwy"
        Me.lstRwy.Size = New System.Drawing.Size(200, 122)
        Me.lstRwy.TabIndex = 12
        '
        'lblFacRwy
        '
        Me.lblFacRwy.AutoSize = True
        Me.lblFacRwy.Location = New System.Drawing.Point(9, 135)
        Me.lblFacRwy.Name = "lblFacRwy"
        Me.lblFacRwy.Size = New System.Drawing.Size(51, 15)
        Me.lblFacRwy.TabIndex = 11
        Me.lblFacRwy.Text = "Runway"
        '
        'lstILS
        '
        Me.lstILS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstILS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstILS.ForeColor = System.Drawing.Color.DarkRed
        Me.lstILS.FormattingEnabled = True
        Me.lstILS.ItemHeight = 15
        Me.lstILS.Location = New System.Drawing.Point(12, 320)
        Me.lstILS.Name = "lstILS"
        Me.lstILS.Size = New System.Drawing.Size(200, 107)
        Me.lstILS.TabIndex = 10
        '
        'lblILS
        '
        Me.lblILS.AutoSize = True
        Me.lblILS.Location = New System.Drawing.Point(9, 300)
        Me.lblILS.Name = "lblILS"
        Me.lblILS.Size = New System.Drawing.Size(25, 15)
        Me.lblILS.TabIndex = 9
        Me.lblILS.Text = "ILS"
        '
        'lblLatLonAlt
        '
        Me.lblLatLonAlt.AutoSize = True
        Me.lblLatLonAlt.Location = New System.Drawing.Point(9, 43)
        Me.lblLatLonAlt.Name = "lblLatLonAlt"
        Me.lblLatLonAlt.Size = New System.Drawing.Size(173, 15)
        Me.lblLatLonAlt.TabIndex = 8
        Me.lblLatLonAlt.Text = "Airport reference point: latitude"
        '
        'lblBGL
        '
        Me.lblBGL.BackColor = System.Drawing.Color.Ivory
        Me.lblBGL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBGL.ForeColor = System.Drawing.Color.Black
        Me.lblBGL.Location = New System.Drawing.Point(12, 458)
        Me.lblBGL.Name = "lblBGL"
        Me.lblBGL.Size = New System.Drawing.Size(469, 25)
        Me.lblBGL.TabIndex = 7
        Me.lblBGL.Text = "Found in "
        Me.lblBGL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAirportName
        '
        Me.lblAirportName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAirportName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAirportName.Location = New System.Drawing.Point(12, 15)
        Me.lblAirportName.Name = "lblAirportName"
        Me.lblAirportName.Size = New System.Drawing.Size(469, 25)
        Me.lblAirportName.TabIndex = 6
        Me.lblAirportName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRwySelect
        '
        Me.lblRwySelect.AutoSize = True
        Me.lblRwySelect.Location = New System.Drawing.Point(9, 89)
        Me.lblRwySelect.Name = "lblRwySelect"
        Me.lblRwySelect.Size = New System.Drawing.Size(88, 15)
        Me.lblRwySelect.TabIndex = 5
        Me.lblRwySelect.Text = "Select Runway"
        '
        'cboFacRwy
        '
        Me.cboFacRwy.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboFacRwy.FormattingEnabled = True
        Me.cboFacRwy.Location = New System.Drawing.Point(12, 108)
        Me.cboFacRwy.Name = "cboFacRwy"
        Me.cboFacRwy.Size = New System.Drawing.Size(116, 23)
        Me.cboFacRwy.TabIndex = 4
        '
        'lstICAO
        '
        Me.lstICAO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstICAO.BackColor = System.Drawing.Color.Ivory
        Me.lstICAO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstICAO.ForeColor = System.Drawing.Color.DarkRed
        Me.lstICAO.FormattingEnabled = True
        Me.lstICAO.IntegralHeight = False
        Me.lstICAO.ItemHeight = 15
        Me.lstICAO.Location = New System.Drawing.Point(2, 5)
        Me.lstICAO.Name = "lstICAO"
        Me.lstICAO.Size = New System.Drawing.Size(74, 486)
        Me.lstICAO.Sorted = True
        Me.lstICAO.TabIndex = 0
        '
        'grpFacilities
        '
        Me.grpFacilities.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpFacilities.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpFacilities.Controls.Add(Me.btnDatabase)
        Me.grpFacilities.Controls.Add(Me.cboFacAirDetail)
        Me.grpFacilities.Controls.Add(Me.lblFacAirport)
        Me.grpFacilities.Controls.Add(Me.cboFacAlt)
        Me.grpFacilities.Controls.Add(Me.cboFacLatLon)
        Me.grpFacilities.Controls.Add(Me.lblFacAlt)
        Me.grpFacilities.Controls.Add(Me.lblLatLon)
        Me.grpFacilities.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpFacilities.Location = New System.Drawing.Point(609, 3)
        Me.grpFacilities.Name = "grpFacilities"
        Me.grpFacilities.Size = New System.Drawing.Size(140, 525)
        Me.grpFacilities.TabIndex = 60
        Me.grpFacilities.TabStop = False
        Me.grpFacilities.Text = "Display"
        Me.grpFacilities.Visible = False
        '
        'btnDatabase
        '
        Me.btnDatabase.BackColor = System.Drawing.Color.Gainsboro
        Me.btnDatabase.Enabled = False
        Me.btnDatabase.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.btnDatabase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatabase.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnDatabase.Location = New System.Drawing.Point(10, 191)
        Me.btnDatabase.Name = "btnDatabase"
        Me.btnDatabase.Size = New System.Drawing.Size(124, 27)
        Me.btnDatabase.TabIndex = 45
        Me.btnDatabase.Text = "Update Database"
        Me.btnDatabase.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnDatabase.UseVisualStyleBackColor = False
        Me.btnDatabase.Visible = False
        '
        'cboFacAirDetail
        '
        Me.cboFacAirDetail.BackColor = System.Drawing.Color.White
        Me.cboFacAirDetail.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboFacAirDetail.FormattingEnabled = True
        Me.cboFacAirDetail.Location = New System.Drawing.Point(10, 149)
        Me.cboFacAirDetail.Name = "cboFacAirDetail"
        Me.cboFacAirDetail.Size = New System.Drawing.Size(120, 23)
        Me.cboFacAirDetail.TabIndex = 5
        Me.cboFacAirDetail.Text = "Default"
        Me.cboFacAirDetail.Visible = False
        '
        'lblFacAirport
        '
        Me.lblFacAirport.Location = New System.Drawing.Point(7, 129)
        Me.lblFacAirport.Name = "lblFacAirport"
        Me.lblFacAirport.Size = New System.Drawing.Size(91, 15)
        Me.lblFacAirport.TabIndex = 4
        Me.lblFacAirport.Text = "Airports as"
        Me.lblFacAirport.Visible = False
        '
        'cboFacAlt
        '
        Me.cboFacAlt.BackColor = System.Drawing.Color.White
        Me.cboFacAlt.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboFacAlt.FormattingEnabled = True
        Me.cboFacAlt.Location = New System.Drawing.Point(10, 100)
        Me.cboFacAlt.Name = "cboFacAlt"
        Me.cboFacAlt.Size = New System.Drawing.Size(120, 23)
        Me.cboFacAlt.TabIndex = 3
        '
        'cboFacLatLon
        '
        Me.cboFacLatLon.BackColor = System.Drawing.Color.White
        Me.cboFacLatLon.ForeColor = System.Drawing.Color.MediumBlue
        Me.cboFacLatLon.FormattingEnabled = True
        Me.cboFacLatLon.Location = New System.Drawing.Point(10, 48)
        Me.cboFacLatLon.Name = "cboFacLatLon"
        Me.cboFacLatLon.Size = New System.Drawing.Size(120, 23)
        Me.cboFacLatLon.TabIndex = 2
        '
        'lblFacAlt
        '
        Me.lblFacAlt.Location = New System.Drawing.Point(7, 78)
        Me.lblFacAlt.Name = "lblFacAlt"
        Me.lblFacAlt.Size = New System.Drawing.Size(123, 17)
        Me.lblFacAlt.TabIndex = 1
        Me.lblFacAlt.Text = "Distance / height in"
        '
        'lblLatLon
        '
        Me.lblLatLon.Location = New System.Drawing.Point(7, 28)
        Me.lblLatLon.Name = "lblLatLon"
        Me.lblLatLon.Size = New System.Drawing.Size(91, 15)
        Me.lblLatLon.TabIndex = 0
        Me.lblLatLon.Text = "Lat / Lon in"
        '
        'cboFacilities
        '
        Me.cboFacilities.BackColor = System.Drawing.Color.White
        Me.cboFacilities.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboFacilities.ForeColor = System.Drawing.Color.DarkRed
        Me.cboFacilities.FormattingEnabled = True
        Me.cboFacilities.Location = New System.Drawing.Point(9, 11)
        Me.cboFacilities.MaxDropDownItems = 10
        Me.cboFacilities.Name = "cboFacilities"
        Me.cboFacilities.Size = New System.Drawing.Size(582, 23)
        Me.cboFacilities.Sorted = True
        Me.cboFacilities.TabIndex = 49
        Me.cboFacilities.Text = "Select Facility Type"
        Me.cboFacilities.Visible = False
        '
        'dgFacilities
        '
        Me.dgFacilities.AllowUserToResizeColumns = False
        Me.dgFacilities.AllowUserToResizeRows = False
        Me.dgFacilities.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgFacilities.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.dgFacilities.BackgroundColor = System.Drawing.Color.Ivory
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgFacilities.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dgFacilities.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgFacilities.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clFacSource, Me.clFacData1, Me.clFacData2, Me.clFacData3, Me.clFacData4, Me.clFacData5, Me.clFacData6})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.LightGoldenrodYellow
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgFacilities.DefaultCellStyle = DataGridViewCellStyle17
        Me.dgFacilities.GridColor = System.Drawing.Color.DimGray
        Me.dgFacilities.Location = New System.Drawing.Point(9, 35)
        Me.dgFacilities.MultiSelect = False
        Me.dgFacilities.Name = "dgFacilities"
        Me.dgFacilities.ReadOnly = True
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgFacilities.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgFacilities.RowHeadersVisible = False
        Me.dgFacilities.RowHeadersWidth = 51
        Me.dgFacilities.RowTemplate.Height = 24
        Me.dgFacilities.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgFacilities.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgFacilities.Size = New System.Drawing.Size(582, 494)
        Me.dgFacilities.TabIndex = 48
        Me.dgFacilities.Visible = False
        '
        'clFacSource
        '
        Me.clFacSource.HeaderText = ""
        Me.clFacSource.MinimumWidth = 50
        Me.clFacSource.Name = "clFacSource"
        Me.clFacSource.ReadOnly = True
        Me.clFacSource.Width = 50
        '
        'clFacData1
        '
        Me.clFacData1.HeaderText = ""
        Me.clFacData1.MinimumWidth = 50
        Me.clFacData1.Name = "clFacData1"
        Me.clFacData1.ReadOnly = True
        Me.clFacData1.Width = 95
        '
        'clFacData2
        '
        Me.clFacData2.HeaderText = ""
        Me.clFacData2.MinimumWidth = 50
        Me.clFacData2.Name = "clFacData2"
        Me.clFacData2.ReadOnly = True
        Me.clFacData2.Width = 95
        '
        'clFacData3
        '
        Me.clFacData3.HeaderText = ""
        Me.clFacData3.MinimumWidth = 50
        Me.clFacData3.Name = "clFacData3"
        Me.clFacData3.ReadOnly = True
        Me.clFacData3.Width = 95
        '
        'clFacData4
        '
        Me.clFacData4.HeaderText = ""
        Me.clFacData4.MinimumWidth = 50
        Me.clFacData4.Name = "clFacData4"
        Me.clFacData4.ReadOnly = True
        Me.clFacData4.Width = 95
        '
        'clFacData5
        '
        Me.clFacData5.HeaderText = ""
        Me.clFacData5.MinimumWidth = 50
        Me.clFacData5.Name = "clFacData5"
        Me.clFacData5.ReadOnly = True
        Me.clFacData5.Width = 50
        '
        'clFacData6
        '
        Me.clFacData6.HeaderText = ""
        Me.clFacData6.MinimumWidth = 50
        Me.clFacData6.Name = "clFacData6"
        Me.clFacData6.ReadOnly = True
        Me.clFacData6.Width = 50
        '
        'lstAirport
        '
        Me.lstAirport.FormattingEnabled = True
        Me.lstAirport.ItemHeight = 15
        Me.lstAirport.Location = New System.Drawing.Point(4, 3)
        Me.lstAirport.Name = "lstAirport"
        Me.lstAirport.Size = New System.Drawing.Size(64, 4)
        Me.lstAirport.Sorted = True
        Me.lstAirport.TabIndex = 43
        Me.lstAirport.Visible = False
        '
        'lstComp
        '
        Me.lstComp.FormattingEnabled = True
        Me.lstComp.ItemHeight = 15
        Me.lstComp.Location = New System.Drawing.Point(74, 3)
        Me.lstComp.Name = "lstComp"
        Me.lstComp.Size = New System.Drawing.Size(64, 4)
        Me.lstComp.Sorted = True
        Me.lstComp.TabIndex = 44
        Me.lstComp.Visible = False
        '
        'lstWpt
        '
        Me.lstWpt.FormattingEnabled = True
        Me.lstWpt.ItemHeight = 15
        Me.lstWpt.Location = New System.Drawing.Point(144, 3)
        Me.lstWpt.Name = "lstWpt"
        Me.lstWpt.Size = New System.Drawing.Size(64, 4)
        Me.lstWpt.Sorted = True
        Me.lstWpt.TabIndex = 45
        Me.lstWpt.Visible = False
        '
        'lstNDB
        '
        Me.lstNDB.FormattingEnabled = True
        Me.lstNDB.ItemHeight = 15
        Me.lstNDB.Location = New System.Drawing.Point(214, 3)
        Me.lstNDB.Name = "lstNDB"
        Me.lstNDB.Size = New System.Drawing.Size(64, 4)
        Me.lstNDB.Sorted = True
        Me.lstNDB.TabIndex = 46
        Me.lstNDB.Visible = False
        '
        'lstVOR
        '
        Me.lstVOR.FormattingEnabled = True
        Me.lstVOR.ItemHeight = 15
        Me.lstVOR.Location = New System.Drawing.Point(284, 3)
        Me.lstVOR.Name = "lstVOR"
        Me.lstVOR.Size = New System.Drawing.Size(64, 4)
        Me.lstVOR.Sorted = True
        Me.lstVOR.TabIndex = 47
        Me.lstVOR.Visible = False
        '
        'lstTacan
        '
        Me.lstTacan.FormattingEnabled = True
        Me.lstTacan.ItemHeight = 15
        Me.lstTacan.Location = New System.Drawing.Point(354, 3)
        Me.lstTacan.Name = "lstTacan"
        Me.lstTacan.Size = New System.Drawing.Size(64, 4)
        Me.lstTacan.Sorted = True
        Me.lstTacan.TabIndex = 48
        Me.lstTacan.Visible = False
        '
        'pnlTraffic
        '
        Me.pnlTraffic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTraffic.Controls.Add(Me.btnTfrSelect)
        Me.pnlTraffic.Controls.Add(Me.lblTfrSelect)
        Me.pnlTraffic.Controls.Add(Me.grpUpdate)
        Me.pnlTraffic.Controls.Add(Me.clbTraffic)
        Me.pnlTraffic.Controls.Add(Me.grpTraffic)
        Me.pnlTraffic.Controls.Add(Me.dgTraffic)
        Me.pnlTraffic.Location = New System.Drawing.Point(162, 43)
        Me.pnlTraffic.Name = "pnlTraffic"
        Me.pnlTraffic.Size = New System.Drawing.Size(1188, 530)
        Me.pnlTraffic.TabIndex = 49
        Me.pnlTraffic.Visible = False
        '
        'btnTfrSelect
        '
        Me.btnTfrSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTfrSelect.BackgroundImage = CType(resources.GetObject("btnTfrSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnTfrSelect.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.btnTfrSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTfrSelect.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnTfrSelect.Location = New System.Drawing.Point(995, 12)
        Me.btnTfrSelect.Name = "btnTfrSelect"
        Me.btnTfrSelect.Size = New System.Drawing.Size(23, 21)
        Me.btnTfrSelect.TabIndex = 64
        Me.btnTfrSelect.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnTfrSelect.UseVisualStyleBackColor = True
        '
        'lblTfrSelect
        '
        Me.lblTfrSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTfrSelect.BackColor = System.Drawing.Color.White
        Me.lblTfrSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTfrSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTfrSelect.Location = New System.Drawing.Point(9, 11)
        Me.lblTfrSelect.Name = "lblTfrSelect"
        Me.lblTfrSelect.Size = New System.Drawing.Size(1010, 23)
        Me.lblTfrSelect.TabIndex = 63
        Me.lblTfrSelect.Text = "Select Traffic"
        Me.lblTfrSelect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpUpdate
        '
        Me.grpUpdate.Controls.Add(Me.btnTrafficUpdate)
        Me.grpUpdate.Controls.Add(Me.rbManUpdate)
        Me.grpUpdate.Controls.Add(Me.rbFastUpdate)
        Me.grpUpdate.Controls.Add(Me.rbMedUpdate)
        Me.grpUpdate.Controls.Add(Me.rbSlowUpdate)
        Me.grpUpdate.Location = New System.Drawing.Point(1025, 321)
        Me.grpUpdate.Name = "grpUpdate"
        Me.grpUpdate.Size = New System.Drawing.Size(152, 183)
        Me.grpUpdate.TabIndex = 45
        Me.grpUpdate.TabStop = False
        Me.grpUpdate.Text = "Update Speed"
        '
        'btnTrafficUpdate
        '
        Me.btnTrafficUpdate.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTrafficUpdate.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.btnTrafficUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTrafficUpdate.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnTrafficUpdate.Location = New System.Drawing.Point(14, 144)
        Me.btnTrafficUpdate.Name = "btnTrafficUpdate"
        Me.btnTrafficUpdate.Size = New System.Drawing.Size(124, 27)
        Me.btnTrafficUpdate.TabIndex = 47
        Me.btnTrafficUpdate.Text = "Start Update"
        Me.btnTrafficUpdate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTrafficUpdate.UseVisualStyleBackColor = False
        '
        'rbManUpdate
        '
        Me.rbManUpdate.AutoSize = True
        Me.rbManUpdate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rbManUpdate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbManUpdate.FlatAppearance.CheckedBackColor = System.Drawing.Color.MediumBlue
        Me.rbManUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbManUpdate.ForeColor = System.Drawing.Color.DarkRed
        Me.rbManUpdate.Location = New System.Drawing.Point(29, 109)
        Me.rbManUpdate.Name = "rbManUpdate"
        Me.rbManUpdate.Size = New System.Drawing.Size(109, 19)
        Me.rbManUpdate.TabIndex = 3
        Me.rbManUpdate.TabStop = True
        Me.rbManUpdate.Text = "Manual Update"
        Me.rbManUpdate.UseVisualStyleBackColor = False
        '
        'rbFastUpdate
        '
        Me.rbFastUpdate.AutoSize = True
        Me.rbFastUpdate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbFastUpdate.FlatAppearance.CheckedBackColor = System.Drawing.Color.MediumBlue
        Me.rbFastUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbFastUpdate.ForeColor = System.Drawing.Color.DarkBlue
        Me.rbFastUpdate.Location = New System.Drawing.Point(48, 82)
        Me.rbFastUpdate.Name = "rbFastUpdate"
        Me.rbFastUpdate.Size = New System.Drawing.Size(90, 19)
        Me.rbFastUpdate.TabIndex = 2
        Me.rbFastUpdate.TabStop = True
        Me.rbFastUpdate.Text = "Fast Update"
        Me.rbFastUpdate.UseVisualStyleBackColor = True
        '
        'rbMedUpdate
        '
        Me.rbMedUpdate.AutoSize = True
        Me.rbMedUpdate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbMedUpdate.FlatAppearance.CheckedBackColor = System.Drawing.Color.MediumBlue
        Me.rbMedUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbMedUpdate.ForeColor = System.Drawing.Color.DarkBlue
        Me.rbMedUpdate.Location = New System.Drawing.Point(25, 55)
        Me.rbMedUpdate.Name = "rbMedUpdate"
        Me.rbMedUpdate.Size = New System.Drawing.Size(113, 19)
        Me.rbMedUpdate.TabIndex = 1
        Me.rbMedUpdate.TabStop = True
        Me.rbMedUpdate.Text = "Medium Update"
        Me.rbMedUpdate.UseVisualStyleBackColor = True
        '
        'rbSlowUpdate
        '
        Me.rbSlowUpdate.AutoSize = True
        Me.rbSlowUpdate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbSlowUpdate.FlatAppearance.CheckedBackColor = System.Drawing.Color.MediumBlue
        Me.rbSlowUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbSlowUpdate.ForeColor = System.Drawing.Color.DarkBlue
        Me.rbSlowUpdate.Location = New System.Drawing.Point(44, 28)
        Me.rbSlowUpdate.Name = "rbSlowUpdate"
        Me.rbSlowUpdate.Size = New System.Drawing.Size(94, 19)
        Me.rbSlowUpdate.TabIndex = 0
        Me.rbSlowUpdate.TabStop = True
        Me.rbSlowUpdate.Text = "Slow Update"
        Me.rbSlowUpdate.UseVisualStyleBackColor = True
        '
        'clbTraffic
        '
        Me.clbTraffic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbTraffic.BackColor = System.Drawing.Color.White
        Me.clbTraffic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.clbTraffic.ForeColor = System.Drawing.Color.DarkRed
        Me.clbTraffic.FormattingEnabled = True
        Me.clbTraffic.Items.AddRange(New Object() {"Aircraft", "Animal", "Avatar", "Blimp", "Boat", "Control Tower", "Countermeasure", "External Sim", "Ground Vehicle", "Helicopter", "Simple Object", "Submersible", "User", "Viewer", "Weapon"})
        Me.clbTraffic.Location = New System.Drawing.Point(9, 35)
        Me.clbTraffic.Name = "clbTraffic"
        Me.clbTraffic.Size = New System.Drawing.Size(1010, 226)
        Me.clbTraffic.TabIndex = 62
        Me.clbTraffic.Visible = False
        '
        'grpTraffic
        '
        Me.grpTraffic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTraffic.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpTraffic.Controls.Add(Me.cboTfrSpeed)
        Me.grpTraffic.Controls.Add(Me.lblTfrSpeed)
        Me.grpTraffic.Controls.Add(Me.udRadius)
        Me.grpTraffic.Controls.Add(Me.lblSetRadius)
        Me.grpTraffic.Controls.Add(Me.cboTfrRadius)
        Me.grpTraffic.Controls.Add(Me.lblRadius)
        Me.grpTraffic.Controls.Add(Me.cboTrfAlt)
        Me.grpTraffic.Controls.Add(Me.cboTrfLatLon)
        Me.grpTraffic.Controls.Add(Me.lblTrfDistance)
        Me.grpTraffic.Controls.Add(Me.lblTrfLatLon)
        Me.grpTraffic.ForeColor = System.Drawing.Color.DarkBlue
        Me.grpTraffic.Location = New System.Drawing.Point(1025, 3)
        Me.grpTraffic.Name = "grpTraffic"
        Me.grpTraffic.Size = New System.Drawing.Size(152, 308)
        Me.grpTraffic.TabIndex = 60
        Me.grpTraffic.TabStop = False
        Me.grpTraffic.Text = "Display"
        '
        'cboTfrSpeed
        '
        Me.cboTfrSpeed.BackColor = System.Drawing.Color.Red
        Me.cboTfrSpeed.ForeColor = System.Drawing.Color.Black
        Me.cboTfrSpeed.FormattingEnabled = True
        Me.cboTfrSpeed.Location = New System.Drawing.Point(14, 153)
        Me.cboTfrSpeed.Name = "cboTfrSpeed"
        Me.cboTfrSpeed.Size = New System.Drawing.Size(124, 23)
        Me.cboTfrSpeed.TabIndex = 47
        '
        'lblTfrSpeed
        '
        Me.lblTfrSpeed.Location = New System.Drawing.Point(7, 132)
        Me.lblTfrSpeed.Name = "lblTfrSpeed"
        Me.lblTfrSpeed.Size = New System.Drawing.Size(123, 17)
        Me.lblTfrSpeed.TabIndex = 46
        Me.lblTfrSpeed.Text = "Speed in"
        '
        'udRadius
        '
        Me.udRadius.BackColor = System.Drawing.Color.White
        Me.udRadius.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udRadius.ForeColor = System.Drawing.Color.MediumBlue
        Me.udRadius.Location = New System.Drawing.Point(14, 259)
        Me.udRadius.Maximum = New Decimal(New Integer() {200000, 0, 0, 0})
        Me.udRadius.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udRadius.Name = "udRadius"
        Me.udRadius.Size = New System.Drawing.Size(124, 21)
        Me.udRadius.TabIndex = 43
        Me.udRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udRadius.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'lblSetRadius
        '
        Me.lblSetRadius.AutoSize = True
        Me.lblSetRadius.Location = New System.Drawing.Point(11, 239)
        Me.lblSetRadius.Name = "lblSetRadius"
        Me.lblSetRadius.Size = New System.Drawing.Size(101, 15)
        Me.lblSetRadius.TabIndex = 44
        Me.lblSetRadius.Text = "Radius to Search"
        '
        'cboTfrRadius
        '
        Me.cboTfrRadius.BackColor = System.Drawing.Color.Red
        Me.cboTfrRadius.ForeColor = System.Drawing.Color.Black
        Me.cboTfrRadius.FormattingEnabled = True
        Me.cboTfrRadius.Location = New System.Drawing.Point(14, 207)
        Me.cboTfrRadius.Name = "cboTfrRadius"
        Me.cboTfrRadius.Size = New System.Drawing.Size(124, 23)
        Me.cboTfrRadius.TabIndex = 7
        '
        'lblRadius
        '
        Me.lblRadius.Location = New System.Drawing.Point(11, 189)
        Me.lblRadius.Name = "lblRadius"
        Me.lblRadius.Size = New System.Drawing.Size(91, 15)
        Me.lblRadius.TabIndex = 6
        Me.lblRadius.Text = "Radius in"
        '
        'cboTrfAlt
        '
        Me.cboTrfAlt.BackColor = System.Drawing.Color.Red
        Me.cboTrfAlt.ForeColor = System.Drawing.Color.Black
        Me.cboTrfAlt.FormattingEnabled = True
        Me.cboTrfAlt.Location = New System.Drawing.Point(14, 100)
        Me.cboTrfAlt.Name = "cboTrfAlt"
        Me.cboTrfAlt.Size = New System.Drawing.Size(124, 23)
        Me.cboTrfAlt.TabIndex = 3
        '
        'cboTrfLatLon
        '
        Me.cboTrfLatLon.BackColor = System.Drawing.Color.Red
        Me.cboTrfLatLon.ForeColor = System.Drawing.Color.Black
        Me.cboTrfLatLon.FormattingEnabled = True
        Me.cboTrfLatLon.Location = New System.Drawing.Point(14, 48)
        Me.cboTrfLatLon.Name = "cboTrfLatLon"
        Me.cboTrfLatLon.Size = New System.Drawing.Size(124, 23)
        Me.cboTrfLatLon.TabIndex = 2
        '
        'lblTrfDistance
        '
        Me.lblTrfDistance.Location = New System.Drawing.Point(7, 79)
        Me.lblTrfDistance.Name = "lblTrfDistance"
        Me.lblTrfDistance.Size = New System.Drawing.Size(123, 17)
        Me.lblTrfDistance.TabIndex = 1
        Me.lblTrfDistance.Text = "Height in"
        '
        'lblTrfLatLon
        '
        Me.lblTrfLatLon.Location = New System.Drawing.Point(7, 28)
        Me.lblTrfLatLon.Name = "lblTrfLatLon"
        Me.lblTrfLatLon.Size = New System.Drawing.Size(91, 15)
        Me.lblTrfLatLon.TabIndex = 0
        Me.lblTrfLatLon.Text = "Lat / Lon in"
        '
        'dgTraffic
        '
        Me.dgTraffic.AllowUserToResizeRows = False
        Me.dgTraffic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgTraffic.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.dgTraffic.BackgroundColor = System.Drawing.Color.Ivory
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTraffic.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.dgTraffic.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTraffic.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clTfrData6, Me.clTfrData1, Me.clTfrData2, Me.clTrfData3, Me.clTfrData4, Me.clTfrData5, Me.clTfrData9, Me.clTrfData10, Me.clTrfData9, Me.clTfrData8, Me.clTfrData7})
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle24.NullValue = Nothing
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.Color.LightGoldenrodYellow
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTraffic.DefaultCellStyle = DataGridViewCellStyle24
        Me.dgTraffic.GridColor = System.Drawing.Color.DimGray
        Me.dgTraffic.Location = New System.Drawing.Point(9, 35)
        Me.dgTraffic.MultiSelect = False
        Me.dgTraffic.Name = "dgTraffic"
        Me.dgTraffic.ReadOnly = True
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTraffic.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.dgTraffic.RowHeadersVisible = False
        Me.dgTraffic.RowHeadersWidth = 51
        Me.dgTraffic.RowTemplate.Height = 24
        Me.dgTraffic.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgTraffic.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgTraffic.Size = New System.Drawing.Size(1010, 494)
        Me.dgTraffic.TabIndex = 48
        Me.dgTraffic.Visible = False
        '
        'clTfrData6
        '
        Me.clTfrData6.HeaderText = "Catagory"
        Me.clTfrData6.MinimumWidth = 110
        Me.clTfrData6.Name = "clTfrData6"
        Me.clTfrData6.ReadOnly = True
        Me.clTfrData6.Width = 110
        '
        'clTfrData1
        '
        Me.clTfrData1.HeaderText = "Title"
        Me.clTfrData1.MinimumWidth = 150
        Me.clTfrData1.Name = "clTfrData1"
        Me.clTfrData1.ReadOnly = True
        Me.clTfrData1.Width = 150
        '
        'clTfrData2
        '
        Me.clTfrData2.HeaderText = "Model"
        Me.clTfrData2.MinimumWidth = 60
        Me.clTfrData2.Name = "clTfrData2"
        Me.clTfrData2.ReadOnly = True
        Me.clTfrData2.Width = 60
        '
        'clTrfData3
        '
        Me.clTrfData3.HeaderText = "ID"
        Me.clTrfData3.MinimumWidth = 60
        Me.clTrfData3.Name = "clTrfData3"
        Me.clTrfData3.ReadOnly = True
        Me.clTrfData3.Width = 60
        '
        'clTfrData4
        '
        Me.clTfrData4.HeaderText = "Airline"
        Me.clTfrData4.MinimumWidth = 130
        Me.clTfrData4.Name = "clTfrData4"
        Me.clTfrData4.ReadOnly = True
        Me.clTfrData4.Width = 130
        '
        'clTfrData5
        '
        Me.clTfrData5.HeaderText = "Flt No"
        Me.clTfrData5.MinimumWidth = 65
        Me.clTfrData5.Name = "clTfrData5"
        Me.clTfrData5.ReadOnly = True
        Me.clTfrData5.Width = 65
        '
        'clTfrData9
        '
        Me.clTfrData9.HeaderText = "Speed"
        Me.clTfrData9.MinimumWidth = 55
        Me.clTfrData9.Name = "clTfrData9"
        Me.clTfrData9.ReadOnly = True
        Me.clTfrData9.Width = 55
        '
        'clTrfData10
        '
        Me.clTrfData10.HeaderText = "Latitude"
        Me.clTrfData10.MinimumWidth = 130
        Me.clTrfData10.Name = "clTrfData10"
        Me.clTrfData10.ReadOnly = True
        Me.clTrfData10.Width = 130
        '
        'clTrfData9
        '
        Me.clTrfData9.HeaderText = "Longitude"
        Me.clTrfData9.MinimumWidth = 130
        Me.clTrfData9.Name = "clTrfData9"
        Me.clTrfData9.ReadOnly = True
        Me.clTrfData9.Width = 130
        '
        'clTfrData8
        '
        Me.clTfrData8.HeaderText = "Altitude"
        Me.clTfrData8.MinimumWidth = 60
        Me.clTfrData8.Name = "clTfrData8"
        Me.clTfrData8.ReadOnly = True
        Me.clTfrData8.Width = 60
        '
        'clTfrData7
        '
        Me.clTfrData7.HeaderText = "Hdg"
        Me.clTfrData7.MinimumWidth = 40
        Me.clTfrData7.Name = "clTfrData7"
        Me.clTfrData7.ReadOnly = True
        Me.clTfrData7.Width = 40
        '
        'tmrConnectionCheck
        '
        Me.tmrConnectionCheck.Interval = 2000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1352, 581)
        Me.Controls.Add(Me.lstTacan)
        Me.Controls.Add(Me.lstVOR)
        Me.Controls.Add(Me.lstNDB)
        Me.Controls.Add(Me.lstWpt)
        Me.Controls.Add(Me.lstComp)
        Me.Controls.Add(Me.lstAirport)
        Me.Controls.Add(Me.grpButtons)
        Me.Controls.Add(Me.lblSimObject)
        Me.Controls.Add(Me.pnlTraffic)
        Me.Controls.Add(Me.pnlSimObject)
        Me.Controls.Add(Me.pnlFacilities)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.DarkRed
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "P3D Data Display"
        Me.grpButtons.ResumeLayout(False)
        Me.grpButtons.PerformLayout()
        Me.pnlSimObject.ResumeLayout(False)
        Me.pnlOptions.ResumeLayout(False)
        Me.grpAircraft.ResumeLayout(False)
        Me.grpAircraft.PerformLayout()
        Me.grpAMD.ResumeLayout(False)
        Me.grpAMD.PerformLayout()
        Me.grpGPS.ResumeLayout(False)
        Me.grpGPS.PerformLayout()
        Me.grpAvionics.ResumeLayout(False)
        Me.grpAvionics.PerformLayout()
        Me.grpLights.ResumeLayout(False)
        Me.grpLights.PerformLayout()
        Me.grpHeli.ResumeLayout(False)
        Me.grpHeli.PerformLayout()
        Me.grpAutopilot.ResumeLayout(False)
        Me.grpAutopilot.PerformLayout()
        Me.grpRecip.ResumeLayout(False)
        Me.grpRecip.PerformLayout()
        Me.grpTurbine.ResumeLayout(False)
        Me.grpTurbine.PerformLayout()
        Me.grpProps.ResumeLayout(False)
        Me.grpProps.PerformLayout()
        Me.grpSurfaces.ResumeLayout(False)
        Me.grpSurfaces.PerformLayout()
        Me.grpRacing.ResumeLayout(False)
        Me.grpRacing.PerformLayout()
        Me.grpFuel.ResumeLayout(False)
        Me.grpFuel.PerformLayout()
        Me.grpUndercarriage.ResumeLayout(False)
        Me.grpUndercarriage.PerformLayout()
        Me.grpCabin.ResumeLayout(False)
        Me.grpCabin.PerformLayout()
        Me.grpAirEnv.ResumeLayout(False)
        Me.grpAirEnv.PerformLayout()
        Me.grpTime.ResumeLayout(False)
        Me.grpTime.PerformLayout()
        Me.grpCarrier.ResumeLayout(False)
        Me.grpCarrier.PerformLayout()
        Me.grpGlider.ResumeLayout(False)
        Me.grpGlider.PerformLayout()
        CType(Me.dgLatLonAlt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFacilities.ResumeLayout(False)
        Me.pnlAirportDetails.ResumeLayout(False)
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        Me.grpFacilities.ResumeLayout(False)
        CType(Me.dgFacilities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTraffic.ResumeLayout(False)
        Me.grpUpdate.ResumeLayout(False)
        Me.grpUpdate.PerformLayout()
        Me.grpTraffic.ResumeLayout(False)
        Me.grpTraffic.PerformLayout()
        CType(Me.udRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgTraffic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
