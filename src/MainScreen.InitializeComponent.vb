Imports System 
Imports System.IO.Ports
Imports System.ComponentModel


Partial Public Class MainScreen
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainScreen))
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.TabConnection = New System.Windows.Forms.TabPage()
        Me.GroupDevice = New System.Windows.Forms.GroupBox()
        Me.Txt915note = New System.Windows.Forms.TextBox()
        Me.TxModuleType = New System.Windows.Forms.TextBox()
        Me.LbModuleType = New System.Windows.Forms.Label()
        Me.TxtBootVer = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.BtnSaveBkp = New System.Windows.Forms.Button()
        Me.BtnRestoreBkp = New System.Windows.Forms.Button()
        Me.BtnInitialize = New System.Windows.Forms.Button()
        Me.BtnFirmware = New System.Windows.Forms.Button()
        Me.BtnSettings = New System.Windows.Forms.Button()
        Me.TxtVersion = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtSerial = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtUID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtDevice = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtStatus = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupCOM = New System.Windows.Forms.GroupBox()
        Me.HelpCon = New System.Windows.Forms.TextBox()
        Me.BtnDisconnect = New System.Windows.Forms.Button()
        Me.BtnConnect = New System.Windows.Forms.Button()
        Me.COMBaud = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.COMPort = New System.Windows.Forms.ComboBox()
        Me.TabTransmitter = New System.Windows.Forms.TabPage()
        Me.BtnScanTx = New System.Windows.Forms.Button()
        Me.TxGroupTelem = New System.Windows.Forms.GroupBox()
        Me.TxHelpTelem = New System.Windows.Forms.TextBox()
        Me.TxTelemBaud = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxBtnWrite = New System.Windows.Forms.Button()
        Me.TxBtnRead = New System.Windows.Forms.Button()
        Me.TxGroupFreq = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Hop4Freq = New System.Windows.Forms.TextBox()
        Me.Hop4Ch = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Hop3Freq = New System.Windows.Forms.TextBox()
        Me.Hop3Ch = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Hop2Freq = New System.Windows.Forms.TextBox()
        Me.Hop2Ch = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Hop1Freq = New System.Windows.Forms.TextBox()
        Me.Hop1Ch = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Hop0Freq = New System.Windows.Forms.TextBox()
        Me.Hop0Ch = New System.Windows.Forms.NumericUpDown()
        Me.BtnRestoreChan = New System.Windows.Forms.Button()
        Me.TxHelpFreq = New System.Windows.Forms.TextBox()
        Me.TxGroupPower = New System.Windows.Forms.GroupBox()
        Me.TxHelpPower = New System.Windows.Forms.TextBox()
        Me.TxRbPwrBtn = New System.Windows.Forms.RadioButton()
        Me.TxNumPwrChan = New System.Windows.Forms.NumericUpDown()
        Me.TxRbPwrChan = New System.Windows.Forms.RadioButton()
        Me.TxPwrMax = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxPwrMid = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxPwrMin = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxGroupLink = New System.Windows.Forms.GroupBox()
        Me.TxHelpLink = New System.Windows.Forms.TextBox()
        Me.TxRbRLXtra = New System.Windows.Forms.RadioButton()
        Me.TxRbRLNorm = New System.Windows.Forms.RadioButton()
        Me.TxGroupRC = New System.Windows.Forms.GroupBox()
        Me.TxHelpRCIn = New System.Windows.Forms.TextBox()
        Me.TxRbCPPM = New System.Windows.Forms.RadioButton()
        Me.TxRbSBUS = New System.Windows.Forms.RadioButton()
        Me.TabReceiver = New System.Windows.Forms.TabPage()
        Me.BtnScanRx = New System.Windows.Forms.Button()
        Me.RxBindFromFile = New System.Windows.Forms.Button()
        Me.RxBtnBind = New System.Windows.Forms.Button()
        Me.RxGroupTelem = New System.Windows.Forms.GroupBox()
        Me.RxHelpTelem = New System.Windows.Forms.TextBox()
        Me.RxTelemModeDis = New System.Windows.Forms.RadioButton()
        Me.RxTelemModeMavlink = New System.Windows.Forms.RadioButton()
        Me.RxTelemModeTrans = New System.Windows.Forms.RadioButton()
        Me.RxTelemBaud = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BtnWrite = New System.Windows.Forms.Button()
        Me.BtnRead = New System.Windows.Forms.Button()
        Me.RxGroupFail = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.RxNumTimeToFs = New System.Windows.Forms.NumericUpDown()
        Me.RxHelpFail = New System.Windows.Forms.TextBox()
        Me.RxDtaFsChan = New System.Windows.Forms.DataGridView()
        Me.ColChan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPPM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RxRbFsChan = New System.Windows.Forms.RadioButton()
        Me.RxRbFsNoRC = New System.Windows.Forms.RadioButton()
        Me.RxGroupRssi = New System.Windows.Forms.GroupBox()
        Me.RxCbRssiLQ = New System.Windows.Forms.CheckBox()
        Me.RxRbRssiNone = New System.Windows.Forms.RadioButton()
        Me.RxNumRssiChan = New System.Windows.Forms.NumericUpDown()
        Me.RxRbRssiChan = New System.Windows.Forms.RadioButton()
        Me.RxRbRssiPwm = New System.Windows.Forms.RadioButton()
        Me.RxGroupRc = New System.Windows.Forms.GroupBox()
        Me.RxHelpRc = New System.Windows.Forms.TextBox()
        Me.RxRbCppm = New System.Windows.Forms.RadioButton()
        Me.RxRbSbus = New System.Windows.Forms.RadioButton()
        Me.RxGroupBind = New System.Windows.Forms.GroupBox()
        Me.RxBindToSN = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabScanner = New System.Windows.Forms.TabPage()
        Me.ScanFreq = New System.Windows.Forms.Label()
        Me.BtnScanner = New System.Windows.Forms.Button()
        Me.RssiScanner = New System.Windows.Forms.PictureBox()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Progress = New System.Windows.Forms.ToolStripProgressBar()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabMain.SuspendLayout()
        Me.TabConnection.SuspendLayout()
        Me.GroupDevice.SuspendLayout()
        Me.GroupCOM.SuspendLayout()
        Me.TabTransmitter.SuspendLayout()
        Me.TxGroupTelem.SuspendLayout()
        Me.TxGroupFreq.SuspendLayout()
        CType(Me.Hop4Ch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Hop3Ch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Hop2Ch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Hop1Ch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Hop0Ch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TxGroupPower.SuspendLayout()
        CType(Me.TxNumPwrChan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TxGroupLink.SuspendLayout()
        Me.TxGroupRC.SuspendLayout()
        Me.TabReceiver.SuspendLayout()
        Me.RxGroupTelem.SuspendLayout()
        Me.RxGroupFail.SuspendLayout()
        CType(Me.RxNumTimeToFs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RxDtaFsChan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RxGroupRssi.SuspendLayout()
        CType(Me.RxNumRssiChan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RxGroupRc.SuspendLayout()
        Me.RxGroupBind.SuspendLayout()
        Me.TabScanner.SuspendLayout()
        CType(Me.RssiScanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabMain
        '
        Me.TabMain.Controls.Add(Me.TabConnection)
        Me.TabMain.Controls.Add(Me.TabTransmitter)
        Me.TabMain.Controls.Add(Me.TabReceiver)
        Me.TabMain.Controls.Add(Me.TabScanner)
        Me.TabMain.Location = New System.Drawing.Point(6, 13)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(526, 567)
        Me.TabMain.TabIndex = 0
        '
        'TabConnection
        '
        Me.TabConnection.Controls.Add(Me.GroupDevice)
        Me.TabConnection.Controls.Add(Me.GroupCOM)
        Me.TabConnection.Location = New System.Drawing.Point(4, 22)
        Me.TabConnection.Name = "TabConnection"
        Me.TabConnection.Padding = New System.Windows.Forms.Padding(3)
        Me.TabConnection.Size = New System.Drawing.Size(518, 541)
        Me.TabConnection.TabIndex = 0
        Me.TabConnection.Text = "Connection"
        Me.TabConnection.UseVisualStyleBackColor = True
        '
        'GroupDevice
        '
        Me.GroupDevice.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupDevice.Controls.Add(Me.Txt915note)
        Me.GroupDevice.Controls.Add(Me.TxModuleType)
        Me.GroupDevice.Controls.Add(Me.LbModuleType)
        Me.GroupDevice.Controls.Add(Me.TxtBootVer)
        Me.GroupDevice.Controls.Add(Me.Label18)
        Me.GroupDevice.Controls.Add(Me.BtnSaveBkp)
        Me.GroupDevice.Controls.Add(Me.BtnRestoreBkp)
        Me.GroupDevice.Controls.Add(Me.BtnInitialize)
        Me.GroupDevice.Controls.Add(Me.BtnFirmware)
        Me.GroupDevice.Controls.Add(Me.BtnSettings)
        Me.GroupDevice.Controls.Add(Me.TxtVersion)
        Me.GroupDevice.Controls.Add(Me.Label7)
        Me.GroupDevice.Controls.Add(Me.TxtSerial)
        Me.GroupDevice.Controls.Add(Me.Label6)
        Me.GroupDevice.Controls.Add(Me.TxtUID)
        Me.GroupDevice.Controls.Add(Me.Label5)
        Me.GroupDevice.Controls.Add(Me.TxtDevice)
        Me.GroupDevice.Controls.Add(Me.Label4)
        Me.GroupDevice.Controls.Add(Me.TxtStatus)
        Me.GroupDevice.Controls.Add(Me.Label3)
        Me.GroupDevice.Location = New System.Drawing.Point(19, 145)
        Me.GroupDevice.Name = "GroupDevice"
        Me.GroupDevice.Size = New System.Drawing.Size(449, 317)
        Me.GroupDevice.TabIndex = 5
        Me.GroupDevice.TabStop = False
        Me.GroupDevice.Text = "Device"
        '
        'Txt915note
        '
        Me.Txt915note.BackColor = System.Drawing.Color.Honeydew
        Me.Txt915note.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt915note.Location = New System.Drawing.Point(27, 257)
        Me.Txt915note.Multiline = True
        Me.Txt915note.Name = "Txt915note"
        Me.Txt915note.Size = New System.Drawing.Size(403, 43)
        Me.Txt915note.TabIndex = 19
        Me.Txt915note.Text = "NOTE:  Frequency in range 900-915 MHz  may be occupied by GSM900 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(cellular phone) service" & _
            ". " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Check your country regulations for more info." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'TxModuleType
        '
        Me.TxModuleType.Location = New System.Drawing.Point(107, 210)
        Me.TxModuleType.Name = "TxModuleType"
        Me.TxModuleType.ReadOnly = True
        Me.TxModuleType.Size = New System.Drawing.Size(179, 20)
        Me.TxModuleType.TabIndex = 18
        '
        'LbModuleType
        '
        Me.LbModuleType.AutoSize = True
        Me.LbModuleType.Location = New System.Drawing.Point(24, 213)
        Me.LbModuleType.Name = "LbModuleType"
        Me.LbModuleType.Size = New System.Drawing.Size(42, 13)
        Me.LbModuleType.TabIndex = 17
        Me.LbModuleType.Text = "Module"
        '
        'TxtBootVer
        '
        Me.TxtBootVer.Location = New System.Drawing.Point(107, 180)
        Me.TxtBootVer.Name = "TxtBootVer"
        Me.TxtBootVer.ReadOnly = True
        Me.TxtBootVer.Size = New System.Drawing.Size(179, 20)
        Me.TxtBootVer.TabIndex = 16
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(24, 183)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(58, 13)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Bootloader"
        '
        'BtnSaveBkp
        '
        Me.BtnSaveBkp.Enabled = False
        Me.BtnSaveBkp.Location = New System.Drawing.Point(304, 58)
        Me.BtnSaveBkp.Name = "BtnSaveBkp"
        Me.BtnSaveBkp.Size = New System.Drawing.Size(126, 23)
        Me.BtnSaveBkp.TabIndex = 11
        Me.BtnSaveBkp.Text = "Save backup"
        Me.BtnSaveBkp.UseVisualStyleBackColor = True
        '
        'BtnRestoreBkp
        '
        Me.BtnRestoreBkp.Enabled = False
        Me.BtnRestoreBkp.Location = New System.Drawing.Point(304, 88)
        Me.BtnRestoreBkp.Name = "BtnRestoreBkp"
        Me.BtnRestoreBkp.Size = New System.Drawing.Size(126, 23)
        Me.BtnRestoreBkp.TabIndex = 12
        Me.BtnRestoreBkp.Text = "Restore backup"
        Me.BtnRestoreBkp.UseVisualStyleBackColor = True
        '
        'BtnInitialize
        '
        Me.BtnInitialize.Enabled = False
        Me.BtnInitialize.Location = New System.Drawing.Point(304, 118)
        Me.BtnInitialize.Name = "BtnInitialize"
        Me.BtnInitialize.Size = New System.Drawing.Size(126, 23)
        Me.BtnInitialize.TabIndex = 13
        Me.BtnInitialize.Text = "Initialize..."
        Me.BtnInitialize.UseVisualStyleBackColor = True
        Me.BtnInitialize.Visible = False
        '
        'BtnFirmware
        '
        Me.BtnFirmware.Enabled = False
        Me.BtnFirmware.Location = New System.Drawing.Point(304, 149)
        Me.BtnFirmware.Name = "BtnFirmware"
        Me.BtnFirmware.Size = New System.Drawing.Size(126, 23)
        Me.BtnFirmware.TabIndex = 14
        Me.BtnFirmware.Text = "Upgrade firmware"
        Me.BtnFirmware.UseVisualStyleBackColor = True
        '
        'BtnSettings
        '
        Me.BtnSettings.Enabled = False
        Me.BtnSettings.Location = New System.Drawing.Point(304, 29)
        Me.BtnSettings.Name = "BtnSettings"
        Me.BtnSettings.Size = New System.Drawing.Size(126, 23)
        Me.BtnSettings.TabIndex = 10
        Me.BtnSettings.Text = "Settings"
        Me.BtnSettings.UseVisualStyleBackColor = True
        '
        'TxtVersion
        '
        Me.TxtVersion.Location = New System.Drawing.Point(107, 151)
        Me.TxtVersion.Name = "TxtVersion"
        Me.TxtVersion.ReadOnly = True
        Me.TxtVersion.Size = New System.Drawing.Size(179, 20)
        Me.TxtVersion.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 154)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Firmware ver."
        '
        'TxtSerial
        '
        Me.TxtSerial.Location = New System.Drawing.Point(107, 121)
        Me.TxtSerial.Name = "TxtSerial"
        Me.TxtSerial.ReadOnly = True
        Me.TxtSerial.Size = New System.Drawing.Size(179, 20)
        Me.TxtSerial.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Serial"
        '
        'TxtUID
        '
        Me.TxtUID.Location = New System.Drawing.Point(107, 91)
        Me.TxtUID.Name = "TxtUID"
        Me.TxtUID.ReadOnly = True
        Me.TxtUID.Size = New System.Drawing.Size(179, 20)
        Me.TxtUID.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "UID"
        '
        'TxtDevice
        '
        Me.TxtDevice.Location = New System.Drawing.Point(107, 61)
        Me.TxtDevice.Name = "TxtDevice"
        Me.TxtDevice.ReadOnly = True
        Me.TxtDevice.Size = New System.Drawing.Size(179, 20)
        Me.TxtDevice.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Device"
        '
        'TxtStatus
        '
        Me.TxtStatus.Location = New System.Drawing.Point(107, 31)
        Me.TxtStatus.Name = "TxtStatus"
        Me.TxtStatus.ReadOnly = True
        Me.TxtStatus.Size = New System.Drawing.Size(179, 20)
        Me.TxtStatus.TabIndex = 5
        Me.TxtStatus.Text = "Not connected"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Status"
        '
        'GroupCOM
        '
        Me.GroupCOM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupCOM.Controls.Add(Me.HelpCon)
        Me.GroupCOM.Controls.Add(Me.BtnDisconnect)
        Me.GroupCOM.Controls.Add(Me.BtnConnect)
        Me.GroupCOM.Controls.Add(Me.COMBaud)
        Me.GroupCOM.Controls.Add(Me.Label1)
        Me.GroupCOM.Controls.Add(Me.Label2)
        Me.GroupCOM.Controls.Add(Me.COMPort)
        Me.GroupCOM.Location = New System.Drawing.Point(19, 15)
        Me.GroupCOM.Name = "GroupCOM"
        Me.GroupCOM.Size = New System.Drawing.Size(449, 111)
        Me.GroupCOM.TabIndex = 4
        Me.GroupCOM.TabStop = False
        Me.GroupCOM.Text = "COM  port"
        '
        'HelpCon
        '
        Me.HelpCon.BackColor = System.Drawing.Color.WhiteSmoke
        Me.HelpCon.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.HelpCon.Location = New System.Drawing.Point(315, 21)
        Me.HelpCon.Multiline = True
        Me.HelpCon.Name = "HelpCon"
        Me.HelpCon.Size = New System.Drawing.Size(115, 65)
        Me.HelpCon.TabIndex = 11
        Me.HelpCon.Text = "After connecting " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "device will stop " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "RC control ope" & _
            "rations " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "until restart/re-power"
        '
        'BtnDisconnect
        '
        Me.BtnDisconnect.Enabled = False
        Me.BtnDisconnect.Location = New System.Drawing.Point(145, 57)
        Me.BtnDisconnect.Name = "BtnDisconnect"
        Me.BtnDisconnect.Size = New System.Drawing.Size(147, 23)
        Me.BtnDisconnect.TabIndex = 4
        Me.BtnDisconnect.Text = "Disconnect and  restart"
        Me.BtnDisconnect.UseVisualStyleBackColor = True
        '
        'BtnConnect
        '
        Me.BtnConnect.Location = New System.Drawing.Point(55, 57)
        Me.BtnConnect.Name = "BtnConnect"
        Me.BtnConnect.Size = New System.Drawing.Size(75, 23)
        Me.BtnConnect.TabIndex = 3
        Me.BtnConnect.Text = "Connect"
        Me.BtnConnect.UseVisualStyleBackColor = True
        '
        'COMBaud
        '
        Me.COMBaud.BackColor = System.Drawing.SystemColors.Window
        Me.COMBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COMBaud.FormattingEnabled = True
        Me.COMBaud.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200"})
        Me.COMBaud.Location = New System.Drawing.Point(209, 23)
        Me.COMBaud.Name = "COMBaud"
        Me.COMBaud.Size = New System.Drawing.Size(83, 21)
        Me.COMBaud.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Port"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(164, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "baud"
        '
        'COMPort
        '
        Me.COMPort.FormattingEnabled = True
        Me.COMPort.Location = New System.Drawing.Point(55, 23)
        Me.COMPort.Name = "COMPort"
        Me.COMPort.Size = New System.Drawing.Size(83, 21)
        Me.COMPort.TabIndex = 1
        '
        'TabTransmitter
        '
        Me.TabTransmitter.Controls.Add(Me.BtnScanTx)
        Me.TabTransmitter.Controls.Add(Me.TxGroupTelem)
        Me.TabTransmitter.Controls.Add(Me.TxBtnWrite)
        Me.TabTransmitter.Controls.Add(Me.TxBtnRead)
        Me.TabTransmitter.Controls.Add(Me.TxGroupFreq)
        Me.TabTransmitter.Controls.Add(Me.TxGroupPower)
        Me.TabTransmitter.Controls.Add(Me.TxGroupLink)
        Me.TabTransmitter.Controls.Add(Me.TxGroupRC)
        Me.TabTransmitter.Location = New System.Drawing.Point(4, 22)
        Me.TabTransmitter.Name = "TabTransmitter"
        Me.TabTransmitter.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTransmitter.Size = New System.Drawing.Size(518, 541)
        Me.TabTransmitter.TabIndex = 1
        Me.TabTransmitter.Text = "Transmitter"
        Me.TabTransmitter.UseVisualStyleBackColor = True
        '
        'BtnScanTx
        '
        Me.BtnScanTx.Location = New System.Drawing.Point(415, 439)
        Me.BtnScanTx.Name = "BtnScanTx"
        Me.BtnScanTx.Size = New System.Drawing.Size(75, 23)
        Me.BtnScanTx.TabIndex = 34
        Me.BtnScanTx.Text = "Scan"
        Me.BtnScanTx.UseVisualStyleBackColor = True
        '
        'TxGroupTelem
        '
        Me.TxGroupTelem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxGroupTelem.Controls.Add(Me.TxHelpTelem)
        Me.TxGroupTelem.Controls.Add(Me.TxTelemBaud)
        Me.TxGroupTelem.Controls.Add(Me.Label17)
        Me.TxGroupTelem.Location = New System.Drawing.Point(15, 399)
        Me.TxGroupTelem.Name = "TxGroupTelem"
        Me.TxGroupTelem.Size = New System.Drawing.Size(372, 63)
        Me.TxGroupTelem.TabIndex = 32
        Me.TxGroupTelem.TabStop = False
        Me.TxGroupTelem.Text = "Telemetry (8 data bits, no parity check, 1 bit stop)"
        '
        'TxHelpTelem
        '
        Me.TxHelpTelem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxHelpTelem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxHelpTelem.Location = New System.Drawing.Point(157, 19)
        Me.TxHelpTelem.Multiline = True
        Me.TxHelpTelem.Name = "TxHelpTelem"
        Me.TxHelpTelem.Size = New System.Drawing.Size(206, 34)
        Me.TxHelpTelem.TabIndex = 10
        Me.TxHelpTelem.Text = "This will also change COM speed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for Configurator (this application)."
        '
        'TxTelemBaud
        '
        Me.TxTelemBaud.BackColor = System.Drawing.SystemColors.Window
        Me.TxTelemBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxTelemBaud.FormattingEnabled = True
        Me.TxTelemBaud.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200"})
        Me.TxTelemBaud.Location = New System.Drawing.Point(61, 19)
        Me.TxTelemBaud.Name = "TxTelemBaud"
        Me.TxTelemBaud.Size = New System.Drawing.Size(83, 21)
        Me.TxTelemBaud.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Baud"
        '
        'TxBtnWrite
        '
        Me.TxBtnWrite.Location = New System.Drawing.Point(415, 43)
        Me.TxBtnWrite.Name = "TxBtnWrite"
        Me.TxBtnWrite.Size = New System.Drawing.Size(75, 23)
        Me.TxBtnWrite.TabIndex = 31
        Me.TxBtnWrite.Text = "Write"
        Me.TxBtnWrite.UseVisualStyleBackColor = True
        '
        'TxBtnRead
        '
        Me.TxBtnRead.Location = New System.Drawing.Point(415, 14)
        Me.TxBtnRead.Name = "TxBtnRead"
        Me.TxBtnRead.Size = New System.Drawing.Size(75, 23)
        Me.TxBtnRead.TabIndex = 30
        Me.TxBtnRead.Text = "Read"
        Me.TxBtnRead.UseVisualStyleBackColor = True
        '
        'TxGroupFreq
        '
        Me.TxGroupFreq.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxGroupFreq.Controls.Add(Me.Label13)
        Me.TxGroupFreq.Controls.Add(Me.Hop4Freq)
        Me.TxGroupFreq.Controls.Add(Me.Hop4Ch)
        Me.TxGroupFreq.Controls.Add(Me.Label21)
        Me.TxGroupFreq.Controls.Add(Me.Hop3Freq)
        Me.TxGroupFreq.Controls.Add(Me.Hop3Ch)
        Me.TxGroupFreq.Controls.Add(Me.Label20)
        Me.TxGroupFreq.Controls.Add(Me.Hop2Freq)
        Me.TxGroupFreq.Controls.Add(Me.Hop2Ch)
        Me.TxGroupFreq.Controls.Add(Me.Label19)
        Me.TxGroupFreq.Controls.Add(Me.Hop1Freq)
        Me.TxGroupFreq.Controls.Add(Me.Hop1Ch)
        Me.TxGroupFreq.Controls.Add(Me.Label14)
        Me.TxGroupFreq.Controls.Add(Me.Hop0Freq)
        Me.TxGroupFreq.Controls.Add(Me.Hop0Ch)
        Me.TxGroupFreq.Controls.Add(Me.BtnRestoreChan)
        Me.TxGroupFreq.Controls.Add(Me.TxHelpFreq)
        Me.TxGroupFreq.Location = New System.Drawing.Point(15, 231)
        Me.TxGroupFreq.Name = "TxGroupFreq"
        Me.TxGroupFreq.Size = New System.Drawing.Size(372, 162)
        Me.TxGroupFreq.TabIndex = 4
        Me.TxGroupFreq.TabStop = False
        Me.TxGroupFreq.Text = "Working channels and frequencies"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(151, 127)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "MHz"
        '
        'Hop4Freq
        '
        Me.Hop4Freq.Location = New System.Drawing.Point(71, 124)
        Me.Hop4Freq.Name = "Hop4Freq"
        Me.Hop4Freq.ReadOnly = True
        Me.Hop4Freq.Size = New System.Drawing.Size(75, 20)
        Me.Hop4Freq.TabIndex = 27
        '
        'Hop4Ch
        '
        Me.Hop4Ch.Location = New System.Drawing.Point(13, 124)
        Me.Hop4Ch.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.Hop4Ch.Name = "Hop4Ch"
        Me.Hop4Ch.Size = New System.Drawing.Size(55, 20)
        Me.Hop4Ch.TabIndex = 26
        Me.Hop4Ch.Value = New Decimal(New Integer() {184, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(151, 101)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 13)
        Me.Label21.TabIndex = 25
        Me.Label21.Text = "MHz"
        '
        'Hop3Freq
        '
        Me.Hop3Freq.Location = New System.Drawing.Point(71, 98)
        Me.Hop3Freq.Name = "Hop3Freq"
        Me.Hop3Freq.ReadOnly = True
        Me.Hop3Freq.Size = New System.Drawing.Size(75, 20)
        Me.Hop3Freq.TabIndex = 24
        '
        'Hop3Ch
        '
        Me.Hop3Ch.Location = New System.Drawing.Point(13, 98)
        Me.Hop3Ch.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.Hop3Ch.Name = "Hop3Ch"
        Me.Hop3Ch.Size = New System.Drawing.Size(55, 20)
        Me.Hop3Ch.TabIndex = 23
        Me.Hop3Ch.Value = New Decimal(New Integer() {184, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(149, 75)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 13)
        Me.Label20.TabIndex = 22
        Me.Label20.Text = "MHz"
        '
        'Hop2Freq
        '
        Me.Hop2Freq.Location = New System.Drawing.Point(71, 72)
        Me.Hop2Freq.Name = "Hop2Freq"
        Me.Hop2Freq.ReadOnly = True
        Me.Hop2Freq.Size = New System.Drawing.Size(75, 20)
        Me.Hop2Freq.TabIndex = 21
        '
        'Hop2Ch
        '
        Me.Hop2Ch.Location = New System.Drawing.Point(13, 72)
        Me.Hop2Ch.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.Hop2Ch.Name = "Hop2Ch"
        Me.Hop2Ch.Size = New System.Drawing.Size(55, 20)
        Me.Hop2Ch.TabIndex = 20
        Me.Hop2Ch.Value = New Decimal(New Integer() {184, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(149, 49)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 13)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "MHz"
        '
        'Hop1Freq
        '
        Me.Hop1Freq.Location = New System.Drawing.Point(71, 46)
        Me.Hop1Freq.Name = "Hop1Freq"
        Me.Hop1Freq.ReadOnly = True
        Me.Hop1Freq.Size = New System.Drawing.Size(75, 20)
        Me.Hop1Freq.TabIndex = 18
        '
        'Hop1Ch
        '
        Me.Hop1Ch.Location = New System.Drawing.Point(13, 46)
        Me.Hop1Ch.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.Hop1Ch.Name = "Hop1Ch"
        Me.Hop1Ch.Size = New System.Drawing.Size(55, 20)
        Me.Hop1Ch.TabIndex = 17
        Me.Hop1Ch.Value = New Decimal(New Integer() {184, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(149, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "MHz"
        '
        'Hop0Freq
        '
        Me.Hop0Freq.Location = New System.Drawing.Point(71, 20)
        Me.Hop0Freq.Name = "Hop0Freq"
        Me.Hop0Freq.ReadOnly = True
        Me.Hop0Freq.Size = New System.Drawing.Size(75, 20)
        Me.Hop0Freq.TabIndex = 15
        '
        'Hop0Ch
        '
        Me.Hop0Ch.Location = New System.Drawing.Point(13, 20)
        Me.Hop0Ch.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.Hop0Ch.Name = "Hop0Ch"
        Me.Hop0Ch.Size = New System.Drawing.Size(55, 20)
        Me.Hop0Ch.TabIndex = 14
        Me.Hop0Ch.Value = New Decimal(New Integer() {184, 0, 0, 0})
        '
        'BtnRestoreChan
        '
        Me.BtnRestoreChan.Location = New System.Drawing.Point(200, 121)
        Me.BtnRestoreChan.Name = "BtnRestoreChan"
        Me.BtnRestoreChan.Size = New System.Drawing.Size(143, 23)
        Me.BtnRestoreChan.TabIndex = 16
        Me.BtnRestoreChan.Text = "Restore factory channels"
        Me.BtnRestoreChan.UseVisualStyleBackColor = True
        '
        'TxHelpFreq
        '
        Me.TxHelpFreq.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxHelpFreq.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxHelpFreq.Location = New System.Drawing.Point(208, 19)
        Me.TxHelpFreq.Multiline = True
        Me.TxHelpFreq.Name = "TxHelpFreq"
        Me.TxHelpFreq.Size = New System.Drawing.Size(155, 95)
        Me.TxHelpFreq.TabIndex = 15
        Me.TxHelpFreq.Text = "Channels/frequency change" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "requires all receivers to be " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "re-bin" & _
            "d  again." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Factory channels setting " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "depends on serial " & _
            "number"
        '
        'TxGroupPower
        '
        Me.TxGroupPower.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxGroupPower.Controls.Add(Me.TxHelpPower)
        Me.TxGroupPower.Controls.Add(Me.TxRbPwrBtn)
        Me.TxGroupPower.Controls.Add(Me.TxNumPwrChan)
        Me.TxGroupPower.Controls.Add(Me.TxRbPwrChan)
        Me.TxGroupPower.Controls.Add(Me.TxPwrMax)
        Me.TxGroupPower.Controls.Add(Me.Label12)
        Me.TxGroupPower.Controls.Add(Me.TxPwrMid)
        Me.TxGroupPower.Controls.Add(Me.Label11)
        Me.TxGroupPower.Controls.Add(Me.TxPwrMin)
        Me.TxGroupPower.Controls.Add(Me.Label10)
        Me.TxGroupPower.Location = New System.Drawing.Point(15, 106)
        Me.TxGroupPower.Name = "TxGroupPower"
        Me.TxGroupPower.Size = New System.Drawing.Size(372, 119)
        Me.TxGroupPower.TabIndex = 4
        Me.TxGroupPower.TabStop = False
        Me.TxGroupPower.Text = "Transmission power"
        '
        'TxHelpPower
        '
        Me.TxHelpPower.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxHelpPower.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxHelpPower.Location = New System.Drawing.Point(251, 52)
        Me.TxHelpPower.Multiline = True
        Me.TxHelpPower.Name = "TxHelpPower"
        Me.TxHelpPower.Size = New System.Drawing.Size(113, 58)
        Me.TxHelpPower.TabIndex = 13
        Me.TxHelpPower.Text = "HighTx power" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "may disturb other" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "electronic devices" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "nearby Tx antenna"
        '
        'TxRbPwrBtn
        '
        Me.TxRbPwrBtn.AutoSize = True
        Me.TxRbPwrBtn.Checked = True
        Me.TxRbPwrBtn.Location = New System.Drawing.Point(27, 56)
        Me.TxRbPwrBtn.Name = "TxRbPwrBtn"
        Me.TxRbPwrBtn.Size = New System.Drawing.Size(211, 17)
        Me.TxRbPwrBtn.TabIndex = 10
        Me.TxRbPwrBtn.TabStop = True
        Me.TxRbPwrBtn.Text = "Selected by short button press (circular)"
        Me.TxRbPwrBtn.UseVisualStyleBackColor = True
        '
        'TxNumPwrChan
        '
        Me.TxNumPwrChan.Location = New System.Drawing.Point(169, 81)
        Me.TxNumPwrChan.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.TxNumPwrChan.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TxNumPwrChan.Name = "TxNumPwrChan"
        Me.TxNumPwrChan.Size = New System.Drawing.Size(55, 20)
        Me.TxNumPwrChan.TabIndex = 12
        Me.TxNumPwrChan.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'TxRbPwrChan
        '
        Me.TxRbPwrChan.AutoSize = True
        Me.TxRbPwrChan.Location = New System.Drawing.Point(27, 81)
        Me.TxRbPwrChan.Name = "TxRbPwrChan"
        Me.TxRbPwrChan.Size = New System.Drawing.Size(140, 17)
        Me.TxRbPwrChan.TabIndex = 11
        Me.TxRbPwrChan.Text = "Selected by RC channel"
        Me.TxRbPwrChan.UseVisualStyleBackColor = True
        '
        'TxPwrMax
        '
        Me.TxPwrMax.FormattingEnabled = True
        Me.TxPwrMax.Items.AddRange(New Object() {"1000 mW (!)", "700 mW (!)", "500 mW", "300 mW", "200 mW", "120 mW", "80 mW ", "40 mW ", "20 mW ", "10 mW "})
        Me.TxPwrMax.Location = New System.Drawing.Point(280, 22)
        Me.TxPwrMax.Name = "TxPwrMax"
        Me.TxPwrMax.Size = New System.Drawing.Size(78, 21)
        Me.TxPwrMax.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(249, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Max"
        '
        'TxPwrMid
        '
        Me.TxPwrMid.FormattingEnabled = True
        Me.TxPwrMid.Items.AddRange(New Object() {"1000 mW (!)", "700 mW (!)", "500 mW", "300 mW", "200 mW", "120 mW", "80 mW ", "40 mW ", "20 mW ", "10 mW "})
        Me.TxPwrMid.Location = New System.Drawing.Point(164, 22)
        Me.TxPwrMid.Name = "TxPwrMid"
        Me.TxPwrMid.Size = New System.Drawing.Size(78, 21)
        Me.TxPwrMid.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(133, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Mid"
        '
        'TxPwrMin
        '
        Me.TxPwrMin.FormattingEnabled = True
        Me.TxPwrMin.Items.AddRange(New Object() {"1000 mW (!)", "700 mW (!)", "500 mW", "300 mW", "200 mW", "120 mW", "80 mW ", "40 mW ", "20 mW ", "10 mW "})
        Me.TxPwrMin.Location = New System.Drawing.Point(50, 22)
        Me.TxPwrMin.Name = "TxPwrMin"
        Me.TxPwrMin.Size = New System.Drawing.Size(78, 21)
        Me.TxPwrMin.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Min"
        '
        'TxGroupLink
        '
        Me.TxGroupLink.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxGroupLink.Controls.Add(Me.TxHelpLink)
        Me.TxGroupLink.Controls.Add(Me.TxRbRLXtra)
        Me.TxGroupLink.Controls.Add(Me.TxRbRLNorm)
        Me.TxGroupLink.Location = New System.Drawing.Point(184, 14)
        Me.TxGroupLink.Name = "TxGroupLink"
        Me.TxGroupLink.Size = New System.Drawing.Size(203, 86)
        Me.TxGroupLink.TabIndex = 3
        Me.TxGroupLink.TabStop = False
        Me.TxGroupLink.Text = "Radio link mode"
        '
        'TxHelpLink
        '
        Me.TxHelpLink.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxHelpLink.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxHelpLink.Location = New System.Drawing.Point(6, 63)
        Me.TxHelpLink.Multiline = True
        Me.TxHelpLink.Name = "TxHelpLink"
        Me.TxHelpLink.Size = New System.Drawing.Size(192, 21)
        Me.TxHelpLink.TabIndex = 6
        Me.TxHelpLink.Text = "Change requires receiver(s) re-bind"
        '
        'TxRbRLXtra
        '
        Me.TxRbRLXtra.AutoSize = True
        Me.TxRbRLXtra.Checked = True
        Me.TxRbRLXtra.Location = New System.Drawing.Point(27, 42)
        Me.TxRbRLXtra.Name = "TxRbRLXtra"
        Me.TxRbRLXtra.Size = New System.Drawing.Size(134, 17)
        Me.TxRbRLXtra.TabIndex = 5
        Me.TxRbRLXtra.TabStop = True
        Me.TxRbRLXtra.Text = "XtraLong (no telemetry)"
        Me.TxRbRLXtra.UseVisualStyleBackColor = True
        '
        'TxRbRLNorm
        '
        Me.TxRbRLNorm.AutoSize = True
        Me.TxRbRLNorm.Enabled = False
        Me.TxRbRLNorm.Location = New System.Drawing.Point(27, 21)
        Me.TxRbRLNorm.Name = "TxRbRLNorm"
        Me.TxRbRLNorm.Size = New System.Drawing.Size(68, 17)
        Me.TxRbRLNorm.TabIndex = 4
        Me.TxRbRLNorm.Text = "Standard"
        Me.TxRbRLNorm.UseVisualStyleBackColor = True
        '
        'TxGroupRC
        '
        Me.TxGroupRC.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxGroupRC.Controls.Add(Me.TxHelpRCIn)
        Me.TxGroupRC.Controls.Add(Me.TxRbCPPM)
        Me.TxGroupRC.Controls.Add(Me.TxRbSBUS)
        Me.TxGroupRC.Location = New System.Drawing.Point(15, 14)
        Me.TxGroupRC.Name = "TxGroupRC"
        Me.TxGroupRC.Size = New System.Drawing.Size(163, 86)
        Me.TxGroupRC.TabIndex = 2
        Me.TxGroupRC.TabStop = False
        Me.TxGroupRC.Text = "RC input"
        '
        'TxHelpRCIn
        '
        Me.TxHelpRCIn.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxHelpRCIn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxHelpRCIn.Location = New System.Drawing.Point(12, 63)
        Me.TxHelpRCIn.Multiline = True
        Me.TxHelpRCIn.Name = "TxHelpRCIn"
        Me.TxHelpRCIn.Size = New System.Drawing.Size(145, 21)
        Me.TxHelpRCIn.TabIndex = 3
        Me.TxHelpRCIn.Text = "CPPM max 16ch, any polarity"
        '
        'TxRbCPPM
        '
        Me.TxRbCPPM.AutoSize = True
        Me.TxRbCPPM.Location = New System.Drawing.Point(27, 42)
        Me.TxRbCPPM.Name = "TxRbCPPM"
        Me.TxRbCPPM.Size = New System.Drawing.Size(58, 17)
        Me.TxRbCPPM.TabIndex = 2
        Me.TxRbCPPM.Text = "CPPM "
        Me.TxRbCPPM.UseVisualStyleBackColor = True
        '
        'TxRbSBUS
        '
        Me.TxRbSBUS.AutoSize = True
        Me.TxRbSBUS.Checked = True
        Me.TxRbSBUS.Location = New System.Drawing.Point(27, 21)
        Me.TxRbSBUS.Name = "TxRbSBUS"
        Me.TxRbSBUS.Size = New System.Drawing.Size(54, 17)
        Me.TxRbSBUS.TabIndex = 1
        Me.TxRbSBUS.TabStop = True
        Me.TxRbSBUS.Text = "SBUS"
        Me.TxRbSBUS.UseVisualStyleBackColor = True
        '
        'TabReceiver
        '
        Me.TabReceiver.Controls.Add(Me.BtnScanRx)
        Me.TabReceiver.Controls.Add(Me.RxBindFromFile)
        Me.TabReceiver.Controls.Add(Me.RxBtnBind)
        Me.TabReceiver.Controls.Add(Me.RxGroupTelem)
        Me.TabReceiver.Controls.Add(Me.BtnWrite)
        Me.TabReceiver.Controls.Add(Me.BtnRead)
        Me.TabReceiver.Controls.Add(Me.RxGroupFail)
        Me.TabReceiver.Controls.Add(Me.RxGroupRssi)
        Me.TabReceiver.Controls.Add(Me.RxGroupRc)
        Me.TabReceiver.Controls.Add(Me.RxGroupBind)
        Me.TabReceiver.Location = New System.Drawing.Point(4, 22)
        Me.TabReceiver.Name = "TabReceiver"
        Me.TabReceiver.Size = New System.Drawing.Size(518, 541)
        Me.TabReceiver.TabIndex = 2
        Me.TabReceiver.Text = "Receiver"
        Me.TabReceiver.UseVisualStyleBackColor = True
        '
        'BtnScanRx
        '
        Me.BtnScanRx.Location = New System.Drawing.Point(415, 439)
        Me.BtnScanRx.Name = "BtnScanRx"
        Me.BtnScanRx.Size = New System.Drawing.Size(75, 23)
        Me.BtnScanRx.TabIndex = 35
        Me.BtnScanRx.Text = "Scan"
        Me.BtnScanRx.UseVisualStyleBackColor = True
        '
        'RxBindFromFile
        '
        Me.RxBindFromFile.Location = New System.Drawing.Point(415, 104)
        Me.RxBindFromFile.Name = "RxBindFromFile"
        Me.RxBindFromFile.Size = New System.Drawing.Size(75, 23)
        Me.RxBindFromFile.TabIndex = 20
        Me.RxBindFromFile.Text = "Bind from file"
        Me.RxBindFromFile.UseVisualStyleBackColor = True
        Me.RxBindFromFile.Visible = False
        '
        'RxBtnBind
        '
        Me.RxBtnBind.Location = New System.Drawing.Point(415, 72)
        Me.RxBtnBind.Name = "RxBtnBind"
        Me.RxBtnBind.Size = New System.Drawing.Size(75, 23)
        Me.RxBtnBind.TabIndex = 19
        Me.RxBtnBind.Text = "Bind to Tx"
        Me.RxBtnBind.UseVisualStyleBackColor = True
        Me.RxBtnBind.Visible = False
        '
        'RxGroupTelem
        '
        Me.RxGroupTelem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RxGroupTelem.Controls.Add(Me.RxHelpTelem)
        Me.RxGroupTelem.Controls.Add(Me.RxTelemModeDis)
        Me.RxGroupTelem.Controls.Add(Me.RxTelemModeMavlink)
        Me.RxGroupTelem.Controls.Add(Me.RxTelemModeTrans)
        Me.RxGroupTelem.Controls.Add(Me.RxTelemBaud)
        Me.RxGroupTelem.Controls.Add(Me.Label9)
        Me.RxGroupTelem.Location = New System.Drawing.Point(17, 357)
        Me.RxGroupTelem.Name = "RxGroupTelem"
        Me.RxGroupTelem.Size = New System.Drawing.Size(372, 110)
        Me.RxGroupTelem.TabIndex = 4
        Me.RxGroupTelem.TabStop = False
        Me.RxGroupTelem.Text = "Telemetry  (8 data bits, no parity check, 1 stop bit)"
        '
        'RxHelpTelem
        '
        Me.RxHelpTelem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RxHelpTelem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RxHelpTelem.Location = New System.Drawing.Point(157, 19)
        Me.RxHelpTelem.Multiline = True
        Me.RxHelpTelem.Name = "RxHelpTelem"
        Me.RxHelpTelem.Size = New System.Drawing.Size(179, 89)
        Me.RxHelpTelem.TabIndex = 10
        Me.RxHelpTelem.Text = "Baud will also change COM speed " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for config (this applicatio" & _
            "n)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Telemetry is not available " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "when 'XtraLong' link mode " & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is selected in transmitter."
        '
        'RxTelemModeDis
        '
        Me.RxTelemModeDis.AutoSize = True
        Me.RxTelemModeDis.Checked = True
        Me.RxTelemModeDis.Location = New System.Drawing.Point(19, 46)
        Me.RxTelemModeDis.Name = "RxTelemModeDis"
        Me.RxTelemModeDis.Size = New System.Drawing.Size(66, 17)
        Me.RxTelemModeDis.TabIndex = 14
        Me.RxTelemModeDis.TabStop = True
        Me.RxTelemModeDis.Text = "Disabled"
        Me.RxTelemModeDis.UseVisualStyleBackColor = True
        '
        'RxTelemModeMavlink
        '
        Me.RxTelemModeMavlink.AutoSize = True
        Me.RxTelemModeMavlink.Enabled = False
        Me.RxTelemModeMavlink.Location = New System.Drawing.Point(19, 86)
        Me.RxTelemModeMavlink.Name = "RxTelemModeMavlink"
        Me.RxTelemModeMavlink.Size = New System.Drawing.Size(113, 17)
        Me.RxTelemModeMavlink.TabIndex = 16
        Me.RxTelemModeMavlink.Text = "Mavlink (simplified)"
        Me.RxTelemModeMavlink.UseVisualStyleBackColor = True
        '
        'RxTelemModeTrans
        '
        Me.RxTelemModeTrans.AutoSize = True
        Me.RxTelemModeTrans.Enabled = False
        Me.RxTelemModeTrans.Location = New System.Drawing.Point(19, 66)
        Me.RxTelemModeTrans.Name = "RxTelemModeTrans"
        Me.RxTelemModeTrans.Size = New System.Drawing.Size(82, 17)
        Me.RxTelemModeTrans.TabIndex = 15
        Me.RxTelemModeTrans.Text = "Transparent"
        Me.RxTelemModeTrans.UseVisualStyleBackColor = True
        '
        'RxTelemBaud
        '
        Me.RxTelemBaud.BackColor = System.Drawing.SystemColors.Window
        Me.RxTelemBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RxTelemBaud.FormattingEnabled = True
        Me.RxTelemBaud.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200"})
        Me.RxTelemBaud.Location = New System.Drawing.Point(61, 19)
        Me.RxTelemBaud.Name = "RxTelemBaud"
        Me.RxTelemBaud.Size = New System.Drawing.Size(83, 21)
        Me.RxTelemBaud.TabIndex = 13
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Baud"
        '
        'BtnWrite
        '
        Me.BtnWrite.Location = New System.Drawing.Point(415, 43)
        Me.BtnWrite.Name = "BtnWrite"
        Me.BtnWrite.Size = New System.Drawing.Size(75, 23)
        Me.BtnWrite.TabIndex = 18
        Me.BtnWrite.Text = "Write"
        Me.BtnWrite.UseVisualStyleBackColor = True
        '
        'BtnRead
        '
        Me.BtnRead.Location = New System.Drawing.Point(415, 14)
        Me.BtnRead.Name = "BtnRead"
        Me.BtnRead.Size = New System.Drawing.Size(75, 23)
        Me.BtnRead.TabIndex = 17
        Me.BtnRead.Text = "Read"
        Me.BtnRead.UseVisualStyleBackColor = True
        '
        'RxGroupFail
        '
        Me.RxGroupFail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RxGroupFail.Controls.Add(Me.Label16)
        Me.RxGroupFail.Controls.Add(Me.Label15)
        Me.RxGroupFail.Controls.Add(Me.RxNumTimeToFs)
        Me.RxGroupFail.Controls.Add(Me.RxHelpFail)
        Me.RxGroupFail.Controls.Add(Me.RxDtaFsChan)
        Me.RxGroupFail.Controls.Add(Me.RxRbFsChan)
        Me.RxGroupFail.Controls.Add(Me.RxRbFsNoRC)
        Me.RxGroupFail.Location = New System.Drawing.Point(16, 171)
        Me.RxGroupFail.Name = "RxGroupFail"
        Me.RxGroupFail.Size = New System.Drawing.Size(372, 180)
        Me.RxGroupFail.TabIndex = 3
        Me.RxGroupFail.TabStop = False
        Me.RxGroupFail.Text = "Failsafe"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(154, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(27, 13)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "sec."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(78, 13)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Time to failsafe"
        '
        'RxNumTimeToFs
        '
        Me.RxNumTimeToFs.DecimalPlaces = 1
        Me.RxNumTimeToFs.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.RxNumTimeToFs.Location = New System.Drawing.Point(94, 19)
        Me.RxNumTimeToFs.Maximum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.RxNumTimeToFs.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.RxNumTimeToFs.Name = "RxNumTimeToFs"
        Me.RxNumTimeToFs.Size = New System.Drawing.Size(53, 20)
        Me.RxNumTimeToFs.TabIndex = 10
        Me.RxNumTimeToFs.Value = New Decimal(New Integer() {2, 0, 0, 65536})
        '
        'RxHelpFail
        '
        Me.RxHelpFail.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RxHelpFail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RxHelpFail.Location = New System.Drawing.Point(13, 92)
        Me.RxHelpFail.Multiline = True
        Me.RxHelpFail.Name = "RxHelpFail"
        Me.RxHelpFail.Size = New System.Drawing.Size(168, 91)
        Me.RxHelpFail.TabIndex = 12
        Me.RxHelpFail.Text = "You may also set failsafe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by pressing button on receiver." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "For Garrolio Autopilot " & _
            " RTH" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "set  1000 for Throttle channel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and 2000 for Mode channel." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'RxDtaFsChan
        '
        Me.RxDtaFsChan.AllowUserToAddRows = False
        Me.RxDtaFsChan.AllowUserToDeleteRows = False
        Me.RxDtaFsChan.AllowUserToResizeColumns = False
        Me.RxDtaFsChan.AllowUserToResizeRows = False
        Me.RxDtaFsChan.BackgroundColor = System.Drawing.SystemColors.Window
        Me.RxDtaFsChan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RxDtaFsChan.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChan, Me.ColPPM})
        Me.RxDtaFsChan.GridColor = System.Drawing.SystemColors.Window
        Me.RxDtaFsChan.Location = New System.Drawing.Point(196, 10)
        Me.RxDtaFsChan.MultiSelect = False
        Me.RxDtaFsChan.Name = "RxDtaFsChan"
        Me.RxDtaFsChan.RowHeadersVisible = False
        Me.RxDtaFsChan.Size = New System.Drawing.Size(149, 159)
        Me.RxDtaFsChan.TabIndex = 3
        '
        'ColChan
        '
        Me.ColChan.Frozen = True
        Me.ColChan.HeaderText = "Channel"
        Me.ColChan.Name = "ColChan"
        Me.ColChan.ReadOnly = True
        Me.ColChan.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColChan.Width = 50
        '
        'ColPPM
        '
        Me.ColPPM.Frozen = True
        Me.ColPPM.HeaderText = "Pulse len (us)"
        Me.ColPPM.MaxInputLength = 4
        Me.ColPPM.Name = "ColPPM"
        Me.ColPPM.ToolTipText = "Enter pulse length, from 900 to 2100 us "
        '
        'RxRbFsChan
        '
        Me.RxRbFsChan.AutoSize = True
        Me.RxRbFsChan.Location = New System.Drawing.Point(29, 68)
        Me.RxRbFsChan.Name = "RxRbFsChan"
        Me.RxRbFsChan.Size = New System.Drawing.Size(130, 17)
        Me.RxRbFsChan.TabIndex = 11
        Me.RxRbFsChan.Text = "RC channel values -->"
        Me.RxRbFsChan.UseVisualStyleBackColor = True
        '
        'RxRbFsNoRC
        '
        Me.RxRbFsNoRC.AutoSize = True
        Me.RxRbFsNoRC.Checked = True
        Me.RxRbFsNoRC.Location = New System.Drawing.Point(29, 45)
        Me.RxRbFsNoRC.Name = "RxRbFsNoRC"
        Me.RxRbFsNoRC.Size = New System.Drawing.Size(90, 17)
        Me.RxRbFsNoRC.TabIndex = 10
        Me.RxRbFsNoRC.TabStop = True
        Me.RxRbFsNoRC.Text = "No RC output"
        Me.RxRbFsNoRC.UseVisualStyleBackColor = True
        '
        'RxGroupRssi
        '
        Me.RxGroupRssi.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RxGroupRssi.Controls.Add(Me.RxCbRssiLQ)
        Me.RxGroupRssi.Controls.Add(Me.RxRbRssiNone)
        Me.RxGroupRssi.Controls.Add(Me.RxNumRssiChan)
        Me.RxGroupRssi.Controls.Add(Me.RxRbRssiChan)
        Me.RxGroupRssi.Controls.Add(Me.RxRbRssiPwm)
        Me.RxGroupRssi.Location = New System.Drawing.Point(186, 63)
        Me.RxGroupRssi.Name = "RxGroupRssi"
        Me.RxGroupRssi.Size = New System.Drawing.Size(202, 102)
        Me.RxGroupRssi.TabIndex = 2
        Me.RxGroupRssi.TabStop = False
        Me.RxGroupRssi.Text = "Signal strength (RSSI)"
        '
        'RxCbRssiLQ
        '
        Me.RxCbRssiLQ.AutoSize = True
        Me.RxCbRssiLQ.Location = New System.Drawing.Point(28, 80)
        Me.RxCbRssiLQ.Name = "RxCbRssiLQ"
        Me.RxCbRssiLQ.Size = New System.Drawing.Size(79, 17)
        Me.RxCbRssiLQ.TabIndex = 10
        Me.RxCbRssiLQ.Text = "Link quality"
        Me.RxCbRssiLQ.UseVisualStyleBackColor = True
        '
        'RxRbRssiNone
        '
        Me.RxRbRssiNone.AutoSize = True
        Me.RxRbRssiNone.Checked = True
        Me.RxRbRssiNone.Location = New System.Drawing.Point(27, 17)
        Me.RxRbRssiNone.Name = "RxRbRssiNone"
        Me.RxRbRssiNone.Size = New System.Drawing.Size(100, 17)
        Me.RxRbRssiNone.TabIndex = 6
        Me.RxRbRssiNone.TabStop = True
        Me.RxRbRssiNone.Text = "No RSSI output"
        Me.RxRbRssiNone.UseVisualStyleBackColor = True
        '
        'RxNumRssiChan
        '
        Me.RxNumRssiChan.Location = New System.Drawing.Point(143, 38)
        Me.RxNumRssiChan.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.RxNumRssiChan.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RxNumRssiChan.Name = "RxNumRssiChan"
        Me.RxNumRssiChan.Size = New System.Drawing.Size(53, 20)
        Me.RxNumRssiChan.TabIndex = 8
        Me.RxNumRssiChan.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'RxRbRssiChan
        '
        Me.RxRbRssiChan.AutoSize = True
        Me.RxRbRssiChan.Location = New System.Drawing.Point(27, 38)
        Me.RxRbRssiChan.Name = "RxRbRssiChan"
        Me.RxRbRssiChan.Size = New System.Drawing.Size(103, 17)
        Me.RxRbRssiChan.TabIndex = 7
        Me.RxRbRssiChan.Text = "Use RC channel"
        Me.RxRbRssiChan.UseVisualStyleBackColor = True
        '
        'RxRbRssiPwm
        '
        Me.RxRbRssiPwm.AutoSize = True
        Me.RxRbRssiPwm.Location = New System.Drawing.Point(27, 59)
        Me.RxRbRssiPwm.Name = "RxRbRssiPwm"
        Me.RxRbRssiPwm.Size = New System.Drawing.Size(125, 17)
        Me.RxRbRssiPwm.TabIndex = 9
        Me.RxRbRssiPwm.Text = "Use PWM on 'Tx' pin"
        Me.RxRbRssiPwm.UseVisualStyleBackColor = True
        '
        'RxGroupRc
        '
        Me.RxGroupRc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RxGroupRc.Controls.Add(Me.RxHelpRc)
        Me.RxGroupRc.Controls.Add(Me.RxRbCppm)
        Me.RxGroupRc.Controls.Add(Me.RxRbSbus)
        Me.RxGroupRc.Location = New System.Drawing.Point(17, 62)
        Me.RxGroupRc.Name = "RxGroupRc"
        Me.RxGroupRc.Size = New System.Drawing.Size(162, 103)
        Me.RxGroupRc.TabIndex = 1
        Me.RxGroupRc.TabStop = False
        Me.RxGroupRc.Text = "RC Output"
        '
        'RxHelpRc
        '
        Me.RxHelpRc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RxHelpRc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RxHelpRc.Location = New System.Drawing.Point(11, 62)
        Me.RxHelpRc.Multiline = True
        Me.RxHelpRc.Name = "RxHelpRc"
        Me.RxHelpRc.Size = New System.Drawing.Size(145, 20)
        Me.RxHelpRc.TabIndex = 5
        Me.RxHelpRc.Text = "CPPM 28ms fixed frame, pos."
        '
        'RxRbCppm
        '
        Me.RxRbCppm.AutoSize = True
        Me.RxRbCppm.Location = New System.Drawing.Point(27, 39)
        Me.RxRbCppm.Name = "RxRbCppm"
        Me.RxRbCppm.Size = New System.Drawing.Size(82, 17)
        Me.RxRbCppm.TabIndex = 4
        Me.RxRbCppm.Text = "CPPM 12ch"
        Me.RxRbCppm.UseVisualStyleBackColor = True
        '
        'RxRbSbus
        '
        Me.RxRbSbus.AutoSize = True
        Me.RxRbSbus.Checked = True
        Me.RxRbSbus.Location = New System.Drawing.Point(27, 18)
        Me.RxRbSbus.Name = "RxRbSbus"
        Me.RxRbSbus.Size = New System.Drawing.Size(54, 17)
        Me.RxRbSbus.TabIndex = 3
        Me.RxRbSbus.TabStop = True
        Me.RxRbSbus.Text = "SBUS"
        Me.RxRbSbus.UseVisualStyleBackColor = True
        '
        'RxGroupBind
        '
        Me.RxGroupBind.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RxGroupBind.Controls.Add(Me.RxBindToSN)
        Me.RxGroupBind.Controls.Add(Me.Label8)
        Me.RxGroupBind.Location = New System.Drawing.Point(16, 11)
        Me.RxGroupBind.Name = "RxGroupBind"
        Me.RxGroupBind.Size = New System.Drawing.Size(372, 46)
        Me.RxGroupBind.TabIndex = 0
        Me.RxGroupBind.TabStop = False
        Me.RxGroupBind.Text = "Binding"
        '
        'RxBindToSN
        '
        Me.RxBindToSN.Location = New System.Drawing.Point(186, 17)
        Me.RxBindToSN.Name = "RxBindToSN"
        Me.RxBindToSN.ReadOnly = True
        Me.RxBindToSN.Size = New System.Drawing.Size(127, 20)
        Me.RxBindToSN.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(49, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(124, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Transmitter serial number"
        '
        'TabScanner
        '
        Me.TabScanner.Controls.Add(Me.ScanFreq)
        Me.TabScanner.Controls.Add(Me.BtnScanner)
        Me.TabScanner.Controls.Add(Me.RssiScanner)
        Me.TabScanner.Location = New System.Drawing.Point(4, 22)
        Me.TabScanner.Name = "TabScanner"
        Me.TabScanner.Padding = New System.Windows.Forms.Padding(3)
        Me.TabScanner.Size = New System.Drawing.Size(518, 541)
        Me.TabScanner.TabIndex = 3
        Me.TabScanner.Text = "Scanner"
        Me.TabScanner.UseVisualStyleBackColor = True
        '
        'ScanFreq
        '
        Me.ScanFreq.AutoSize = True
        Me.ScanFreq.Location = New System.Drawing.Point(11, 427)
        Me.ScanFreq.Name = "ScanFreq"
        Me.ScanFreq.Size = New System.Drawing.Size(26, 13)
        Me.ScanFreq.TabIndex = 37
        Me.ScanFreq.Text = "MHz"
        '
        'BtnScanner
        '
        Me.BtnScanner.Location = New System.Drawing.Point(415, 440)
        Me.BtnScanner.Name = "BtnScanner"
        Me.BtnScanner.Size = New System.Drawing.Size(75, 23)
        Me.BtnScanner.TabIndex = 36
        Me.BtnScanner.Text = "Scan"
        Me.BtnScanner.UseVisualStyleBackColor = True
        '
        'RssiScanner
        '
        Me.RssiScanner.BackColor = System.Drawing.Color.White
        Me.RssiScanner.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.RssiScanner.Location = New System.Drawing.Point(3, 56)
        Me.RssiScanner.Name = "RssiScanner"
        Me.RssiScanner.Size = New System.Drawing.Size(512, 360)
        Me.RssiScanner.TabIndex = 35
        Me.RssiScanner.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Progress, Me.StatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 583)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(534, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Progress
        '
        Me.Progress.Name = "Progress"
        Me.Progress.Size = New System.Drawing.Size(200, 16)
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(10, 17)
        Me.StatusLabel.Text = "."
        '
        'MainScreen
        '
        Me.ClientSize = New System.Drawing.Size(534, 605)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(550, 644)
        Me.MinimumSize = New System.Drawing.Size(550, 644)
        Me.Name = "MainScreen"
        Me.Text = "Hermes configurator"
        Me.TabMain.ResumeLayout(False)
        Me.TabConnection.ResumeLayout(False)
        Me.GroupDevice.ResumeLayout(False)
        Me.GroupDevice.PerformLayout()
        Me.GroupCOM.ResumeLayout(False)
        Me.GroupCOM.PerformLayout()
        Me.TabTransmitter.ResumeLayout(False)
        Me.TxGroupTelem.ResumeLayout(False)
        Me.TxGroupTelem.PerformLayout()
        Me.TxGroupFreq.ResumeLayout(False)
        Me.TxGroupFreq.PerformLayout()
        CType(Me.Hop4Ch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Hop3Ch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Hop2Ch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Hop1Ch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Hop0Ch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TxGroupPower.ResumeLayout(False)
        Me.TxGroupPower.PerformLayout()
        CType(Me.TxNumPwrChan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TxGroupLink.ResumeLayout(False)
        Me.TxGroupLink.PerformLayout()
        Me.TxGroupRC.ResumeLayout(False)
        Me.TxGroupRC.PerformLayout()
        Me.TabReceiver.ResumeLayout(False)
        Me.RxGroupTelem.ResumeLayout(False)
        Me.RxGroupTelem.PerformLayout()
        Me.RxGroupFail.ResumeLayout(False)
        Me.RxGroupFail.PerformLayout()
        CType(Me.RxNumTimeToFs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RxDtaFsChan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RxGroupRssi.ResumeLayout(False)
        Me.RxGroupRssi.PerformLayout()
        CType(Me.RxNumRssiChan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RxGroupRc.ResumeLayout(False)
        Me.RxGroupRc.PerformLayout()
        Me.RxGroupBind.ResumeLayout(False)
        Me.RxGroupBind.PerformLayout()
        Me.TabScanner.ResumeLayout(False)
        Me.TabScanner.PerformLayout()
        CType(Me.RssiScanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
