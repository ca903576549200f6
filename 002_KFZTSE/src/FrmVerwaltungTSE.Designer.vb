Partial Class FrmVerwaltungTSE
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim StatusLabel2 As System.Windows.Forms.Label
        Dim BuildLabel As System.Windows.Forms.Label
        Dim GitHashLabel As System.Windows.Forms.Label
        Dim MajorVersionLabel As System.Windows.Forms.Label
        Dim MinorVersionLabel As System.Windows.Forms.Label
        Dim RevisionLabel As System.Windows.Forms.Label
        Dim ServiceDateLabel As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim ClientIDLabel As System.Windows.Forms.Label
        Dim LengthLabel As System.Windows.Forms.Label
        Dim CertificateDateLabel As System.Windows.Forms.Label
        Dim CryptoInfoLabel As System.Windows.Forms.Label
        Dim CurrentNumberOfClientsLabel As System.Windows.Forms.Label
        Dim CurrentNumberOfOpenTransactionsLabel As System.Windows.Forms.Label
        Dim DevelopmentTSELabel As System.Windows.Forms.Label
        Dim RemainingCertificateSecondsLabel As System.Windows.Forms.Label
        Dim RemainingSignaturesLabel As System.Windows.Forms.Label
        Dim SignatureAlgorithmLabel As System.Windows.Forms.Label
        Dim StartedTransactionsLabel As System.Windows.Forms.Label
        Dim TimeUntilNextSelfTestLabel As System.Windows.Forms.Label
        Dim TSEDescriptionLabel As System.Windows.Forms.Label
        Dim FiscalModeLabel As System.Windows.Forms.Label
        Dim MFCErrorLabel As System.Windows.Forms.Label
        Dim StatusLabel1 As System.Windows.Forms.Label
        Dim CapacityLabel As System.Windows.Forms.Label
        Dim FreeLabel As System.Windows.Forms.Label
        Dim FreePercentageLabel As System.Windows.Forms.Label
        Dim DeviceStatusLabel As System.Windows.Forms.Label
        Dim ExportRemoveStatusLabel As System.Windows.Forms.Label
        Dim FillStatusLabel As System.Windows.Forms.Label
        Dim StatusLabel As System.Windows.Forms.Label
        Dim StatusLabel3 As System.Windows.Forms.Label
        Dim APIVersionLabel As System.Windows.Forms.Label
        Dim CountryIDLabel As System.Windows.Forms.Label
        Dim CryptoVersionLabel As System.Windows.Forms.Label
        Dim FirmwareVersionLabel As System.Windows.Forms.Label
        Dim HardwareIDLabel As System.Windows.Forms.Label
        Dim LoaderFirmwareVersionLabel As System.Windows.Forms.Label
        Dim ProductSerialNumberLabel As System.Windows.Forms.Label
        Dim SerialNumberLabel As System.Windows.Forms.Label
        Dim TimeFormatLabel As System.Windows.Forms.Label
        Dim StatusLabel4 As System.Windows.Forms.Label
        Dim FullLabel As System.Windows.Forms.Label
        Dim NearFullLabel As System.Windows.Forms.Label
        Dim FullLabel1 As System.Windows.Forms.Label
        Dim NearFullLabel1 As System.Windows.Forms.Label
        Dim FullLabel2 As System.Windows.Forms.Label
        Dim NearFullLabel2 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim MaxNumberOfClientsLabel As System.Windows.Forms.Label
        Dim MaxNumberOfOpenTransactionsLabel As System.Windows.Forms.Label
        Dim UpdateTimeIntervalLabel As System.Windows.Forms.Label
        Dim LblDeviceStatusEvent As System.Windows.Forms.Label
        Dim LblSelfTestStatusEvent As System.Windows.Forms.Label
        Dim LblMemoryStatusEvent As System.Windows.Forms.Label
        Dim LblSignatureStatusEvent As System.Windows.Forms.Label
        Dim LblCertificateStatusEvent As System.Windows.Forms.Label
        Dim LblExportStartStatusEvent As System.Windows.Forms.Label
        Dim LblExportProgressStatusEvent As System.Windows.Forms.Label
        Dim LblExportEndStatusEvent As System.Windows.Forms.Label
        Dim LblExportDataStatusEvent As System.Windows.Forms.Label
        Dim LblExportRemoveStatusEvent As System.Windows.Forms.Label
        Dim LblSelfTestStartStatusEvent As System.Windows.Forms.Label
        Dim LblSelfTestEndStatusEvent As System.Windows.Forms.Label
        Dim ExportAllFileNameLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmVerwaltungTSE))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabKFZTSE = New System.Windows.Forms.TabControl()
        Me.TabExport = New System.Windows.Forms.TabPage()
        Me.ExportAllPanel = New System.Windows.Forms.Panel()
        Me.ExportRemoveCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ExportLoeschStatusTextBox = New System.Windows.Forms.TextBox()
        Me.ExportLoeschStatusLabel = New System.Windows.Forms.Label()
        Me.ExportIDStatusLabel = New System.Windows.Forms.Label()
        Me.ExportAllIDTextBox = New System.Windows.Forms.TextBox()
        Me.ExportAllStatusTextBox = New System.Windows.Forms.TextBox()
        Me.ExportAllStatusLabel = New System.Windows.Forms.Label()
        Me.ExportAllFileNameTextBox = New System.Windows.Forms.TextBox()
        Me.GetServiceInfoResponseBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BtnExportAll = New System.Windows.Forms.Button()
        Me.TabInfo = New System.Windows.Forms.TabPage()
        Me.DeviceInfoPanel = New System.Windows.Forms.Panel()
        Me.MaxNumberOfClientsTextBox = New System.Windows.Forms.TextBox()
        Me.GetDeviceInfoResponseBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MaxNumberOfOpenTransactionsTextBox = New System.Windows.Forms.TextBox()
        Me.UpdateTimeIntervalTextBox = New System.Windows.Forms.TextBox()
        Me.BtnGetDeviceInfo = New System.Windows.Forms.Button()
        Me.APIVersionTextBox = New System.Windows.Forms.TextBox()
        Me.CountryIDTextBox = New System.Windows.Forms.TextBox()
        Me.CryptoVersionTextBox = New System.Windows.Forms.TextBox()
        Me.FirmwareVersionTextBox = New System.Windows.Forms.TextBox()
        Me.HardwareIDTextBox = New System.Windows.Forms.TextBox()
        Me.LoaderFirmwareVersionTextBox = New System.Windows.Forms.TextBox()
        Me.ProductSerialNumberTextBox = New System.Windows.Forms.TextBox()
        Me.SerialNumberTextBox = New System.Windows.Forms.TextBox()
        Me.TimeFormatTextBox = New System.Windows.Forms.TextBox()
        Me.StatusTextBox3 = New System.Windows.Forms.TextBox()
        Me.ServiceInfoPanel = New System.Windows.Forms.Panel()
        Me.ServiceDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.BuildTextBox = New System.Windows.Forms.TextBox()
        Me.GitHashTextBox = New System.Windows.Forms.TextBox()
        Me.MajorVersionTextBox = New System.Windows.Forms.TextBox()
        Me.MinorVersionTextBox = New System.Windows.Forms.TextBox()
        Me.RevisionTextBox = New System.Windows.Forms.TextBox()
        Me.StatusTextBox2 = New System.Windows.Forms.TextBox()
        Me.LblSupportedCommands = New System.Windows.Forms.Label()
        Me.LsbSupportedCommands = New System.Windows.Forms.ListBox()
        Me.BtnGetServiceInfo = New System.Windows.Forms.Button()
        Me.WebservicePanel = New System.Windows.Forms.Panel()
        Me.TxtStatusPingPong = New System.Windows.Forms.TextBox()
        Me.LblStatusPingPong = New System.Windows.Forms.Label()
        Me.BtnPingPong = New System.Windows.Forms.Button()
        Me.TabInfo_2 = New System.Windows.Forms.TabPage()
        Me.GetLimitsPanel = New System.Windows.Forms.Panel()
        Me.FullTextBox2 = New System.Windows.Forms.TextBox()
        Me.GetLimitsResponseBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NearFullTextBox2 = New System.Windows.Forms.TextBox()
        Me.FullTextBox1 = New System.Windows.Forms.TextBox()
        Me.NearFullTextBox1 = New System.Windows.Forms.TextBox()
        Me.FullTextBox = New System.Windows.Forms.TextBox()
        Me.NearFullTextBox = New System.Windows.Forms.TextBox()
        Me.StatusTextBox4 = New System.Windows.Forms.TextBox()
        Me.BtnGtLimits = New System.Windows.Forms.Button()
        Me.DeviceStatusPanel = New System.Windows.Forms.Panel()
        Me.AdminStatusCheckBox = New System.Windows.Forms.CheckBox()
        Me.ClientIDTextBox = New System.Windows.Forms.TextBox()
        Me.GetDeviceStatusResponseBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LengthTextBox = New System.Windows.Forms.TextBox()
        Me.CertificateDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.CryptoInfoTextBox = New System.Windows.Forms.TextBox()
        Me.CurrentNumberOfClientsTextBox = New System.Windows.Forms.TextBox()
        Me.CurrentNumberOfOpenTransactionsTextBox = New System.Windows.Forms.TextBox()
        Me.DevelopmentTSECheckBox = New System.Windows.Forms.CheckBox()
        Me.RemainingCertificateSecondsTextBox = New System.Windows.Forms.TextBox()
        Me.RemainingSignaturesTextBox = New System.Windows.Forms.TextBox()
        Me.SignatureAlgorithmTextBox = New System.Windows.Forms.TextBox()
        Me.StartedTransactionsTextBox = New System.Windows.Forms.TextBox()
        Me.TimeUntilNextSelfTestTextBox = New System.Windows.Forms.TextBox()
        Me.TSEDescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.FiscalModeCheckBox = New System.Windows.Forms.CheckBox()
        Me.MFCErrorTextBox = New System.Windows.Forms.TextBox()
        Me.StatusTextBox1 = New System.Windows.Forms.TextBox()
        Me.CapacityTextBox = New System.Windows.Forms.TextBox()
        Me.FreeTextBox = New System.Windows.Forms.TextBox()
        Me.FreePercentageTextBox = New System.Windows.Forms.TextBox()
        Me.DeviceStatusTextBox = New System.Windows.Forms.TextBox()
        Me.ExportRemoveStatusTextBox = New System.Windows.Forms.TextBox()
        Me.FillStatusTextBox = New System.Windows.Forms.TextBox()
        Me.StatusTextBox = New System.Windows.Forms.TextBox()
        Me.LblClientID = New System.Windows.Forms.Label()
        Me.LsbClientID = New System.Windows.Forms.ListBox()
        Me.BtnGetDeviceStatus = New System.Windows.Forms.Button()
        Me.TabSetup = New System.Windows.Forms.TabPage()
        Me.chkSSLSecure = New System.Windows.Forms.CheckBox()
        Me.DgvTSEIP = New System.Windows.Forms.DataGridView()
        Me.TSERemoteFirma = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TSERemoteIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TSERemotePort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnSaveConfig = New System.Windows.Forms.Button()
        Me.TabInit = New System.Windows.Forms.TabPage()
        Me.ChangePasswordTimeAdminPanel = New System.Windows.Forms.Panel()
        Me.TxtPasswordTimeAdminStatus = New System.Windows.Forms.TextBox()
        Me.LblPasswordTimeAdminStatus = New System.Windows.Forms.Label()
        Me.BtnShowRepTimeAdminPW = New System.Windows.Forms.Button()
        Me.LblRepPasswordTimeAdmin = New System.Windows.Forms.Label()
        Me.TxtRepPasswordTimeAdmin = New System.Windows.Forms.TextBox()
        Me.BtnShowNewTimeAdminPW = New System.Windows.Forms.Button()
        Me.LblNewPasswordTimeAdmin = New System.Windows.Forms.Label()
        Me.TxtNewPasswordTimeAdmin = New System.Windows.Forms.TextBox()
        Me.BtnShowOldTimeAdminPW = New System.Windows.Forms.Button()
        Me.LblOldPasswordTimeAdmin = New System.Windows.Forms.Label()
        Me.TxtOldPasswordTimeAdmin = New System.Windows.Forms.TextBox()
        Me.BtnChangePasswordTimeAdmin = New System.Windows.Forms.Button()
        Me.ChangePasswordAdminPanel = New System.Windows.Forms.Panel()
        Me.TxtPasswordAdminStatus = New System.Windows.Forms.TextBox()
        Me.LblPasswordAdminStatus = New System.Windows.Forms.Label()
        Me.BtnShowRepAdminPW = New System.Windows.Forms.Button()
        Me.LblRepPasswordAdmin = New System.Windows.Forms.Label()
        Me.TxtRepPasswordAdmin = New System.Windows.Forms.TextBox()
        Me.BtnShowNewAdminPW = New System.Windows.Forms.Button()
        Me.LblNewPasswordAdmin = New System.Windows.Forms.Label()
        Me.TxtNewPasswordAdmin = New System.Windows.Forms.TextBox()
        Me.BtnShowOldAdminPW = New System.Windows.Forms.Button()
        Me.LblOldPasswordAdmin = New System.Windows.Forms.Label()
        Me.TxtOldPasswordAdmin = New System.Windows.Forms.TextBox()
        Me.BtnChangePasswordAdmin = New System.Windows.Forms.Button()
        Me.RegisterClientIDPanel = New System.Windows.Forms.Panel()
        Me.TxtDeregisterClientIDStatus = New System.Windows.Forms.TextBox()
        Me.LblDeregisterClientIDStatus = New System.Windows.Forms.Label()
        Me.BtnDeregisterClientID = New System.Windows.Forms.Button()
        Me.TxtRegisterClientIDStatus = New System.Windows.Forms.TextBox()
        Me.LblRegisterClientIDStatus = New System.Windows.Forms.Label()
        Me.TxtSetDefaultClientIDStatus = New System.Windows.Forms.TextBox()
        Me.LblSetDefaultClientIDStatus = New System.Windows.Forms.Label()
        Me.BtnSetDefaultClientID = New System.Windows.Forms.Button()
        Me.TxtDefaultClientID = New System.Windows.Forms.TextBox()
        Me.DgvClientID = New System.Windows.Forms.DataGridView()
        Me.ClientID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnRegisterClientID = New System.Windows.Forms.Button()
        Me.DeInitializePanel = New System.Windows.Forms.Panel()
        Me.TxtTSEDeinitializeStatus = New System.Windows.Forms.TextBox()
        Me.LblTSEDeinitializeStatus = New System.Windows.Forms.Label()
        Me.BtnDeinitialize = New System.Windows.Forms.Button()
        Me.InitializePanel = New System.Windows.Forms.Panel()
        Me.TxtMeldungResetOpenTransaction = New System.Windows.Forms.TextBox()
        Me.TxtResetOpenTransactionStatus = New System.Windows.Forms.TextBox()
        Me.LblResetOpenTransaction = New System.Windows.Forms.Label()
        Me.BtnResetOpenTransactions = New System.Windows.Forms.Button()
        Me.TxtPerformSelfTestStatus = New System.Windows.Forms.TextBox()
        Me.LblPerformSelfTest = New System.Windows.Forms.Label()
        Me.BtnPerformSelfTest = New System.Windows.Forms.Button()
        Me.TxtTSEInitializeStatus = New System.Windows.Forms.TextBox()
        Me.LblTSEInitializeStatus = New System.Windows.Forms.Label()
        Me.BtnInitialize = New System.Windows.Forms.Button()
        Me.RestoreFactorySettingsPanel = New System.Windows.Forms.Panel()
        Me.TxtRestoreFactorySettings = New System.Windows.Forms.TextBox()
        Me.LblRestoreFactorySettings = New System.Windows.Forms.Label()
        Me.BtnRestoreFactorySettings = New System.Windows.Forms.Button()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.JsonLogPanel = New System.Windows.Forms.Panel()
        Me.MeldungenTextBox = New System.Windows.Forms.TextBox()
        Me.StatusEventPanel = New System.Windows.Forms.Panel()
        Me.TxtSelfTestEndStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtSelfTestStartStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtExportRemoveStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtExportDataStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtExportEndStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtExportProgressStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtExportStartStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtCertificateStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtSignatureStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtMemoryStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtSelftestStatusEvent = New System.Windows.Forms.TextBox()
        Me.TxtDeviceStatusEvent = New System.Windows.Forms.TextBox()
        Me.FirmenPanel = New System.Windows.Forms.Panel()
        Me.BtnInfoTSE = New System.Windows.Forms.Button()
        Me.LbLSelectetFirma = New System.Windows.Forms.Label()
        Me.DgvFirmen = New System.Windows.Forms.DataGridView()
        Me.Firma = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IPAdresse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IPPort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TsmCtrlAltF1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsmCtrlAltF2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackWorkExport = New System.ComponentModel.BackgroundWorker()
        Me.SaveExportFile = New System.Windows.Forms.SaveFileDialog()
        StatusLabel2 = New System.Windows.Forms.Label()
        BuildLabel = New System.Windows.Forms.Label()
        GitHashLabel = New System.Windows.Forms.Label()
        MajorVersionLabel = New System.Windows.Forms.Label()
        MinorVersionLabel = New System.Windows.Forms.Label()
        RevisionLabel = New System.Windows.Forms.Label()
        ServiceDateLabel = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        ClientIDLabel = New System.Windows.Forms.Label()
        LengthLabel = New System.Windows.Forms.Label()
        CertificateDateLabel = New System.Windows.Forms.Label()
        CryptoInfoLabel = New System.Windows.Forms.Label()
        CurrentNumberOfClientsLabel = New System.Windows.Forms.Label()
        CurrentNumberOfOpenTransactionsLabel = New System.Windows.Forms.Label()
        DevelopmentTSELabel = New System.Windows.Forms.Label()
        RemainingCertificateSecondsLabel = New System.Windows.Forms.Label()
        RemainingSignaturesLabel = New System.Windows.Forms.Label()
        SignatureAlgorithmLabel = New System.Windows.Forms.Label()
        StartedTransactionsLabel = New System.Windows.Forms.Label()
        TimeUntilNextSelfTestLabel = New System.Windows.Forms.Label()
        TSEDescriptionLabel = New System.Windows.Forms.Label()
        FiscalModeLabel = New System.Windows.Forms.Label()
        MFCErrorLabel = New System.Windows.Forms.Label()
        StatusLabel1 = New System.Windows.Forms.Label()
        CapacityLabel = New System.Windows.Forms.Label()
        FreeLabel = New System.Windows.Forms.Label()
        FreePercentageLabel = New System.Windows.Forms.Label()
        DeviceStatusLabel = New System.Windows.Forms.Label()
        ExportRemoveStatusLabel = New System.Windows.Forms.Label()
        FillStatusLabel = New System.Windows.Forms.Label()
        StatusLabel = New System.Windows.Forms.Label()
        StatusLabel3 = New System.Windows.Forms.Label()
        APIVersionLabel = New System.Windows.Forms.Label()
        CountryIDLabel = New System.Windows.Forms.Label()
        CryptoVersionLabel = New System.Windows.Forms.Label()
        FirmwareVersionLabel = New System.Windows.Forms.Label()
        HardwareIDLabel = New System.Windows.Forms.Label()
        LoaderFirmwareVersionLabel = New System.Windows.Forms.Label()
        ProductSerialNumberLabel = New System.Windows.Forms.Label()
        SerialNumberLabel = New System.Windows.Forms.Label()
        TimeFormatLabel = New System.Windows.Forms.Label()
        StatusLabel4 = New System.Windows.Forms.Label()
        FullLabel = New System.Windows.Forms.Label()
        NearFullLabel = New System.Windows.Forms.Label()
        FullLabel1 = New System.Windows.Forms.Label()
        NearFullLabel1 = New System.Windows.Forms.Label()
        FullLabel2 = New System.Windows.Forms.Label()
        NearFullLabel2 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        MaxNumberOfClientsLabel = New System.Windows.Forms.Label()
        MaxNumberOfOpenTransactionsLabel = New System.Windows.Forms.Label()
        UpdateTimeIntervalLabel = New System.Windows.Forms.Label()
        LblDeviceStatusEvent = New System.Windows.Forms.Label()
        LblSelfTestStatusEvent = New System.Windows.Forms.Label()
        LblMemoryStatusEvent = New System.Windows.Forms.Label()
        LblSignatureStatusEvent = New System.Windows.Forms.Label()
        LblCertificateStatusEvent = New System.Windows.Forms.Label()
        LblExportStartStatusEvent = New System.Windows.Forms.Label()
        LblExportProgressStatusEvent = New System.Windows.Forms.Label()
        LblExportEndStatusEvent = New System.Windows.Forms.Label()
        LblExportDataStatusEvent = New System.Windows.Forms.Label()
        LblExportRemoveStatusEvent = New System.Windows.Forms.Label()
        LblSelfTestStartStatusEvent = New System.Windows.Forms.Label()
        LblSelfTestEndStatusEvent = New System.Windows.Forms.Label()
        ExportAllFileNameLabel = New System.Windows.Forms.Label()
        Me.TabKFZTSE.SuspendLayout()
        Me.TabExport.SuspendLayout()
        Me.ExportAllPanel.SuspendLayout()
        CType(Me.GetServiceInfoResponseBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabInfo.SuspendLayout()
        Me.DeviceInfoPanel.SuspendLayout()
        CType(Me.GetDeviceInfoResponseBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ServiceInfoPanel.SuspendLayout()
        Me.WebservicePanel.SuspendLayout()
        Me.TabInfo_2.SuspendLayout()
        Me.GetLimitsPanel.SuspendLayout()
        CType(Me.GetLimitsResponseBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DeviceStatusPanel.SuspendLayout()
        CType(Me.GetDeviceStatusResponseBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabSetup.SuspendLayout()
        CType(Me.DgvTSEIP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabInit.SuspendLayout()
        Me.ChangePasswordTimeAdminPanel.SuspendLayout()
        Me.ChangePasswordAdminPanel.SuspendLayout()
        Me.RegisterClientIDPanel.SuspendLayout()
        CType(Me.DgvClientID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DeInitializePanel.SuspendLayout()
        Me.InitializePanel.SuspendLayout()
        Me.RestoreFactorySettingsPanel.SuspendLayout()
        Me.JsonLogPanel.SuspendLayout()
        Me.StatusEventPanel.SuspendLayout()
        Me.FirmenPanel.SuspendLayout()
        CType(Me.DgvFirmen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusLabel2
        '
        StatusLabel2.AutoSize = True
        StatusLabel2.Location = New System.Drawing.Point(4, 35)
        StatusLabel2.Name = "StatusLabel2"
        StatusLabel2.Size = New System.Drawing.Size(42, 15)
        StatusLabel2.TabIndex = 13
        StatusLabel2.Text = "Status:"
        '
        'BuildLabel
        '
        BuildLabel.AutoSize = True
        BuildLabel.Location = New System.Drawing.Point(299, 35)
        BuildLabel.Name = "BuildLabel"
        BuildLabel.Size = New System.Drawing.Size(37, 15)
        BuildLabel.TabIndex = 14
        BuildLabel.Text = "Build:"
        '
        'GitHashLabel
        '
        GitHashLabel.AutoSize = True
        GitHashLabel.Location = New System.Drawing.Point(4, 66)
        GitHashLabel.Name = "GitHashLabel"
        GitHashLabel.Size = New System.Drawing.Size(55, 15)
        GitHashLabel.TabIndex = 16
        GitHashLabel.Text = "Git Hash:"
        '
        'MajorVersionLabel
        '
        MajorVersionLabel.AutoSize = True
        MajorVersionLabel.Location = New System.Drawing.Point(299, 63)
        MajorVersionLabel.Name = "MajorVersionLabel"
        MajorVersionLabel.Size = New System.Drawing.Size(82, 15)
        MajorVersionLabel.TabIndex = 18
        MajorVersionLabel.Text = "Major Version:"
        '
        'MinorVersionLabel
        '
        MinorVersionLabel.AutoSize = True
        MinorVersionLabel.Location = New System.Drawing.Point(299, 92)
        MinorVersionLabel.Name = "MinorVersionLabel"
        MinorVersionLabel.Size = New System.Drawing.Size(83, 15)
        MinorVersionLabel.TabIndex = 20
        MinorVersionLabel.Text = "Minor Version:"
        '
        'RevisionLabel
        '
        RevisionLabel.AutoSize = True
        RevisionLabel.Location = New System.Drawing.Point(299, 121)
        RevisionLabel.Name = "RevisionLabel"
        RevisionLabel.Size = New System.Drawing.Size(54, 15)
        RevisionLabel.TabIndex = 22
        RevisionLabel.Text = "Revision:"
        '
        'ServiceDateLabel
        '
        ServiceDateLabel.AutoSize = True
        ServiceDateLabel.Location = New System.Drawing.Point(299, 150)
        ServiceDateLabel.Name = "ServiceDateLabel"
        ServiceDateLabel.Size = New System.Drawing.Size(74, 15)
        ServiceDateLabel.TabIndex = 24
        ServiceDateLabel.Text = "Service Date:"
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(7, 161)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(55, 15)
        Label1.TabIndex = 57
        Label1.Text = "Memory:"
        '
        'ClientIDLabel
        '
        ClientIDLabel.AutoSize = True
        ClientIDLabel.Location = New System.Drawing.Point(799, 297)
        ClientIDLabel.Name = "ClientIDLabel"
        ClientIDLabel.Size = New System.Drawing.Size(55, 15)
        ClientIDLabel.TabIndex = 53
        ClientIDLabel.Text = "Client ID:"
        '
        'LengthLabel
        '
        LengthLabel.AutoSize = True
        LengthLabel.Location = New System.Drawing.Point(799, 326)
        LengthLabel.Name = "LengthLabel"
        LengthLabel.Size = New System.Drawing.Size(47, 15)
        LengthLabel.TabIndex = 55
        LengthLabel.Text = "Length:"
        '
        'CertificateDateLabel
        '
        CertificateDateLabel.AutoSize = True
        CertificateDateLabel.Location = New System.Drawing.Point(303, 245)
        CertificateDateLabel.Name = "CertificateDateLabel"
        CertificateDateLabel.Size = New System.Drawing.Size(91, 15)
        CertificateDateLabel.TabIndex = 31
        CertificateDateLabel.Text = "Certificate Date:"
        '
        'CryptoInfoLabel
        '
        CryptoInfoLabel.AutoSize = True
        CryptoInfoLabel.Location = New System.Drawing.Point(303, 273)
        CryptoInfoLabel.Name = "CryptoInfoLabel"
        CryptoInfoLabel.Size = New System.Drawing.Size(70, 15)
        CryptoInfoLabel.TabIndex = 33
        CryptoInfoLabel.Text = "Crypto Info:"
        '
        'CurrentNumberOfClientsLabel
        '
        CurrentNumberOfClientsLabel.AutoSize = True
        CurrentNumberOfClientsLabel.Location = New System.Drawing.Point(303, 302)
        CurrentNumberOfClientsLabel.Name = "CurrentNumberOfClientsLabel"
        CurrentNumberOfClientsLabel.Size = New System.Drawing.Size(152, 15)
        CurrentNumberOfClientsLabel.TabIndex = 35
        CurrentNumberOfClientsLabel.Text = "Current Number Of Clients:"
        '
        'CurrentNumberOfOpenTransactionsLabel
        '
        CurrentNumberOfOpenTransactionsLabel.AutoSize = True
        CurrentNumberOfOpenTransactionsLabel.Location = New System.Drawing.Point(303, 331)
        CurrentNumberOfOpenTransactionsLabel.Name = "CurrentNumberOfOpenTransactionsLabel"
        CurrentNumberOfOpenTransactionsLabel.Size = New System.Drawing.Size(214, 15)
        CurrentNumberOfOpenTransactionsLabel.TabIndex = 37
        CurrentNumberOfOpenTransactionsLabel.Text = "Current Number Of Open Transactions:"
        '
        'DevelopmentTSELabel
        '
        DevelopmentTSELabel.AutoSize = True
        DevelopmentTSELabel.Location = New System.Drawing.Point(303, 41)
        DevelopmentTSELabel.Name = "DevelopmentTSELabel"
        DevelopmentTSELabel.Size = New System.Drawing.Size(103, 15)
        DevelopmentTSELabel.TabIndex = 39
        DevelopmentTSELabel.Text = "Development TSE:"
        '
        'RemainingCertificateSecondsLabel
        '
        RemainingCertificateSecondsLabel.AutoSize = True
        RemainingCertificateSecondsLabel.Location = New System.Drawing.Point(303, 69)
        RemainingCertificateSecondsLabel.Name = "RemainingCertificateSecondsLabel"
        RemainingCertificateSecondsLabel.Size = New System.Drawing.Size(171, 15)
        RemainingCertificateSecondsLabel.TabIndex = 41
        RemainingCertificateSecondsLabel.Text = "Remaining Certificate Seconds:"
        '
        'RemainingSignaturesLabel
        '
        RemainingSignaturesLabel.AutoSize = True
        RemainingSignaturesLabel.Location = New System.Drawing.Point(303, 98)
        RemainingSignaturesLabel.Name = "RemainingSignaturesLabel"
        RemainingSignaturesLabel.Size = New System.Drawing.Size(125, 15)
        RemainingSignaturesLabel.TabIndex = 43
        RemainingSignaturesLabel.Text = "Remaining Signatures:"
        '
        'SignatureAlgorithmLabel
        '
        SignatureAlgorithmLabel.AutoSize = True
        SignatureAlgorithmLabel.Location = New System.Drawing.Point(303, 127)
        SignatureAlgorithmLabel.Name = "SignatureAlgorithmLabel"
        SignatureAlgorithmLabel.Size = New System.Drawing.Size(117, 15)
        SignatureAlgorithmLabel.TabIndex = 45
        SignatureAlgorithmLabel.Text = "Signature Algorithm:"
        '
        'StartedTransactionsLabel
        '
        StartedTransactionsLabel.AutoSize = True
        StartedTransactionsLabel.Location = New System.Drawing.Point(303, 156)
        StartedTransactionsLabel.Name = "StartedTransactionsLabel"
        StartedTransactionsLabel.Size = New System.Drawing.Size(116, 15)
        StartedTransactionsLabel.TabIndex = 47
        StartedTransactionsLabel.Text = "Started Transactions:"
        '
        'TimeUntilNextSelfTestLabel
        '
        TimeUntilNextSelfTestLabel.AutoSize = True
        TimeUntilNextSelfTestLabel.Location = New System.Drawing.Point(303, 185)
        TimeUntilNextSelfTestLabel.Name = "TimeUntilNextSelfTestLabel"
        TimeUntilNextSelfTestLabel.Size = New System.Drawing.Size(138, 15)
        TimeUntilNextSelfTestLabel.TabIndex = 49
        TimeUntilNextSelfTestLabel.Text = "Time Until Next Self Test:"
        '
        'TSEDescriptionLabel
        '
        TSEDescriptionLabel.AutoSize = True
        TSEDescriptionLabel.Location = New System.Drawing.Point(303, 214)
        TSEDescriptionLabel.Name = "TSEDescriptionLabel"
        TSEDescriptionLabel.Size = New System.Drawing.Size(89, 15)
        TSEDescriptionLabel.TabIndex = 51
        TSEDescriptionLabel.Text = "TSEDescription:"
        '
        'FiscalModeLabel
        '
        FiscalModeLabel.AutoSize = True
        FiscalModeLabel.Location = New System.Drawing.Point(792, 156)
        FiscalModeLabel.Name = "FiscalModeLabel"
        FiscalModeLabel.Size = New System.Drawing.Size(73, 15)
        FiscalModeLabel.TabIndex = 25
        FiscalModeLabel.Text = "Fiscal Mode:"
        '
        'MFCErrorLabel
        '
        MFCErrorLabel.AutoSize = True
        MFCErrorLabel.Location = New System.Drawing.Point(792, 184)
        MFCErrorLabel.Name = "MFCErrorLabel"
        MFCErrorLabel.Size = New System.Drawing.Size(60, 15)
        MFCErrorLabel.TabIndex = 27
        MFCErrorLabel.Text = "MFCError:"
        '
        'StatusLabel1
        '
        StatusLabel1.AutoSize = True
        StatusLabel1.Location = New System.Drawing.Point(792, 213)
        StatusLabel1.Name = "StatusLabel1"
        StatusLabel1.Size = New System.Drawing.Size(42, 15)
        StatusLabel1.TabIndex = 29
        StatusLabel1.Text = "Status:"
        '
        'CapacityLabel
        '
        CapacityLabel.AutoSize = True
        CapacityLabel.Location = New System.Drawing.Point(7, 187)
        CapacityLabel.Name = "CapacityLabel"
        CapacityLabel.Size = New System.Drawing.Size(95, 15)
        CapacityLabel.TabIndex = 20
        CapacityLabel.Text = "Capacity in Byte:"
        '
        'FreeLabel
        '
        FreeLabel.AutoSize = True
        FreeLabel.Location = New System.Drawing.Point(7, 216)
        FreeLabel.Name = "FreeLabel"
        FreeLabel.Size = New System.Drawing.Size(71, 15)
        FreeLabel.TabIndex = 22
        FreeLabel.Text = "Free in Byte:"
        '
        'FreePercentageLabel
        '
        FreePercentageLabel.AutoSize = True
        FreePercentageLabel.Location = New System.Drawing.Point(7, 245)
        FreePercentageLabel.Name = "FreePercentageLabel"
        FreePercentageLabel.Size = New System.Drawing.Size(94, 15)
        FreePercentageLabel.TabIndex = 24
        FreePercentageLabel.Text = "Free Percentage:"
        '
        'DeviceStatusLabel
        '
        DeviceStatusLabel.AutoSize = True
        DeviceStatusLabel.Location = New System.Drawing.Point(7, 43)
        DeviceStatusLabel.Name = "DeviceStatusLabel"
        DeviceStatusLabel.Size = New System.Drawing.Size(80, 15)
        DeviceStatusLabel.TabIndex = 13
        DeviceStatusLabel.Text = "Device Status:"
        '
        'ExportRemoveStatusLabel
        '
        ExportRemoveStatusLabel.AutoSize = True
        ExportRemoveStatusLabel.Location = New System.Drawing.Point(6, 70)
        ExportRemoveStatusLabel.Name = "ExportRemoveStatusLabel"
        ExportRemoveStatusLabel.Size = New System.Drawing.Size(124, 15)
        ExportRemoveStatusLabel.TabIndex = 15
        ExportRemoveStatusLabel.Text = "Export Remove Status:"
        '
        'FillStatusLabel
        '
        FillStatusLabel.AutoSize = True
        FillStatusLabel.Location = New System.Drawing.Point(6, 99)
        FillStatusLabel.Name = "FillStatusLabel"
        FillStatusLabel.Size = New System.Drawing.Size(60, 15)
        FillStatusLabel.TabIndex = 17
        FillStatusLabel.Text = "Fill Status:"
        '
        'StatusLabel
        '
        StatusLabel.AutoSize = True
        StatusLabel.Location = New System.Drawing.Point(6, 128)
        StatusLabel.Name = "StatusLabel"
        StatusLabel.Size = New System.Drawing.Size(42, 15)
        StatusLabel.TabIndex = 19
        StatusLabel.Text = "Status:"
        '
        'StatusLabel3
        '
        StatusLabel3.AutoSize = True
        StatusLabel3.Location = New System.Drawing.Point(4, 41)
        StatusLabel3.Name = "StatusLabel3"
        StatusLabel3.Size = New System.Drawing.Size(42, 15)
        StatusLabel3.TabIndex = 2
        StatusLabel3.Text = "Status:"
        '
        'APIVersionLabel
        '
        APIVersionLabel.AutoSize = True
        APIVersionLabel.Location = New System.Drawing.Point(243, 41)
        APIVersionLabel.Name = "APIVersionLabel"
        APIVersionLabel.Size = New System.Drawing.Size(66, 15)
        APIVersionLabel.TabIndex = 4
        APIVersionLabel.Text = "APIVersion:"
        '
        'CountryIDLabel
        '
        CountryIDLabel.AutoSize = True
        CountryIDLabel.Location = New System.Drawing.Point(243, 70)
        CountryIDLabel.Name = "CountryIDLabel"
        CountryIDLabel.Size = New System.Drawing.Size(67, 15)
        CountryIDLabel.TabIndex = 6
        CountryIDLabel.Text = "Country ID:"
        '
        'CryptoVersionLabel
        '
        CryptoVersionLabel.AutoSize = True
        CryptoVersionLabel.Location = New System.Drawing.Point(243, 99)
        CryptoVersionLabel.Name = "CryptoVersionLabel"
        CryptoVersionLabel.Size = New System.Drawing.Size(87, 15)
        CryptoVersionLabel.TabIndex = 8
        CryptoVersionLabel.Text = "Crypto Version:"
        '
        'FirmwareVersionLabel
        '
        FirmwareVersionLabel.AutoSize = True
        FirmwareVersionLabel.Location = New System.Drawing.Point(243, 128)
        FirmwareVersionLabel.Name = "FirmwareVersionLabel"
        FirmwareVersionLabel.Size = New System.Drawing.Size(100, 15)
        FirmwareVersionLabel.TabIndex = 10
        FirmwareVersionLabel.Text = "Firmware Version:"
        '
        'HardwareIDLabel
        '
        HardwareIDLabel.AutoSize = True
        HardwareIDLabel.Location = New System.Drawing.Point(243, 157)
        HardwareIDLabel.Name = "HardwareIDLabel"
        HardwareIDLabel.Size = New System.Drawing.Size(75, 15)
        HardwareIDLabel.TabIndex = 12
        HardwareIDLabel.Text = "Hardware ID:"
        '
        'LoaderFirmwareVersionLabel
        '
        LoaderFirmwareVersionLabel.AutoSize = True
        LoaderFirmwareVersionLabel.Location = New System.Drawing.Point(243, 186)
        LoaderFirmwareVersionLabel.Name = "LoaderFirmwareVersionLabel"
        LoaderFirmwareVersionLabel.Size = New System.Drawing.Size(139, 15)
        LoaderFirmwareVersionLabel.TabIndex = 14
        LoaderFirmwareVersionLabel.Text = "Loader Firmware Version:"
        '
        'ProductSerialNumberLabel
        '
        ProductSerialNumberLabel.AutoSize = True
        ProductSerialNumberLabel.Location = New System.Drawing.Point(243, 215)
        ProductSerialNumberLabel.Name = "ProductSerialNumberLabel"
        ProductSerialNumberLabel.Size = New System.Drawing.Size(130, 15)
        ProductSerialNumberLabel.TabIndex = 16
        ProductSerialNumberLabel.Text = "Product Serial Number:"
        '
        'SerialNumberLabel
        '
        SerialNumberLabel.AutoSize = True
        SerialNumberLabel.Location = New System.Drawing.Point(243, 244)
        SerialNumberLabel.Name = "SerialNumberLabel"
        SerialNumberLabel.Size = New System.Drawing.Size(85, 15)
        SerialNumberLabel.TabIndex = 18
        SerialNumberLabel.Text = "Serial Number:"
        '
        'TimeFormatLabel
        '
        TimeFormatLabel.AutoSize = True
        TimeFormatLabel.Location = New System.Drawing.Point(243, 273)
        TimeFormatLabel.Name = "TimeFormatLabel"
        TimeFormatLabel.Size = New System.Drawing.Size(78, 15)
        TimeFormatLabel.TabIndex = 20
        TimeFormatLabel.Text = "Time Format:"
        '
        'StatusLabel4
        '
        StatusLabel4.AutoSize = True
        StatusLabel4.Location = New System.Drawing.Point(6, 35)
        StatusLabel4.Name = "StatusLabel4"
        StatusLabel4.Size = New System.Drawing.Size(42, 15)
        StatusLabel4.TabIndex = 6
        StatusLabel4.Text = "Status:"
        '
        'FullLabel
        '
        FullLabel.AutoSize = True
        FullLabel.Location = New System.Drawing.Point(311, 56)
        FullLabel.Name = "FullLabel"
        FullLabel.Size = New System.Drawing.Size(84, 15)
        FullLabel.TabIndex = 7
        FullLabel.Text = "Full (Seconds):"
        '
        'NearFullLabel
        '
        NearFullLabel.AutoSize = True
        NearFullLabel.Location = New System.Drawing.Point(311, 85)
        NearFullLabel.Name = "NearFullLabel"
        NearFullLabel.Size = New System.Drawing.Size(112, 15)
        NearFullLabel.TabIndex = 9
        NearFullLabel.Text = "Near Full (Seconds):"
        '
        'FullLabel1
        '
        FullLabel1.AutoSize = True
        FullLabel1.Location = New System.Drawing.Point(583, 59)
        FullLabel1.Name = "FullLabel1"
        FullLabel1.Size = New System.Drawing.Size(58, 15)
        FullLabel1.TabIndex = 10
        FullLabel1.Text = "Full (MB):"
        '
        'NearFullLabel1
        '
        NearFullLabel1.AutoSize = True
        NearFullLabel1.Location = New System.Drawing.Point(583, 88)
        NearFullLabel1.Name = "NearFullLabel1"
        NearFullLabel1.Size = New System.Drawing.Size(86, 15)
        NearFullLabel1.TabIndex = 12
        NearFullLabel1.Text = "Near Full (MB):"
        '
        'FullLabel2
        '
        FullLabel2.AutoSize = True
        FullLabel2.Location = New System.Drawing.Point(827, 59)
        FullLabel2.Name = "FullLabel2"
        FullLabel2.Size = New System.Drawing.Size(73, 15)
        FullLabel2.TabIndex = 13
        FullLabel2.Text = "Full (Count):"
        '
        'NearFullLabel2
        '
        NearFullLabel2.AutoSize = True
        NearFullLabel2.Location = New System.Drawing.Point(827, 88)
        NearFullLabel2.Name = "NearFullLabel2"
        NearFullLabel2.Size = New System.Drawing.Size(101, 15)
        NearFullLabel2.TabIndex = 15
        NearFullLabel2.Text = "Near Full (Count):"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(311, 35)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(99, 15)
        Label2.TabIndex = 17
        Label2.Text = "Certificate Status:"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(583, 35)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(90, 15)
        Label3.TabIndex = 18
        Label3.Text = "Memory Status:"
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(827, 35)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(95, 15)
        Label4.TabIndex = 19
        Label4.Text = "Signature Status:"
        '
        'MaxNumberOfClientsLabel
        '
        MaxNumberOfClientsLabel.AutoSize = True
        MaxNumberOfClientsLabel.Location = New System.Drawing.Point(664, 41)
        MaxNumberOfClientsLabel.Name = "MaxNumberOfClientsLabel"
        MaxNumberOfClientsLabel.Size = New System.Drawing.Size(134, 15)
        MaxNumberOfClientsLabel.TabIndex = 22
        MaxNumberOfClientsLabel.Text = "Max Number Of Clients:"
        '
        'MaxNumberOfOpenTransactionsLabel
        '
        MaxNumberOfOpenTransactionsLabel.AutoSize = True
        MaxNumberOfOpenTransactionsLabel.Location = New System.Drawing.Point(664, 70)
        MaxNumberOfOpenTransactionsLabel.Name = "MaxNumberOfOpenTransactionsLabel"
        MaxNumberOfOpenTransactionsLabel.Size = New System.Drawing.Size(196, 15)
        MaxNumberOfOpenTransactionsLabel.TabIndex = 24
        MaxNumberOfOpenTransactionsLabel.Text = "Max Number Of Open Transactions:"
        '
        'UpdateTimeIntervalLabel
        '
        UpdateTimeIntervalLabel.AutoSize = True
        UpdateTimeIntervalLabel.Location = New System.Drawing.Point(664, 99)
        UpdateTimeIntervalLabel.Name = "UpdateTimeIntervalLabel"
        UpdateTimeIntervalLabel.Size = New System.Drawing.Size(120, 15)
        UpdateTimeIntervalLabel.TabIndex = 26
        UpdateTimeIntervalLabel.Text = "Update Time Interval:"
        '
        'LblDeviceStatusEvent
        '
        LblDeviceStatusEvent.AutoSize = True
        LblDeviceStatusEvent.Location = New System.Drawing.Point(3, 6)
        LblDeviceStatusEvent.Name = "LblDeviceStatusEvent"
        LblDeviceStatusEvent.Size = New System.Drawing.Size(80, 15)
        LblDeviceStatusEvent.TabIndex = 14
        LblDeviceStatusEvent.Text = "Device Status:"
        '
        'LblSelfTestStatusEvent
        '
        LblSelfTestStatusEvent.AutoSize = True
        LblSelfTestStatusEvent.Location = New System.Drawing.Point(3, 64)
        LblSelfTestStatusEvent.Name = "LblSelfTestStatusEvent"
        LblSelfTestStatusEvent.Size = New System.Drawing.Size(83, 15)
        LblSelfTestStatusEvent.TabIndex = 18
        LblSelfTestStatusEvent.Text = "Selftest Status:"
        '
        'LblMemoryStatusEvent
        '
        LblMemoryStatusEvent.AutoSize = True
        LblMemoryStatusEvent.Location = New System.Drawing.Point(220, 6)
        LblMemoryStatusEvent.Name = "LblMemoryStatusEvent"
        LblMemoryStatusEvent.Size = New System.Drawing.Size(90, 15)
        LblMemoryStatusEvent.TabIndex = 20
        LblMemoryStatusEvent.Text = "Memory Status:"
        '
        'LblSignatureStatusEvent
        '
        LblSignatureStatusEvent.AutoSize = True
        LblSignatureStatusEvent.Location = New System.Drawing.Point(494, 6)
        LblSignatureStatusEvent.Name = "LblSignatureStatusEvent"
        LblSignatureStatusEvent.Size = New System.Drawing.Size(95, 15)
        LblSignatureStatusEvent.TabIndex = 22
        LblSignatureStatusEvent.Text = "Signature Status:"
        '
        'LblCertificateStatusEvent
        '
        LblCertificateStatusEvent.AutoSize = True
        LblCertificateStatusEvent.Location = New System.Drawing.Point(781, 6)
        LblCertificateStatusEvent.Name = "LblCertificateStatusEvent"
        LblCertificateStatusEvent.Size = New System.Drawing.Size(99, 15)
        LblCertificateStatusEvent.TabIndex = 24
        LblCertificateStatusEvent.Text = "Certificate Status:"
        '
        'LblExportStartStatusEvent
        '
        LblExportStartStatusEvent.AutoSize = True
        LblExportStartStatusEvent.Location = New System.Drawing.Point(3, 35)
        LblExportStartStatusEvent.Name = "LblExportStartStatusEvent"
        LblExportStartStatusEvent.Size = New System.Drawing.Size(84, 15)
        LblExportStartStatusEvent.TabIndex = 26
        LblExportStartStatusEvent.Text = "Export Start ID:"
        '
        'LblExportProgressStatusEvent
        '
        LblExportProgressStatusEvent.AutoSize = True
        LblExportProgressStatusEvent.Location = New System.Drawing.Point(220, 35)
        LblExportProgressStatusEvent.Name = "LblExportProgressStatusEvent"
        LblExportProgressStatusEvent.Size = New System.Drawing.Size(161, 15)
        LblExportProgressStatusEvent.TabIndex = 28
        LblExportProgressStatusEvent.Text = "Export Progress ID - Progress:"
        '
        'LblExportEndStatusEvent
        '
        LblExportEndStatusEvent.AutoSize = True
        LblExportEndStatusEvent.Location = New System.Drawing.Point(494, 35)
        LblExportEndStatusEvent.Name = "LblExportEndStatusEvent"
        LblExportEndStatusEvent.Size = New System.Drawing.Size(179, 15)
        LblExportEndStatusEvent.TabIndex = 30
        LblExportEndStatusEvent.Text = "Export End Status - ID - Progress:"
        '
        'LblExportDataStatusEvent
        '
        LblExportDataStatusEvent.AutoSize = True
        LblExportDataStatusEvent.Location = New System.Drawing.Point(781, 35)
        LblExportDataStatusEvent.Name = "LblExportDataStatusEvent"
        LblExportDataStatusEvent.Size = New System.Drawing.Size(105, 15)
        LblExportDataStatusEvent.TabIndex = 32
        LblExportDataStatusEvent.Text = "Export Data Status:"
        '
        'LblExportRemoveStatusEvent
        '
        LblExportRemoveStatusEvent.AutoSize = True
        LblExportRemoveStatusEvent.Location = New System.Drawing.Point(999, 35)
        LblExportRemoveStatusEvent.Name = "LblExportRemoveStatusEvent"
        LblExportRemoveStatusEvent.Size = New System.Drawing.Size(124, 15)
        LblExportRemoveStatusEvent.TabIndex = 34
        LblExportRemoveStatusEvent.Text = "Export Remove Status:"
        '
        'LblSelfTestStartStatusEvent
        '
        LblSelfTestStartStatusEvent.AutoSize = True
        LblSelfTestStartStatusEvent.Location = New System.Drawing.Point(220, 64)
        LblSelfTestStartStatusEvent.Name = "LblSelfTestStartStatusEvent"
        LblSelfTestStartStatusEvent.Size = New System.Drawing.Size(110, 15)
        LblSelfTestStartStatusEvent.TabIndex = 36
        LblSelfTestStartStatusEvent.Text = "Selftest Start Status:"
        '
        'LblSelfTestEndStatusEvent
        '
        LblSelfTestEndStatusEvent.AutoSize = True
        LblSelfTestEndStatusEvent.Location = New System.Drawing.Point(494, 64)
        LblSelfTestEndStatusEvent.Name = "LblSelfTestEndStatusEvent"
        LblSelfTestEndStatusEvent.Size = New System.Drawing.Size(106, 15)
        LblSelfTestEndStatusEvent.TabIndex = 38
        LblSelfTestEndStatusEvent.Text = "Selftest End Status:"
        '
        'ExportAllFileNameLabel
        '
        ExportAllFileNameLabel.AutoSize = True
        ExportAllFileNameLabel.Location = New System.Drawing.Point(4, 179)
        ExportAllFileNameLabel.Name = "ExportAllFileNameLabel"
        ExportAllFileNameLabel.Size = New System.Drawing.Size(67, 15)
        ExportAllFileNameLabel.TabIndex = 60
        ExportAllFileNameLabel.Text = "Dateiname:"
        '
        'TabKFZTSE
        '
        Me.TabKFZTSE.Controls.Add(Me.TabExport)
        Me.TabKFZTSE.Controls.Add(Me.TabInfo)
        Me.TabKFZTSE.Controls.Add(Me.TabInfo_2)
        Me.TabKFZTSE.Controls.Add(Me.TabSetup)
        Me.TabKFZTSE.Controls.Add(Me.TabInit)
        Me.TabKFZTSE.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabKFZTSE.Location = New System.Drawing.Point(0, 97)
        Me.TabKFZTSE.Name = "TabKFZTSE"
        Me.TabKFZTSE.SelectedIndex = 0
        Me.TabKFZTSE.Size = New System.Drawing.Size(1244, 603)
        Me.TabKFZTSE.TabIndex = 0
        '
        'TabExport
        '
        Me.TabExport.Controls.Add(Me.ExportAllPanel)
        Me.TabExport.Location = New System.Drawing.Point(4, 24)
        Me.TabExport.Name = "TabExport"
        Me.TabExport.Padding = New System.Windows.Forms.Padding(3)
        Me.TabExport.Size = New System.Drawing.Size(1236, 575)
        Me.TabExport.TabIndex = 3
        Me.TabExport.Text = "Export Daten"
        Me.TabExport.UseVisualStyleBackColor = True
        '
        'ExportAllPanel
        '
        Me.ExportAllPanel.AutoScroll = True
        Me.ExportAllPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExportAllPanel.Controls.Add(Me.ExportRemoveCheckBox)
        Me.ExportAllPanel.Controls.Add(Me.Label5)
        Me.ExportAllPanel.Controls.Add(Me.ExportLoeschStatusTextBox)
        Me.ExportAllPanel.Controls.Add(Me.ExportLoeschStatusLabel)
        Me.ExportAllPanel.Controls.Add(Me.ExportIDStatusLabel)
        Me.ExportAllPanel.Controls.Add(Me.ExportAllIDTextBox)
        Me.ExportAllPanel.Controls.Add(Me.ExportAllStatusTextBox)
        Me.ExportAllPanel.Controls.Add(Me.ExportAllStatusLabel)
        Me.ExportAllPanel.Controls.Add(ExportAllFileNameLabel)
        Me.ExportAllPanel.Controls.Add(Me.ExportAllFileNameTextBox)
        Me.ExportAllPanel.Controls.Add(Me.BtnExportAll)
        Me.ExportAllPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExportAllPanel.Location = New System.Drawing.Point(3, 3)
        Me.ExportAllPanel.Name = "ExportAllPanel"
        Me.ExportAllPanel.Size = New System.Drawing.Size(1230, 333)
        Me.ExportAllPanel.TabIndex = 60
        '
        'ExportRemoveCheckBox
        '
        Me.ExportRemoveCheckBox.AutoSize = True
        Me.ExportRemoveCheckBox.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExportRemoveCheckBox.Location = New System.Drawing.Point(160, 147)
        Me.ExportRemoveCheckBox.Name = "ExportRemoveCheckBox"
        Me.ExportRemoveCheckBox.Size = New System.Drawing.Size(236, 19)
        Me.ExportRemoveCheckBox.TabIndex = 69
        Me.ExportRemoveCheckBox.Text = "mit anschließender Löschung der Daten"
        Me.ExportRemoveCheckBox.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(436, 120)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = resources.GetString("Label5.Text")
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ExportLoeschStatusTextBox
        '
        Me.ExportLoeschStatusTextBox.Location = New System.Drawing.Point(160, 231)
        Me.ExportLoeschStatusTextBox.Name = "ExportLoeschStatusTextBox"
        Me.ExportLoeschStatusTextBox.ReadOnly = True
        Me.ExportLoeschStatusTextBox.Size = New System.Drawing.Size(60, 23)
        Me.ExportLoeschStatusTextBox.TabIndex = 67
        '
        'ExportLoeschStatusLabel
        '
        Me.ExportLoeschStatusLabel.AutoSize = True
        Me.ExportLoeschStatusLabel.Location = New System.Drawing.Point(4, 234)
        Me.ExportLoeschStatusLabel.Name = "ExportLoeschStatusLabel"
        Me.ExportLoeschStatusLabel.Size = New System.Drawing.Size(124, 15)
        Me.ExportLoeschStatusLabel.TabIndex = 66
        Me.ExportLoeschStatusLabel.Text = "Export Remove Status:"
        '
        'ExportIDStatusLabel
        '
        Me.ExportIDStatusLabel.AutoSize = True
        Me.ExportIDStatusLabel.Location = New System.Drawing.Point(275, 203)
        Me.ExportIDStatusLabel.Name = "ExportIDStatusLabel"
        Me.ExportIDStatusLabel.Size = New System.Drawing.Size(57, 15)
        Me.ExportIDStatusLabel.TabIndex = 65
        Me.ExportIDStatusLabel.Text = "Export ID:"
        '
        'ExportAllIDTextBox
        '
        Me.ExportAllIDTextBox.Location = New System.Drawing.Point(339, 200)
        Me.ExportAllIDTextBox.Name = "ExportAllIDTextBox"
        Me.ExportAllIDTextBox.ReadOnly = True
        Me.ExportAllIDTextBox.Size = New System.Drawing.Size(60, 23)
        Me.ExportAllIDTextBox.TabIndex = 64
        '
        'ExportAllStatusTextBox
        '
        Me.ExportAllStatusTextBox.Location = New System.Drawing.Point(160, 200)
        Me.ExportAllStatusTextBox.Name = "ExportAllStatusTextBox"
        Me.ExportAllStatusTextBox.ReadOnly = True
        Me.ExportAllStatusTextBox.Size = New System.Drawing.Size(60, 23)
        Me.ExportAllStatusTextBox.TabIndex = 63
        '
        'ExportAllStatusLabel
        '
        Me.ExportAllStatusLabel.AutoSize = True
        Me.ExportAllStatusLabel.Location = New System.Drawing.Point(4, 203)
        Me.ExportAllStatusLabel.Name = "ExportAllStatusLabel"
        Me.ExportAllStatusLabel.Size = New System.Drawing.Size(78, 15)
        Me.ExportAllStatusLabel.TabIndex = 62
        Me.ExportAllStatusLabel.Text = "Export Status:"
        '
        'ExportAllFileNameTextBox
        '
        Me.ExportAllFileNameTextBox.Location = New System.Drawing.Point(160, 171)
        Me.ExportAllFileNameTextBox.Name = "ExportAllFileNameTextBox"
        Me.ExportAllFileNameTextBox.Size = New System.Drawing.Size(239, 23)
        Me.ExportAllFileNameTextBox.TabIndex = 61
        '
        'GetServiceInfoResponseBindingSource
        '
        Me.GetServiceInfoResponseBindingSource.DataSource = GetType(KFZTSEJson.GetServiceInfoResponse)
        '
        'BtnExportAll
        '
        Me.BtnExportAll.Location = New System.Drawing.Point(4, 147)
        Me.BtnExportAll.Name = "BtnExportAll"
        Me.BtnExportAll.Size = New System.Drawing.Size(150, 23)
        Me.BtnExportAll.TabIndex = 5
        Me.BtnExportAll.Text = "Export starten"
        Me.BtnExportAll.UseVisualStyleBackColor = True
        '
        'TabInfo
        '
        Me.TabInfo.Controls.Add(Me.DeviceInfoPanel)
        Me.TabInfo.Controls.Add(Me.ServiceInfoPanel)
        Me.TabInfo.Controls.Add(Me.WebservicePanel)
        Me.TabInfo.Location = New System.Drawing.Point(4, 24)
        Me.TabInfo.Name = "TabInfo"
        Me.TabInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabInfo.Size = New System.Drawing.Size(1236, 575)
        Me.TabInfo.TabIndex = 1
        Me.TabInfo.Text = "Information 1"
        Me.TabInfo.UseVisualStyleBackColor = True
        '
        'DeviceInfoPanel
        '
        Me.DeviceInfoPanel.AutoScroll = True
        Me.DeviceInfoPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeviceInfoPanel.Controls.Add(MaxNumberOfClientsLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.MaxNumberOfClientsTextBox)
        Me.DeviceInfoPanel.Controls.Add(MaxNumberOfOpenTransactionsLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.MaxNumberOfOpenTransactionsTextBox)
        Me.DeviceInfoPanel.Controls.Add(UpdateTimeIntervalLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.UpdateTimeIntervalTextBox)
        Me.DeviceInfoPanel.Controls.Add(Me.BtnGetDeviceInfo)
        Me.DeviceInfoPanel.Controls.Add(APIVersionLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.APIVersionTextBox)
        Me.DeviceInfoPanel.Controls.Add(CountryIDLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.CountryIDTextBox)
        Me.DeviceInfoPanel.Controls.Add(CryptoVersionLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.CryptoVersionTextBox)
        Me.DeviceInfoPanel.Controls.Add(FirmwareVersionLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.FirmwareVersionTextBox)
        Me.DeviceInfoPanel.Controls.Add(HardwareIDLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.HardwareIDTextBox)
        Me.DeviceInfoPanel.Controls.Add(LoaderFirmwareVersionLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.LoaderFirmwareVersionTextBox)
        Me.DeviceInfoPanel.Controls.Add(ProductSerialNumberLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.ProductSerialNumberTextBox)
        Me.DeviceInfoPanel.Controls.Add(SerialNumberLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.SerialNumberTextBox)
        Me.DeviceInfoPanel.Controls.Add(TimeFormatLabel)
        Me.DeviceInfoPanel.Controls.Add(Me.TimeFormatTextBox)
        Me.DeviceInfoPanel.Controls.Add(StatusLabel3)
        Me.DeviceInfoPanel.Controls.Add(Me.StatusTextBox3)
        Me.DeviceInfoPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeviceInfoPanel.Location = New System.Drawing.Point(3, 264)
        Me.DeviceInfoPanel.Name = "DeviceInfoPanel"
        Me.DeviceInfoPanel.Size = New System.Drawing.Size(1230, 308)
        Me.DeviceInfoPanel.TabIndex = 7
        '
        'MaxNumberOfClientsTextBox
        '
        Me.MaxNumberOfClientsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.Parameters.MaxNumberOfClients", True))
        Me.MaxNumberOfClientsTextBox.Location = New System.Drawing.Point(866, 38)
        Me.MaxNumberOfClientsTextBox.Name = "MaxNumberOfClientsTextBox"
        Me.MaxNumberOfClientsTextBox.Size = New System.Drawing.Size(100, 23)
        Me.MaxNumberOfClientsTextBox.TabIndex = 23
        '
        'GetDeviceInfoResponseBindingSource
        '
        Me.GetDeviceInfoResponseBindingSource.DataSource = GetType(KFZTSEJson.GetDeviceInfoResponse)
        '
        'MaxNumberOfOpenTransactionsTextBox
        '
        Me.MaxNumberOfOpenTransactionsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.Parameters.MaxNumberOfOpenTransactions", True))
        Me.MaxNumberOfOpenTransactionsTextBox.Location = New System.Drawing.Point(866, 67)
        Me.MaxNumberOfOpenTransactionsTextBox.Name = "MaxNumberOfOpenTransactionsTextBox"
        Me.MaxNumberOfOpenTransactionsTextBox.Size = New System.Drawing.Size(100, 23)
        Me.MaxNumberOfOpenTransactionsTextBox.TabIndex = 25
        '
        'UpdateTimeIntervalTextBox
        '
        Me.UpdateTimeIntervalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.Parameters.UpdateTimeInterval", True))
        Me.UpdateTimeIntervalTextBox.Location = New System.Drawing.Point(866, 96)
        Me.UpdateTimeIntervalTextBox.Name = "UpdateTimeIntervalTextBox"
        Me.UpdateTimeIntervalTextBox.Size = New System.Drawing.Size(100, 23)
        Me.UpdateTimeIntervalTextBox.TabIndex = 27
        '
        'BtnGetDeviceInfo
        '
        Me.BtnGetDeviceInfo.Location = New System.Drawing.Point(3, 5)
        Me.BtnGetDeviceInfo.Name = "BtnGetDeviceInfo"
        Me.BtnGetDeviceInfo.Size = New System.Drawing.Size(150, 23)
        Me.BtnGetDeviceInfo.TabIndex = 22
        Me.BtnGetDeviceInfo.Text = "Device-Informationen"
        Me.BtnGetDeviceInfo.UseVisualStyleBackColor = True
        '
        'APIVersionTextBox
        '
        Me.APIVersionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.APIVersion", True))
        Me.APIVersionTextBox.Location = New System.Drawing.Point(388, 38)
        Me.APIVersionTextBox.Name = "APIVersionTextBox"
        Me.APIVersionTextBox.ReadOnly = True
        Me.APIVersionTextBox.Size = New System.Drawing.Size(200, 23)
        Me.APIVersionTextBox.TabIndex = 5
        '
        'CountryIDTextBox
        '
        Me.CountryIDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.CountryID", True))
        Me.CountryIDTextBox.Location = New System.Drawing.Point(388, 67)
        Me.CountryIDTextBox.Name = "CountryIDTextBox"
        Me.CountryIDTextBox.ReadOnly = True
        Me.CountryIDTextBox.Size = New System.Drawing.Size(200, 23)
        Me.CountryIDTextBox.TabIndex = 7
        '
        'CryptoVersionTextBox
        '
        Me.CryptoVersionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.CryptoVersion", True))
        Me.CryptoVersionTextBox.Location = New System.Drawing.Point(388, 96)
        Me.CryptoVersionTextBox.Name = "CryptoVersionTextBox"
        Me.CryptoVersionTextBox.ReadOnly = True
        Me.CryptoVersionTextBox.Size = New System.Drawing.Size(200, 23)
        Me.CryptoVersionTextBox.TabIndex = 9
        '
        'FirmwareVersionTextBox
        '
        Me.FirmwareVersionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.FirmwareVersion", True))
        Me.FirmwareVersionTextBox.Location = New System.Drawing.Point(388, 125)
        Me.FirmwareVersionTextBox.Name = "FirmwareVersionTextBox"
        Me.FirmwareVersionTextBox.ReadOnly = True
        Me.FirmwareVersionTextBox.Size = New System.Drawing.Size(200, 23)
        Me.FirmwareVersionTextBox.TabIndex = 11
        '
        'HardwareIDTextBox
        '
        Me.HardwareIDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.HardwareID", True))
        Me.HardwareIDTextBox.Location = New System.Drawing.Point(388, 154)
        Me.HardwareIDTextBox.Name = "HardwareIDTextBox"
        Me.HardwareIDTextBox.ReadOnly = True
        Me.HardwareIDTextBox.Size = New System.Drawing.Size(200, 23)
        Me.HardwareIDTextBox.TabIndex = 13
        '
        'LoaderFirmwareVersionTextBox
        '
        Me.LoaderFirmwareVersionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.LoaderFirmwareVersion", True))
        Me.LoaderFirmwareVersionTextBox.Location = New System.Drawing.Point(388, 183)
        Me.LoaderFirmwareVersionTextBox.Name = "LoaderFirmwareVersionTextBox"
        Me.LoaderFirmwareVersionTextBox.ReadOnly = True
        Me.LoaderFirmwareVersionTextBox.Size = New System.Drawing.Size(200, 23)
        Me.LoaderFirmwareVersionTextBox.TabIndex = 15
        '
        'ProductSerialNumberTextBox
        '
        Me.ProductSerialNumberTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.ProductSerialNumber", True))
        Me.ProductSerialNumberTextBox.Location = New System.Drawing.Point(388, 212)
        Me.ProductSerialNumberTextBox.Name = "ProductSerialNumberTextBox"
        Me.ProductSerialNumberTextBox.ReadOnly = True
        Me.ProductSerialNumberTextBox.Size = New System.Drawing.Size(350, 23)
        Me.ProductSerialNumberTextBox.TabIndex = 17
        '
        'SerialNumberTextBox
        '
        Me.SerialNumberTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.SerialNumber", True))
        Me.SerialNumberTextBox.Location = New System.Drawing.Point(388, 241)
        Me.SerialNumberTextBox.Name = "SerialNumberTextBox"
        Me.SerialNumberTextBox.ReadOnly = True
        Me.SerialNumberTextBox.Size = New System.Drawing.Size(450, 23)
        Me.SerialNumberTextBox.TabIndex = 19
        '
        'TimeFormatTextBox
        '
        Me.TimeFormatTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "DeviceInfo.TimeFormat", True))
        Me.TimeFormatTextBox.Location = New System.Drawing.Point(388, 270)
        Me.TimeFormatTextBox.Name = "TimeFormatTextBox"
        Me.TimeFormatTextBox.ReadOnly = True
        Me.TimeFormatTextBox.Size = New System.Drawing.Size(200, 23)
        Me.TimeFormatTextBox.TabIndex = 21
        '
        'StatusTextBox3
        '
        Me.StatusTextBox3.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceInfoResponseBindingSource, "Status", True))
        Me.StatusTextBox3.Location = New System.Drawing.Point(134, 38)
        Me.StatusTextBox3.Name = "StatusTextBox3"
        Me.StatusTextBox3.ReadOnly = True
        Me.StatusTextBox3.Size = New System.Drawing.Size(60, 23)
        Me.StatusTextBox3.TabIndex = 3
        '
        'ServiceInfoPanel
        '
        Me.ServiceInfoPanel.AutoScroll = True
        Me.ServiceInfoPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ServiceInfoPanel.Controls.Add(Me.ServiceDateDateTimePicker)
        Me.ServiceInfoPanel.Controls.Add(BuildLabel)
        Me.ServiceInfoPanel.Controls.Add(Me.BuildTextBox)
        Me.ServiceInfoPanel.Controls.Add(GitHashLabel)
        Me.ServiceInfoPanel.Controls.Add(Me.GitHashTextBox)
        Me.ServiceInfoPanel.Controls.Add(MajorVersionLabel)
        Me.ServiceInfoPanel.Controls.Add(Me.MajorVersionTextBox)
        Me.ServiceInfoPanel.Controls.Add(MinorVersionLabel)
        Me.ServiceInfoPanel.Controls.Add(Me.MinorVersionTextBox)
        Me.ServiceInfoPanel.Controls.Add(RevisionLabel)
        Me.ServiceInfoPanel.Controls.Add(Me.RevisionTextBox)
        Me.ServiceInfoPanel.Controls.Add(ServiceDateLabel)
        Me.ServiceInfoPanel.Controls.Add(StatusLabel2)
        Me.ServiceInfoPanel.Controls.Add(Me.StatusTextBox2)
        Me.ServiceInfoPanel.Controls.Add(Me.LblSupportedCommands)
        Me.ServiceInfoPanel.Controls.Add(Me.LsbSupportedCommands)
        Me.ServiceInfoPanel.Controls.Add(Me.BtnGetServiceInfo)
        Me.ServiceInfoPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ServiceInfoPanel.Location = New System.Drawing.Point(3, 74)
        Me.ServiceInfoPanel.Name = "ServiceInfoPanel"
        Me.ServiceInfoPanel.Size = New System.Drawing.Size(1230, 190)
        Me.ServiceInfoPanel.TabIndex = 5
        '
        'ServiceDateDateTimePicker
        '
        Me.ServiceDateDateTimePicker.CustomFormat = "dd.MM.yyyy HH.mm.ss"
        Me.ServiceDateDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.GetServiceInfoResponseBindingSource, "ServiceInfo.ServiceDate", True))
        Me.ServiceDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ServiceDateDateTimePicker.Location = New System.Drawing.Point(388, 147)
        Me.ServiceDateDateTimePicker.Name = "ServiceDateDateTimePicker"
        Me.ServiceDateDateTimePicker.Size = New System.Drawing.Size(142, 23)
        Me.ServiceDateDateTimePicker.TabIndex = 33
        '
        'BuildTextBox
        '
        Me.BuildTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetServiceInfoResponseBindingSource, "ServiceInfo.Build", True))
        Me.BuildTextBox.Location = New System.Drawing.Point(388, 32)
        Me.BuildTextBox.Name = "BuildTextBox"
        Me.BuildTextBox.ReadOnly = True
        Me.BuildTextBox.Size = New System.Drawing.Size(100, 23)
        Me.BuildTextBox.TabIndex = 15
        '
        'GitHashTextBox
        '
        Me.GitHashTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetServiceInfoResponseBindingSource, "ServiceInfo.GitHash", True))
        Me.GitHashTextBox.Location = New System.Drawing.Point(134, 63)
        Me.GitHashTextBox.Multiline = True
        Me.GitHashTextBox.Name = "GitHashTextBox"
        Me.GitHashTextBox.ReadOnly = True
        Me.GitHashTextBox.Size = New System.Drawing.Size(159, 73)
        Me.GitHashTextBox.TabIndex = 17
        '
        'MajorVersionTextBox
        '
        Me.MajorVersionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetServiceInfoResponseBindingSource, "ServiceInfo.MajorVersion", True))
        Me.MajorVersionTextBox.Location = New System.Drawing.Point(388, 60)
        Me.MajorVersionTextBox.Name = "MajorVersionTextBox"
        Me.MajorVersionTextBox.ReadOnly = True
        Me.MajorVersionTextBox.Size = New System.Drawing.Size(100, 23)
        Me.MajorVersionTextBox.TabIndex = 19
        '
        'MinorVersionTextBox
        '
        Me.MinorVersionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetServiceInfoResponseBindingSource, "ServiceInfo.MinorVersion", True))
        Me.MinorVersionTextBox.Location = New System.Drawing.Point(388, 89)
        Me.MinorVersionTextBox.Name = "MinorVersionTextBox"
        Me.MinorVersionTextBox.ReadOnly = True
        Me.MinorVersionTextBox.Size = New System.Drawing.Size(100, 23)
        Me.MinorVersionTextBox.TabIndex = 21
        '
        'RevisionTextBox
        '
        Me.RevisionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetServiceInfoResponseBindingSource, "ServiceInfo.Revision", True))
        Me.RevisionTextBox.Location = New System.Drawing.Point(388, 118)
        Me.RevisionTextBox.Name = "RevisionTextBox"
        Me.RevisionTextBox.ReadOnly = True
        Me.RevisionTextBox.Size = New System.Drawing.Size(100, 23)
        Me.RevisionTextBox.TabIndex = 23
        '
        'StatusTextBox2
        '
        Me.StatusTextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetServiceInfoResponseBindingSource, "Status", True))
        Me.StatusTextBox2.Location = New System.Drawing.Point(134, 35)
        Me.StatusTextBox2.Name = "StatusTextBox2"
        Me.StatusTextBox2.ReadOnly = True
        Me.StatusTextBox2.Size = New System.Drawing.Size(60, 23)
        Me.StatusTextBox2.TabIndex = 14
        '
        'LblSupportedCommands
        '
        Me.LblSupportedCommands.AutoSize = True
        Me.LblSupportedCommands.Location = New System.Drawing.Point(516, 35)
        Me.LblSupportedCommands.Name = "LblSupportedCommands"
        Me.LblSupportedCommands.Size = New System.Drawing.Size(145, 15)
        Me.LblSupportedCommands.TabIndex = 11
        Me.LblSupportedCommands.Text = "Unterstützte Kommandos:"
        '
        'LsbSupportedCommands
        '
        Me.LsbSupportedCommands.FormattingEnabled = True
        Me.LsbSupportedCommands.ItemHeight = 15
        Me.LsbSupportedCommands.Location = New System.Drawing.Point(667, 35)
        Me.LsbSupportedCommands.Name = "LsbSupportedCommands"
        Me.LsbSupportedCommands.Size = New System.Drawing.Size(208, 139)
        Me.LsbSupportedCommands.TabIndex = 10
        '
        'BtnGetServiceInfo
        '
        Me.BtnGetServiceInfo.Location = New System.Drawing.Point(3, 5)
        Me.BtnGetServiceInfo.Name = "BtnGetServiceInfo"
        Me.BtnGetServiceInfo.Size = New System.Drawing.Size(150, 23)
        Me.BtnGetServiceInfo.TabIndex = 3
        Me.BtnGetServiceInfo.Text = "Service-Informationen"
        Me.BtnGetServiceInfo.UseVisualStyleBackColor = True
        '
        'WebservicePanel
        '
        Me.WebservicePanel.AutoScroll = True
        Me.WebservicePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WebservicePanel.Controls.Add(Me.TxtStatusPingPong)
        Me.WebservicePanel.Controls.Add(Me.LblStatusPingPong)
        Me.WebservicePanel.Controls.Add(Me.BtnPingPong)
        Me.WebservicePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.WebservicePanel.Location = New System.Drawing.Point(3, 3)
        Me.WebservicePanel.Name = "WebservicePanel"
        Me.WebservicePanel.Size = New System.Drawing.Size(1230, 71)
        Me.WebservicePanel.TabIndex = 6
        '
        'TxtStatusPingPong
        '
        Me.TxtStatusPingPong.Location = New System.Drawing.Point(134, 32)
        Me.TxtStatusPingPong.Name = "TxtStatusPingPong"
        Me.TxtStatusPingPong.ReadOnly = True
        Me.TxtStatusPingPong.Size = New System.Drawing.Size(60, 23)
        Me.TxtStatusPingPong.TabIndex = 8
        '
        'LblStatusPingPong
        '
        Me.LblStatusPingPong.AutoSize = True
        Me.LblStatusPingPong.Location = New System.Drawing.Point(4, 35)
        Me.LblStatusPingPong.Name = "LblStatusPingPong"
        Me.LblStatusPingPong.Size = New System.Drawing.Size(42, 15)
        Me.LblStatusPingPong.TabIndex = 5
        Me.LblStatusPingPong.Text = "Status:"
        '
        'BtnPingPong
        '
        Me.BtnPingPong.Location = New System.Drawing.Point(3, 3)
        Me.BtnPingPong.Name = "BtnPingPong"
        Me.BtnPingPong.Size = New System.Drawing.Size(150, 23)
        Me.BtnPingPong.TabIndex = 4
        Me.BtnPingPong.Text = "Webservice testen"
        Me.BtnPingPong.UseVisualStyleBackColor = True
        '
        'TabInfo_2
        '
        Me.TabInfo_2.Controls.Add(Me.GetLimitsPanel)
        Me.TabInfo_2.Controls.Add(Me.DeviceStatusPanel)
        Me.TabInfo_2.Location = New System.Drawing.Point(4, 24)
        Me.TabInfo_2.Name = "TabInfo_2"
        Me.TabInfo_2.Size = New System.Drawing.Size(1236, 575)
        Me.TabInfo_2.TabIndex = 2
        Me.TabInfo_2.Text = "Information 2"
        Me.TabInfo_2.UseVisualStyleBackColor = True
        '
        'GetLimitsPanel
        '
        Me.GetLimitsPanel.AutoScroll = True
        Me.GetLimitsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GetLimitsPanel.Controls.Add(Label4)
        Me.GetLimitsPanel.Controls.Add(Label3)
        Me.GetLimitsPanel.Controls.Add(Label2)
        Me.GetLimitsPanel.Controls.Add(FullLabel2)
        Me.GetLimitsPanel.Controls.Add(Me.FullTextBox2)
        Me.GetLimitsPanel.Controls.Add(NearFullLabel2)
        Me.GetLimitsPanel.Controls.Add(Me.NearFullTextBox2)
        Me.GetLimitsPanel.Controls.Add(FullLabel1)
        Me.GetLimitsPanel.Controls.Add(Me.FullTextBox1)
        Me.GetLimitsPanel.Controls.Add(NearFullLabel1)
        Me.GetLimitsPanel.Controls.Add(Me.NearFullTextBox1)
        Me.GetLimitsPanel.Controls.Add(FullLabel)
        Me.GetLimitsPanel.Controls.Add(Me.FullTextBox)
        Me.GetLimitsPanel.Controls.Add(NearFullLabel)
        Me.GetLimitsPanel.Controls.Add(Me.NearFullTextBox)
        Me.GetLimitsPanel.Controls.Add(StatusLabel4)
        Me.GetLimitsPanel.Controls.Add(Me.StatusTextBox4)
        Me.GetLimitsPanel.Controls.Add(Me.BtnGtLimits)
        Me.GetLimitsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetLimitsPanel.Location = New System.Drawing.Point(0, 365)
        Me.GetLimitsPanel.Name = "GetLimitsPanel"
        Me.GetLimitsPanel.Size = New System.Drawing.Size(1236, 210)
        Me.GetLimitsPanel.TabIndex = 9
        '
        'FullTextBox2
        '
        Me.FullTextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetLimitsResponseBindingSource, "Limits.Signature.Full", True))
        Me.FullTextBox2.Location = New System.Drawing.Point(934, 56)
        Me.FullTextBox2.Name = "FullTextBox2"
        Me.FullTextBox2.ReadOnly = True
        Me.FullTextBox2.Size = New System.Drawing.Size(100, 23)
        Me.FullTextBox2.TabIndex = 14
        '
        'GetLimitsResponseBindingSource
        '
        Me.GetLimitsResponseBindingSource.DataSource = GetType(KFZTSEJson.GetLimitsResponse)
        '
        'NearFullTextBox2
        '
        Me.NearFullTextBox2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetLimitsResponseBindingSource, "Limits.Signature.NearFull", True))
        Me.NearFullTextBox2.Location = New System.Drawing.Point(934, 85)
        Me.NearFullTextBox2.Name = "NearFullTextBox2"
        Me.NearFullTextBox2.ReadOnly = True
        Me.NearFullTextBox2.Size = New System.Drawing.Size(100, 23)
        Me.NearFullTextBox2.TabIndex = 16
        '
        'FullTextBox1
        '
        Me.FullTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetLimitsResponseBindingSource, "Limits.Memory.Full", True))
        Me.FullTextBox1.Location = New System.Drawing.Point(675, 56)
        Me.FullTextBox1.Name = "FullTextBox1"
        Me.FullTextBox1.ReadOnly = True
        Me.FullTextBox1.Size = New System.Drawing.Size(100, 23)
        Me.FullTextBox1.TabIndex = 11
        '
        'NearFullTextBox1
        '
        Me.NearFullTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetLimitsResponseBindingSource, "Limits.Memory.NearFull", True))
        Me.NearFullTextBox1.Location = New System.Drawing.Point(675, 85)
        Me.NearFullTextBox1.Name = "NearFullTextBox1"
        Me.NearFullTextBox1.ReadOnly = True
        Me.NearFullTextBox1.Size = New System.Drawing.Size(100, 23)
        Me.NearFullTextBox1.TabIndex = 13
        '
        'FullTextBox
        '
        Me.FullTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetLimitsResponseBindingSource, "Limits.Certificate.Full", True))
        Me.FullTextBox.Location = New System.Drawing.Point(429, 53)
        Me.FullTextBox.Name = "FullTextBox"
        Me.FullTextBox.ReadOnly = True
        Me.FullTextBox.Size = New System.Drawing.Size(100, 23)
        Me.FullTextBox.TabIndex = 8
        '
        'NearFullTextBox
        '
        Me.NearFullTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetLimitsResponseBindingSource, "Limits.Certificate.NearFull", True))
        Me.NearFullTextBox.Location = New System.Drawing.Point(429, 82)
        Me.NearFullTextBox.Name = "NearFullTextBox"
        Me.NearFullTextBox.ReadOnly = True
        Me.NearFullTextBox.Size = New System.Drawing.Size(100, 23)
        Me.NearFullTextBox.TabIndex = 10
        '
        'StatusTextBox4
        '
        Me.StatusTextBox4.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetLimitsResponseBindingSource, "Status", True))
        Me.StatusTextBox4.Location = New System.Drawing.Point(137, 32)
        Me.StatusTextBox4.Name = "StatusTextBox4"
        Me.StatusTextBox4.ReadOnly = True
        Me.StatusTextBox4.Size = New System.Drawing.Size(100, 23)
        Me.StatusTextBox4.TabIndex = 7
        '
        'BtnGtLimits
        '
        Me.BtnGtLimits.Location = New System.Drawing.Point(3, 3)
        Me.BtnGtLimits.Name = "BtnGtLimits"
        Me.BtnGtLimits.Size = New System.Drawing.Size(150, 23)
        Me.BtnGtLimits.TabIndex = 4
        Me.BtnGtLimits.Text = "Limit-Informationen"
        Me.BtnGtLimits.UseVisualStyleBackColor = True
        '
        'DeviceStatusPanel
        '
        Me.DeviceStatusPanel.AutoScroll = True
        Me.DeviceStatusPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeviceStatusPanel.Controls.Add(Me.AdminStatusCheckBox)
        Me.DeviceStatusPanel.Controls.Add(Label1)
        Me.DeviceStatusPanel.Controls.Add(ClientIDLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.ClientIDTextBox)
        Me.DeviceStatusPanel.Controls.Add(LengthLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.LengthTextBox)
        Me.DeviceStatusPanel.Controls.Add(CertificateDateLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.CertificateDateDateTimePicker)
        Me.DeviceStatusPanel.Controls.Add(CryptoInfoLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.CryptoInfoTextBox)
        Me.DeviceStatusPanel.Controls.Add(CurrentNumberOfClientsLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.CurrentNumberOfClientsTextBox)
        Me.DeviceStatusPanel.Controls.Add(CurrentNumberOfOpenTransactionsLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.CurrentNumberOfOpenTransactionsTextBox)
        Me.DeviceStatusPanel.Controls.Add(DevelopmentTSELabel)
        Me.DeviceStatusPanel.Controls.Add(Me.DevelopmentTSECheckBox)
        Me.DeviceStatusPanel.Controls.Add(RemainingCertificateSecondsLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.RemainingCertificateSecondsTextBox)
        Me.DeviceStatusPanel.Controls.Add(RemainingSignaturesLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.RemainingSignaturesTextBox)
        Me.DeviceStatusPanel.Controls.Add(SignatureAlgorithmLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.SignatureAlgorithmTextBox)
        Me.DeviceStatusPanel.Controls.Add(StartedTransactionsLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.StartedTransactionsTextBox)
        Me.DeviceStatusPanel.Controls.Add(TimeUntilNextSelfTestLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.TimeUntilNextSelfTestTextBox)
        Me.DeviceStatusPanel.Controls.Add(TSEDescriptionLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.TSEDescriptionTextBox)
        Me.DeviceStatusPanel.Controls.Add(FiscalModeLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.FiscalModeCheckBox)
        Me.DeviceStatusPanel.Controls.Add(MFCErrorLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.MFCErrorTextBox)
        Me.DeviceStatusPanel.Controls.Add(StatusLabel1)
        Me.DeviceStatusPanel.Controls.Add(Me.StatusTextBox1)
        Me.DeviceStatusPanel.Controls.Add(CapacityLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.CapacityTextBox)
        Me.DeviceStatusPanel.Controls.Add(FreeLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.FreeTextBox)
        Me.DeviceStatusPanel.Controls.Add(FreePercentageLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.FreePercentageTextBox)
        Me.DeviceStatusPanel.Controls.Add(DeviceStatusLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.DeviceStatusTextBox)
        Me.DeviceStatusPanel.Controls.Add(ExportRemoveStatusLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.ExportRemoveStatusTextBox)
        Me.DeviceStatusPanel.Controls.Add(FillStatusLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.FillStatusTextBox)
        Me.DeviceStatusPanel.Controls.Add(StatusLabel)
        Me.DeviceStatusPanel.Controls.Add(Me.StatusTextBox)
        Me.DeviceStatusPanel.Controls.Add(Me.LblClientID)
        Me.DeviceStatusPanel.Controls.Add(Me.LsbClientID)
        Me.DeviceStatusPanel.Controls.Add(Me.BtnGetDeviceStatus)
        Me.DeviceStatusPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DeviceStatusPanel.Location = New System.Drawing.Point(0, 0)
        Me.DeviceStatusPanel.Name = "DeviceStatusPanel"
        Me.DeviceStatusPanel.Size = New System.Drawing.Size(1236, 365)
        Me.DeviceStatusPanel.TabIndex = 8
        '
        'AdminStatusCheckBox
        '
        Me.AdminStatusCheckBox.AutoSize = True
        Me.AdminStatusCheckBox.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdminStatusCheckBox.Location = New System.Drawing.Point(159, 7)
        Me.AdminStatusCheckBox.Name = "AdminStatusCheckBox"
        Me.AdminStatusCheckBox.Size = New System.Drawing.Size(174, 19)
        Me.AdminStatusCheckBox.TabIndex = 58
        Me.AdminStatusCheckBox.Text = "Als Administrator ausführen"
        Me.AdminStatusCheckBox.UseVisualStyleBackColor = True
        '
        'ClientIDTextBox
        '
        Me.ClientIDTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "StartedTransactions.ClientID", True))
        Me.ClientIDTextBox.Location = New System.Drawing.Point(920, 294)
        Me.ClientIDTextBox.Name = "ClientIDTextBox"
        Me.ClientIDTextBox.ReadOnly = True
        Me.ClientIDTextBox.Size = New System.Drawing.Size(100, 23)
        Me.ClientIDTextBox.TabIndex = 54
        '
        'GetDeviceStatusResponseBindingSource
        '
        Me.GetDeviceStatusResponseBindingSource.DataSource = GetType(KFZTSEJson.GetDeviceStatusResponse)
        '
        'LengthTextBox
        '
        Me.LengthTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "StartedTransactions.Length", True))
        Me.LengthTextBox.Location = New System.Drawing.Point(920, 323)
        Me.LengthTextBox.Name = "LengthTextBox"
        Me.LengthTextBox.ReadOnly = True
        Me.LengthTextBox.Size = New System.Drawing.Size(100, 23)
        Me.LengthTextBox.TabIndex = 56
        '
        'CertificateDateDateTimePicker
        '
        Me.CertificateDateDateTimePicker.CustomFormat = "dd.MM.yyyy HH.mm.ss"
        Me.CertificateDateDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.GetDeviceStatusResponseBindingSource, "Parameters.CertificateDate", True))
        Me.CertificateDateDateTimePicker.Enabled = False
        Me.CertificateDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.CertificateDateDateTimePicker.Location = New System.Drawing.Point(522, 241)
        Me.CertificateDateDateTimePicker.Name = "CertificateDateDateTimePicker"
        Me.CertificateDateDateTimePicker.Size = New System.Drawing.Size(142, 23)
        Me.CertificateDateDateTimePicker.TabIndex = 32
        '
        'CryptoInfoTextBox
        '
        Me.CryptoInfoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Parameters.CryptoInfo", True))
        Me.CryptoInfoTextBox.Location = New System.Drawing.Point(522, 270)
        Me.CryptoInfoTextBox.Name = "CryptoInfoTextBox"
        Me.CryptoInfoTextBox.ReadOnly = True
        Me.CryptoInfoTextBox.Size = New System.Drawing.Size(200, 23)
        Me.CryptoInfoTextBox.TabIndex = 34
        '
        'CurrentNumberOfClientsTextBox
        '
        Me.CurrentNumberOfClientsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Parameters.CurrentNumberOfClients", True))
        Me.CurrentNumberOfClientsTextBox.Location = New System.Drawing.Point(522, 299)
        Me.CurrentNumberOfClientsTextBox.Name = "CurrentNumberOfClientsTextBox"
        Me.CurrentNumberOfClientsTextBox.ReadOnly = True
        Me.CurrentNumberOfClientsTextBox.Size = New System.Drawing.Size(200, 23)
        Me.CurrentNumberOfClientsTextBox.TabIndex = 36
        '
        'CurrentNumberOfOpenTransactionsTextBox
        '
        Me.CurrentNumberOfOpenTransactionsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Parameters.CurrentNumberOfOpenTransactions", True))
        Me.CurrentNumberOfOpenTransactionsTextBox.Location = New System.Drawing.Point(522, 328)
        Me.CurrentNumberOfOpenTransactionsTextBox.Name = "CurrentNumberOfOpenTransactionsTextBox"
        Me.CurrentNumberOfOpenTransactionsTextBox.ReadOnly = True
        Me.CurrentNumberOfOpenTransactionsTextBox.Size = New System.Drawing.Size(200, 23)
        Me.CurrentNumberOfOpenTransactionsTextBox.TabIndex = 38
        '
        'DevelopmentTSECheckBox
        '
        Me.DevelopmentTSECheckBox.AutoSize = True
        Me.DevelopmentTSECheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.GetDeviceStatusResponseBindingSource, "Parameters.DevelopmentTSE", True))
        Me.DevelopmentTSECheckBox.Enabled = False
        Me.DevelopmentTSECheckBox.Location = New System.Drawing.Point(522, 42)
        Me.DevelopmentTSECheckBox.Name = "DevelopmentTSECheckBox"
        Me.DevelopmentTSECheckBox.Size = New System.Drawing.Size(15, 14)
        Me.DevelopmentTSECheckBox.TabIndex = 40
        Me.DevelopmentTSECheckBox.UseVisualStyleBackColor = True
        '
        'RemainingCertificateSecondsTextBox
        '
        Me.RemainingCertificateSecondsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Parameters.RemainingCertificateSeconds", True))
        Me.RemainingCertificateSecondsTextBox.Location = New System.Drawing.Point(522, 66)
        Me.RemainingCertificateSecondsTextBox.Name = "RemainingCertificateSecondsTextBox"
        Me.RemainingCertificateSecondsTextBox.ReadOnly = True
        Me.RemainingCertificateSecondsTextBox.Size = New System.Drawing.Size(200, 23)
        Me.RemainingCertificateSecondsTextBox.TabIndex = 42
        '
        'RemainingSignaturesTextBox
        '
        Me.RemainingSignaturesTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Parameters.RemainingSignatures", True))
        Me.RemainingSignaturesTextBox.Location = New System.Drawing.Point(522, 95)
        Me.RemainingSignaturesTextBox.Name = "RemainingSignaturesTextBox"
        Me.RemainingSignaturesTextBox.ReadOnly = True
        Me.RemainingSignaturesTextBox.Size = New System.Drawing.Size(200, 23)
        Me.RemainingSignaturesTextBox.TabIndex = 44
        '
        'SignatureAlgorithmTextBox
        '
        Me.SignatureAlgorithmTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Parameters.SignatureAlgorithm", True))
        Me.SignatureAlgorithmTextBox.Location = New System.Drawing.Point(522, 124)
        Me.SignatureAlgorithmTextBox.Name = "SignatureAlgorithmTextBox"
        Me.SignatureAlgorithmTextBox.ReadOnly = True
        Me.SignatureAlgorithmTextBox.Size = New System.Drawing.Size(200, 23)
        Me.SignatureAlgorithmTextBox.TabIndex = 46
        '
        'StartedTransactionsTextBox
        '
        Me.StartedTransactionsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Parameters.StartedTransactions", True))
        Me.StartedTransactionsTextBox.Location = New System.Drawing.Point(522, 153)
        Me.StartedTransactionsTextBox.Name = "StartedTransactionsTextBox"
        Me.StartedTransactionsTextBox.ReadOnly = True
        Me.StartedTransactionsTextBox.Size = New System.Drawing.Size(200, 23)
        Me.StartedTransactionsTextBox.TabIndex = 48
        '
        'TimeUntilNextSelfTestTextBox
        '
        Me.TimeUntilNextSelfTestTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Parameters.TimeUntilNextSelfTest", True))
        Me.TimeUntilNextSelfTestTextBox.Location = New System.Drawing.Point(522, 182)
        Me.TimeUntilNextSelfTestTextBox.Name = "TimeUntilNextSelfTestTextBox"
        Me.TimeUntilNextSelfTestTextBox.ReadOnly = True
        Me.TimeUntilNextSelfTestTextBox.Size = New System.Drawing.Size(200, 23)
        Me.TimeUntilNextSelfTestTextBox.TabIndex = 50
        '
        'TSEDescriptionTextBox
        '
        Me.TSEDescriptionTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Parameters.TSEDescription", True))
        Me.TSEDescriptionTextBox.Location = New System.Drawing.Point(522, 211)
        Me.TSEDescriptionTextBox.Name = "TSEDescriptionTextBox"
        Me.TSEDescriptionTextBox.ReadOnly = True
        Me.TSEDescriptionTextBox.Size = New System.Drawing.Size(200, 23)
        Me.TSEDescriptionTextBox.TabIndex = 52
        '
        'FiscalModeCheckBox
        '
        Me.FiscalModeCheckBox.AutoSize = True
        Me.FiscalModeCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.GetDeviceStatusResponseBindingSource, "MFC.FiscalMode", True))
        Me.FiscalModeCheckBox.Enabled = False
        Me.FiscalModeCheckBox.Location = New System.Drawing.Point(920, 157)
        Me.FiscalModeCheckBox.Name = "FiscalModeCheckBox"
        Me.FiscalModeCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.FiscalModeCheckBox.TabIndex = 26
        Me.FiscalModeCheckBox.UseVisualStyleBackColor = True
        '
        'MFCErrorTextBox
        '
        Me.MFCErrorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "MFC.MFCError", True))
        Me.MFCErrorTextBox.Location = New System.Drawing.Point(920, 182)
        Me.MFCErrorTextBox.Name = "MFCErrorTextBox"
        Me.MFCErrorTextBox.ReadOnly = True
        Me.MFCErrorTextBox.Size = New System.Drawing.Size(104, 23)
        Me.MFCErrorTextBox.TabIndex = 28
        '
        'StatusTextBox1
        '
        Me.StatusTextBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "MFC.Status", True))
        Me.StatusTextBox1.Location = New System.Drawing.Point(920, 211)
        Me.StatusTextBox1.Name = "StatusTextBox1"
        Me.StatusTextBox1.ReadOnly = True
        Me.StatusTextBox1.Size = New System.Drawing.Size(104, 23)
        Me.StatusTextBox1.TabIndex = 30
        '
        'CapacityTextBox
        '
        Me.CapacityTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Memory.Capacity", True))
        Me.CapacityTextBox.Location = New System.Drawing.Point(137, 185)
        Me.CapacityTextBox.Name = "CapacityTextBox"
        Me.CapacityTextBox.ReadOnly = True
        Me.CapacityTextBox.Size = New System.Drawing.Size(100, 23)
        Me.CapacityTextBox.TabIndex = 21
        '
        'FreeTextBox
        '
        Me.FreeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Memory.Free", True))
        Me.FreeTextBox.Location = New System.Drawing.Point(137, 214)
        Me.FreeTextBox.Name = "FreeTextBox"
        Me.FreeTextBox.ReadOnly = True
        Me.FreeTextBox.Size = New System.Drawing.Size(100, 23)
        Me.FreeTextBox.TabIndex = 23
        '
        'FreePercentageTextBox
        '
        Me.FreePercentageTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Memory.FreePercentage", True))
        Me.FreePercentageTextBox.Location = New System.Drawing.Point(137, 243)
        Me.FreePercentageTextBox.Name = "FreePercentageTextBox"
        Me.FreePercentageTextBox.ReadOnly = True
        Me.FreePercentageTextBox.Size = New System.Drawing.Size(100, 23)
        Me.FreePercentageTextBox.TabIndex = 25
        '
        'DeviceStatusTextBox
        '
        Me.DeviceStatusTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "DeviceStatus", True))
        Me.DeviceStatusTextBox.Location = New System.Drawing.Point(137, 38)
        Me.DeviceStatusTextBox.Name = "DeviceStatusTextBox"
        Me.DeviceStatusTextBox.ReadOnly = True
        Me.DeviceStatusTextBox.Size = New System.Drawing.Size(100, 23)
        Me.DeviceStatusTextBox.TabIndex = 14
        '
        'ExportRemoveStatusTextBox
        '
        Me.ExportRemoveStatusTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "ExportRemoveStatus", True))
        Me.ExportRemoveStatusTextBox.Location = New System.Drawing.Point(137, 67)
        Me.ExportRemoveStatusTextBox.Name = "ExportRemoveStatusTextBox"
        Me.ExportRemoveStatusTextBox.ReadOnly = True
        Me.ExportRemoveStatusTextBox.Size = New System.Drawing.Size(100, 23)
        Me.ExportRemoveStatusTextBox.TabIndex = 16
        '
        'FillStatusTextBox
        '
        Me.FillStatusTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "FillStatus", True))
        Me.FillStatusTextBox.Location = New System.Drawing.Point(137, 96)
        Me.FillStatusTextBox.Name = "FillStatusTextBox"
        Me.FillStatusTextBox.ReadOnly = True
        Me.FillStatusTextBox.Size = New System.Drawing.Size(100, 23)
        Me.FillStatusTextBox.TabIndex = 18
        '
        'StatusTextBox
        '
        Me.StatusTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "Status", True))
        Me.StatusTextBox.Location = New System.Drawing.Point(137, 125)
        Me.StatusTextBox.Name = "StatusTextBox"
        Me.StatusTextBox.ReadOnly = True
        Me.StatusTextBox.Size = New System.Drawing.Size(100, 23)
        Me.StatusTextBox.TabIndex = 20
        '
        'LblClientID
        '
        Me.LblClientID.AutoSize = True
        Me.LblClientID.Location = New System.Drawing.Point(792, 41)
        Me.LblClientID.Name = "LblClientID"
        Me.LblClientID.Size = New System.Drawing.Size(124, 15)
        Me.LblClientID.TabIndex = 11
        Me.LblClientID.Text = "Registrierte Client-IDs:"
        '
        'LsbClientID
        '
        Me.LsbClientID.FormattingEnabled = True
        Me.LsbClientID.ItemHeight = 15
        Me.LsbClientID.Location = New System.Drawing.Point(920, 41)
        Me.LsbClientID.Name = "LsbClientID"
        Me.LsbClientID.Size = New System.Drawing.Size(246, 94)
        Me.LsbClientID.TabIndex = 10
        '
        'BtnGetDeviceStatus
        '
        Me.BtnGetDeviceStatus.Location = New System.Drawing.Point(3, 4)
        Me.BtnGetDeviceStatus.Name = "BtnGetDeviceStatus"
        Me.BtnGetDeviceStatus.Size = New System.Drawing.Size(150, 23)
        Me.BtnGetDeviceStatus.TabIndex = 3
        Me.BtnGetDeviceStatus.Text = "Status-Informationen"
        Me.BtnGetDeviceStatus.UseVisualStyleBackColor = True
        '
        'TabSetup
        '
        Me.TabSetup.Controls.Add(Me.chkSSLSecure)
        Me.TabSetup.Controls.Add(Me.DgvTSEIP)
        Me.TabSetup.Controls.Add(Me.BtnSaveConfig)
        Me.TabSetup.Location = New System.Drawing.Point(4, 24)
        Me.TabSetup.Name = "TabSetup"
        Me.TabSetup.Size = New System.Drawing.Size(1236, 575)
        Me.TabSetup.TabIndex = 4
        Me.TabSetup.Text = "Programm einrichten"
        Me.TabSetup.UseVisualStyleBackColor = True
        '
        'chkSSLSecure
        '
        Me.chkSSLSecure.AutoSize = True
        Me.chkSSLSecure.Location = New System.Drawing.Point(9, 250)
        Me.chkSSLSecure.Name = "chkSSLSecure"
        Me.chkSSLSecure.Size = New System.Drawing.Size(262, 19)
        Me.chkSSLSecure.TabIndex = 7
        Me.chkSSLSecure.Text = "Verschlüsselte Datenübertragung Webservice"
        Me.chkSSLSecure.UseVisualStyleBackColor = True
        '
        'DgvTSEIP
        '
        Me.DgvTSEIP.AllowUserToAddRows = False
        Me.DgvTSEIP.AllowUserToDeleteRows = False
        Me.DgvTSEIP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTSEIP.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TSERemoteFirma, Me.TSERemoteIP, Me.TSERemotePort})
        Me.DgvTSEIP.Location = New System.Drawing.Point(8, 13)
        Me.DgvTSEIP.MultiSelect = False
        Me.DgvTSEIP.Name = "DgvTSEIP"
        Me.DgvTSEIP.RowHeadersVisible = False
        Me.DgvTSEIP.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DgvTSEIP.Size = New System.Drawing.Size(270, 230)
        Me.DgvTSEIP.TabIndex = 6
        '
        'TSERemoteFirma
        '
        Me.TSERemoteFirma.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TSERemoteFirma.Frozen = True
        Me.TSERemoteFirma.HeaderText = "Firma"
        Me.TSERemoteFirma.MaxInputLength = 2
        Me.TSERemoteFirma.Name = "TSERemoteFirma"
        Me.TSERemoteFirma.ReadOnly = True
        Me.TSERemoteFirma.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TSERemoteFirma.Width = 60
        '
        'TSERemoteIP
        '
        Me.TSERemoteIP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TSERemoteIP.Frozen = True
        Me.TSERemoteIP.HeaderText = "IP-Adresse/-Name"
        Me.TSERemoteIP.Name = "TSERemoteIP"
        Me.TSERemoteIP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TSERemoteIP.Width = 130
        '
        'TSERemotePort
        '
        Me.TSERemotePort.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TSERemotePort.Frozen = True
        Me.TSERemotePort.HeaderText = "Port"
        Me.TSERemotePort.MaxInputLength = 5
        Me.TSERemotePort.Name = "TSERemotePort"
        Me.TSERemotePort.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TSERemotePort.Width = 60
        '
        'BtnSaveConfig
        '
        Me.BtnSaveConfig.Enabled = False
        Me.BtnSaveConfig.Location = New System.Drawing.Point(291, 13)
        Me.BtnSaveConfig.Name = "BtnSaveConfig"
        Me.BtnSaveConfig.Size = New System.Drawing.Size(75, 23)
        Me.BtnSaveConfig.TabIndex = 4
        Me.BtnSaveConfig.Text = "Speichern"
        Me.BtnSaveConfig.UseVisualStyleBackColor = True
        '
        'TabInit
        '
        Me.TabInit.Controls.Add(Me.ChangePasswordTimeAdminPanel)
        Me.TabInit.Controls.Add(Me.ChangePasswordAdminPanel)
        Me.TabInit.Controls.Add(Me.RegisterClientIDPanel)
        Me.TabInit.Controls.Add(Me.DeInitializePanel)
        Me.TabInit.Controls.Add(Me.InitializePanel)
        Me.TabInit.Controls.Add(Me.RestoreFactorySettingsPanel)
        Me.TabInit.Location = New System.Drawing.Point(4, 24)
        Me.TabInit.Name = "TabInit"
        Me.TabInit.Padding = New System.Windows.Forms.Padding(3)
        Me.TabInit.Size = New System.Drawing.Size(1236, 575)
        Me.TabInit.TabIndex = 0
        Me.TabInit.Text = "Initialisierung"
        Me.TabInit.UseVisualStyleBackColor = True
        '
        'ChangePasswordTimeAdminPanel
        '
        Me.ChangePasswordTimeAdminPanel.AutoScroll = True
        Me.ChangePasswordTimeAdminPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.TxtPasswordTimeAdminStatus)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.LblPasswordTimeAdminStatus)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.BtnShowRepTimeAdminPW)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.LblRepPasswordTimeAdmin)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.TxtRepPasswordTimeAdmin)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.BtnShowNewTimeAdminPW)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.LblNewPasswordTimeAdmin)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.TxtNewPasswordTimeAdmin)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.BtnShowOldTimeAdminPW)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.LblOldPasswordTimeAdmin)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.TxtOldPasswordTimeAdmin)
        Me.ChangePasswordTimeAdminPanel.Controls.Add(Me.BtnChangePasswordTimeAdmin)
        Me.ChangePasswordTimeAdminPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChangePasswordTimeAdminPanel.Location = New System.Drawing.Point(3, 458)
        Me.ChangePasswordTimeAdminPanel.Name = "ChangePasswordTimeAdminPanel"
        Me.ChangePasswordTimeAdminPanel.Size = New System.Drawing.Size(1230, 80)
        Me.ChangePasswordTimeAdminPanel.TabIndex = 3
        '
        'TxtPasswordTimeAdminStatus
        '
        Me.TxtPasswordTimeAdminStatus.Location = New System.Drawing.Point(344, 34)
        Me.TxtPasswordTimeAdminStatus.Name = "TxtPasswordTimeAdminStatus"
        Me.TxtPasswordTimeAdminStatus.ReadOnly = True
        Me.TxtPasswordTimeAdminStatus.Size = New System.Drawing.Size(60, 23)
        Me.TxtPasswordTimeAdminStatus.TabIndex = 20
        '
        'LblPasswordTimeAdminStatus
        '
        Me.LblPasswordTimeAdminStatus.AutoSize = True
        Me.LblPasswordTimeAdminStatus.Location = New System.Drawing.Point(245, 38)
        Me.LblPasswordTimeAdminStatus.Name = "LblPasswordTimeAdminStatus"
        Me.LblPasswordTimeAdminStatus.Size = New System.Drawing.Size(42, 15)
        Me.LblPasswordTimeAdminStatus.TabIndex = 19
        Me.LblPasswordTimeAdminStatus.Text = "Status:"
        '
        'BtnShowRepTimeAdminPW
        '
        Me.BtnShowRepTimeAdminPW.Image = CType(resources.GetObject("BtnShowRepTimeAdminPW.Image"), System.Drawing.Image)
        Me.BtnShowRepTimeAdminPW.Location = New System.Drawing.Point(780, 7)
        Me.BtnShowRepTimeAdminPW.Name = "BtnShowRepTimeAdminPW"
        Me.BtnShowRepTimeAdminPW.Size = New System.Drawing.Size(23, 23)
        Me.BtnShowRepTimeAdminPW.TabIndex = 14
        Me.BtnShowRepTimeAdminPW.UseVisualStyleBackColor = True
        '
        'LblRepPasswordTimeAdmin
        '
        Me.LblRepPasswordTimeAdmin.AutoSize = True
        Me.LblRepPasswordTimeAdmin.Location = New System.Drawing.Point(492, 10)
        Me.LblRepPasswordTimeAdmin.Name = "LblRepPasswordTimeAdmin"
        Me.LblRepPasswordTimeAdmin.Size = New System.Drawing.Size(161, 15)
        Me.LblRepPasswordTimeAdmin.TabIndex = 13
        Me.LblRepPasswordTimeAdmin.Text = "Neues Passwort wiederholen:"
        '
        'TxtRepPasswordTimeAdmin
        '
        Me.TxtRepPasswordTimeAdmin.Location = New System.Drawing.Point(659, 7)
        Me.TxtRepPasswordTimeAdmin.Name = "TxtRepPasswordTimeAdmin"
        Me.TxtRepPasswordTimeAdmin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtRepPasswordTimeAdmin.Size = New System.Drawing.Size(120, 23)
        Me.TxtRepPasswordTimeAdmin.TabIndex = 12
        '
        'BtnShowNewTimeAdminPW
        '
        Me.BtnShowNewTimeAdminPW.Image = CType(resources.GetObject("BtnShowNewTimeAdminPW.Image"), System.Drawing.Image)
        Me.BtnShowNewTimeAdminPW.Location = New System.Drawing.Point(464, 5)
        Me.BtnShowNewTimeAdminPW.Name = "BtnShowNewTimeAdminPW"
        Me.BtnShowNewTimeAdminPW.Size = New System.Drawing.Size(23, 23)
        Me.BtnShowNewTimeAdminPW.TabIndex = 11
        Me.BtnShowNewTimeAdminPW.UseVisualStyleBackColor = True
        '
        'LblNewPasswordTimeAdmin
        '
        Me.LblNewPasswordTimeAdmin.AutoSize = True
        Me.LblNewPasswordTimeAdmin.Location = New System.Drawing.Point(245, 10)
        Me.LblNewPasswordTimeAdmin.Name = "LblNewPasswordTimeAdmin"
        Me.LblNewPasswordTimeAdmin.Size = New System.Drawing.Size(93, 15)
        Me.LblNewPasswordTimeAdmin.TabIndex = 10
        Me.LblNewPasswordTimeAdmin.Text = "Neues Passwort:"
        '
        'TxtNewPasswordTimeAdmin
        '
        Me.TxtNewPasswordTimeAdmin.Location = New System.Drawing.Point(344, 5)
        Me.TxtNewPasswordTimeAdmin.Name = "TxtNewPasswordTimeAdmin"
        Me.TxtNewPasswordTimeAdmin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtNewPasswordTimeAdmin.Size = New System.Drawing.Size(120, 23)
        Me.TxtNewPasswordTimeAdmin.TabIndex = 9
        '
        'BtnShowOldTimeAdminPW
        '
        Me.BtnShowOldTimeAdminPW.Image = CType(resources.GetObject("BtnShowOldTimeAdminPW.Image"), System.Drawing.Image)
        Me.BtnShowOldTimeAdminPW.Location = New System.Drawing.Point(217, 5)
        Me.BtnShowOldTimeAdminPW.Name = "BtnShowOldTimeAdminPW"
        Me.BtnShowOldTimeAdminPW.Size = New System.Drawing.Size(23, 23)
        Me.BtnShowOldTimeAdminPW.TabIndex = 8
        Me.BtnShowOldTimeAdminPW.UseVisualStyleBackColor = True
        '
        'LblOldPasswordTimeAdmin
        '
        Me.LblOldPasswordTimeAdmin.AutoSize = True
        Me.LblOldPasswordTimeAdmin.Location = New System.Drawing.Point(5, 10)
        Me.LblOldPasswordTimeAdmin.Name = "LblOldPasswordTimeAdmin"
        Me.LblOldPasswordTimeAdmin.Size = New System.Drawing.Size(86, 15)
        Me.LblOldPasswordTimeAdmin.TabIndex = 7
        Me.LblOldPasswordTimeAdmin.Text = "Altes Passwort:"
        '
        'TxtOldPasswordTimeAdmin
        '
        Me.TxtOldPasswordTimeAdmin.Location = New System.Drawing.Point(97, 5)
        Me.TxtOldPasswordTimeAdmin.Name = "TxtOldPasswordTimeAdmin"
        Me.TxtOldPasswordTimeAdmin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtOldPasswordTimeAdmin.Size = New System.Drawing.Size(120, 23)
        Me.TxtOldPasswordTimeAdmin.TabIndex = 6
        '
        'BtnChangePasswordTimeAdmin
        '
        Me.BtnChangePasswordTimeAdmin.Location = New System.Drawing.Point(3, 34)
        Me.BtnChangePasswordTimeAdmin.Name = "BtnChangePasswordTimeAdmin"
        Me.BtnChangePasswordTimeAdmin.Size = New System.Drawing.Size(212, 23)
        Me.BtnChangePasswordTimeAdmin.TabIndex = 5
        Me.BtnChangePasswordTimeAdmin.Text = "Time-Admin-Passwort ändern"
        Me.BtnChangePasswordTimeAdmin.UseVisualStyleBackColor = True
        '
        'ChangePasswordAdminPanel
        '
        Me.ChangePasswordAdminPanel.AutoScroll = True
        Me.ChangePasswordAdminPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ChangePasswordAdminPanel.Controls.Add(Me.TxtPasswordAdminStatus)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.LblPasswordAdminStatus)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.BtnShowRepAdminPW)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.LblRepPasswordAdmin)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.TxtRepPasswordAdmin)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.BtnShowNewAdminPW)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.LblNewPasswordAdmin)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.TxtNewPasswordAdmin)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.BtnShowOldAdminPW)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.LblOldPasswordAdmin)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.TxtOldPasswordAdmin)
        Me.ChangePasswordAdminPanel.Controls.Add(Me.BtnChangePasswordAdmin)
        Me.ChangePasswordAdminPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChangePasswordAdminPanel.Location = New System.Drawing.Point(3, 378)
        Me.ChangePasswordAdminPanel.Name = "ChangePasswordAdminPanel"
        Me.ChangePasswordAdminPanel.Size = New System.Drawing.Size(1230, 80)
        Me.ChangePasswordAdminPanel.TabIndex = 1
        '
        'TxtPasswordAdminStatus
        '
        Me.TxtPasswordAdminStatus.Location = New System.Drawing.Point(343, 34)
        Me.TxtPasswordAdminStatus.Name = "TxtPasswordAdminStatus"
        Me.TxtPasswordAdminStatus.ReadOnly = True
        Me.TxtPasswordAdminStatus.Size = New System.Drawing.Size(60, 23)
        Me.TxtPasswordAdminStatus.TabIndex = 16
        '
        'LblPasswordAdminStatus
        '
        Me.LblPasswordAdminStatus.AutoSize = True
        Me.LblPasswordAdminStatus.Location = New System.Drawing.Point(244, 38)
        Me.LblPasswordAdminStatus.Name = "LblPasswordAdminStatus"
        Me.LblPasswordAdminStatus.Size = New System.Drawing.Size(42, 15)
        Me.LblPasswordAdminStatus.TabIndex = 15
        Me.LblPasswordAdminStatus.Text = "Status:"
        '
        'BtnShowRepAdminPW
        '
        Me.BtnShowRepAdminPW.Image = CType(resources.GetObject("BtnShowRepAdminPW.Image"), System.Drawing.Image)
        Me.BtnShowRepAdminPW.Location = New System.Drawing.Point(780, 7)
        Me.BtnShowRepAdminPW.Name = "BtnShowRepAdminPW"
        Me.BtnShowRepAdminPW.Size = New System.Drawing.Size(23, 23)
        Me.BtnShowRepAdminPW.TabIndex = 14
        Me.BtnShowRepAdminPW.UseVisualStyleBackColor = True
        '
        'LblRepPasswordAdmin
        '
        Me.LblRepPasswordAdmin.AutoSize = True
        Me.LblRepPasswordAdmin.Location = New System.Drawing.Point(492, 10)
        Me.LblRepPasswordAdmin.Name = "LblRepPasswordAdmin"
        Me.LblRepPasswordAdmin.Size = New System.Drawing.Size(161, 15)
        Me.LblRepPasswordAdmin.TabIndex = 13
        Me.LblRepPasswordAdmin.Text = "Neues Passwort wiederholen:"
        '
        'TxtRepPasswordAdmin
        '
        Me.TxtRepPasswordAdmin.Location = New System.Drawing.Point(659, 7)
        Me.TxtRepPasswordAdmin.Name = "TxtRepPasswordAdmin"
        Me.TxtRepPasswordAdmin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtRepPasswordAdmin.Size = New System.Drawing.Size(120, 23)
        Me.TxtRepPasswordAdmin.TabIndex = 12
        '
        'BtnShowNewAdminPW
        '
        Me.BtnShowNewAdminPW.Image = CType(resources.GetObject("BtnShowNewAdminPW.Image"), System.Drawing.Image)
        Me.BtnShowNewAdminPW.Location = New System.Drawing.Point(464, 5)
        Me.BtnShowNewAdminPW.Name = "BtnShowNewAdminPW"
        Me.BtnShowNewAdminPW.Size = New System.Drawing.Size(23, 23)
        Me.BtnShowNewAdminPW.TabIndex = 11
        Me.BtnShowNewAdminPW.UseVisualStyleBackColor = True
        '
        'LblNewPasswordAdmin
        '
        Me.LblNewPasswordAdmin.AutoSize = True
        Me.LblNewPasswordAdmin.Location = New System.Drawing.Point(245, 10)
        Me.LblNewPasswordAdmin.Name = "LblNewPasswordAdmin"
        Me.LblNewPasswordAdmin.Size = New System.Drawing.Size(93, 15)
        Me.LblNewPasswordAdmin.TabIndex = 10
        Me.LblNewPasswordAdmin.Text = "Neues Passwort:"
        '
        'TxtNewPasswordAdmin
        '
        Me.TxtNewPasswordAdmin.Location = New System.Drawing.Point(344, 5)
        Me.TxtNewPasswordAdmin.Name = "TxtNewPasswordAdmin"
        Me.TxtNewPasswordAdmin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtNewPasswordAdmin.Size = New System.Drawing.Size(120, 23)
        Me.TxtNewPasswordAdmin.TabIndex = 9
        '
        'BtnShowOldAdminPW
        '
        Me.BtnShowOldAdminPW.Image = CType(resources.GetObject("BtnShowOldAdminPW.Image"), System.Drawing.Image)
        Me.BtnShowOldAdminPW.Location = New System.Drawing.Point(217, 5)
        Me.BtnShowOldAdminPW.Name = "BtnShowOldAdminPW"
        Me.BtnShowOldAdminPW.Size = New System.Drawing.Size(23, 23)
        Me.BtnShowOldAdminPW.TabIndex = 8
        Me.BtnShowOldAdminPW.UseVisualStyleBackColor = True
        '
        'LblOldPasswordAdmin
        '
        Me.LblOldPasswordAdmin.AutoSize = True
        Me.LblOldPasswordAdmin.Location = New System.Drawing.Point(5, 10)
        Me.LblOldPasswordAdmin.Name = "LblOldPasswordAdmin"
        Me.LblOldPasswordAdmin.Size = New System.Drawing.Size(86, 15)
        Me.LblOldPasswordAdmin.TabIndex = 7
        Me.LblOldPasswordAdmin.Text = "Altes Passwort:"
        '
        'TxtOldPasswordAdmin
        '
        Me.TxtOldPasswordAdmin.Location = New System.Drawing.Point(97, 5)
        Me.TxtOldPasswordAdmin.Name = "TxtOldPasswordAdmin"
        Me.TxtOldPasswordAdmin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtOldPasswordAdmin.Size = New System.Drawing.Size(120, 23)
        Me.TxtOldPasswordAdmin.TabIndex = 6
        '
        'BtnChangePasswordAdmin
        '
        Me.BtnChangePasswordAdmin.Location = New System.Drawing.Point(2, 34)
        Me.BtnChangePasswordAdmin.Name = "BtnChangePasswordAdmin"
        Me.BtnChangePasswordAdmin.Size = New System.Drawing.Size(212, 23)
        Me.BtnChangePasswordAdmin.TabIndex = 5
        Me.BtnChangePasswordAdmin.Text = "Admin-Passwort ändern"
        Me.BtnChangePasswordAdmin.UseVisualStyleBackColor = True
        '
        'RegisterClientIDPanel
        '
        Me.RegisterClientIDPanel.AutoScroll = True
        Me.RegisterClientIDPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RegisterClientIDPanel.Controls.Add(Me.TxtDeregisterClientIDStatus)
        Me.RegisterClientIDPanel.Controls.Add(Me.LblDeregisterClientIDStatus)
        Me.RegisterClientIDPanel.Controls.Add(Me.BtnDeregisterClientID)
        Me.RegisterClientIDPanel.Controls.Add(Me.TxtRegisterClientIDStatus)
        Me.RegisterClientIDPanel.Controls.Add(Me.LblRegisterClientIDStatus)
        Me.RegisterClientIDPanel.Controls.Add(Me.TxtSetDefaultClientIDStatus)
        Me.RegisterClientIDPanel.Controls.Add(Me.LblSetDefaultClientIDStatus)
        Me.RegisterClientIDPanel.Controls.Add(Me.BtnSetDefaultClientID)
        Me.RegisterClientIDPanel.Controls.Add(Me.TxtDefaultClientID)
        Me.RegisterClientIDPanel.Controls.Add(Me.DgvClientID)
        Me.RegisterClientIDPanel.Controls.Add(Me.BtnRegisterClientID)
        Me.RegisterClientIDPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.RegisterClientIDPanel.Location = New System.Drawing.Point(3, 243)
        Me.RegisterClientIDPanel.Name = "RegisterClientIDPanel"
        Me.RegisterClientIDPanel.Size = New System.Drawing.Size(1230, 135)
        Me.RegisterClientIDPanel.TabIndex = 4
        '
        'TxtDeregisterClientIDStatus
        '
        Me.TxtDeregisterClientIDStatus.Location = New System.Drawing.Point(855, 94)
        Me.TxtDeregisterClientIDStatus.Name = "TxtDeregisterClientIDStatus"
        Me.TxtDeregisterClientIDStatus.ReadOnly = True
        Me.TxtDeregisterClientIDStatus.Size = New System.Drawing.Size(60, 23)
        Me.TxtDeregisterClientIDStatus.TabIndex = 28
        '
        'LblDeregisterClientIDStatus
        '
        Me.LblDeregisterClientIDStatus.AutoSize = True
        Me.LblDeregisterClientIDStatus.Location = New System.Drawing.Point(703, 98)
        Me.LblDeregisterClientIDStatus.Name = "LblDeregisterClientIDStatus"
        Me.LblDeregisterClientIDStatus.Size = New System.Drawing.Size(42, 15)
        Me.LblDeregisterClientIDStatus.TabIndex = 27
        Me.LblDeregisterClientIDStatus.Text = "Status:"
        '
        'BtnDeregisterClientID
        '
        Me.BtnDeregisterClientID.Location = New System.Drawing.Point(703, 65)
        Me.BtnDeregisterClientID.Name = "BtnDeregisterClientID"
        Me.BtnDeregisterClientID.Size = New System.Drawing.Size(212, 23)
        Me.BtnDeregisterClientID.TabIndex = 26
        Me.BtnDeregisterClientID.Text = "Selektierte Client-ID deregistrieren"
        Me.BtnDeregisterClientID.UseVisualStyleBackColor = True
        '
        'TxtRegisterClientIDStatus
        '
        Me.TxtRegisterClientIDStatus.Location = New System.Drawing.Point(855, 36)
        Me.TxtRegisterClientIDStatus.Name = "TxtRegisterClientIDStatus"
        Me.TxtRegisterClientIDStatus.ReadOnly = True
        Me.TxtRegisterClientIDStatus.Size = New System.Drawing.Size(60, 23)
        Me.TxtRegisterClientIDStatus.TabIndex = 22
        '
        'LblRegisterClientIDStatus
        '
        Me.LblRegisterClientIDStatus.AutoSize = True
        Me.LblRegisterClientIDStatus.Location = New System.Drawing.Point(703, 40)
        Me.LblRegisterClientIDStatus.Name = "LblRegisterClientIDStatus"
        Me.LblRegisterClientIDStatus.Size = New System.Drawing.Size(42, 15)
        Me.LblRegisterClientIDStatus.TabIndex = 21
        Me.LblRegisterClientIDStatus.Text = "Status:"
        '
        'TxtSetDefaultClientIDStatus
        '
        Me.TxtSetDefaultClientIDStatus.Location = New System.Drawing.Point(366, 36)
        Me.TxtSetDefaultClientIDStatus.Name = "TxtSetDefaultClientIDStatus"
        Me.TxtSetDefaultClientIDStatus.ReadOnly = True
        Me.TxtSetDefaultClientIDStatus.Size = New System.Drawing.Size(60, 23)
        Me.TxtSetDefaultClientIDStatus.TabIndex = 20
        '
        'LblSetDefaultClientIDStatus
        '
        Me.LblSetDefaultClientIDStatus.AutoSize = True
        Me.LblSetDefaultClientIDStatus.Location = New System.Drawing.Point(211, 39)
        Me.LblSetDefaultClientIDStatus.Name = "LblSetDefaultClientIDStatus"
        Me.LblSetDefaultClientIDStatus.Size = New System.Drawing.Size(42, 15)
        Me.LblSetDefaultClientIDStatus.TabIndex = 19
        Me.LblSetDefaultClientIDStatus.Text = "Status:"
        '
        'BtnSetDefaultClientID
        '
        Me.BtnSetDefaultClientID.Location = New System.Drawing.Point(214, 7)
        Me.BtnSetDefaultClientID.Name = "BtnSetDefaultClientID"
        Me.BtnSetDefaultClientID.Size = New System.Drawing.Size(212, 23)
        Me.BtnSetDefaultClientID.TabIndex = 8
        Me.BtnSetDefaultClientID.Text = "Default Client-ID setzen"
        Me.BtnSetDefaultClientID.UseVisualStyleBackColor = True
        '
        'TxtDefaultClientID
        '
        Me.TxtDefaultClientID.Location = New System.Drawing.Point(8, 7)
        Me.TxtDefaultClientID.MaxLength = 30
        Me.TxtDefaultClientID.Name = "TxtDefaultClientID"
        Me.TxtDefaultClientID.Size = New System.Drawing.Size(200, 23)
        Me.TxtDefaultClientID.TabIndex = 7
        '
        'DgvClientID
        '
        Me.DgvClientID.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvClientID.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ClientID})
        Me.DgvClientID.Location = New System.Drawing.Point(432, 5)
        Me.DgvClientID.MultiSelect = False
        Me.DgvClientID.Name = "DgvClientID"
        Me.DgvClientID.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvClientID.Size = New System.Drawing.Size(265, 123)
        Me.DgvClientID.TabIndex = 6
        '
        'ClientID
        '
        Me.ClientID.HeaderText = "ClientID (Kassen-Nr.)"
        Me.ClientID.MaxInputLength = 30
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Width = 200
        '
        'BtnRegisterClientID
        '
        Me.BtnRegisterClientID.Location = New System.Drawing.Point(703, 7)
        Me.BtnRegisterClientID.Name = "BtnRegisterClientID"
        Me.BtnRegisterClientID.Size = New System.Drawing.Size(212, 23)
        Me.BtnRegisterClientID.TabIndex = 5
        Me.BtnRegisterClientID.Text = "Client-IDs registrieren"
        Me.BtnRegisterClientID.UseVisualStyleBackColor = True
        '
        'DeInitializePanel
        '
        Me.DeInitializePanel.AutoScroll = True
        Me.DeInitializePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeInitializePanel.Controls.Add(Me.TxtTSEDeinitializeStatus)
        Me.DeInitializePanel.Controls.Add(Me.LblTSEDeinitializeStatus)
        Me.DeInitializePanel.Controls.Add(Me.BtnDeinitialize)
        Me.DeInitializePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DeInitializePanel.Location = New System.Drawing.Point(3, 163)
        Me.DeInitializePanel.Name = "DeInitializePanel"
        Me.DeInitializePanel.Size = New System.Drawing.Size(1230, 80)
        Me.DeInitializePanel.TabIndex = 6
        '
        'TxtTSEDeinitializeStatus
        '
        Me.TxtTSEDeinitializeStatus.Location = New System.Drawing.Point(156, 35)
        Me.TxtTSEDeinitializeStatus.Name = "TxtTSEDeinitializeStatus"
        Me.TxtTSEDeinitializeStatus.ReadOnly = True
        Me.TxtTSEDeinitializeStatus.Size = New System.Drawing.Size(60, 23)
        Me.TxtTSEDeinitializeStatus.TabIndex = 12
        '
        'LblTSEDeinitializeStatus
        '
        Me.LblTSEDeinitializeStatus.AutoSize = True
        Me.LblTSEDeinitializeStatus.Location = New System.Drawing.Point(6, 38)
        Me.LblTSEDeinitializeStatus.Name = "LblTSEDeinitializeStatus"
        Me.LblTSEDeinitializeStatus.Size = New System.Drawing.Size(42, 15)
        Me.LblTSEDeinitializeStatus.TabIndex = 11
        Me.LblTSEDeinitializeStatus.Text = "Status:"
        '
        'BtnDeinitialize
        '
        Me.BtnDeinitialize.Location = New System.Drawing.Point(4, 6)
        Me.BtnDeinitialize.Name = "BtnDeinitialize"
        Me.BtnDeinitialize.Size = New System.Drawing.Size(212, 23)
        Me.BtnDeinitialize.TabIndex = 6
        Me.BtnDeinitialize.Text = "TSE Deinitialisieren"
        Me.BtnDeinitialize.UseVisualStyleBackColor = True
        '
        'InitializePanel
        '
        Me.InitializePanel.AutoScroll = True
        Me.InitializePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InitializePanel.Controls.Add(Me.TxtMeldungResetOpenTransaction)
        Me.InitializePanel.Controls.Add(Me.TxtResetOpenTransactionStatus)
        Me.InitializePanel.Controls.Add(Me.LblResetOpenTransaction)
        Me.InitializePanel.Controls.Add(Me.BtnResetOpenTransactions)
        Me.InitializePanel.Controls.Add(Me.TxtPerformSelfTestStatus)
        Me.InitializePanel.Controls.Add(Me.LblPerformSelfTest)
        Me.InitializePanel.Controls.Add(Me.BtnPerformSelfTest)
        Me.InitializePanel.Controls.Add(Me.TxtTSEInitializeStatus)
        Me.InitializePanel.Controls.Add(Me.LblTSEInitializeStatus)
        Me.InitializePanel.Controls.Add(Me.BtnInitialize)
        Me.InitializePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.InitializePanel.Location = New System.Drawing.Point(3, 83)
        Me.InitializePanel.Name = "InitializePanel"
        Me.InitializePanel.Size = New System.Drawing.Size(1230, 80)
        Me.InitializePanel.TabIndex = 5
        '
        'TxtMeldungResetOpenTransaction
        '
        Me.TxtMeldungResetOpenTransaction.Location = New System.Drawing.Point(658, 3)
        Me.TxtMeldungResetOpenTransaction.Multiline = True
        Me.TxtMeldungResetOpenTransaction.Name = "TxtMeldungResetOpenTransaction"
        Me.TxtMeldungResetOpenTransaction.ReadOnly = True
        Me.TxtMeldungResetOpenTransaction.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtMeldungResetOpenTransaction.Size = New System.Drawing.Size(418, 65)
        Me.TxtMeldungResetOpenTransaction.TabIndex = 31
        '
        'TxtResetOpenTransactionStatus
        '
        Me.TxtResetOpenTransactionStatus.Location = New System.Drawing.Point(592, 32)
        Me.TxtResetOpenTransactionStatus.Name = "TxtResetOpenTransactionStatus"
        Me.TxtResetOpenTransactionStatus.ReadOnly = True
        Me.TxtResetOpenTransactionStatus.Size = New System.Drawing.Size(60, 23)
        Me.TxtResetOpenTransactionStatus.TabIndex = 30
        '
        'LblResetOpenTransaction
        '
        Me.LblResetOpenTransaction.AutoSize = True
        Me.LblResetOpenTransaction.Location = New System.Drawing.Point(440, 35)
        Me.LblResetOpenTransaction.Name = "LblResetOpenTransaction"
        Me.LblResetOpenTransaction.Size = New System.Drawing.Size(42, 15)
        Me.LblResetOpenTransaction.TabIndex = 29
        Me.LblResetOpenTransaction.Text = "Status:"
        '
        'BtnResetOpenTransactions
        '
        Me.BtnResetOpenTransactions.Location = New System.Drawing.Point(440, 3)
        Me.BtnResetOpenTransactions.Name = "BtnResetOpenTransactions"
        Me.BtnResetOpenTransactions.Size = New System.Drawing.Size(212, 23)
        Me.BtnResetOpenTransactions.TabIndex = 28
        Me.BtnResetOpenTransactions.Text = "offene Transaktionen schliessen"
        Me.BtnResetOpenTransactions.UseVisualStyleBackColor = True
        '
        'TxtPerformSelfTestStatus
        '
        Me.TxtPerformSelfTestStatus.Location = New System.Drawing.Point(374, 32)
        Me.TxtPerformSelfTestStatus.Name = "TxtPerformSelfTestStatus"
        Me.TxtPerformSelfTestStatus.ReadOnly = True
        Me.TxtPerformSelfTestStatus.Size = New System.Drawing.Size(60, 23)
        Me.TxtPerformSelfTestStatus.TabIndex = 27
        '
        'LblPerformSelfTest
        '
        Me.LblPerformSelfTest.AutoSize = True
        Me.LblPerformSelfTest.Location = New System.Drawing.Point(219, 35)
        Me.LblPerformSelfTest.Name = "LblPerformSelfTest"
        Me.LblPerformSelfTest.Size = New System.Drawing.Size(42, 15)
        Me.LblPerformSelfTest.TabIndex = 26
        Me.LblPerformSelfTest.Text = "Status:"
        '
        'BtnPerformSelfTest
        '
        Me.BtnPerformSelfTest.Location = New System.Drawing.Point(222, 3)
        Me.BtnPerformSelfTest.Name = "BtnPerformSelfTest"
        Me.BtnPerformSelfTest.Size = New System.Drawing.Size(212, 23)
        Me.BtnPerformSelfTest.TabIndex = 13
        Me.BtnPerformSelfTest.Text = "TSE Selbsttest durchführen"
        Me.BtnPerformSelfTest.UseVisualStyleBackColor = True
        '
        'TxtTSEInitializeStatus
        '
        Me.TxtTSEInitializeStatus.Location = New System.Drawing.Point(156, 32)
        Me.TxtTSEInitializeStatus.Name = "TxtTSEInitializeStatus"
        Me.TxtTSEInitializeStatus.ReadOnly = True
        Me.TxtTSEInitializeStatus.Size = New System.Drawing.Size(60, 23)
        Me.TxtTSEInitializeStatus.TabIndex = 12
        '
        'LblTSEInitializeStatus
        '
        Me.LblTSEInitializeStatus.AutoSize = True
        Me.LblTSEInitializeStatus.Location = New System.Drawing.Point(6, 35)
        Me.LblTSEInitializeStatus.Name = "LblTSEInitializeStatus"
        Me.LblTSEInitializeStatus.Size = New System.Drawing.Size(42, 15)
        Me.LblTSEInitializeStatus.TabIndex = 11
        Me.LblTSEInitializeStatus.Text = "Status:"
        '
        'BtnInitialize
        '
        Me.BtnInitialize.Location = New System.Drawing.Point(4, 3)
        Me.BtnInitialize.Name = "BtnInitialize"
        Me.BtnInitialize.Size = New System.Drawing.Size(212, 23)
        Me.BtnInitialize.TabIndex = 5
        Me.BtnInitialize.Text = "TSE Initialisieren"
        Me.BtnInitialize.UseVisualStyleBackColor = True
        '
        'RestoreFactorySettingsPanel
        '
        Me.RestoreFactorySettingsPanel.AutoScroll = True
        Me.RestoreFactorySettingsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RestoreFactorySettingsPanel.Controls.Add(Me.TxtRestoreFactorySettings)
        Me.RestoreFactorySettingsPanel.Controls.Add(Me.LblRestoreFactorySettings)
        Me.RestoreFactorySettingsPanel.Controls.Add(Me.BtnRestoreFactorySettings)
        Me.RestoreFactorySettingsPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.RestoreFactorySettingsPanel.Location = New System.Drawing.Point(3, 3)
        Me.RestoreFactorySettingsPanel.Name = "RestoreFactorySettingsPanel"
        Me.RestoreFactorySettingsPanel.Size = New System.Drawing.Size(1230, 80)
        Me.RestoreFactorySettingsPanel.TabIndex = 0
        '
        'TxtRestoreFactorySettings
        '
        Me.TxtRestoreFactorySettings.Location = New System.Drawing.Point(155, 32)
        Me.TxtRestoreFactorySettings.Name = "TxtRestoreFactorySettings"
        Me.TxtRestoreFactorySettings.ReadOnly = True
        Me.TxtRestoreFactorySettings.Size = New System.Drawing.Size(60, 23)
        Me.TxtRestoreFactorySettings.TabIndex = 10
        '
        'LblRestoreFactorySettings
        '
        Me.LblRestoreFactorySettings.AutoSize = True
        Me.LblRestoreFactorySettings.Location = New System.Drawing.Point(5, 35)
        Me.LblRestoreFactorySettings.Name = "LblRestoreFactorySettings"
        Me.LblRestoreFactorySettings.Size = New System.Drawing.Size(42, 15)
        Me.LblRestoreFactorySettings.TabIndex = 9
        Me.LblRestoreFactorySettings.Text = "Status:"
        '
        'BtnRestoreFactorySettings
        '
        Me.BtnRestoreFactorySettings.Location = New System.Drawing.Point(3, 3)
        Me.BtnRestoreFactorySettings.Name = "BtnRestoreFactorySettings"
        Me.BtnRestoreFactorySettings.Size = New System.Drawing.Size(212, 23)
        Me.BtnRestoreFactorySettings.TabIndex = 4
        Me.BtnRestoreFactorySettings.Text = "Werkseinstellung zurücksetzen"
        Me.BtnRestoreFactorySettings.UseVisualStyleBackColor = True
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1242, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'JsonLogPanel
        '
        Me.JsonLogPanel.Controls.Add(Me.MeldungenTextBox)
        Me.JsonLogPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.JsonLogPanel.Location = New System.Drawing.Point(0, 794)
        Me.JsonLogPanel.Name = "JsonLogPanel"
        Me.JsonLogPanel.Size = New System.Drawing.Size(1244, 108)
        Me.JsonLogPanel.TabIndex = 2
        '
        'MeldungenTextBox
        '
        Me.MeldungenTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MeldungenTextBox.Location = New System.Drawing.Point(0, 0)
        Me.MeldungenTextBox.Multiline = True
        Me.MeldungenTextBox.Name = "MeldungenTextBox"
        Me.MeldungenTextBox.ReadOnly = True
        Me.MeldungenTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.MeldungenTextBox.Size = New System.Drawing.Size(1244, 108)
        Me.MeldungenTextBox.TabIndex = 0
        '
        'StatusEventPanel
        '
        Me.StatusEventPanel.AutoScroll = True
        Me.StatusEventPanel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.StatusEventPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StatusEventPanel.Controls.Add(Me.Splitter1)
        Me.StatusEventPanel.Controls.Add(Me.TxtSelfTestEndStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblSelfTestEndStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtSelfTestStartStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblSelfTestStartStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtExportRemoveStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblExportRemoveStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtExportDataStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblExportDataStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtExportEndStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblExportEndStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtExportProgressStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblExportProgressStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtExportStartStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblExportStartStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtCertificateStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblCertificateStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtSignatureStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblSignatureStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtMemoryStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblMemoryStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtSelftestStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblSelfTestStatusEvent)
        Me.StatusEventPanel.Controls.Add(Me.TxtDeviceStatusEvent)
        Me.StatusEventPanel.Controls.Add(LblDeviceStatusEvent)
        Me.StatusEventPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusEventPanel.Location = New System.Drawing.Point(0, 700)
        Me.StatusEventPanel.Name = "StatusEventPanel"
        Me.StatusEventPanel.Size = New System.Drawing.Size(1244, 94)
        Me.StatusEventPanel.TabIndex = 3
        '
        'TxtSelfTestEndStatusEvent
        '
        Me.TxtSelfTestEndStatusEvent.Location = New System.Drawing.Point(675, 61)
        Me.TxtSelfTestEndStatusEvent.Name = "TxtSelfTestEndStatusEvent"
        Me.TxtSelfTestEndStatusEvent.ReadOnly = True
        Me.TxtSelfTestEndStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtSelfTestEndStatusEvent.TabIndex = 39
        '
        'TxtSelfTestStartStatusEvent
        '
        Me.TxtSelfTestStartStatusEvent.Location = New System.Drawing.Point(388, 61)
        Me.TxtSelfTestStartStatusEvent.Name = "TxtSelfTestStartStatusEvent"
        Me.TxtSelfTestStartStatusEvent.ReadOnly = True
        Me.TxtSelfTestStartStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtSelfTestStartStatusEvent.TabIndex = 37
        '
        'TxtExportRemoveStatusEvent
        '
        Me.TxtExportRemoveStatusEvent.Location = New System.Drawing.Point(1130, 32)
        Me.TxtExportRemoveStatusEvent.Name = "TxtExportRemoveStatusEvent"
        Me.TxtExportRemoveStatusEvent.ReadOnly = True
        Me.TxtExportRemoveStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtExportRemoveStatusEvent.TabIndex = 35
        '
        'TxtExportDataStatusEvent
        '
        Me.TxtExportDataStatusEvent.Location = New System.Drawing.Point(893, 32)
        Me.TxtExportDataStatusEvent.Name = "TxtExportDataStatusEvent"
        Me.TxtExportDataStatusEvent.ReadOnly = True
        Me.TxtExportDataStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtExportDataStatusEvent.TabIndex = 33
        '
        'TxtExportEndStatusEvent
        '
        Me.TxtExportEndStatusEvent.Location = New System.Drawing.Point(675, 32)
        Me.TxtExportEndStatusEvent.Name = "TxtExportEndStatusEvent"
        Me.TxtExportEndStatusEvent.ReadOnly = True
        Me.TxtExportEndStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtExportEndStatusEvent.TabIndex = 31
        '
        'TxtExportProgressStatusEvent
        '
        Me.TxtExportProgressStatusEvent.Location = New System.Drawing.Point(388, 32)
        Me.TxtExportProgressStatusEvent.Name = "TxtExportProgressStatusEvent"
        Me.TxtExportProgressStatusEvent.ReadOnly = True
        Me.TxtExportProgressStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtExportProgressStatusEvent.TabIndex = 29
        '
        'TxtExportStartStatusEvent
        '
        Me.TxtExportStartStatusEvent.Location = New System.Drawing.Point(114, 32)
        Me.TxtExportStartStatusEvent.Name = "TxtExportStartStatusEvent"
        Me.TxtExportStartStatusEvent.ReadOnly = True
        Me.TxtExportStartStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtExportStartStatusEvent.TabIndex = 27
        '
        'TxtCertificateStatusEvent
        '
        Me.TxtCertificateStatusEvent.Location = New System.Drawing.Point(893, 3)
        Me.TxtCertificateStatusEvent.Name = "TxtCertificateStatusEvent"
        Me.TxtCertificateStatusEvent.ReadOnly = True
        Me.TxtCertificateStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtCertificateStatusEvent.TabIndex = 25
        '
        'TxtSignatureStatusEvent
        '
        Me.TxtSignatureStatusEvent.Location = New System.Drawing.Point(675, 2)
        Me.TxtSignatureStatusEvent.Name = "TxtSignatureStatusEvent"
        Me.TxtSignatureStatusEvent.ReadOnly = True
        Me.TxtSignatureStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtSignatureStatusEvent.TabIndex = 23
        '
        'TxtMemoryStatusEvent
        '
        Me.TxtMemoryStatusEvent.Location = New System.Drawing.Point(388, 3)
        Me.TxtMemoryStatusEvent.Name = "TxtMemoryStatusEvent"
        Me.TxtMemoryStatusEvent.ReadOnly = True
        Me.TxtMemoryStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtMemoryStatusEvent.TabIndex = 21
        '
        'TxtSelftestStatusEvent
        '
        Me.TxtSelftestStatusEvent.Location = New System.Drawing.Point(114, 61)
        Me.TxtSelftestStatusEvent.Name = "TxtSelftestStatusEvent"
        Me.TxtSelftestStatusEvent.ReadOnly = True
        Me.TxtSelftestStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtSelftestStatusEvent.TabIndex = 19
        '
        'TxtDeviceStatusEvent
        '
        Me.TxtDeviceStatusEvent.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.GetDeviceStatusResponseBindingSource, "DeviceStatus", True))
        Me.TxtDeviceStatusEvent.Location = New System.Drawing.Point(114, 3)
        Me.TxtDeviceStatusEvent.Name = "TxtDeviceStatusEvent"
        Me.TxtDeviceStatusEvent.ReadOnly = True
        Me.TxtDeviceStatusEvent.Size = New System.Drawing.Size(100, 23)
        Me.TxtDeviceStatusEvent.TabIndex = 15
        '
        'FirmenPanel
        '
        Me.FirmenPanel.Controls.Add(Me.BtnInfoTSE)
        Me.FirmenPanel.Controls.Add(Me.LbLSelectetFirma)
        Me.FirmenPanel.Controls.Add(Me.DgvFirmen)
        Me.FirmenPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FirmenPanel.Location = New System.Drawing.Point(0, 0)
        Me.FirmenPanel.Name = "FirmenPanel"
        Me.FirmenPanel.Size = New System.Drawing.Size(1244, 97)
        Me.FirmenPanel.TabIndex = 1
        '
        'BtnInfoTSE
        '
        Me.BtnInfoTSE.Location = New System.Drawing.Point(1194, 13)
        Me.BtnInfoTSE.Name = "BtnInfoTSE"
        Me.BtnInfoTSE.Size = New System.Drawing.Size(38, 23)
        Me.BtnInfoTSE.TabIndex = 4
        Me.BtnInfoTSE.Text = "Info"
        Me.BtnInfoTSE.UseVisualStyleBackColor = True
        '
        'LbLSelectetFirma
        '
        Me.LbLSelectetFirma.AutoSize = True
        Me.LbLSelectetFirma.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbLSelectetFirma.Location = New System.Drawing.Point(322, 40)
        Me.LbLSelectetFirma.Name = "LbLSelectetFirma"
        Me.LbLSelectetFirma.Size = New System.Drawing.Size(0, 20)
        Me.LbLSelectetFirma.TabIndex = 3
        '
        'DgvFirmen
        '
        Me.DgvFirmen.AllowUserToAddRows = False
        Me.DgvFirmen.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        Me.DgvFirmen.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvFirmen.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DgvFirmen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvFirmen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Firma, Me.IPAdresse, Me.IPPort})
        Me.DgvFirmen.Location = New System.Drawing.Point(12, 5)
        Me.DgvFirmen.MultiSelect = False
        Me.DgvFirmen.Name = "DgvFirmen"
        Me.DgvFirmen.ReadOnly = True
        Me.DgvFirmen.RowHeadersVisible = False
        Me.DgvFirmen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvFirmen.ShowCellErrors = False
        Me.DgvFirmen.ShowCellToolTips = False
        Me.DgvFirmen.ShowEditingIcon = False
        Me.DgvFirmen.Size = New System.Drawing.Size(270, 89)
        Me.DgvFirmen.TabIndex = 2
        '
        'Firma
        '
        Me.Firma.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Firma.Frozen = True
        Me.Firma.HeaderText = "Firma"
        Me.Firma.Name = "Firma"
        Me.Firma.ReadOnly = True
        Me.Firma.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Firma.Width = 60
        '
        'IPAdresse
        '
        Me.IPAdresse.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.IPAdresse.Frozen = True
        Me.IPAdresse.HeaderText = "IP-Adresse/-Name"
        Me.IPAdresse.Name = "IPAdresse"
        Me.IPAdresse.ReadOnly = True
        Me.IPAdresse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.IPAdresse.Width = 130
        '
        'IPPort
        '
        Me.IPPort.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.IPPort.Frozen = True
        Me.IPPort.HeaderText = "Port"
        Me.IPPort.Name = "IPPort"
        Me.IPPort.ReadOnly = True
        Me.IPPort.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.IPPort.Width = 60
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(152, 48)
        '
        'TsmCtrlAltF1
        '
        Me.TsmCtrlAltF1.Name = "TsmCtrlAltF1"
        Me.TsmCtrlAltF1.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.TsmCtrlAltF1.Size = New System.Drawing.Size(151, 22)
        Me.TsmCtrlAltF1.Text = "1"
        '
        'TsmCtrlAltF2
        '
        Me.TsmCtrlAltF2.Name = "TsmCtrlAltF2"
        Me.TsmCtrlAltF2.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.TsmCtrlAltF2.Size = New System.Drawing.Size(151, 22)
        Me.TsmCtrlAltF2.Text = "2"
        ' Mono registers a shortcut only for an item that has its keys when it is added to the strip.
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsmCtrlAltF1, Me.TsmCtrlAltF2})
        '
        'FrmVerwaltungTSE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1244, 902)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.JsonLogPanel)
        Me.Controls.Add(Me.StatusEventPanel)
        Me.Controls.Add(Me.TabKFZTSE)
        Me.Controls.Add(Me.FirmenPanel)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmVerwaltungTSE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "KFZ3000 Verwaltung TSE"
        Me.TabKFZTSE.ResumeLayout(False)
        Me.TabExport.ResumeLayout(False)
        Me.ExportAllPanel.ResumeLayout(False)
        Me.ExportAllPanel.PerformLayout()
        CType(Me.GetServiceInfoResponseBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabInfo.ResumeLayout(False)
        Me.DeviceInfoPanel.ResumeLayout(False)
        Me.DeviceInfoPanel.PerformLayout()
        CType(Me.GetDeviceInfoResponseBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ServiceInfoPanel.ResumeLayout(False)
        Me.ServiceInfoPanel.PerformLayout()
        Me.WebservicePanel.ResumeLayout(False)
        Me.WebservicePanel.PerformLayout()
        Me.TabInfo_2.ResumeLayout(False)
        Me.GetLimitsPanel.ResumeLayout(False)
        Me.GetLimitsPanel.PerformLayout()
        CType(Me.GetLimitsResponseBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DeviceStatusPanel.ResumeLayout(False)
        Me.DeviceStatusPanel.PerformLayout()
        CType(Me.GetDeviceStatusResponseBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabSetup.ResumeLayout(False)
        Me.TabSetup.PerformLayout()
        CType(Me.DgvTSEIP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabInit.ResumeLayout(False)
        Me.ChangePasswordTimeAdminPanel.ResumeLayout(False)
        Me.ChangePasswordTimeAdminPanel.PerformLayout()
        Me.ChangePasswordAdminPanel.ResumeLayout(False)
        Me.ChangePasswordAdminPanel.PerformLayout()
        Me.RegisterClientIDPanel.ResumeLayout(False)
        Me.RegisterClientIDPanel.PerformLayout()
        CType(Me.DgvClientID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DeInitializePanel.ResumeLayout(False)
        Me.DeInitializePanel.PerformLayout()
        Me.InitializePanel.ResumeLayout(False)
        Me.InitializePanel.PerformLayout()
        Me.RestoreFactorySettingsPanel.ResumeLayout(False)
        Me.RestoreFactorySettingsPanel.PerformLayout()
        Me.JsonLogPanel.ResumeLayout(False)
        Me.JsonLogPanel.PerformLayout()
        Me.StatusEventPanel.ResumeLayout(False)
        Me.StatusEventPanel.PerformLayout()
        Me.FirmenPanel.ResumeLayout(False)
        Me.FirmenPanel.PerformLayout()
        CType(Me.DgvFirmen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
