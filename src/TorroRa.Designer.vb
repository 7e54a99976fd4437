Partial Class TorroRa
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TorroRa))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tsslbLoadInd = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ФайлToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSaveKonfToFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLoadKonfFromFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSaveTarrToFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiLoadTarrFromFile = New System.Windows.Forms.ToolStripMenuItem
        Me.НастройкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmComPort = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmKalibrovka = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRus = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEng = New System.Windows.Forms.ToolStripMenuItem
        Me.ОПрограммеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ВерсияToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.СправкаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.cbResetKonfig = New System.Windows.Forms.CheckBox
        Me.btnProdactionKonfig = New System.Windows.Forms.Button
        Me.rtbTemp = New System.Windows.Forms.RichTextBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.cbPasivSummator = New System.Windows.Forms.CheckBox
        Me.cbAddrSummIgnor = New System.Windows.Forms.CheckBox
        Me.btnKonfig1 = New System.Windows.Forms.Button
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.cbAddrSumm = New System.Windows.Forms.ComboBox
        Me.lbAddrSumm = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btnDownZapis = New System.Windows.Forms.Button
        Me.btnAppZapis = New System.Windows.Forms.Button
        Me.btnDeleteAllZap = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnKalibrTarir = New System.Windows.Forms.Button
        Me.btnDeleteZap = New System.Windows.Forms.Button
        Me.btnAddZapis = New System.Windows.Forms.Button
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.gbCount = New System.Windows.Forms.GroupBox
        Me.btnSaveDataImp = New System.Windows.Forms.Button
        Me.btnReReadImp = New System.Windows.Forms.Button
        Me.btnEreserCounters = New System.Windows.Forms.Button
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.lbWorkObem = New System.Windows.Forms.Label
        Me.lbWorkTime = New System.Windows.Forms.Label
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.lbPodNakrTime = New System.Windows.Forms.Label
        Me.lbPodPeregrTime = New System.Windows.Forms.Label
        Me.lbPodNomTime = New System.Windows.Forms.Label
        Me.lbPodXXTime = New System.Windows.Forms.Label
        Me.lbPodSummTime = New System.Windows.Forms.Label
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.lbPodNakr = New System.Windows.Forms.Label
        Me.lbPodPeregr = New System.Windows.Forms.Label
        Me.lbPodNom = New System.Windows.Forms.Label
        Me.lbPodXX = New System.Windows.Forms.Label
        Me.lbPodSumm = New System.Windows.Forms.Label
        Me.gbImpulsSettings = New System.Windows.Forms.GroupBox
        Me.cbKoefImp = New System.Windows.Forms.GroupBox
        Me.cbPeregrKoef = New System.Windows.Forms.ComboBox
        Me.lbPeregrKoef = New System.Windows.Forms.Label
        Me.cbNominKoef = New System.Windows.Forms.ComboBox
        Me.lbNominKoef = New System.Windows.Forms.Label
        Me.cbXXKoef = New System.Windows.Forms.ComboBox
        Me.lbXXKoef = New System.Windows.Forms.Label
        Me.gbPorogMode = New System.Windows.Forms.GroupBox
        Me.cbDifNakr = New System.Windows.Forms.ComboBox
        Me.lbNakr = New System.Windows.Forms.Label
        Me.cbDifPeregryz = New System.Windows.Forms.ComboBox
        Me.lbPeregr = New System.Windows.Forms.Label
        Me.cbDifXX = New System.Windows.Forms.ComboBox
        Me.lbXX = New System.Windows.Forms.Label
        Me.cbNormImp = New System.Windows.Forms.ComboBox
        Me.lbNormImp = New System.Windows.Forms.Label
        Me.tpKonfig = New System.Windows.Forms.TabPage
        Me.btnSaveData = New System.Windows.Forms.Button
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.cbTipPribora = New System.Windows.Forms.ComboBox
        Me.tbSerNom = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.gbMode = New System.Windows.Forms.GroupBox
        Me.rbSystemWeight = New System.Windows.Forms.RadioButton
        Me.rbSensorsCAN = New System.Windows.Forms.RadioButton
        Me.rbTenzoSensors = New System.Windows.Forms.RadioButton
        Me.rbImpulsSensor = New System.Windows.Forms.RadioButton
        Me.rbChastotnSensor = New System.Windows.Forms.RadioButton
        Me.rbDifference02 = New System.Windows.Forms.RadioButton
        Me.rbDifference01 = New System.Windows.Forms.RadioButton
        Me.rbAnalogSensor = New System.Windows.Forms.RadioButton
        Me.rbSummator1rashod = New System.Windows.Forms.RadioButton
        Me.rbSummator = New System.Windows.Forms.RadioButton
        Me.rbCalibratorDUT = New System.Windows.Forms.RadioButton
        Me.btnReReadAll = New System.Windows.Forms.Button
        Me.gbInterfaces = New System.Windows.Forms.GroupBox
        Me.gbRS485_2_CAN = New System.Windows.Forms.GroupBox
        Me.cbSpeedRS485_2 = New System.Windows.Forms.ComboBox
        Me.lbSpeedRS485_2_CAN = New System.Windows.Forms.Label
        Me.rbCAN = New System.Windows.Forms.RadioButton
        Me.gbProtocolRS485_2_CAN = New System.Windows.Forms.GroupBox
        Me.rbJ1939Protocol = New System.Windows.Forms.RadioButton
        Me.rbModBUSProtocolRS485_2 = New System.Windows.Forms.RadioButton
        Me.rbOmnicmmProtocolRS485_2 = New System.Windows.Forms.RadioButton
        Me.rbKlineProtocolRS485_2 = New System.Windows.Forms.RadioButton
        Me.cbTerminatorRS485_2_CAN = New System.Windows.Forms.CheckBox
        Me.cbPodtuagkaRS485_2_CAN = New System.Windows.Forms.CheckBox
        Me.rbExternalNetworkRS485_2 = New System.Windows.Forms.RadioButton
        Me.rbInternalNetworkRS485_2 = New System.Windows.Forms.RadioButton
        Me.gbRS485_1 = New System.Windows.Forms.GroupBox
        Me.cbSpeedRS485_1 = New System.Windows.Forms.ComboBox
        Me.lbSpeedRS485_1 = New System.Windows.Forms.Label
        Me.gbProtocolRS485_1 = New System.Windows.Forms.GroupBox
        Me.rbModBUSProtocolRS485_1 = New System.Windows.Forms.RadioButton
        Me.rbOmnicommProtocolRS485_1 = New System.Windows.Forms.RadioButton
        Me.rbKlineProtocolRS485_1 = New System.Windows.Forms.RadioButton
        Me.cbTerminatorRS485_1 = New System.Windows.Forms.CheckBox
        Me.cbPodtagkaRS485_1 = New System.Windows.Forms.CheckBox
        Me.rbExternalNetworkRS485_1 = New System.Windows.Forms.RadioButton
        Me.rbInternalNetworkRS485_1 = New System.Windows.Forms.RadioButton
        Me.gbKline = New System.Windows.Forms.GroupBox
        Me.gbProtocolKline = New System.Windows.Forms.GroupBox
        Me.rbModBUSProtocolKline = New System.Windows.Forms.RadioButton
        Me.rbOmnicommProtocolKline = New System.Windows.Forms.RadioButton
        Me.rbKlineProtocolKline = New System.Windows.Forms.RadioButton
        Me.cbSmeschenieAnalog = New System.Windows.Forms.ComboBox
        Me.cbPodtagkaKline = New System.Windows.Forms.CheckBox
        Me.lbSmeschenAnalog = New System.Windows.Forms.Label
        Me.rbChastotnInput = New System.Windows.Forms.RadioButton
        Me.rbImpulsInput = New System.Windows.Forms.RadioButton
        Me.rbAnalogInput = New System.Windows.Forms.RadioButton
        Me.rbExternalNetworkKline = New System.Windows.Forms.RadioButton
        Me.rbInternalNetworkKline = New System.Windows.Forms.RadioButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lbDateKalibr = New System.Windows.Forms.Label
        Me.lbVer4 = New System.Windows.Forms.Label
        Me.lbVer3 = New System.Windows.Forms.Label
        Me.lbVer2 = New System.Windows.Forms.Label
        Me.lbVer1 = New System.Windows.Forms.Label
        Me.lbSerNomer = New System.Windows.Forms.Label
        Me.lbTipPrib = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.btnReReadAllTenzo = New System.Windows.Forms.Button
        Me.btnSaveDataTenzo = New System.Windows.Forms.Button
        Me.gbSetNetWorkAdrTenzo = New System.Windows.Forms.GroupBox
        Me.gbTrailerTenzo = New System.Windows.Forms.GroupBox
        Me.cbSensAdr24Tenzo = New System.Windows.Forms.ComboBox
        Me.lbSens24Tenzo = New System.Windows.Forms.Label
        Me.cbSensAdr22Tenzo = New System.Windows.Forms.ComboBox
        Me.lbSens22Tenzo = New System.Windows.Forms.Label
        Me.cbSensAdr23Tenzo = New System.Windows.Forms.ComboBox
        Me.lbSens23Tenzo = New System.Windows.Forms.Label
        Me.cbSensAdr21Tenzo = New System.Windows.Forms.ComboBox
        Me.lbSens21Tenzo = New System.Windows.Forms.Label
        Me.gbTruckTenzo = New System.Windows.Forms.GroupBox
        Me.cbSensAdr14Tenzo = New System.Windows.Forms.ComboBox
        Me.lbSens14Tenzo = New System.Windows.Forms.Label
        Me.cbSensAdr12Tenzo = New System.Windows.Forms.ComboBox
        Me.lbSens12Tenzo = New System.Windows.Forms.Label
        Me.cbSensAdr13Tenzo = New System.Windows.Forms.ComboBox
        Me.lbSens13Tenzo = New System.Windows.Forms.Label
        Me.cbSensAdr11Tenzo = New System.Windows.Forms.ComboBox
        Me.lbSens11Tenzo = New System.Windows.Forms.Label
        Me.gbCalibrTenzo = New System.Windows.Forms.GroupBox
        Me.tbLoadTenzo = New System.Windows.Forms.TextBox
        Me.btnRefTenzo = New System.Windows.Forms.Button
        Me.btnEmptyTenzo = New System.Windows.Forms.Button
        Me.lbValueTenzo = New System.Windows.Forms.Label
        Me.lbVoltTempTenzo = New System.Windows.Forms.Label
        Me.lbCodADC = New System.Windows.Forms.Label
        Me.lbCalibrTenzo = New System.Windows.Forms.Label
        Me.lbStatusTenzo = New System.Windows.Forms.Label
        Me.rbModeCalibrTenzo = New System.Windows.Forms.RadioButton
        Me.rbModeWorkTenzo = New System.Windows.Forms.RadioButton
        Me.cbAdrSensTenzo = New System.Windows.Forms.ComboBox
        Me.lbAdrCalibrTenzo = New System.Windows.Forms.Label
        Me.gbSetAddrTenzo = New System.Windows.Forms.GroupBox
        Me.btnSetAdrTenzo = New System.Windows.Forms.Button
        Me.cbNewAdrTenzo = New System.Windows.Forms.ComboBox
        Me.cbAdrTenzo = New System.Windows.Forms.ComboBox
        Me.lbNewAdrTenzo = New System.Windows.Forms.Label
        Me.lbAdrSetAdrTenzo = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.btnSaveDataDif = New System.Windows.Forms.Button
        Me.cbMaxLoad = New System.Windows.Forms.ComboBox
        Me.lbMaxNagr = New System.Windows.Forms.Label
        Me.cbAdrDisplayCAN = New System.Windows.Forms.ComboBox
        Me.lbAdrDisplayCAN = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.btnSaveDataWeight = New System.Windows.Forms.Button
        Me.btnReReadWeight = New System.Windows.Forms.Button
        Me.gbSettingsSystemWeight = New System.Windows.Forms.GroupBox
        Me.tbPorogPeregr = New System.Windows.Forms.TextBox
        Me.lbPorogPeregr = New System.Windows.Forms.Label
        Me.gbSettingsLLSProtocol = New System.Windows.Forms.GroupBox
        Me.tbDelay = New System.Windows.Forms.TextBox
        Me.tbPeridGroup = New System.Windows.Forms.TextBox
        Me.lbDelay = New System.Windows.Forms.Label
        Me.lbPeriodGroup = New System.Windows.Forms.Label
        Me.cbAutoVydacha = New System.Windows.Forms.CheckBox
        Me.cbCargoPricep = New System.Windows.Forms.ComboBox
        Me.cbCargo = New System.Windows.Forms.ComboBox
        Me.cbLoadPricep = New System.Windows.Forms.ComboBox
        Me.cbLoadAllFura = New System.Windows.Forms.ComboBox
        Me.cbAxle6 = New System.Windows.Forms.ComboBox
        Me.cbAxle5 = New System.Windows.Forms.ComboBox
        Me.cbAxle4 = New System.Windows.Forms.ComboBox
        Me.cbAxle3 = New System.Windows.Forms.ComboBox
        Me.cbAxle2 = New System.Windows.Forms.ComboBox
        Me.cbAxle1 = New System.Windows.Forms.ComboBox
        Me.lbCargoPricep = New System.Windows.Forms.Label
        Me.lbCargo = New System.Windows.Forms.Label
        Me.lbLoadPricep = New System.Windows.Forms.Label
        Me.lbLoadAllFura = New System.Windows.Forms.Label
        Me.lbAxle6 = New System.Windows.Forms.Label
        Me.lbAxle5 = New System.Windows.Forms.Label
        Me.lbAxle4 = New System.Windows.Forms.Label
        Me.lbAxle3 = New System.Windows.Forms.Label
        Me.lbAxle2 = New System.Windows.Forms.Label
        Me.lbAxle1 = New System.Windows.Forms.Label
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.gbCount.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.gbImpulsSettings.SuspendLayout()
        Me.cbKoefImp.SuspendLayout()
        Me.gbPorogMode.SuspendLayout()
        Me.tpKonfig.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.gbMode.SuspendLayout()
        Me.gbInterfaces.SuspendLayout()
        Me.gbRS485_2_CAN.SuspendLayout()
        Me.gbProtocolRS485_2_CAN.SuspendLayout()
        Me.gbRS485_1.SuspendLayout()
        Me.gbProtocolRS485_1.SuspendLayout()
        Me.gbKline.SuspendLayout()
        Me.gbProtocolKline.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.gbSetNetWorkAdrTenzo.SuspendLayout()
        Me.gbTrailerTenzo.SuspendLayout()
        Me.gbTruckTenzo.SuspendLayout()
        Me.gbCalibrTenzo.SuspendLayout()
        Me.gbSetAddrTenzo.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.gbSettingsSystemWeight.SuspendLayout()
        Me.gbSettingsLLSProtocol.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslbLoadInd})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 456)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(767, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslbLoadInd
        '
        Me.tsslbLoadInd.Name = "tsslbLoadInd"
        Me.tsslbLoadInd.Size = New System.Drawing.Size(106, 17)
        Me.tsslbLoadInd.Text = "Поиск устройства"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ФайлToolStripMenuItem, Me.НастройкиToolStripMenuItem, Me.ОПрограммеToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(767, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ФайлToolStripMenuItem
        '
        Me.ФайлToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSaveKonfToFile, Me.tsmiLoadKonfFromFile, Me.tsmiSaveTarrToFile, Me.tsmiLoadTarrFromFile})
        Me.ФайлToolStripMenuItem.Name = "ФайлToolStripMenuItem"
        Me.ФайлToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ФайлToolStripMenuItem.Text = "Файл"
        '
        'tsmiSaveKonfToFile
        '
        Me.tsmiSaveKonfToFile.Name = "tsmiSaveKonfToFile"
        Me.tsmiSaveKonfToFile.Size = New System.Drawing.Size(316, 22)
        Me.tsmiSaveKonfToFile.Text = "Сохранить конфигурацию в файл"
        '
        'tsmiLoadKonfFromFile
        '
        Me.tsmiLoadKonfFromFile.Name = "tsmiLoadKonfFromFile"
        Me.tsmiLoadKonfFromFile.Size = New System.Drawing.Size(316, 22)
        Me.tsmiLoadKonfFromFile.Text = "Прочитать конфигурацию из файла"
        '
        'tsmiSaveTarrToFile
        '
        Me.tsmiSaveTarrToFile.Name = "tsmiSaveTarrToFile"
        Me.tsmiSaveTarrToFile.Size = New System.Drawing.Size(316, 22)
        Me.tsmiSaveTarrToFile.Text = "Сохранить калибровку/тарировку в файл"
        '
        'tsmiLoadTarrFromFile
        '
        Me.tsmiLoadTarrFromFile.Name = "tsmiLoadTarrFromFile"
        Me.tsmiLoadTarrFromFile.Size = New System.Drawing.Size(316, 22)
        Me.tsmiLoadTarrFromFile.Text = "Прочитать калибровку/тарировку из файла"
        '
        'НастройкиToolStripMenuItem
        '
        Me.НастройкиToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmComPort, Me.tsmKalibrovka, Me.tsmRus, Me.tsmEng})
        Me.НастройкиToolStripMenuItem.Name = "НастройкиToolStripMenuItem"
        Me.НастройкиToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.НастройкиToolStripMenuItem.Text = "Настройки"
        '
        'tsmComPort
        '
        Me.tsmComPort.Name = "tsmComPort"
        Me.tsmComPort.Size = New System.Drawing.Size(181, 22)
        Me.tsmComPort.Text = "Настройка порта"
        '
        'tsmKalibrovka
        '
        Me.tsmKalibrovka.Name = "tsmKalibrovka"
        Me.tsmKalibrovka.Size = New System.Drawing.Size(181, 22)
        Me.tsmKalibrovka.Text = "Режим калибровки"
        '
        'tsmRus
        '
        Me.tsmRus.Name = "tsmRus"
        Me.tsmRus.Size = New System.Drawing.Size(181, 22)
        Me.tsmRus.Text = "Русский"
        '
        'tsmEng
        '
        Me.tsmEng.Name = "tsmEng"
        Me.tsmEng.Size = New System.Drawing.Size(181, 22)
        Me.tsmEng.Text = "English"
        '
        'ОПрограммеToolStripMenuItem
        '
        Me.ОПрограммеToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ВерсияToolStripMenuItem, Me.СправкаToolStripMenuItem})
        Me.ОПрограммеToolStripMenuItem.Name = "ОПрограммеToolStripMenuItem"
        Me.ОПрограммеToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ОПрограммеToolStripMenuItem.Text = "Справка"
        '
        'ВерсияToolStripMenuItem
        '
        Me.ВерсияToolStripMenuItem.Name = "ВерсияToolStripMenuItem"
        Me.ВерсияToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ВерсияToolStripMenuItem.Text = "Просмотр справки"
        '
        'СправкаToolStripMenuItem
        '
        Me.СправкаToolStripMenuItem.Name = "СправкаToolStripMenuItem"
        Me.СправкаToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.СправкаToolStripMenuItem.Text = "О программе"
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 19200
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.cbResetKonfig)
        Me.TabPage4.Controls.Add(Me.btnProdactionKonfig)
        Me.TabPage4.Controls.Add(Me.rtbTemp)
        Me.TabPage4.Controls.Add(Me.ProgressBar1)
        Me.TabPage4.Controls.Add(Me.btnUpdate)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(756, 400)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Обновление ПО"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'cbResetKonfig
        '
        Me.cbResetKonfig.AutoSize = True
        Me.cbResetKonfig.Location = New System.Drawing.Point(7, 12)
        Me.cbResetKonfig.Name = "cbResetKonfig"
        Me.cbResetKonfig.Size = New System.Drawing.Size(214, 17)
        Me.cbResetKonfig.TabIndex = 4
        Me.cbResetKonfig.Text = "Сбросить настройки при обновлении"
        Me.cbResetKonfig.UseVisualStyleBackColor = True
        '
        'btnProdactionKonfig
        '
        Me.btnProdactionKonfig.Location = New System.Drawing.Point(7, 361)
        Me.btnProdactionKonfig.Name = "btnProdactionKonfig"
        Me.btnProdactionKonfig.Size = New System.Drawing.Size(295, 34)
        Me.btnProdactionKonfig.TabIndex = 3
        Me.btnProdactionKonfig.Text = "Установить заводские настройки"
        Me.btnProdactionKonfig.UseVisualStyleBackColor = True
        '
        'rtbTemp
        '
        Me.rtbTemp.Location = New System.Drawing.Point(7, 78)
        Me.rtbTemp.Name = "rtbTemp"
        Me.rtbTemp.Size = New System.Drawing.Size(295, 234)
        Me.rtbTemp.TabIndex = 2
        Me.rtbTemp.Text = ""
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 318)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(295, 37)
        Me.ProgressBar1.TabIndex = 1
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(7, 35)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(295, 37)
        Me.btnUpdate.TabIndex = 0
        Me.btnUpdate.Text = "Обновление встроенного ПО"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.cbPasivSummator)
        Me.TabPage6.Controls.Add(Me.cbAddrSummIgnor)
        Me.TabPage6.Controls.Add(Me.btnKonfig1)
        Me.TabPage6.Controls.Add(Me.DataGridView3)
        Me.TabPage6.Controls.Add(Me.cbAddrSumm)
        Me.TabPage6.Controls.Add(Me.lbAddrSumm)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(756, 400)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Сумматор"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'cbPasivSummator
        '
        Me.cbPasivSummator.AutoSize = True
        Me.cbPasivSummator.Location = New System.Drawing.Point(353, 16)
        Me.cbPasivSummator.Name = "cbPasivSummator"
        Me.cbPasivSummator.Size = New System.Drawing.Size(137, 17)
        Me.cbPasivSummator.TabIndex = 34
        Me.cbPasivSummator.Text = "Пассивный сумматор"
        Me.cbPasivSummator.UseVisualStyleBackColor = True
        '
        'cbAddrSummIgnor
        '
        Me.cbAddrSummIgnor.AutoSize = True
        Me.cbAddrSummIgnor.Location = New System.Drawing.Point(249, 16)
        Me.cbAddrSummIgnor.Name = "cbAddrSummIgnor"
        Me.cbAddrSummIgnor.Size = New System.Drawing.Size(98, 17)
        Me.cbAddrSummIgnor.TabIndex = 30
        Me.cbAddrSummIgnor.Text = "Игнорировать"
        Me.cbAddrSummIgnor.UseVisualStyleBackColor = True
        '
        'btnKonfig1
        '
        Me.btnKonfig1.Location = New System.Drawing.Point(6, 354)
        Me.btnKonfig1.Name = "btnKonfig1"
        Me.btnKonfig1.Size = New System.Drawing.Size(140, 40)
        Me.btnKonfig1.TabIndex = 29
        Me.btnKonfig1.Text = "Сохранить данные"
        Me.btnKonfig1.UseVisualStyleBackColor = True
        '
        'DataGridView3
        '
        Me.DataGridView3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(7, 41)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(644, 307)
        Me.DataGridView3.TabIndex = 6
        '
        'cbAddrSumm
        '
        Me.cbAddrSumm.FormattingEnabled = True
        Me.cbAddrSumm.Location = New System.Drawing.Point(138, 14)
        Me.cbAddrSumm.Name = "cbAddrSumm"
        Me.cbAddrSumm.Size = New System.Drawing.Size(92, 21)
        Me.cbAddrSumm.TabIndex = 5
        '
        'lbAddrSumm
        '
        Me.lbAddrSumm.AutoSize = True
        Me.lbAddrSumm.Location = New System.Drawing.Point(7, 17)
        Me.lbAddrSumm.Name = "lbAddrSumm"
        Me.lbAddrSumm.Size = New System.Drawing.Size(97, 13)
        Me.lbAddrSumm.TabIndex = 4
        Me.lbAddrSumm.Text = "Адрес сумматора"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnDownZapis)
        Me.TabPage3.Controls.Add(Me.btnAppZapis)
        Me.TabPage3.Controls.Add(Me.btnDeleteAllZap)
        Me.TabPage3.Controls.Add(Me.DataGridView1)
        Me.TabPage3.Controls.Add(Me.btnKalibrTarir)
        Me.TabPage3.Controls.Add(Me.btnDeleteZap)
        Me.TabPage3.Controls.Add(Me.btnAddZapis)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(756, 400)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Тарировка"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnDownZapis
        '
        Me.btnDownZapis.Location = New System.Drawing.Point(7, 205)
        Me.btnDownZapis.Name = "btnDownZapis"
        Me.btnDownZapis.Size = New System.Drawing.Size(140, 40)
        Me.btnDownZapis.TabIndex = 10
        Me.btnDownZapis.Text = "Текущую запись на позицию вниз"
        Me.btnDownZapis.UseVisualStyleBackColor = True
        '
        'btnAppZapis
        '
        Me.btnAppZapis.Location = New System.Drawing.Point(7, 159)
        Me.btnAppZapis.Name = "btnAppZapis"
        Me.btnAppZapis.Size = New System.Drawing.Size(140, 40)
        Me.btnAppZapis.TabIndex = 9
        Me.btnAppZapis.Text = "Текущую запись на позицию вверх"
        Me.btnAppZapis.UseVisualStyleBackColor = True
        '
        'btnDeleteAllZap
        '
        Me.btnDeleteAllZap.Location = New System.Drawing.Point(7, 98)
        Me.btnDeleteAllZap.Name = "btnDeleteAllZap"
        Me.btnDeleteAllZap.Size = New System.Drawing.Size(140, 40)
        Me.btnDeleteAllZap.TabIndex = 8
        Me.btnDeleteAllZap.Text = "Удалить все записи"
        Me.btnDeleteAllZap.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(152, 6)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(350, 387)
        Me.DataGridView1.TabIndex = 7
        '
        'btnKalibrTarir
        '
        Me.btnKalibrTarir.Location = New System.Drawing.Point(7, 356)
        Me.btnKalibrTarir.Name = "btnKalibrTarir"
        Me.btnKalibrTarir.Size = New System.Drawing.Size(140, 37)
        Me.btnKalibrTarir.TabIndex = 6
        Me.btnKalibrTarir.Text = "Сохранить данные"
        Me.btnKalibrTarir.UseVisualStyleBackColor = True
        '
        'btnDeleteZap
        '
        Me.btnDeleteZap.Location = New System.Drawing.Point(7, 52)
        Me.btnDeleteZap.Name = "btnDeleteZap"
        Me.btnDeleteZap.Size = New System.Drawing.Size(140, 40)
        Me.btnDeleteZap.TabIndex = 5
        Me.btnDeleteZap.Text = "Удалить текущую запись"
        Me.btnDeleteZap.UseVisualStyleBackColor = True
        '
        'btnAddZapis
        '
        Me.btnAddZapis.Location = New System.Drawing.Point(7, 6)
        Me.btnAddZapis.Name = "btnAddZapis"
        Me.btnAddZapis.Size = New System.Drawing.Size(140, 40)
        Me.btnAddZapis.TabIndex = 4
        Me.btnAddZapis.Text = "Добавить запись"
        Me.btnAddZapis.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gbCount)
        Me.TabPage1.Controls.Add(Me.gbImpulsSettings)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(756, 400)
        Me.TabPage1.TabIndex = 8
        Me.TabPage1.Text = "Импульсный датчик"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'gbCount
        '
        Me.gbCount.Controls.Add(Me.btnSaveDataImp)
        Me.gbCount.Controls.Add(Me.btnReReadImp)
        Me.gbCount.Controls.Add(Me.btnEreserCounters)
        Me.gbCount.Controls.Add(Me.GroupBox22)
        Me.gbCount.Controls.Add(Me.GroupBox15)
        Me.gbCount.Controls.Add(Me.GroupBox14)
        Me.gbCount.Location = New System.Drawing.Point(241, 7)
        Me.gbCount.Name = "gbCount"
        Me.gbCount.Size = New System.Drawing.Size(509, 390)
        Me.gbCount.TabIndex = 1
        Me.gbCount.TabStop = False
        Me.gbCount.Text = "Счетчики"
        '
        'btnSaveDataImp
        '
        Me.btnSaveDataImp.Location = New System.Drawing.Point(305, 124)
        Me.btnSaveDataImp.Name = "btnSaveDataImp"
        Me.btnSaveDataImp.Size = New System.Drawing.Size(147, 28)
        Me.btnSaveDataImp.TabIndex = 34
        Me.btnSaveDataImp.Text = "Сохранить данные"
        Me.btnSaveDataImp.UseVisualStyleBackColor = True
        '
        'btnReReadImp
        '
        Me.btnReReadImp.Location = New System.Drawing.Point(305, 88)
        Me.btnReReadImp.Name = "btnReReadImp"
        Me.btnReReadImp.Size = New System.Drawing.Size(147, 28)
        Me.btnReReadImp.TabIndex = 33
        Me.btnReReadImp.Text = "Прочесть данные"
        Me.btnReReadImp.UseVisualStyleBackColor = True
        '
        'btnEreserCounters
        '
        Me.btnEreserCounters.Location = New System.Drawing.Point(305, 29)
        Me.btnEreserCounters.Name = "btnEreserCounters"
        Me.btnEreserCounters.Size = New System.Drawing.Size(147, 27)
        Me.btnEreserCounters.TabIndex = 9
        Me.btnEreserCounters.Text = "Обнулить счетчики"
        Me.btnEreserCounters.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.lbWorkObem)
        Me.GroupBox22.Controls.Add(Me.lbWorkTime)
        Me.GroupBox22.Location = New System.Drawing.Point(6, 305)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(282, 75)
        Me.GroupBox22.TabIndex = 8
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Дополнительные счетчики"
        '
        'lbWorkObem
        '
        Me.lbWorkObem.AutoSize = True
        Me.lbWorkObem.Location = New System.Drawing.Point(3, 25)
        Me.lbWorkObem.Name = "lbWorkObem"
        Me.lbWorkObem.Size = New System.Drawing.Size(144, 13)
        Me.lbWorkObem.TabIndex = 4
        Me.lbWorkObem.Text = "Общий объем: __________"
        '
        'lbWorkTime
        '
        Me.lbWorkTime.AutoSize = True
        Me.lbWorkTime.Location = New System.Drawing.Point(3, 49)
        Me.lbWorkTime.Name = "lbWorkTime"
        Me.lbWorkTime.Size = New System.Drawing.Size(183, 13)
        Me.lbWorkTime.TabIndex = 3
        Me.lbWorkTime.Text = "Общее время работы: __________"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.lbPodNakrTime)
        Me.GroupBox15.Controls.Add(Me.lbPodPeregrTime)
        Me.GroupBox15.Controls.Add(Me.lbPodNomTime)
        Me.GroupBox15.Controls.Add(Me.lbPodXXTime)
        Me.GroupBox15.Controls.Add(Me.lbPodSummTime)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 163)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(282, 136)
        Me.GroupBox15.TabIndex = 6
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Время нахождения в режиме, ч"
        '
        'lbPodNakrTime
        '
        Me.lbPodNakrTime.AutoSize = True
        Me.lbPodNakrTime.Location = New System.Drawing.Point(3, 113)
        Me.lbPodNakrTime.Name = "lbPodNakrTime"
        Me.lbPodNakrTime.Size = New System.Drawing.Size(219, 13)
        Me.lbPodNakrTime.TabIndex = 5
        Me.lbPodNakrTime.Text = "Время в режиме ""Накрутка"": __________"
        '
        'lbPodPeregrTime
        '
        Me.lbPodPeregrTime.AutoSize = True
        Me.lbPodPeregrTime.Location = New System.Drawing.Point(3, 91)
        Me.lbPodPeregrTime.Name = "lbPodPeregrTime"
        Me.lbPodPeregrTime.Size = New System.Drawing.Size(231, 13)
        Me.lbPodPeregrTime.TabIndex = 4
        Me.lbPodPeregrTime.Text = "Время в режиме ""Перегрузка"": __________"
        '
        'lbPodNomTime
        '
        Me.lbPodNomTime.AutoSize = True
        Me.lbPodNomTime.Location = New System.Drawing.Point(3, 69)
        Me.lbPodNomTime.Name = "lbPodNomTime"
        Me.lbPodNomTime.Size = New System.Drawing.Size(243, 13)
        Me.lbPodNomTime.TabIndex = 3
        Me.lbPodNomTime.Text = "Время в режиме ""Номинальный"": __________"
        '
        'lbPodXXTime
        '
        Me.lbPodXXTime.AutoSize = True
        Me.lbPodXXTime.Location = New System.Drawing.Point(3, 47)
        Me.lbPodXXTime.Name = "lbPodXXTime"
        Me.lbPodXXTime.Size = New System.Drawing.Size(239, 13)
        Me.lbPodXXTime.TabIndex = 2
        Me.lbPodXXTime.Text = "Время в режиме ""Холостой ход"": __________"
        '
        'lbPodSummTime
        '
        Me.lbPodSummTime.AutoSize = True
        Me.lbPodSummTime.Location = New System.Drawing.Point(3, 25)
        Me.lbPodSummTime.Name = "lbPodSummTime"
        Me.lbPodSummTime.Size = New System.Drawing.Size(143, 13)
        Me.lbPodSummTime.TabIndex = 1
        Me.lbPodSummTime.Text = "Общее время: __________"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.lbPodNakr)
        Me.GroupBox14.Controls.Add(Me.lbPodPeregr)
        Me.GroupBox14.Controls.Add(Me.lbPodNom)
        Me.GroupBox14.Controls.Add(Me.lbPodXX)
        Me.GroupBox14.Controls.Add(Me.lbPodSumm)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(282, 138)
        Me.GroupBox14.TabIndex = 5
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Объем по режимам, л"
        '
        'lbPodNakr
        '
        Me.lbPodNakr.AutoSize = True
        Me.lbPodNakr.Location = New System.Drawing.Point(6, 113)
        Me.lbPodNakr.Name = "lbPodNakr"
        Me.lbPodNakr.Size = New System.Drawing.Size(221, 13)
        Me.lbPodNakr.TabIndex = 5
        Me.lbPodNakr.Text = "Объем в режиме ""Накрутка"": __________"
        '
        'lbPodPeregr
        '
        Me.lbPodPeregr.AutoSize = True
        Me.lbPodPeregr.Location = New System.Drawing.Point(6, 91)
        Me.lbPodPeregr.Name = "lbPodPeregr"
        Me.lbPodPeregr.Size = New System.Drawing.Size(233, 13)
        Me.lbPodPeregr.TabIndex = 4
        Me.lbPodPeregr.Text = "Объем в режиме ""Перегрузка"": __________"
        '
        'lbPodNom
        '
        Me.lbPodNom.AutoSize = True
        Me.lbPodNom.Location = New System.Drawing.Point(6, 69)
        Me.lbPodNom.Name = "lbPodNom"
        Me.lbPodNom.Size = New System.Drawing.Size(245, 13)
        Me.lbPodNom.TabIndex = 3
        Me.lbPodNom.Text = "Объем в режиме ""Номинальный"": __________"
        '
        'lbPodXX
        '
        Me.lbPodXX.AutoSize = True
        Me.lbPodXX.Location = New System.Drawing.Point(6, 47)
        Me.lbPodXX.Name = "lbPodXX"
        Me.lbPodXX.Size = New System.Drawing.Size(241, 13)
        Me.lbPodXX.TabIndex = 2
        Me.lbPodXX.Text = "Объем в режиме ""Холостой ход"": __________"
        '
        'lbPodSumm
        '
        Me.lbPodSumm.AutoSize = True
        Me.lbPodSumm.Location = New System.Drawing.Point(6, 25)
        Me.lbPodSumm.Name = "lbPodSumm"
        Me.lbPodSumm.Size = New System.Drawing.Size(169, 13)
        Me.lbPodSumm.TabIndex = 1
        Me.lbPodSumm.Text = "Суммарный объем: __________"
        '
        'gbImpulsSettings
        '
        Me.gbImpulsSettings.Controls.Add(Me.cbKoefImp)
        Me.gbImpulsSettings.Controls.Add(Me.gbPorogMode)
        Me.gbImpulsSettings.Controls.Add(Me.cbNormImp)
        Me.gbImpulsSettings.Controls.Add(Me.lbNormImp)
        Me.gbImpulsSettings.Location = New System.Drawing.Point(7, 6)
        Me.gbImpulsSettings.Name = "gbImpulsSettings"
        Me.gbImpulsSettings.Size = New System.Drawing.Size(227, 391)
        Me.gbImpulsSettings.TabIndex = 0
        Me.gbImpulsSettings.TabStop = False
        Me.gbImpulsSettings.Text = "Настройка импульсного входа"
        '
        'cbKoefImp
        '
        Me.cbKoefImp.Controls.Add(Me.cbPeregrKoef)
        Me.cbKoefImp.Controls.Add(Me.lbPeregrKoef)
        Me.cbKoefImp.Controls.Add(Me.cbNominKoef)
        Me.cbKoefImp.Controls.Add(Me.lbNominKoef)
        Me.cbKoefImp.Controls.Add(Me.cbXXKoef)
        Me.cbKoefImp.Controls.Add(Me.lbXXKoef)
        Me.cbKoefImp.Location = New System.Drawing.Point(10, 171)
        Me.cbKoefImp.Name = "cbKoefImp"
        Me.cbKoefImp.Size = New System.Drawing.Size(201, 101)
        Me.cbKoefImp.TabIndex = 5
        Me.cbKoefImp.TabStop = False
        Me.cbKoefImp.Text = "Коэфф. корректировки"
        '
        'cbPeregrKoef
        '
        Me.cbPeregrKoef.FormattingEnabled = True
        Me.cbPeregrKoef.Location = New System.Drawing.Point(104, 71)
        Me.cbPeregrKoef.Name = "cbPeregrKoef"
        Me.cbPeregrKoef.Size = New System.Drawing.Size(76, 21)
        Me.cbPeregrKoef.TabIndex = 4
        '
        'lbPeregrKoef
        '
        Me.lbPeregrKoef.AutoSize = True
        Me.lbPeregrKoef.Location = New System.Drawing.Point(7, 74)
        Me.lbPeregrKoef.Name = "lbPeregrKoef"
        Me.lbPeregrKoef.Size = New System.Drawing.Size(67, 13)
        Me.lbPeregrKoef.TabIndex = 3
        Me.lbPeregrKoef.Text = "Перегрузка"
        '
        'cbNominKoef
        '
        Me.cbNominKoef.FormattingEnabled = True
        Me.cbNominKoef.Location = New System.Drawing.Point(104, 44)
        Me.cbNominKoef.Name = "cbNominKoef"
        Me.cbNominKoef.Size = New System.Drawing.Size(76, 21)
        Me.cbNominKoef.TabIndex = 3
        '
        'lbNominKoef
        '
        Me.lbNominKoef.AutoSize = True
        Me.lbNominKoef.Location = New System.Drawing.Point(7, 47)
        Me.lbNominKoef.Name = "lbNominKoef"
        Me.lbNominKoef.Size = New System.Drawing.Size(79, 13)
        Me.lbNominKoef.TabIndex = 2
        Me.lbNominKoef.Text = "Номинальный"
        '
        'cbXXKoef
        '
        Me.cbXXKoef.FormattingEnabled = True
        Me.cbXXKoef.Location = New System.Drawing.Point(104, 17)
        Me.cbXXKoef.Name = "cbXXKoef"
        Me.cbXXKoef.Size = New System.Drawing.Size(76, 21)
        Me.cbXXKoef.TabIndex = 1
        '
        'lbXXKoef
        '
        Me.lbXXKoef.AutoSize = True
        Me.lbXXKoef.Location = New System.Drawing.Point(7, 20)
        Me.lbXXKoef.Name = "lbXXKoef"
        Me.lbXXKoef.Size = New System.Drawing.Size(75, 13)
        Me.lbXXKoef.TabIndex = 0
        Me.lbXXKoef.Text = "Холостой ход"
        '
        'gbPorogMode
        '
        Me.gbPorogMode.Controls.Add(Me.cbDifNakr)
        Me.gbPorogMode.Controls.Add(Me.lbNakr)
        Me.gbPorogMode.Controls.Add(Me.cbDifPeregryz)
        Me.gbPorogMode.Controls.Add(Me.lbPeregr)
        Me.gbPorogMode.Controls.Add(Me.cbDifXX)
        Me.gbPorogMode.Controls.Add(Me.lbXX)
        Me.gbPorogMode.Location = New System.Drawing.Point(10, 64)
        Me.gbPorogMode.Name = "gbPorogMode"
        Me.gbPorogMode.Size = New System.Drawing.Size(201, 101)
        Me.gbPorogMode.TabIndex = 2
        Me.gbPorogMode.TabStop = False
        Me.gbPorogMode.Text = "Пороги режимов, л/ч"
        '
        'cbDifNakr
        '
        Me.cbDifNakr.FormattingEnabled = True
        Me.cbDifNakr.Location = New System.Drawing.Point(104, 71)
        Me.cbDifNakr.Name = "cbDifNakr"
        Me.cbDifNakr.Size = New System.Drawing.Size(76, 21)
        Me.cbDifNakr.TabIndex = 4
        '
        'lbNakr
        '
        Me.lbNakr.AutoSize = True
        Me.lbNakr.Location = New System.Drawing.Point(7, 74)
        Me.lbNakr.Name = "lbNakr"
        Me.lbNakr.Size = New System.Drawing.Size(55, 13)
        Me.lbNakr.TabIndex = 3
        Me.lbNakr.Text = "Накрутка"
        '
        'cbDifPeregryz
        '
        Me.cbDifPeregryz.FormattingEnabled = True
        Me.cbDifPeregryz.Location = New System.Drawing.Point(104, 44)
        Me.cbDifPeregryz.Name = "cbDifPeregryz"
        Me.cbDifPeregryz.Size = New System.Drawing.Size(76, 21)
        Me.cbDifPeregryz.TabIndex = 3
        '
        'lbPeregr
        '
        Me.lbPeregr.AutoSize = True
        Me.lbPeregr.Location = New System.Drawing.Point(7, 47)
        Me.lbPeregr.Name = "lbPeregr"
        Me.lbPeregr.Size = New System.Drawing.Size(67, 13)
        Me.lbPeregr.TabIndex = 2
        Me.lbPeregr.Text = "Перегрузка"
        '
        'cbDifXX
        '
        Me.cbDifXX.FormattingEnabled = True
        Me.cbDifXX.Location = New System.Drawing.Point(104, 17)
        Me.cbDifXX.Name = "cbDifXX"
        Me.cbDifXX.Size = New System.Drawing.Size(76, 21)
        Me.cbDifXX.TabIndex = 1
        '
        'lbXX
        '
        Me.lbXX.AutoSize = True
        Me.lbXX.Location = New System.Drawing.Point(7, 20)
        Me.lbXX.Name = "lbXX"
        Me.lbXX.Size = New System.Drawing.Size(75, 13)
        Me.lbXX.TabIndex = 0
        Me.lbXX.Text = "Холостой ход"
        '
        'cbNormImp
        '
        Me.cbNormImp.FormattingEnabled = True
        Me.cbNormImp.Location = New System.Drawing.Point(10, 36)
        Me.cbNormImp.Name = "cbNormImp"
        Me.cbNormImp.Size = New System.Drawing.Size(74, 21)
        Me.cbNormImp.TabIndex = 1
        '
        'lbNormImp
        '
        Me.lbNormImp.AutoSize = True
        Me.lbNormImp.Location = New System.Drawing.Point(7, 20)
        Me.lbNormImp.Name = "lbNormImp"
        Me.lbNormImp.Size = New System.Drawing.Size(114, 13)
        Me.lbNormImp.TabIndex = 0
        Me.lbNormImp.Text = "Объем импульса, мл"
        '
        'tpKonfig
        '
        Me.tpKonfig.Controls.Add(Me.btnSaveData)
        Me.tpKonfig.Controls.Add(Me.GroupBox13)
        Me.tpKonfig.Controls.Add(Me.gbMode)
        Me.tpKonfig.Controls.Add(Me.btnReReadAll)
        Me.tpKonfig.Controls.Add(Me.gbInterfaces)
        Me.tpKonfig.Location = New System.Drawing.Point(4, 22)
        Me.tpKonfig.Name = "tpKonfig"
        Me.tpKonfig.Padding = New System.Windows.Forms.Padding(3)
        Me.tpKonfig.Size = New System.Drawing.Size(756, 400)
        Me.tpKonfig.TabIndex = 2
        Me.tpKonfig.Text = "Конфигурация"
        Me.tpKonfig.UseVisualStyleBackColor = True
        '
        'btnSaveData
        '
        Me.btnSaveData.Location = New System.Drawing.Point(623, 80)
        Me.btnSaveData.Name = "btnSaveData"
        Me.btnSaveData.Size = New System.Drawing.Size(126, 28)
        Me.btnSaveData.TabIndex = 32
        Me.btnSaveData.Text = "Сохранить данные"
        Me.btnSaveData.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.cbTipPribora)
        Me.GroupBox13.Controls.Add(Me.tbSerNom)
        Me.GroupBox13.Controls.Add(Me.Label10)
        Me.GroupBox13.Location = New System.Drawing.Point(487, 6)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(262, 64)
        Me.GroupBox13.TabIndex = 30
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Настройка серийного номера"
        '
        'cbTipPribora
        '
        Me.cbTipPribora.FormattingEnabled = True
        Me.cbTipPribora.Items.AddRange(New Object() {"CAN", "RS"})
        Me.cbTipPribora.Location = New System.Drawing.Point(6, 18)
        Me.cbTipPribora.Name = "cbTipPribora"
        Me.cbTipPribora.Size = New System.Drawing.Size(59, 21)
        Me.cbTipPribora.TabIndex = 27
        '
        'tbSerNom
        '
        Me.tbSerNom.Location = New System.Drawing.Point(71, 18)
        Me.tbSerNom.Name = "tbSerNom"
        Me.tbSerNom.Size = New System.Drawing.Size(100, 20)
        Me.tbSerNom.TabIndex = 16
        Me.tbSerNom.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(68, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(193, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Серийный номер (6 последних цифр)"
        '
        'gbMode
        '
        Me.gbMode.Controls.Add(Me.rbSystemWeight)
        Me.gbMode.Controls.Add(Me.rbSensorsCAN)
        Me.gbMode.Controls.Add(Me.rbTenzoSensors)
        Me.gbMode.Controls.Add(Me.rbImpulsSensor)
        Me.gbMode.Controls.Add(Me.rbChastotnSensor)
        Me.gbMode.Controls.Add(Me.rbDifference02)
        Me.gbMode.Controls.Add(Me.rbDifference01)
        Me.gbMode.Controls.Add(Me.rbAnalogSensor)
        Me.gbMode.Controls.Add(Me.rbSummator1rashod)
        Me.gbMode.Controls.Add(Me.rbSummator)
        Me.gbMode.Controls.Add(Me.rbCalibratorDUT)
        Me.gbMode.Location = New System.Drawing.Point(6, 6)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New System.Drawing.Size(475, 102)
        Me.gbMode.TabIndex = 31
        Me.gbMode.TabStop = False
        Me.gbMode.Text = "Режимы работы"
        '
        'rbSystemWeight
        '
        Me.rbSystemWeight.AutoSize = True
        Me.rbSystemWeight.Location = New System.Drawing.Point(329, 15)
        Me.rbSystemWeight.Name = "rbSystemWeight"
        Me.rbSystemWeight.Size = New System.Drawing.Size(140, 17)
        Me.rbSystemWeight.TabIndex = 10
        Me.rbSystemWeight.Text = "Система взвешивания"
        Me.rbSystemWeight.UseVisualStyleBackColor = True
        '
        'rbSensorsCAN
        '
        Me.rbSensorsCAN.AutoSize = True
        Me.rbSensorsCAN.Location = New System.Drawing.Point(176, 79)
        Me.rbSensorsCAN.Name = "rbSensorsCAN"
        Me.rbSensorsCAN.Size = New System.Drawing.Size(150, 17)
        Me.rbSensorsCAN.TabIndex = 9
        Me.rbSensorsCAN.Text = "Расходомеры, дуты CAN"
        Me.rbSensorsCAN.UseVisualStyleBackColor = True
        '
        'rbTenzoSensors
        '
        Me.rbTenzoSensors.AutoSize = True
        Me.rbTenzoSensors.Location = New System.Drawing.Point(176, 63)
        Me.rbTenzoSensors.Name = "rbTenzoSensors"
        Me.rbTenzoSensors.Size = New System.Drawing.Size(121, 17)
        Me.rbTenzoSensors.TabIndex = 8
        Me.rbTenzoSensors.Text = "Тензодатчики CAN"
        Me.rbTenzoSensors.UseVisualStyleBackColor = True
        '
        'rbImpulsSensor
        '
        Me.rbImpulsSensor.AutoSize = True
        Me.rbImpulsSensor.Location = New System.Drawing.Point(176, 47)
        Me.rbImpulsSensor.Name = "rbImpulsSensor"
        Me.rbImpulsSensor.Size = New System.Drawing.Size(127, 17)
        Me.rbImpulsSensor.TabIndex = 7
        Me.rbImpulsSensor.Text = "Импульсный датчик"
        Me.rbImpulsSensor.UseVisualStyleBackColor = True
        '
        'rbChastotnSensor
        '
        Me.rbChastotnSensor.AutoSize = True
        Me.rbChastotnSensor.Location = New System.Drawing.Point(176, 31)
        Me.rbChastotnSensor.Name = "rbChastotnSensor"
        Me.rbChastotnSensor.Size = New System.Drawing.Size(118, 17)
        Me.rbChastotnSensor.TabIndex = 6
        Me.rbChastotnSensor.Text = "Частотный датчик"
        Me.rbChastotnSensor.UseVisualStyleBackColor = True
        '
        'rbDifference02
        '
        Me.rbDifference02.AutoSize = True
        Me.rbDifference02.Location = New System.Drawing.Point(14, 79)
        Me.rbDifference02.Name = "rbDifference02"
        Me.rbDifference02.Size = New System.Drawing.Size(89, 17)
        Me.rbDifference02.TabIndex = 5
        Me.rbDifference02.Text = "Difference 02"
        Me.rbDifference02.UseVisualStyleBackColor = True
        '
        'rbDifference01
        '
        Me.rbDifference01.AutoSize = True
        Me.rbDifference01.Location = New System.Drawing.Point(14, 63)
        Me.rbDifference01.Name = "rbDifference01"
        Me.rbDifference01.Size = New System.Drawing.Size(89, 17)
        Me.rbDifference01.TabIndex = 4
        Me.rbDifference01.Text = "Difference 01"
        Me.rbDifference01.UseVisualStyleBackColor = True
        '
        'rbAnalogSensor
        '
        Me.rbAnalogSensor.AutoSize = True
        Me.rbAnalogSensor.Location = New System.Drawing.Point(176, 15)
        Me.rbAnalogSensor.Name = "rbAnalogSensor"
        Me.rbAnalogSensor.Size = New System.Drawing.Size(124, 17)
        Me.rbAnalogSensor.TabIndex = 3
        Me.rbAnalogSensor.Text = "Аналоговый датчик"
        Me.rbAnalogSensor.UseVisualStyleBackColor = True
        '
        'rbSummator1rashod
        '
        Me.rbSummator1rashod.AutoSize = True
        Me.rbSummator1rashod.Location = New System.Drawing.Point(14, 47)
        Me.rbSummator1rashod.Name = "rbSummator1rashod"
        Me.rbSummator1rashod.Size = New System.Drawing.Size(149, 17)
        Me.rbSummator1rashod.TabIndex = 2
        Me.rbSummator1rashod.Text = "Сумматор 1 расходомер"
        Me.rbSummator1rashod.UseVisualStyleBackColor = True
        '
        'rbSummator
        '
        Me.rbSummator.AutoSize = True
        Me.rbSummator.Location = New System.Drawing.Point(14, 31)
        Me.rbSummator.Name = "rbSummator"
        Me.rbSummator.Size = New System.Drawing.Size(76, 17)
        Me.rbSummator.TabIndex = 1
        Me.rbSummator.Text = "Сумматор"
        Me.rbSummator.UseVisualStyleBackColor = True
        '
        'rbCalibratorDUT
        '
        Me.rbCalibratorDUT.AutoSize = True
        Me.rbCalibratorDUT.Location = New System.Drawing.Point(14, 15)
        Me.rbCalibratorDUT.Name = "rbCalibratorDUT"
        Me.rbCalibratorDUT.Size = New System.Drawing.Size(112, 17)
        Me.rbCalibratorDUT.TabIndex = 0
        Me.rbCalibratorDUT.Text = "Калибратор ДУТ"
        Me.rbCalibratorDUT.UseVisualStyleBackColor = True
        '
        'btnReReadAll
        '
        Me.btnReReadAll.Location = New System.Drawing.Point(487, 80)
        Me.btnReReadAll.Name = "btnReReadAll"
        Me.btnReReadAll.Size = New System.Drawing.Size(122, 28)
        Me.btnReReadAll.TabIndex = 29
        Me.btnReReadAll.Text = "Прочесть данные"
        Me.btnReReadAll.UseVisualStyleBackColor = True
        '
        'gbInterfaces
        '
        Me.gbInterfaces.Controls.Add(Me.gbRS485_2_CAN)
        Me.gbInterfaces.Controls.Add(Me.gbRS485_1)
        Me.gbInterfaces.Controls.Add(Me.gbKline)
        Me.gbInterfaces.Location = New System.Drawing.Point(7, 114)
        Me.gbInterfaces.Name = "gbInterfaces"
        Me.gbInterfaces.Size = New System.Drawing.Size(742, 280)
        Me.gbInterfaces.TabIndex = 30
        Me.gbInterfaces.TabStop = False
        Me.gbInterfaces.Text = "Интерфейсы"
        '
        'gbRS485_2_CAN
        '
        Me.gbRS485_2_CAN.Controls.Add(Me.cbSpeedRS485_2)
        Me.gbRS485_2_CAN.Controls.Add(Me.lbSpeedRS485_2_CAN)
        Me.gbRS485_2_CAN.Controls.Add(Me.rbCAN)
        Me.gbRS485_2_CAN.Controls.Add(Me.gbProtocolRS485_2_CAN)
        Me.gbRS485_2_CAN.Controls.Add(Me.cbTerminatorRS485_2_CAN)
        Me.gbRS485_2_CAN.Controls.Add(Me.cbPodtuagkaRS485_2_CAN)
        Me.gbRS485_2_CAN.Controls.Add(Me.rbExternalNetworkRS485_2)
        Me.gbRS485_2_CAN.Controls.Add(Me.rbInternalNetworkRS485_2)
        Me.gbRS485_2_CAN.Location = New System.Drawing.Point(522, 24)
        Me.gbRS485_2_CAN.Name = "gbRS485_2_CAN"
        Me.gbRS485_2_CAN.Size = New System.Drawing.Size(214, 249)
        Me.gbRS485_2_CAN.TabIndex = 13
        Me.gbRS485_2_CAN.TabStop = False
        Me.gbRS485_2_CAN.Text = "RS485_2 / CAN"
        '
        'cbSpeedRS485_2
        '
        Me.cbSpeedRS485_2.FormattingEnabled = True
        Me.cbSpeedRS485_2.Location = New System.Drawing.Point(147, 120)
        Me.cbSpeedRS485_2.Name = "cbSpeedRS485_2"
        Me.cbSpeedRS485_2.Size = New System.Drawing.Size(59, 21)
        Me.cbSpeedRS485_2.TabIndex = 16
        '
        'lbSpeedRS485_2_CAN
        '
        Me.lbSpeedRS485_2_CAN.AutoSize = True
        Me.lbSpeedRS485_2_CAN.Location = New System.Drawing.Point(3, 123)
        Me.lbSpeedRS485_2_CAN.Name = "lbSpeedRS485_2_CAN"
        Me.lbSpeedRS485_2_CAN.Size = New System.Drawing.Size(127, 13)
        Me.lbSpeedRS485_2_CAN.TabIndex = 15
        Me.lbSpeedRS485_2_CAN.Text = "Скорость RS485_2, бод"
        '
        'rbCAN
        '
        Me.rbCAN.AutoSize = True
        Me.rbCAN.Location = New System.Drawing.Point(6, 16)
        Me.rbCAN.Name = "rbCAN"
        Me.rbCAN.Size = New System.Drawing.Size(47, 17)
        Me.rbCAN.TabIndex = 13
        Me.rbCAN.Text = "CAN"
        Me.rbCAN.UseVisualStyleBackColor = True
        '
        'gbProtocolRS485_2_CAN
        '
        Me.gbProtocolRS485_2_CAN.Controls.Add(Me.rbJ1939Protocol)
        Me.gbProtocolRS485_2_CAN.Controls.Add(Me.rbModBUSProtocolRS485_2)
        Me.gbProtocolRS485_2_CAN.Controls.Add(Me.rbOmnicmmProtocolRS485_2)
        Me.gbProtocolRS485_2_CAN.Controls.Add(Me.rbKlineProtocolRS485_2)
        Me.gbProtocolRS485_2_CAN.Location = New System.Drawing.Point(6, 146)
        Me.gbProtocolRS485_2_CAN.Name = "gbProtocolRS485_2_CAN"
        Me.gbProtocolRS485_2_CAN.Size = New System.Drawing.Size(200, 96)
        Me.gbProtocolRS485_2_CAN.TabIndex = 7
        Me.gbProtocolRS485_2_CAN.TabStop = False
        Me.gbProtocolRS485_2_CAN.Text = "Протокол"
        '
        'rbJ1939Protocol
        '
        Me.rbJ1939Protocol.AutoSize = True
        Me.rbJ1939Protocol.Location = New System.Drawing.Point(7, 16)
        Me.rbJ1939Protocol.Name = "rbJ1939Protocol"
        Me.rbJ1939Protocol.Size = New System.Drawing.Size(85, 17)
        Me.rbJ1939Protocol.TabIndex = 3
        Me.rbJ1939Protocol.Text = "J1939 (CAN)"
        Me.rbJ1939Protocol.UseVisualStyleBackColor = True
        '
        'rbModBUSProtocolRS485_2
        '
        Me.rbModBUSProtocolRS485_2.AutoSize = True
        Me.rbModBUSProtocolRS485_2.Location = New System.Drawing.Point(7, 74)
        Me.rbModBUSProtocolRS485_2.Name = "rbModBUSProtocolRS485_2"
        Me.rbModBUSProtocolRS485_2.Size = New System.Drawing.Size(68, 17)
        Me.rbModBUSProtocolRS485_2.TabIndex = 2
        Me.rbModBUSProtocolRS485_2.Text = "ModBUS"
        Me.rbModBUSProtocolRS485_2.UseVisualStyleBackColor = True
        '
        'rbOmnicmmProtocolRS485_2
        '
        Me.rbOmnicmmProtocolRS485_2.AutoSize = True
        Me.rbOmnicmmProtocolRS485_2.Location = New System.Drawing.Point(7, 57)
        Me.rbOmnicmmProtocolRS485_2.Name = "rbOmnicmmProtocolRS485_2"
        Me.rbOmnicmmProtocolRS485_2.Size = New System.Drawing.Size(44, 17)
        Me.rbOmnicmmProtocolRS485_2.TabIndex = 1
        Me.rbOmnicmmProtocolRS485_2.Text = "LLS"
        Me.rbOmnicmmProtocolRS485_2.UseVisualStyleBackColor = True
        '
        'rbKlineProtocolRS485_2
        '
        Me.rbKlineProtocolRS485_2.AutoSize = True
        Me.rbKlineProtocolRS485_2.Location = New System.Drawing.Point(7, 40)
        Me.rbKlineProtocolRS485_2.Name = "rbKlineProtocolRS485_2"
        Me.rbKlineProtocolRS485_2.Size = New System.Drawing.Size(116, 17)
        Me.rbKlineProtocolRS485_2.TabIndex = 0
        Me.rbKlineProtocolRS485_2.Text = "Kline (Внутренний)"
        Me.rbKlineProtocolRS485_2.UseVisualStyleBackColor = True
        '
        'cbTerminatorRS485_2_CAN
        '
        Me.cbTerminatorRS485_2_CAN.AutoSize = True
        Me.cbTerminatorRS485_2_CAN.Location = New System.Drawing.Point(6, 98)
        Me.cbTerminatorRS485_2_CAN.Name = "cbTerminatorRS485_2_CAN"
        Me.cbTerminatorRS485_2_CAN.Size = New System.Drawing.Size(163, 17)
        Me.cbTerminatorRS485_2_CAN.TabIndex = 12
        Me.cbTerminatorRS485_2_CAN.Text = "Терминатор RS485_2/CAN"
        Me.cbTerminatorRS485_2_CAN.UseVisualStyleBackColor = True
        '
        'cbPodtuagkaRS485_2_CAN
        '
        Me.cbPodtuagkaRS485_2_CAN.AutoSize = True
        Me.cbPodtuagkaRS485_2_CAN.Location = New System.Drawing.Point(6, 80)
        Me.cbPodtuagkaRS485_2_CAN.Name = "cbPodtuagkaRS485_2_CAN"
        Me.cbPodtuagkaRS485_2_CAN.Size = New System.Drawing.Size(152, 17)
        Me.cbPodtuagkaRS485_2_CAN.TabIndex = 11
        Me.cbPodtuagkaRS485_2_CAN.Text = "Подтяжка RS485_2/CAN"
        Me.cbPodtuagkaRS485_2_CAN.UseVisualStyleBackColor = True
        '
        'rbExternalNetworkRS485_2
        '
        Me.rbExternalNetworkRS485_2.AutoSize = True
        Me.rbExternalNetworkRS485_2.Location = New System.Drawing.Point(6, 56)
        Me.rbExternalNetworkRS485_2.Name = "rbExternalNetworkRS485_2"
        Me.rbExternalNetworkRS485_2.Size = New System.Drawing.Size(144, 17)
        Me.rbExternalNetworkRS485_2.TabIndex = 10
        Me.rbExternalNetworkRS485_2.Text = "Внешняя сеть RS485_2"
        Me.rbExternalNetworkRS485_2.UseVisualStyleBackColor = True
        '
        'rbInternalNetworkRS485_2
        '
        Me.rbInternalNetworkRS485_2.AutoSize = True
        Me.rbInternalNetworkRS485_2.Location = New System.Drawing.Point(6, 38)
        Me.rbInternalNetworkRS485_2.Name = "rbInternalNetworkRS485_2"
        Me.rbInternalNetworkRS485_2.Size = New System.Drawing.Size(158, 17)
        Me.rbInternalNetworkRS485_2.TabIndex = 9
        Me.rbInternalNetworkRS485_2.Text = "Внутренняя сеть RS485_2"
        Me.rbInternalNetworkRS485_2.UseVisualStyleBackColor = True
        '
        'gbRS485_1
        '
        Me.gbRS485_1.Controls.Add(Me.cbSpeedRS485_1)
        Me.gbRS485_1.Controls.Add(Me.lbSpeedRS485_1)
        Me.gbRS485_1.Controls.Add(Me.gbProtocolRS485_1)
        Me.gbRS485_1.Controls.Add(Me.cbTerminatorRS485_1)
        Me.gbRS485_1.Controls.Add(Me.cbPodtagkaRS485_1)
        Me.gbRS485_1.Controls.Add(Me.rbExternalNetworkRS485_1)
        Me.gbRS485_1.Controls.Add(Me.rbInternalNetworkRS485_1)
        Me.gbRS485_1.Location = New System.Drawing.Point(301, 25)
        Me.gbRS485_1.Name = "gbRS485_1"
        Me.gbRS485_1.Size = New System.Drawing.Size(214, 248)
        Me.gbRS485_1.TabIndex = 1
        Me.gbRS485_1.TabStop = False
        Me.gbRS485_1.Text = "RS485_1"
        '
        'cbSpeedRS485_1
        '
        Me.cbSpeedRS485_1.FormattingEnabled = True
        Me.cbSpeedRS485_1.Location = New System.Drawing.Point(147, 119)
        Me.cbSpeedRS485_1.Name = "cbSpeedRS485_1"
        Me.cbSpeedRS485_1.Size = New System.Drawing.Size(59, 21)
        Me.cbSpeedRS485_1.TabIndex = 14
        '
        'lbSpeedRS485_1
        '
        Me.lbSpeedRS485_1.AutoSize = True
        Me.lbSpeedRS485_1.Location = New System.Drawing.Point(3, 122)
        Me.lbSpeedRS485_1.Name = "lbSpeedRS485_1"
        Me.lbSpeedRS485_1.Size = New System.Drawing.Size(127, 13)
        Me.lbSpeedRS485_1.TabIndex = 13
        Me.lbSpeedRS485_1.Text = "Скорость RS485_1, бод"
        '
        'gbProtocolRS485_1
        '
        Me.gbProtocolRS485_1.Controls.Add(Me.rbModBUSProtocolRS485_1)
        Me.gbProtocolRS485_1.Controls.Add(Me.rbOmnicommProtocolRS485_1)
        Me.gbProtocolRS485_1.Controls.Add(Me.rbKlineProtocolRS485_1)
        Me.gbProtocolRS485_1.Location = New System.Drawing.Point(6, 146)
        Me.gbProtocolRS485_1.Name = "gbProtocolRS485_1"
        Me.gbProtocolRS485_1.Size = New System.Drawing.Size(200, 95)
        Me.gbProtocolRS485_1.TabIndex = 7
        Me.gbProtocolRS485_1.TabStop = False
        Me.gbProtocolRS485_1.Text = "Протокол"
        '
        'rbModBUSProtocolRS485_1
        '
        Me.rbModBUSProtocolRS485_1.AutoSize = True
        Me.rbModBUSProtocolRS485_1.Location = New System.Drawing.Point(7, 51)
        Me.rbModBUSProtocolRS485_1.Name = "rbModBUSProtocolRS485_1"
        Me.rbModBUSProtocolRS485_1.Size = New System.Drawing.Size(68, 17)
        Me.rbModBUSProtocolRS485_1.TabIndex = 2
        Me.rbModBUSProtocolRS485_1.Text = "ModBUS"
        Me.rbModBUSProtocolRS485_1.UseVisualStyleBackColor = True
        '
        'rbOmnicommProtocolRS485_1
        '
        Me.rbOmnicommProtocolRS485_1.AutoSize = True
        Me.rbOmnicommProtocolRS485_1.Location = New System.Drawing.Point(7, 34)
        Me.rbOmnicommProtocolRS485_1.Name = "rbOmnicommProtocolRS485_1"
        Me.rbOmnicommProtocolRS485_1.Size = New System.Drawing.Size(44, 17)
        Me.rbOmnicommProtocolRS485_1.TabIndex = 1
        Me.rbOmnicommProtocolRS485_1.Text = "LLS"
        Me.rbOmnicommProtocolRS485_1.UseVisualStyleBackColor = True
        '
        'rbKlineProtocolRS485_1
        '
        Me.rbKlineProtocolRS485_1.AutoSize = True
        Me.rbKlineProtocolRS485_1.Location = New System.Drawing.Point(7, 17)
        Me.rbKlineProtocolRS485_1.Name = "rbKlineProtocolRS485_1"
        Me.rbKlineProtocolRS485_1.Size = New System.Drawing.Size(116, 17)
        Me.rbKlineProtocolRS485_1.TabIndex = 0
        Me.rbKlineProtocolRS485_1.Text = "Kline (Внутренний)"
        Me.rbKlineProtocolRS485_1.UseVisualStyleBackColor = True
        '
        'cbTerminatorRS485_1
        '
        Me.cbTerminatorRS485_1.AutoSize = True
        Me.cbTerminatorRS485_1.Location = New System.Drawing.Point(6, 80)
        Me.cbTerminatorRS485_1.Name = "cbTerminatorRS485_1"
        Me.cbTerminatorRS485_1.Size = New System.Drawing.Size(136, 17)
        Me.cbTerminatorRS485_1.TabIndex = 12
        Me.cbTerminatorRS485_1.Text = "Терминатор RS485_1"
        Me.cbTerminatorRS485_1.UseVisualStyleBackColor = True
        '
        'cbPodtagkaRS485_1
        '
        Me.cbPodtagkaRS485_1.AutoSize = True
        Me.cbPodtagkaRS485_1.Location = New System.Drawing.Point(6, 62)
        Me.cbPodtagkaRS485_1.Name = "cbPodtagkaRS485_1"
        Me.cbPodtagkaRS485_1.Size = New System.Drawing.Size(125, 17)
        Me.cbPodtagkaRS485_1.TabIndex = 11
        Me.cbPodtagkaRS485_1.Text = "Подтяжка RS485_1"
        Me.cbPodtagkaRS485_1.UseVisualStyleBackColor = True
        '
        'rbExternalNetworkRS485_1
        '
        Me.rbExternalNetworkRS485_1.AutoSize = True
        Me.rbExternalNetworkRS485_1.Location = New System.Drawing.Point(6, 37)
        Me.rbExternalNetworkRS485_1.Name = "rbExternalNetworkRS485_1"
        Me.rbExternalNetworkRS485_1.Size = New System.Drawing.Size(144, 17)
        Me.rbExternalNetworkRS485_1.TabIndex = 10
        Me.rbExternalNetworkRS485_1.Text = "Внешняя сеть RS485_1"
        Me.rbExternalNetworkRS485_1.UseVisualStyleBackColor = True
        '
        'rbInternalNetworkRS485_1
        '
        Me.rbInternalNetworkRS485_1.AutoSize = True
        Me.rbInternalNetworkRS485_1.Location = New System.Drawing.Point(6, 19)
        Me.rbInternalNetworkRS485_1.Name = "rbInternalNetworkRS485_1"
        Me.rbInternalNetworkRS485_1.Size = New System.Drawing.Size(158, 17)
        Me.rbInternalNetworkRS485_1.TabIndex = 9
        Me.rbInternalNetworkRS485_1.Text = "Внутренняя сеть RS485_1"
        Me.rbInternalNetworkRS485_1.UseVisualStyleBackColor = True
        '
        'gbKline
        '
        Me.gbKline.Controls.Add(Me.gbProtocolKline)
        Me.gbKline.Controls.Add(Me.cbSmeschenieAnalog)
        Me.gbKline.Controls.Add(Me.cbPodtagkaKline)
        Me.gbKline.Controls.Add(Me.lbSmeschenAnalog)
        Me.gbKline.Controls.Add(Me.rbChastotnInput)
        Me.gbKline.Controls.Add(Me.rbImpulsInput)
        Me.gbKline.Controls.Add(Me.rbAnalogInput)
        Me.gbKline.Controls.Add(Me.rbExternalNetworkKline)
        Me.gbKline.Controls.Add(Me.rbInternalNetworkKline)
        Me.gbKline.Location = New System.Drawing.Point(6, 25)
        Me.gbKline.Name = "gbKline"
        Me.gbKline.Size = New System.Drawing.Size(289, 248)
        Me.gbKline.TabIndex = 0
        Me.gbKline.TabStop = False
        Me.gbKline.Text = "Kline / Аналоговый, частотный, импульсный входы"
        '
        'gbProtocolKline
        '
        Me.gbProtocolKline.Controls.Add(Me.rbModBUSProtocolKline)
        Me.gbProtocolKline.Controls.Add(Me.rbOmnicommProtocolKline)
        Me.gbProtocolKline.Controls.Add(Me.rbKlineProtocolKline)
        Me.gbProtocolKline.Location = New System.Drawing.Point(7, 161)
        Me.gbProtocolKline.Name = "gbProtocolKline"
        Me.gbProtocolKline.Size = New System.Drawing.Size(276, 80)
        Me.gbProtocolKline.TabIndex = 8
        Me.gbProtocolKline.TabStop = False
        Me.gbProtocolKline.Text = "Протокол"
        '
        'rbModBUSProtocolKline
        '
        Me.rbModBUSProtocolKline.AutoSize = True
        Me.rbModBUSProtocolKline.Location = New System.Drawing.Point(7, 51)
        Me.rbModBUSProtocolKline.Name = "rbModBUSProtocolKline"
        Me.rbModBUSProtocolKline.Size = New System.Drawing.Size(68, 17)
        Me.rbModBUSProtocolKline.TabIndex = 2
        Me.rbModBUSProtocolKline.Text = "ModBUS"
        Me.rbModBUSProtocolKline.UseVisualStyleBackColor = True
        '
        'rbOmnicommProtocolKline
        '
        Me.rbOmnicommProtocolKline.AutoSize = True
        Me.rbOmnicommProtocolKline.Location = New System.Drawing.Point(7, 34)
        Me.rbOmnicommProtocolKline.Name = "rbOmnicommProtocolKline"
        Me.rbOmnicommProtocolKline.Size = New System.Drawing.Size(44, 17)
        Me.rbOmnicommProtocolKline.TabIndex = 1
        Me.rbOmnicommProtocolKline.Text = "LLS"
        Me.rbOmnicommProtocolKline.UseVisualStyleBackColor = True
        '
        'rbKlineProtocolKline
        '
        Me.rbKlineProtocolKline.AutoSize = True
        Me.rbKlineProtocolKline.Location = New System.Drawing.Point(7, 17)
        Me.rbKlineProtocolKline.Name = "rbKlineProtocolKline"
        Me.rbKlineProtocolKline.Size = New System.Drawing.Size(116, 17)
        Me.rbKlineProtocolKline.TabIndex = 0
        Me.rbKlineProtocolKline.Text = "Kline (Внутренний)"
        Me.rbKlineProtocolKline.UseVisualStyleBackColor = True
        '
        'cbSmeschenieAnalog
        '
        Me.cbSmeschenieAnalog.FormattingEnabled = True
        Me.cbSmeschenieAnalog.Items.AddRange(New Object() {"0,0"})
        Me.cbSmeschenieAnalog.Location = New System.Drawing.Point(199, 134)
        Me.cbSmeschenieAnalog.Name = "cbSmeschenieAnalog"
        Me.cbSmeschenieAnalog.Size = New System.Drawing.Size(61, 21)
        Me.cbSmeschenieAnalog.TabIndex = 8
        '
        'cbPodtagkaKline
        '
        Me.cbPodtagkaKline.AutoSize = True
        Me.cbPodtagkaKline.Location = New System.Drawing.Point(7, 117)
        Me.cbPodtagkaKline.Name = "cbPodtagkaKline"
        Me.cbPodtagkaKline.Size = New System.Drawing.Size(185, 17)
        Me.cbPodtagkaKline.TabIndex = 2
        Me.cbPodtagkaKline.Text = "Подтягивание входа к питанию"
        Me.cbPodtagkaKline.UseVisualStyleBackColor = True
        '
        'lbSmeschenAnalog
        '
        Me.lbSmeschenAnalog.AutoSize = True
        Me.lbSmeschenAnalog.Location = New System.Drawing.Point(4, 137)
        Me.lbSmeschenAnalog.Name = "lbSmeschenAnalog"
        Me.lbSmeschenAnalog.Size = New System.Drawing.Size(173, 13)
        Me.lbSmeschenAnalog.TabIndex = 7
        Me.lbSmeschenAnalog.Text = "Смещение аналогового входа, В"
        '
        'rbChastotnInput
        '
        Me.rbChastotnInput.AutoSize = True
        Me.rbChastotnInput.Location = New System.Drawing.Point(7, 75)
        Me.rbChastotnInput.Name = "rbChastotnInput"
        Me.rbChastotnInput.Size = New System.Drawing.Size(107, 17)
        Me.rbChastotnInput.TabIndex = 5
        Me.rbChastotnInput.Text = "Частотный вход"
        Me.rbChastotnInput.UseVisualStyleBackColor = True
        '
        'rbImpulsInput
        '
        Me.rbImpulsInput.AutoSize = True
        Me.rbImpulsInput.Location = New System.Drawing.Point(7, 92)
        Me.rbImpulsInput.Name = "rbImpulsInput"
        Me.rbImpulsInput.Size = New System.Drawing.Size(116, 17)
        Me.rbImpulsInput.TabIndex = 4
        Me.rbImpulsInput.Text = "Импульсный вход"
        Me.rbImpulsInput.UseVisualStyleBackColor = True
        '
        'rbAnalogInput
        '
        Me.rbAnalogInput.AutoSize = True
        Me.rbAnalogInput.Location = New System.Drawing.Point(7, 58)
        Me.rbAnalogInput.Name = "rbAnalogInput"
        Me.rbAnalogInput.Size = New System.Drawing.Size(113, 17)
        Me.rbAnalogInput.TabIndex = 3
        Me.rbAnalogInput.Text = "Аналоговый вход"
        Me.rbAnalogInput.UseVisualStyleBackColor = True
        '
        'rbExternalNetworkKline
        '
        Me.rbExternalNetworkKline.AutoSize = True
        Me.rbExternalNetworkKline.Location = New System.Drawing.Point(7, 34)
        Me.rbExternalNetworkKline.Name = "rbExternalNetworkKline"
        Me.rbExternalNetworkKline.Size = New System.Drawing.Size(122, 17)
        Me.rbExternalNetworkKline.TabIndex = 1
        Me.rbExternalNetworkKline.Text = "Внешняя сеть Kline"
        Me.rbExternalNetworkKline.UseVisualStyleBackColor = True
        '
        'rbInternalNetworkKline
        '
        Me.rbInternalNetworkKline.AutoSize = True
        Me.rbInternalNetworkKline.Location = New System.Drawing.Point(7, 17)
        Me.rbInternalNetworkKline.Name = "rbInternalNetworkKline"
        Me.rbInternalNetworkKline.Size = New System.Drawing.Size(136, 17)
        Me.rbInternalNetworkKline.TabIndex = 0
        Me.rbInternalNetworkKline.Text = "Внутренняя сеть Kline"
        Me.rbInternalNetworkKline.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackgroundImage = CType(resources.GetObject("TabPage2.BackgroundImage"), System.Drawing.Image)
        Me.TabPage2.Controls.Add(Me.lbDateKalibr)
        Me.TabPage2.Controls.Add(Me.lbVer4)
        Me.TabPage2.Controls.Add(Me.lbVer3)
        Me.TabPage2.Controls.Add(Me.lbVer2)
        Me.TabPage2.Controls.Add(Me.lbVer1)
        Me.TabPage2.Controls.Add(Me.lbSerNomer)
        Me.TabPage2.Controls.Add(Me.lbTipPrib)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(756, 400)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Информация"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lbDateKalibr
        '
        Me.lbDateKalibr.AutoSize = True
        Me.lbDateKalibr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateKalibr.Location = New System.Drawing.Point(7, 113)
        Me.lbDateKalibr.Name = "lbDateKalibr"
        Me.lbDateKalibr.Size = New System.Drawing.Size(140, 16)
        Me.lbDateKalibr.TabIndex = 27
        Me.lbDateKalibr.Text = "Дата калибровки:"
        '
        'lbVer4
        '
        Me.lbVer4.AutoSize = True
        Me.lbVer4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbVer4.Location = New System.Drawing.Point(7, 97)
        Me.lbVer4.Name = "lbVer4"
        Me.lbVer4.Size = New System.Drawing.Size(209, 16)
        Me.lbVer4.TabIndex = 26
        Me.lbVer4.Text = "Версия аппаратной части: "
        '
        'lbVer3
        '
        Me.lbVer3.AutoSize = True
        Me.lbVer3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbVer3.Location = New System.Drawing.Point(7, 81)
        Me.lbVer3.Name = "lbVer3"
        Me.lbVer3.Size = New System.Drawing.Size(152, 16)
        Me.lbVer3.TabIndex = 25
        Me.lbVer3.Text = "Версия протокола: "
        '
        'lbVer2
        '
        Me.lbVer2.AutoSize = True
        Me.lbVer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbVer2.Location = New System.Drawing.Point(7, 64)
        Me.lbVer2.Name = "lbVer2"
        Me.lbVer2.Size = New System.Drawing.Size(145, 16)
        Me.lbVer2.TabIndex = 24
        Me.lbVer2.Text = "Версия прошивки: "
        '
        'lbVer1
        '
        Me.lbVer1.AutoSize = True
        Me.lbVer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbVer1.Location = New System.Drawing.Point(7, 48)
        Me.lbVer1.Name = "lbVer1"
        Me.lbVer1.Size = New System.Drawing.Size(181, 16)
        Me.lbVer1.TabIndex = 23
        Me.lbVer1.Text = "Версия конфигурации: "
        '
        'lbSerNomer
        '
        Me.lbSerNomer.AutoSize = True
        Me.lbSerNomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbSerNomer.Location = New System.Drawing.Point(7, 32)
        Me.lbSerNomer.Name = "lbSerNomer"
        Me.lbSerNomer.Size = New System.Drawing.Size(140, 16)
        Me.lbSerNomer.TabIndex = 22
        Me.lbSerNomer.Text = "Серийный номер: "
        '
        'lbTipPrib
        '
        Me.lbTipPrib.AutoSize = True
        Me.lbTipPrib.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbTipPrib.Location = New System.Drawing.Point(7, 16)
        Me.lbTipPrib.Name = "lbTipPrib"
        Me.lbTipPrib.Size = New System.Drawing.Size(111, 16)
        Me.lbTipPrib.TabIndex = 21
        Me.lbTipPrib.Text = "Тип прибора: "
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.tpKonfig)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(1, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(764, 426)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btnReReadAllTenzo)
        Me.TabPage5.Controls.Add(Me.btnSaveDataTenzo)
        Me.TabPage5.Controls.Add(Me.gbSetNetWorkAdrTenzo)
        Me.TabPage5.Controls.Add(Me.gbCalibrTenzo)
        Me.TabPage5.Controls.Add(Me.gbSetAddrTenzo)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(756, 400)
        Me.TabPage5.TabIndex = 9
        Me.TabPage5.Text = "Тензодатчики CAN"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'btnReReadAllTenzo
        '
        Me.btnReReadAllTenzo.Location = New System.Drawing.Point(517, 341)
        Me.btnReReadAllTenzo.Name = "btnReReadAllTenzo"
        Me.btnReReadAllTenzo.Size = New System.Drawing.Size(163, 43)
        Me.btnReReadAllTenzo.TabIndex = 4
        Me.btnReReadAllTenzo.Text = "Прочесть данные"
        Me.btnReReadAllTenzo.UseVisualStyleBackColor = True
        '
        'btnSaveDataTenzo
        '
        Me.btnSaveDataTenzo.Location = New System.Drawing.Point(8, 341)
        Me.btnSaveDataTenzo.Name = "btnSaveDataTenzo"
        Me.btnSaveDataTenzo.Size = New System.Drawing.Size(163, 43)
        Me.btnSaveDataTenzo.TabIndex = 3
        Me.btnSaveDataTenzo.Text = "Сохранить данные"
        Me.btnSaveDataTenzo.UseVisualStyleBackColor = True
        '
        'gbSetNetWorkAdrTenzo
        '
        Me.gbSetNetWorkAdrTenzo.Controls.Add(Me.gbTrailerTenzo)
        Me.gbSetNetWorkAdrTenzo.Controls.Add(Me.gbTruckTenzo)
        Me.gbSetNetWorkAdrTenzo.Location = New System.Drawing.Point(337, 6)
        Me.gbSetNetWorkAdrTenzo.Name = "gbSetNetWorkAdrTenzo"
        Me.gbSetNetWorkAdrTenzo.Size = New System.Drawing.Size(343, 318)
        Me.gbSetNetWorkAdrTenzo.TabIndex = 2
        Me.gbSetNetWorkAdrTenzo.TabStop = False
        Me.gbSetNetWorkAdrTenzo.Text = "Настройка сети датчиков"
        '
        'gbTrailerTenzo
        '
        Me.gbTrailerTenzo.Controls.Add(Me.cbSensAdr24Tenzo)
        Me.gbTrailerTenzo.Controls.Add(Me.lbSens24Tenzo)
        Me.gbTrailerTenzo.Controls.Add(Me.cbSensAdr22Tenzo)
        Me.gbTrailerTenzo.Controls.Add(Me.lbSens22Tenzo)
        Me.gbTrailerTenzo.Controls.Add(Me.cbSensAdr23Tenzo)
        Me.gbTrailerTenzo.Controls.Add(Me.lbSens23Tenzo)
        Me.gbTrailerTenzo.Controls.Add(Me.cbSensAdr21Tenzo)
        Me.gbTrailerTenzo.Controls.Add(Me.lbSens21Tenzo)
        Me.gbTrailerTenzo.Location = New System.Drawing.Point(6, 104)
        Me.gbTrailerTenzo.Name = "gbTrailerTenzo"
        Me.gbTrailerTenzo.Size = New System.Drawing.Size(331, 81)
        Me.gbTrailerTenzo.TabIndex = 8
        Me.gbTrailerTenzo.TabStop = False
        Me.gbTrailerTenzo.Text = "Прицеп"
        '
        'cbSensAdr24Tenzo
        '
        Me.cbSensAdr24Tenzo.FormattingEnabled = True
        Me.cbSensAdr24Tenzo.Items.AddRange(New Object() {"00", "C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbSensAdr24Tenzo.Location = New System.Drawing.Point(267, 46)
        Me.cbSensAdr24Tenzo.Name = "cbSensAdr24Tenzo"
        Me.cbSensAdr24Tenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbSensAdr24Tenzo.TabIndex = 3
        '
        'lbSens24Tenzo
        '
        Me.lbSens24Tenzo.AutoSize = True
        Me.lbSens24Tenzo.Location = New System.Drawing.Point(174, 49)
        Me.lbSens24Tenzo.Name = "lbSens24Tenzo"
        Me.lbSens24Tenzo.Size = New System.Drawing.Size(87, 13)
        Me.lbSens24Tenzo.TabIndex = 6
        Me.lbSens24Tenzo.Text = "Адрес датчик 4:"
        '
        'cbSensAdr22Tenzo
        '
        Me.cbSensAdr22Tenzo.FormattingEnabled = True
        Me.cbSensAdr22Tenzo.Items.AddRange(New Object() {"00", "C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbSensAdr22Tenzo.Location = New System.Drawing.Point(267, 17)
        Me.cbSensAdr22Tenzo.Name = "cbSensAdr22Tenzo"
        Me.cbSensAdr22Tenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbSensAdr22Tenzo.TabIndex = 1
        '
        'lbSens22Tenzo
        '
        Me.lbSens22Tenzo.AutoSize = True
        Me.lbSens22Tenzo.Location = New System.Drawing.Point(174, 20)
        Me.lbSens22Tenzo.Name = "lbSens22Tenzo"
        Me.lbSens22Tenzo.Size = New System.Drawing.Size(87, 13)
        Me.lbSens22Tenzo.TabIndex = 4
        Me.lbSens22Tenzo.Text = "Адрес датчик 2:"
        '
        'cbSensAdr23Tenzo
        '
        Me.cbSensAdr23Tenzo.FormattingEnabled = True
        Me.cbSensAdr23Tenzo.Items.AddRange(New Object() {"00", "C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbSensAdr23Tenzo.Location = New System.Drawing.Point(100, 46)
        Me.cbSensAdr23Tenzo.Name = "cbSensAdr23Tenzo"
        Me.cbSensAdr23Tenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbSensAdr23Tenzo.TabIndex = 2
        '
        'lbSens23Tenzo
        '
        Me.lbSens23Tenzo.AutoSize = True
        Me.lbSens23Tenzo.Location = New System.Drawing.Point(7, 49)
        Me.lbSens23Tenzo.Name = "lbSens23Tenzo"
        Me.lbSens23Tenzo.Size = New System.Drawing.Size(87, 13)
        Me.lbSens23Tenzo.TabIndex = 2
        Me.lbSens23Tenzo.Text = "Адрес датчик 3:"
        '
        'cbSensAdr21Tenzo
        '
        Me.cbSensAdr21Tenzo.FormattingEnabled = True
        Me.cbSensAdr21Tenzo.Items.AddRange(New Object() {"00", "C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbSensAdr21Tenzo.Location = New System.Drawing.Point(100, 17)
        Me.cbSensAdr21Tenzo.Name = "cbSensAdr21Tenzo"
        Me.cbSensAdr21Tenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbSensAdr21Tenzo.TabIndex = 0
        '
        'lbSens21Tenzo
        '
        Me.lbSens21Tenzo.AutoSize = True
        Me.lbSens21Tenzo.Location = New System.Drawing.Point(7, 20)
        Me.lbSens21Tenzo.Name = "lbSens21Tenzo"
        Me.lbSens21Tenzo.Size = New System.Drawing.Size(87, 13)
        Me.lbSens21Tenzo.TabIndex = 0
        Me.lbSens21Tenzo.Text = "Адрес датчик 1:"
        '
        'gbTruckTenzo
        '
        Me.gbTruckTenzo.Controls.Add(Me.cbSensAdr14Tenzo)
        Me.gbTruckTenzo.Controls.Add(Me.lbSens14Tenzo)
        Me.gbTruckTenzo.Controls.Add(Me.cbSensAdr12Tenzo)
        Me.gbTruckTenzo.Controls.Add(Me.lbSens12Tenzo)
        Me.gbTruckTenzo.Controls.Add(Me.cbSensAdr13Tenzo)
        Me.gbTruckTenzo.Controls.Add(Me.lbSens13Tenzo)
        Me.gbTruckTenzo.Controls.Add(Me.cbSensAdr11Tenzo)
        Me.gbTruckTenzo.Controls.Add(Me.lbSens11Tenzo)
        Me.gbTruckTenzo.Location = New System.Drawing.Point(6, 17)
        Me.gbTruckTenzo.Name = "gbTruckTenzo"
        Me.gbTruckTenzo.Size = New System.Drawing.Size(331, 81)
        Me.gbTruckTenzo.TabIndex = 0
        Me.gbTruckTenzo.TabStop = False
        Me.gbTruckTenzo.Text = "Грузовик"
        '
        'cbSensAdr14Tenzo
        '
        Me.cbSensAdr14Tenzo.FormattingEnabled = True
        Me.cbSensAdr14Tenzo.Items.AddRange(New Object() {"00", "C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbSensAdr14Tenzo.Location = New System.Drawing.Point(267, 46)
        Me.cbSensAdr14Tenzo.Name = "cbSensAdr14Tenzo"
        Me.cbSensAdr14Tenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbSensAdr14Tenzo.TabIndex = 3
        '
        'lbSens14Tenzo
        '
        Me.lbSens14Tenzo.AutoSize = True
        Me.lbSens14Tenzo.Location = New System.Drawing.Point(174, 49)
        Me.lbSens14Tenzo.Name = "lbSens14Tenzo"
        Me.lbSens14Tenzo.Size = New System.Drawing.Size(87, 13)
        Me.lbSens14Tenzo.TabIndex = 6
        Me.lbSens14Tenzo.Text = "Адрес датчик 4:"
        '
        'cbSensAdr12Tenzo
        '
        Me.cbSensAdr12Tenzo.FormattingEnabled = True
        Me.cbSensAdr12Tenzo.Items.AddRange(New Object() {"00", "C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbSensAdr12Tenzo.Location = New System.Drawing.Point(267, 17)
        Me.cbSensAdr12Tenzo.Name = "cbSensAdr12Tenzo"
        Me.cbSensAdr12Tenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbSensAdr12Tenzo.TabIndex = 1
        '
        'lbSens12Tenzo
        '
        Me.lbSens12Tenzo.AutoSize = True
        Me.lbSens12Tenzo.Location = New System.Drawing.Point(174, 20)
        Me.lbSens12Tenzo.Name = "lbSens12Tenzo"
        Me.lbSens12Tenzo.Size = New System.Drawing.Size(87, 13)
        Me.lbSens12Tenzo.TabIndex = 4
        Me.lbSens12Tenzo.Text = "Адрес датчик 2:"
        '
        'cbSensAdr13Tenzo
        '
        Me.cbSensAdr13Tenzo.FormattingEnabled = True
        Me.cbSensAdr13Tenzo.Items.AddRange(New Object() {"00", "C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbSensAdr13Tenzo.Location = New System.Drawing.Point(100, 46)
        Me.cbSensAdr13Tenzo.Name = "cbSensAdr13Tenzo"
        Me.cbSensAdr13Tenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbSensAdr13Tenzo.TabIndex = 2
        '
        'lbSens13Tenzo
        '
        Me.lbSens13Tenzo.AutoSize = True
        Me.lbSens13Tenzo.Location = New System.Drawing.Point(7, 49)
        Me.lbSens13Tenzo.Name = "lbSens13Tenzo"
        Me.lbSens13Tenzo.Size = New System.Drawing.Size(87, 13)
        Me.lbSens13Tenzo.TabIndex = 2
        Me.lbSens13Tenzo.Text = "Адрес датчик 3:"
        '
        'cbSensAdr11Tenzo
        '
        Me.cbSensAdr11Tenzo.FormattingEnabled = True
        Me.cbSensAdr11Tenzo.Items.AddRange(New Object() {"00", "C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbSensAdr11Tenzo.Location = New System.Drawing.Point(100, 17)
        Me.cbSensAdr11Tenzo.Name = "cbSensAdr11Tenzo"
        Me.cbSensAdr11Tenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbSensAdr11Tenzo.TabIndex = 0
        '
        'lbSens11Tenzo
        '
        Me.lbSens11Tenzo.AutoSize = True
        Me.lbSens11Tenzo.Location = New System.Drawing.Point(7, 20)
        Me.lbSens11Tenzo.Name = "lbSens11Tenzo"
        Me.lbSens11Tenzo.Size = New System.Drawing.Size(87, 13)
        Me.lbSens11Tenzo.TabIndex = 0
        Me.lbSens11Tenzo.Text = "Адрес датчик 1:"
        '
        'gbCalibrTenzo
        '
        Me.gbCalibrTenzo.Controls.Add(Me.tbLoadTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.btnRefTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.btnEmptyTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.lbValueTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.lbVoltTempTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.lbCodADC)
        Me.gbCalibrTenzo.Controls.Add(Me.lbCalibrTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.lbStatusTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.rbModeCalibrTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.rbModeWorkTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.cbAdrSensTenzo)
        Me.gbCalibrTenzo.Controls.Add(Me.lbAdrCalibrTenzo)
        Me.gbCalibrTenzo.Location = New System.Drawing.Point(7, 92)
        Me.gbCalibrTenzo.Name = "gbCalibrTenzo"
        Me.gbCalibrTenzo.Size = New System.Drawing.Size(324, 232)
        Me.gbCalibrTenzo.TabIndex = 1
        Me.gbCalibrTenzo.TabStop = False
        Me.gbCalibrTenzo.Text = "Калибровка"
        '
        'tbLoadTenzo
        '
        Me.tbLoadTenzo.Location = New System.Drawing.Point(126, 143)
        Me.tbLoadTenzo.Name = "tbLoadTenzo"
        Me.tbLoadTenzo.Size = New System.Drawing.Size(68, 20)
        Me.tbLoadTenzo.TabIndex = 17
        Me.tbLoadTenzo.Text = "1000"
        '
        'btnRefTenzo
        '
        Me.btnRefTenzo.Location = New System.Drawing.Point(204, 194)
        Me.btnRefTenzo.Name = "btnRefTenzo"
        Me.btnRefTenzo.Size = New System.Drawing.Size(100, 23)
        Me.btnRefTenzo.TabIndex = 16
        Me.btnRefTenzo.Text = "Захват эталона"
        Me.btnRefTenzo.UseVisualStyleBackColor = True
        '
        'btnEmptyTenzo
        '
        Me.btnEmptyTenzo.Location = New System.Drawing.Point(10, 194)
        Me.btnEmptyTenzo.Name = "btnEmptyTenzo"
        Me.btnEmptyTenzo.Size = New System.Drawing.Size(96, 23)
        Me.btnEmptyTenzo.TabIndex = 15
        Me.btnEmptyTenzo.Text = "Захват нуля"
        Me.btnEmptyTenzo.UseVisualStyleBackColor = True
        '
        'lbValueTenzo
        '
        Me.lbValueTenzo.AutoSize = True
        Me.lbValueTenzo.Location = New System.Drawing.Point(7, 146)
        Me.lbValueTenzo.Name = "lbValueTenzo"
        Me.lbValueTenzo.Size = New System.Drawing.Size(113, 13)
        Me.lbValueTenzo.TabIndex = 13
        Me.lbValueTenzo.Text = "Значени эталона, кг:"
        '
        'lbVoltTempTenzo
        '
        Me.lbVoltTempTenzo.AutoSize = True
        Me.lbVoltTempTenzo.Location = New System.Drawing.Point(7, 121)
        Me.lbVoltTempTenzo.Name = "lbVoltTempTenzo"
        Me.lbVoltTempTenzo.Size = New System.Drawing.Size(204, 13)
        Me.lbVoltTempTenzo.TabIndex = 12
        Me.lbVoltTempTenzo.Text = "Напряжение на сенсоре температуры:"
        '
        'lbCodADC
        '
        Me.lbCodADC.AutoSize = True
        Me.lbCodADC.Location = New System.Drawing.Point(7, 97)
        Me.lbCodADC.Name = "lbCodADC"
        Me.lbCodADC.Size = New System.Drawing.Size(55, 13)
        Me.lbCodADC.TabIndex = 11
        Me.lbCodADC.Text = "Код АЦП:"
        '
        'lbCalibrTenzo
        '
        Me.lbCalibrTenzo.AutoSize = True
        Me.lbCalibrTenzo.Location = New System.Drawing.Point(7, 74)
        Me.lbCalibrTenzo.Name = "lbCalibrTenzo"
        Me.lbCalibrTenzo.Size = New System.Drawing.Size(47, 13)
        Me.lbCalibrTenzo.TabIndex = 10
        Me.lbCalibrTenzo.Text = "Калибр."
        '
        'lbStatusTenzo
        '
        Me.lbStatusTenzo.AutoSize = True
        Me.lbStatusTenzo.Location = New System.Drawing.Point(7, 51)
        Me.lbStatusTenzo.Name = "lbStatusTenzo"
        Me.lbStatusTenzo.Size = New System.Drawing.Size(44, 13)
        Me.lbStatusTenzo.TabIndex = 9
        Me.lbStatusTenzo.Text = "Статус:"
        '
        'rbModeCalibrTenzo
        '
        Me.rbModeCalibrTenzo.AutoSize = True
        Me.rbModeCalibrTenzo.Location = New System.Drawing.Point(188, 49)
        Me.rbModeCalibrTenzo.Name = "rbModeCalibrTenzo"
        Me.rbModeCalibrTenzo.Size = New System.Drawing.Size(123, 17)
        Me.rbModeCalibrTenzo.TabIndex = 8
        Me.rbModeCalibrTenzo.Text = "Режим калибровки"
        Me.rbModeCalibrTenzo.UseVisualStyleBackColor = True
        '
        'rbModeWorkTenzo
        '
        Me.rbModeWorkTenzo.AutoSize = True
        Me.rbModeWorkTenzo.Checked = True
        Me.rbModeWorkTenzo.Location = New System.Drawing.Point(188, 25)
        Me.rbModeWorkTenzo.Name = "rbModeWorkTenzo"
        Me.rbModeWorkTenzo.Size = New System.Drawing.Size(104, 17)
        Me.rbModeWorkTenzo.TabIndex = 7
        Me.rbModeWorkTenzo.TabStop = True
        Me.rbModeWorkTenzo.Text = "Рабочий режим"
        Me.rbModeWorkTenzo.UseVisualStyleBackColor = True
        '
        'cbAdrSensTenzo
        '
        Me.cbAdrSensTenzo.FormattingEnabled = True
        Me.cbAdrSensTenzo.Items.AddRange(New Object() {"C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbAdrSensTenzo.Location = New System.Drawing.Point(110, 24)
        Me.cbAdrSensTenzo.Name = "cbAdrSensTenzo"
        Me.cbAdrSensTenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbAdrSensTenzo.TabIndex = 6
        Me.cbAdrSensTenzo.Text = "C0"
        '
        'lbAdrCalibrTenzo
        '
        Me.lbAdrCalibrTenzo.AutoSize = True
        Me.lbAdrCalibrTenzo.Location = New System.Drawing.Point(7, 27)
        Me.lbAdrCalibrTenzo.Name = "lbAdrCalibrTenzo"
        Me.lbAdrCalibrTenzo.Size = New System.Drawing.Size(84, 13)
        Me.lbAdrCalibrTenzo.TabIndex = 5
        Me.lbAdrCalibrTenzo.Text = "Адрес датчика:"
        '
        'gbSetAddrTenzo
        '
        Me.gbSetAddrTenzo.Controls.Add(Me.btnSetAdrTenzo)
        Me.gbSetAddrTenzo.Controls.Add(Me.cbNewAdrTenzo)
        Me.gbSetAddrTenzo.Controls.Add(Me.cbAdrTenzo)
        Me.gbSetAddrTenzo.Controls.Add(Me.lbNewAdrTenzo)
        Me.gbSetAddrTenzo.Controls.Add(Me.lbAdrSetAdrTenzo)
        Me.gbSetAddrTenzo.Location = New System.Drawing.Point(7, 6)
        Me.gbSetAddrTenzo.Name = "gbSetAddrTenzo"
        Me.gbSetAddrTenzo.Size = New System.Drawing.Size(324, 79)
        Me.gbSetAddrTenzo.TabIndex = 0
        Me.gbSetAddrTenzo.TabStop = False
        Me.gbSetAddrTenzo.Text = "Настройка адреса"
        '
        'btnSetAdrTenzo
        '
        Me.btnSetAdrTenzo.Location = New System.Drawing.Point(188, 40)
        Me.btnSetAdrTenzo.Name = "btnSetAdrTenzo"
        Me.btnSetAdrTenzo.Size = New System.Drawing.Size(116, 23)
        Me.btnSetAdrTenzo.TabIndex = 4
        Me.btnSetAdrTenzo.Text = "Установить"
        Me.btnSetAdrTenzo.UseVisualStyleBackColor = True
        '
        'cbNewAdrTenzo
        '
        Me.cbNewAdrTenzo.FormattingEnabled = True
        Me.cbNewAdrTenzo.Items.AddRange(New Object() {"C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbNewAdrTenzo.Location = New System.Drawing.Point(110, 42)
        Me.cbNewAdrTenzo.Name = "cbNewAdrTenzo"
        Me.cbNewAdrTenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbNewAdrTenzo.TabIndex = 3
        Me.cbNewAdrTenzo.Text = "C0"
        '
        'cbAdrTenzo
        '
        Me.cbAdrTenzo.FormattingEnabled = True
        Me.cbAdrTenzo.Items.AddRange(New Object() {"C0", "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9"})
        Me.cbAdrTenzo.Location = New System.Drawing.Point(110, 17)
        Me.cbAdrTenzo.Name = "cbAdrTenzo"
        Me.cbAdrTenzo.Size = New System.Drawing.Size(54, 21)
        Me.cbAdrTenzo.TabIndex = 2
        Me.cbAdrTenzo.Text = "C0"
        '
        'lbNewAdrTenzo
        '
        Me.lbNewAdrTenzo.AutoSize = True
        Me.lbNewAdrTenzo.Location = New System.Drawing.Point(7, 45)
        Me.lbNewAdrTenzo.Name = "lbNewAdrTenzo"
        Me.lbNewAdrTenzo.Size = New System.Drawing.Size(77, 13)
        Me.lbNewAdrTenzo.TabIndex = 1
        Me.lbNewAdrTenzo.Text = "Новый адрес:"
        '
        'lbAdrSetAdrTenzo
        '
        Me.lbAdrSetAdrTenzo.AutoSize = True
        Me.lbAdrSetAdrTenzo.Location = New System.Drawing.Point(7, 20)
        Me.lbAdrSetAdrTenzo.Name = "lbAdrSetAdrTenzo"
        Me.lbAdrSetAdrTenzo.Size = New System.Drawing.Size(84, 13)
        Me.lbAdrSetAdrTenzo.TabIndex = 0
        Me.lbAdrSetAdrTenzo.Text = "Адрес датчика:"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.btnSaveDataDif)
        Me.TabPage7.Controls.Add(Me.cbMaxLoad)
        Me.TabPage7.Controls.Add(Me.lbMaxNagr)
        Me.TabPage7.Controls.Add(Me.cbAdrDisplayCAN)
        Me.TabPage7.Controls.Add(Me.lbAdrDisplayCAN)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(756, 400)
        Me.TabPage7.TabIndex = 10
        Me.TabPage7.Text = "Difference 01/02"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'btnSaveDataDif
        '
        Me.btnSaveDataDif.Location = New System.Drawing.Point(20, 89)
        Me.btnSaveDataDif.Name = "btnSaveDataDif"
        Me.btnSaveDataDif.Size = New System.Drawing.Size(147, 28)
        Me.btnSaveDataDif.TabIndex = 36
        Me.btnSaveDataDif.Text = "Сохранить данные"
        Me.btnSaveDataDif.UseVisualStyleBackColor = True
        '
        'cbMaxLoad
        '
        Me.cbMaxLoad.FormattingEnabled = True
        Me.cbMaxLoad.Location = New System.Drawing.Point(293, 43)
        Me.cbMaxLoad.Name = "cbMaxLoad"
        Me.cbMaxLoad.Size = New System.Drawing.Size(72, 21)
        Me.cbMaxLoad.TabIndex = 3
        '
        'lbMaxNagr
        '
        Me.lbMaxNagr.AutoSize = True
        Me.lbMaxNagr.Location = New System.Drawing.Point(17, 46)
        Me.lbMaxNagr.Name = "lbMaxNagr"
        Me.lbMaxNagr.Size = New System.Drawing.Size(213, 13)
        Me.lbMaxNagr.TabIndex = 2
        Me.lbMaxNagr.Text = "Максимальная допустимая нагрузка, кг"
        '
        'cbAdrDisplayCAN
        '
        Me.cbAdrDisplayCAN.FormattingEnabled = True
        Me.cbAdrDisplayCAN.Location = New System.Drawing.Point(293, 15)
        Me.cbAdrDisplayCAN.Name = "cbAdrDisplayCAN"
        Me.cbAdrDisplayCAN.Size = New System.Drawing.Size(72, 21)
        Me.cbAdrDisplayCAN.TabIndex = 1
        '
        'lbAdrDisplayCAN
        '
        Me.lbAdrDisplayCAN.AutoSize = True
        Me.lbAdrDisplayCAN.Location = New System.Drawing.Point(17, 18)
        Me.lbAdrDisplayCAN.Name = "lbAdrDisplayCAN"
        Me.lbAdrDisplayCAN.Size = New System.Drawing.Size(185, 13)
        Me.lbAdrDisplayCAN.TabIndex = 0
        Me.lbAdrDisplayCAN.Text = "Адрес DisplayCAN во внешней сети"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.btnSaveDataWeight)
        Me.TabPage8.Controls.Add(Me.btnReReadWeight)
        Me.TabPage8.Controls.Add(Me.gbSettingsSystemWeight)
        Me.TabPage8.Controls.Add(Me.gbSettingsLLSProtocol)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(756, 400)
        Me.TabPage8.TabIndex = 11
        Me.TabPage8.Text = "Система взвешивания"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'btnSaveDataWeight
        '
        Me.btnSaveDataWeight.Location = New System.Drawing.Point(386, 361)
        Me.btnSaveDataWeight.Name = "btnSaveDataWeight"
        Me.btnSaveDataWeight.Size = New System.Drawing.Size(147, 28)
        Me.btnSaveDataWeight.TabIndex = 36
        Me.btnSaveDataWeight.Text = "Сохранить данные"
        Me.btnSaveDataWeight.UseVisualStyleBackColor = True
        '
        'btnReReadWeight
        '
        Me.btnReReadWeight.Location = New System.Drawing.Point(603, 361)
        Me.btnReReadWeight.Name = "btnReReadWeight"
        Me.btnReReadWeight.Size = New System.Drawing.Size(147, 28)
        Me.btnReReadWeight.TabIndex = 35
        Me.btnReReadWeight.Text = "Прочесть данные"
        Me.btnReReadWeight.UseVisualStyleBackColor = True
        '
        'gbSettingsSystemWeight
        '
        Me.gbSettingsSystemWeight.Controls.Add(Me.tbPorogPeregr)
        Me.gbSettingsSystemWeight.Controls.Add(Me.lbPorogPeregr)
        Me.gbSettingsSystemWeight.Location = New System.Drawing.Point(386, 7)
        Me.gbSettingsSystemWeight.Name = "gbSettingsSystemWeight"
        Me.gbSettingsSystemWeight.Size = New System.Drawing.Size(364, 343)
        Me.gbSettingsSystemWeight.TabIndex = 1
        Me.gbSettingsSystemWeight.TabStop = False
        Me.gbSettingsSystemWeight.Text = "Настройки"
        '
        'tbPorogPeregr
        '
        Me.tbPorogPeregr.Location = New System.Drawing.Point(258, 25)
        Me.tbPorogPeregr.Name = "tbPorogPeregr"
        Me.tbPorogPeregr.Size = New System.Drawing.Size(79, 20)
        Me.tbPorogPeregr.TabIndex = 2
        '
        'lbPorogPeregr
        '
        Me.lbPorogPeregr.AutoSize = True
        Me.lbPorogPeregr.Location = New System.Drawing.Point(20, 28)
        Me.lbPorogPeregr.Name = "lbPorogPeregr"
        Me.lbPorogPeregr.Size = New System.Drawing.Size(212, 13)
        Me.lbPorogPeregr.TabIndex = 0
        Me.lbPorogPeregr.Text = "Порог индикации перегрузки по оси, кг:"
        '
        'gbSettingsLLSProtocol
        '
        Me.gbSettingsLLSProtocol.Controls.Add(Me.tbDelay)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.tbPeridGroup)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbDelay)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbPeriodGroup)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbAutoVydacha)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbCargoPricep)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbCargo)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbLoadPricep)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbLoadAllFura)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbAxle6)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbAxle5)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbAxle4)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbAxle3)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbAxle2)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.cbAxle1)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbCargoPricep)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbCargo)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbLoadPricep)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbLoadAllFura)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbAxle6)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbAxle5)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbAxle4)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbAxle3)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbAxle2)
        Me.gbSettingsLLSProtocol.Controls.Add(Me.lbAxle1)
        Me.gbSettingsLLSProtocol.Location = New System.Drawing.Point(7, 7)
        Me.gbSettingsLLSProtocol.Name = "gbSettingsLLSProtocol"
        Me.gbSettingsLLSProtocol.Size = New System.Drawing.Size(372, 388)
        Me.gbSettingsLLSProtocol.TabIndex = 0
        Me.gbSettingsLLSProtocol.TabStop = False
        Me.gbSettingsLLSProtocol.Text = "Настройки LLS протокола"
        '
        'tbDelay
        '
        Me.tbDelay.Location = New System.Drawing.Point(293, 351)
        Me.tbDelay.Name = "tbDelay"
        Me.tbDelay.Size = New System.Drawing.Size(61, 20)
        Me.tbDelay.TabIndex = 1
        '
        'tbPeridGroup
        '
        Me.tbPeridGroup.Location = New System.Drawing.Point(293, 327)
        Me.tbPeridGroup.Name = "tbPeridGroup"
        Me.tbPeridGroup.Size = New System.Drawing.Size(61, 20)
        Me.tbPeridGroup.TabIndex = 0
        '
        'lbDelay
        '
        Me.lbDelay.AutoSize = True
        Me.lbDelay.Location = New System.Drawing.Point(16, 354)
        Me.lbDelay.Name = "lbDelay"
        Me.lbDelay.Size = New System.Drawing.Size(264, 13)
        Me.lbDelay.TabIndex = 22
        Me.lbDelay.Text = "Время задержки между выдачью параметров, мс:"
        '
        'lbPeriodGroup
        '
        Me.lbPeriodGroup.AutoSize = True
        Me.lbPeriodGroup.Location = New System.Drawing.Point(16, 330)
        Me.lbPeriodGroup.Name = "lbPeriodGroup"
        Me.lbPeriodGroup.Size = New System.Drawing.Size(211, 13)
        Me.lbPeriodGroup.TabIndex = 21
        Me.lbPeriodGroup.Text = "Период выдачи группы параметров, мс:"
        '
        'cbAutoVydacha
        '
        Me.cbAutoVydacha.AutoSize = True
        Me.cbAutoVydacha.Location = New System.Drawing.Point(19, 301)
        Me.cbAutoVydacha.Name = "cbAutoVydacha"
        Me.cbAutoVydacha.Size = New System.Drawing.Size(150, 17)
        Me.cbAutoVydacha.TabIndex = 0
        Me.cbAutoVydacha.Text = "Автоматическая выдача"
        Me.cbAutoVydacha.UseVisualStyleBackColor = True
        '
        'cbCargoPricep
        '
        Me.cbCargoPricep.FormattingEnabled = True
        Me.cbCargoPricep.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbCargoPricep.Location = New System.Drawing.Point(199, 257)
        Me.cbCargoPricep.Name = "cbCargoPricep"
        Me.cbCargoPricep.Size = New System.Drawing.Size(55, 21)
        Me.cbCargoPricep.TabIndex = 9
        '
        'cbCargo
        '
        Me.cbCargo.FormattingEnabled = True
        Me.cbCargo.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbCargo.Location = New System.Drawing.Point(199, 233)
        Me.cbCargo.Name = "cbCargo"
        Me.cbCargo.Size = New System.Drawing.Size(55, 21)
        Me.cbCargo.TabIndex = 8
        '
        'cbLoadPricep
        '
        Me.cbLoadPricep.FormattingEnabled = True
        Me.cbLoadPricep.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbLoadPricep.Location = New System.Drawing.Point(199, 201)
        Me.cbLoadPricep.Name = "cbLoadPricep"
        Me.cbLoadPricep.Size = New System.Drawing.Size(55, 21)
        Me.cbLoadPricep.TabIndex = 7
        '
        'cbLoadAllFura
        '
        Me.cbLoadAllFura.FormattingEnabled = True
        Me.cbLoadAllFura.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbLoadAllFura.Location = New System.Drawing.Point(199, 177)
        Me.cbLoadAllFura.Name = "cbLoadAllFura"
        Me.cbLoadAllFura.Size = New System.Drawing.Size(55, 21)
        Me.cbLoadAllFura.TabIndex = 6
        '
        'cbAxle6
        '
        Me.cbAxle6.FormattingEnabled = True
        Me.cbAxle6.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAxle6.Location = New System.Drawing.Point(199, 145)
        Me.cbAxle6.Name = "cbAxle6"
        Me.cbAxle6.Size = New System.Drawing.Size(55, 21)
        Me.cbAxle6.TabIndex = 5
        '
        'cbAxle5
        '
        Me.cbAxle5.FormattingEnabled = True
        Me.cbAxle5.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAxle5.Location = New System.Drawing.Point(199, 121)
        Me.cbAxle5.Name = "cbAxle5"
        Me.cbAxle5.Size = New System.Drawing.Size(55, 21)
        Me.cbAxle5.TabIndex = 4
        '
        'cbAxle4
        '
        Me.cbAxle4.FormattingEnabled = True
        Me.cbAxle4.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAxle4.Location = New System.Drawing.Point(199, 97)
        Me.cbAxle4.Name = "cbAxle4"
        Me.cbAxle4.Size = New System.Drawing.Size(55, 21)
        Me.cbAxle4.TabIndex = 3
        '
        'cbAxle3
        '
        Me.cbAxle3.FormattingEnabled = True
        Me.cbAxle3.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAxle3.Location = New System.Drawing.Point(199, 73)
        Me.cbAxle3.Name = "cbAxle3"
        Me.cbAxle3.Size = New System.Drawing.Size(55, 21)
        Me.cbAxle3.TabIndex = 2
        '
        'cbAxle2
        '
        Me.cbAxle2.FormattingEnabled = True
        Me.cbAxle2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAxle2.Location = New System.Drawing.Point(199, 49)
        Me.cbAxle2.Name = "cbAxle2"
        Me.cbAxle2.Size = New System.Drawing.Size(55, 21)
        Me.cbAxle2.TabIndex = 1
        '
        'cbAxle1
        '
        Me.cbAxle1.FormattingEnabled = True
        Me.cbAxle1.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAxle1.Location = New System.Drawing.Point(199, 25)
        Me.cbAxle1.Name = "cbAxle1"
        Me.cbAxle1.Size = New System.Drawing.Size(55, 21)
        Me.cbAxle1.TabIndex = 0
        '
        'lbCargoPricep
        '
        Me.lbCargoPricep.AutoSize = True
        Me.lbCargoPricep.Location = New System.Drawing.Point(16, 260)
        Me.lbCargoPricep.Name = "lbCargoPricep"
        Me.lbCargoPricep.Size = New System.Drawing.Size(154, 13)
        Me.lbCargoPricep.TabIndex = 9
        Me.lbCargoPricep.Text = "Адрес (Вес груза в прицепе):"
        '
        'lbCargo
        '
        Me.lbCargo.AutoSize = True
        Me.lbCargo.Location = New System.Drawing.Point(16, 236)
        Me.lbCargo.Name = "lbCargo"
        Me.lbCargo.Size = New System.Drawing.Size(100, 13)
        Me.lbCargo.TabIndex = 8
        Me.lbCargo.Text = "Адрес (Вес груза):"
        '
        'lbLoadPricep
        '
        Me.lbLoadPricep.AutoSize = True
        Me.lbLoadPricep.Location = New System.Drawing.Point(16, 204)
        Me.lbLoadPricep.Name = "lbLoadPricep"
        Me.lbLoadPricep.Size = New System.Drawing.Size(114, 13)
        Me.lbLoadPricep.TabIndex = 7
        Me.lbLoadPricep.Text = "Адрес (Вес прицепа):"
        '
        'lbLoadAllFura
        '
        Me.lbLoadAllFura.AutoSize = True
        Me.lbLoadAllFura.Location = New System.Drawing.Point(16, 180)
        Me.lbLoadAllFura.Name = "lbLoadAllFura"
        Me.lbLoadAllFura.Size = New System.Drawing.Size(131, 13)
        Me.lbLoadAllFura.TabIndex = 6
        Me.lbLoadAllFura.Text = "Адрес (Вес автопоезда):"
        '
        'lbAxle6
        '
        Me.lbAxle6.AutoSize = True
        Me.lbAxle6.Location = New System.Drawing.Point(16, 148)
        Me.lbAxle6.Name = "lbAxle6"
        Me.lbAxle6.Size = New System.Drawing.Size(79, 13)
        Me.lbAxle6.TabIndex = 5
        Me.lbAxle6.Text = "Адрес (Ось 6):"
        '
        'lbAxle5
        '
        Me.lbAxle5.AutoSize = True
        Me.lbAxle5.Location = New System.Drawing.Point(16, 124)
        Me.lbAxle5.Name = "lbAxle5"
        Me.lbAxle5.Size = New System.Drawing.Size(79, 13)
        Me.lbAxle5.TabIndex = 4
        Me.lbAxle5.Text = "Адрес (Ось 5):"
        '
        'lbAxle4
        '
        Me.lbAxle4.AutoSize = True
        Me.lbAxle4.Location = New System.Drawing.Point(16, 100)
        Me.lbAxle4.Name = "lbAxle4"
        Me.lbAxle4.Size = New System.Drawing.Size(79, 13)
        Me.lbAxle4.TabIndex = 3
        Me.lbAxle4.Text = "Адрес (Ось 4):"
        '
        'lbAxle3
        '
        Me.lbAxle3.AutoSize = True
        Me.lbAxle3.Location = New System.Drawing.Point(16, 76)
        Me.lbAxle3.Name = "lbAxle3"
        Me.lbAxle3.Size = New System.Drawing.Size(79, 13)
        Me.lbAxle3.TabIndex = 2
        Me.lbAxle3.Text = "Адрес (Ось 3):"
        '
        'lbAxle2
        '
        Me.lbAxle2.AutoSize = True
        Me.lbAxle2.Location = New System.Drawing.Point(16, 52)
        Me.lbAxle2.Name = "lbAxle2"
        Me.lbAxle2.Size = New System.Drawing.Size(79, 13)
        Me.lbAxle2.TabIndex = 1
        Me.lbAxle2.Text = "Адрес (Ось 2):"
        '
        'lbAxle1
        '
        Me.lbAxle1.AutoSize = True
        Me.lbAxle1.Location = New System.Drawing.Point(16, 28)
        Me.lbAxle1.Name = "lbAxle1"
        Me.lbAxle1.Size = New System.Drawing.Size(79, 13)
        Me.lbAxle1.TabIndex = 0
        Me.lbAxle1.Text = "Адрес (Ось 1):"
        '
        'TorroRa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 478)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "TorroRa"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "TELVETIA DISPLAY CAN(RS) User Configurator v2.0"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.gbCount.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.gbImpulsSettings.ResumeLayout(False)
        Me.gbImpulsSettings.PerformLayout()
        Me.cbKoefImp.ResumeLayout(False)
        Me.cbKoefImp.PerformLayout()
        Me.gbPorogMode.ResumeLayout(False)
        Me.gbPorogMode.PerformLayout()
        Me.tpKonfig.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.gbMode.ResumeLayout(False)
        Me.gbMode.PerformLayout()
        Me.gbInterfaces.ResumeLayout(False)
        Me.gbRS485_2_CAN.ResumeLayout(False)
        Me.gbRS485_2_CAN.PerformLayout()
        Me.gbProtocolRS485_2_CAN.ResumeLayout(False)
        Me.gbProtocolRS485_2_CAN.PerformLayout()
        Me.gbRS485_1.ResumeLayout(False)
        Me.gbRS485_1.PerformLayout()
        Me.gbProtocolRS485_1.ResumeLayout(False)
        Me.gbProtocolRS485_1.PerformLayout()
        Me.gbKline.ResumeLayout(False)
        Me.gbKline.PerformLayout()
        Me.gbProtocolKline.ResumeLayout(False)
        Me.gbProtocolKline.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.gbSetNetWorkAdrTenzo.ResumeLayout(False)
        Me.gbTrailerTenzo.ResumeLayout(False)
        Me.gbTrailerTenzo.PerformLayout()
        Me.gbTruckTenzo.ResumeLayout(False)
        Me.gbTruckTenzo.PerformLayout()
        Me.gbCalibrTenzo.ResumeLayout(False)
        Me.gbCalibrTenzo.PerformLayout()
        Me.gbSetAddrTenzo.ResumeLayout(False)
        Me.gbSetAddrTenzo.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.gbSettingsSystemWeight.ResumeLayout(False)
        Me.gbSettingsSystemWeight.PerformLayout()
        Me.gbSettingsLLSProtocol.ResumeLayout(False)
        Me.gbSettingsLLSProtocol.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
